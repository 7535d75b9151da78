' Typed wrappers over single rows of three stored-procedure result sets: related-person records,
' phone-style contacts and addresses, each a class deriving from SPResultSetDataRow. Every class
' keeps one row's values in the inherited object array moData, indexed by its own ColumnList enum,
' so enum order must equal the column order of the result set. A row is either filled in one step
' from a SqlDataReader positioned on a row, or built empty and filled through the property
' setters. Each column has a plain getter that turns DBNull into 0, an empty string or
' Date.MinValue, and an overload that takes the caller's fallback value. The default
' ColumnIsDBNull indexer tells a real null apart from those defaults.
Namespace WebServPerson

 ''' <summary>
 ''' Holds one row of 23 person and relationship columns. Values live in moData by ordinal, and
 ''' every typed property reads or writes one fixed slot.
 ''' </summary>
 <Serializable()> _
 Public Class ResultRow2
  Inherits SPResultSetDataRow

  ''' <summary>
  ''' This is an upper bound, not a count. moData gets MAX_COLUMN_INDEX + 1 = 23 slots, indexes 0 to
  ''' 22, one per ColumnList member, and the last member, AllowNetClassroomView, has value 22.
  ''' Adding a column means raising this and appending to the enum together.
  ''' </summary>
  Private Const MAX_COLUMN_INDEX As Integer = 22

  Public Sub New()
   ' XmlSerializer needs a public parameterless constructor like this one to rebuild an instance.
   ' It delegates with the flag set to True.
   Me.New(True)
  End Sub

  Friend Sub New(bInitDBNull As Boolean)
   ' Passes the array bound and the flag to the base constructor, which decides what moData holds
   ' before any setter runs.
   MyBase.New(MAX_COLUMN_INDEX, bInitDBNull)
  End Sub

  Public Sub New(rdr As Data.SqlClient.SqlDataReader)
   ' There is no explicit MyBase.New call, so the base's parameterless constructor runs first.
   ' ReDim then allocates a fresh 23-slot array, every slot Nothing until GetValues overwrites it.
   ReDim moData(MAX_COLUMN_INDEX)
   ' GetValues copies the current row by ordinal, so Read must already have returned True or it
   ' throws InvalidOperationException. It copies the smaller of array length and field count:
   ' extra result columns are dropped, and missing ones leave their slots as Nothing. SQL NULLs
   ' arrive as DBNull.Value, which is what the getters test for.
   rdr.GetValues(moData)
  End Sub

  ''' <summary>
  ''' Slot map for moData. Each member's implicit value, counting up from 0, is both its array index
  ''' and the reader column ordinal it expects. Inserting or reordering members moves every later
  ''' property onto a different column without any error.
  ''' </summary>
  <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
  Public Enum ColumnList
   Primary_EA7RecordID
   EA7RelationshipID
   Relation_EA7RecordID
   NameForDisplay
   FirstName
   LastName
   RecordType
   ImportID
   UserDefinedID
   RelationshipCodeID
   RelationshipCode
   ReciprocalCodeID
   ReciprocalCode
   OnlineUserID
   DateChanged
   Deceased
   Birthdate
   MiddleName
   Nickname
   Suffix
   Title
   EmergencyContact
   AllowNetClassroomView
  End Enum

  ''' <summary>
  ''' Overrides the base class's column-enum property, reporting ColumnList as this row's layout.
  ''' </summary>
  Protected Overrides ReadOnly Property ColumnListEnumType() As System.Type
   Get
    Return GetType(ColumnList)
   End Get
  End Property

  ''' <summary>
  ''' Default indexer, so row(ResultRow2.ColumnList.Birthdate) returns whether that slot holds a
  ''' null. Check it before trusting a plain getter whenever 0, an empty string or Date.MinValue
  ''' could also be a real value.
  ''' </summary>
  Default Public ReadOnly Property ColumnIsDBNull(ByVal col As ColumnList) As Boolean
   Get
    Return MyBase.ColumnIsDBNull(col)
   End Get
  End Property

  ''' <summary>
  ''' Numeric and date columns carry XmlAttribute, so XmlSerializer writes them as attributes. The
  ''' string properties have no such attribute and become child elements.
  ''' </summary>
  <System.Xml.Serialization.XmlAttribute()> _
  Public Property Primary_EA7RecordID() As Integer
   Get
    Dim oTemp As Object = moData(ColumnList.Primary_EA7RecordID)
    ' DirectCast does no conversion: the boxed value must be exactly Integer, as SQL int arrives,
    ' or an InvalidCastException is thrown. A smallint or bigint column would fail here. DBNull
    ' becomes 0, so a null id and a stored 0 read alike.
    If oTemp Is System.DBNull.Value Then Return 0 Else Return DirectCast(oTemp, Integer)
   End Get
   Set(Value As Integer)
    ' Setters store the typed value directly and never write DBNull.Value, so no property here can
    ' set a column back to null.
    moData(ColumnList.Primary_EA7RecordID) = Value
   End Set
  End Property
  ''' <summary>
  ''' Fallback overload. The result of the base's GetValueIfNull goes through CType, which applies
  ''' VB conversion rules, unlike the strict DirectCast in the plain getter.
  ''' </summary>
  Public ReadOnly Property Primary_EA7RecordID(ByVal valueIfNull As Integer) As Integer
   Get
    Return CType(GetValueIfNull(ColumnList.Primary_EA7RecordID, valueIfNull), Integer)
   End Get
  End Property

  <System.Xml.Serialization.XmlAttribute()> _
  Public Property EA7RelationshipID() As Integer
   Get
    Dim oTemp As Object = moData(ColumnList.EA7RelationshipID)
    If oTemp Is System.DBNull.Value Then Return 0 Else Return DirectCast(oTemp, Integer)
   End Get
   Set(Value As Integer)
    moData(ColumnList.EA7RelationshipID) = Value
   End Set
  End Property
  Public ReadOnly Property EA7RelationshipID(ByVal valueIfNull As Integer) As Integer
   Get
    Return CType(GetValueIfNull(ColumnList.EA7RelationshipID, valueIfNull), Integer)
   End Get
  End Property

  <System.Xml.Serialization.XmlAttribute()> _
  Public Property Relation_EA7RecordID() As Integer
   Get
    Dim oTemp As Object = moData(ColumnList.Relation_EA7RecordID)
    If oTemp Is System.DBNull.Value Then Return 0 Else Return DirectCast(oTemp, Integer)
   End Get
   Set(Value As Integer)
    moData(ColumnList.Relation_EA7RecordID) = Value
   End Set
  End Property
  Public ReadOnly Property Relation_EA7RecordID(ByVal valueIfNull As Integer) As Integer
   Get
    Return CType(GetValueIfNull(ColumnList.Relation_EA7RecordID, valueIfNull), Integer)
   End Get
  End Property

  Public Property NameForDisplay() As String
   Get
    Dim oTemp As Object = moData(ColumnList.NameForDisplay)
    ' Strings turn DBNull into an empty string. Assigning Nothing through the setter stores
    ' Nothing, not DBNull, so this getter then returns Nothing.
    If oTemp Is System.DBNull.Value Then Return "" Else Return DirectCast(oTemp, String)
   End Get
   Set(Value As String)
    moData(ColumnList.NameForDisplay) = Value
   End Set
  End Property
  Public ReadOnly Property NameForDisplay(ByVal valueIfNull As String) As String
   Get
    Return CType(GetValueIfNull(ColumnList.NameForDisplay, valueIfNull), String)
   End Get
  End Property

  Public Property FirstName() As String
   Get
    Dim oTemp As Object = moData(ColumnList.FirstName)
    If oTemp Is System.DBNull.Value Then Return "" Else Return DirectCast(oTemp, String)
   End Get
   Set(Value As String)
    moData(ColumnList.FirstName) = Value
   End Set
  End Property
  Public ReadOnly Property FirstName(ByVal valueIfNull As String) As String
   Get
    Return CType(GetValueIfNull(ColumnList.FirstName, valueIfNull), String)
   End Get
  End Property

  Public Property LastName() As String
   Get
    Dim oTemp As Object = moData(ColumnList.LastName)
    If oTemp Is System.DBNull.Value Then Return "" Else Return DirectCast(oTemp, String)
   End Get
   Set(Value As String)
    moData(ColumnList.LastName) = Value
   End Set
  End Property
  Public ReadOnly Property LastName(ByVal valueIfNull As String) As String
   Get
    Return CType(GetValueIfNull(ColumnList.LastName, valueIfNull), String)
   End Get
  End Property

  <System.Xml.Serialization.XmlAttribute()> _
  Public Property RecordType() As Integer
   Get
    Dim oTemp As Object = moData(ColumnList.RecordType)
    ' Example: a row whose RecordType column is NULL holds DBNull.Value in slot 6, so this returns
    ' 0. RecordType(-1) hands -1 to GetValueIfNull as the fallback, and row(ColumnList.RecordType)
    ' is True.
    If oTemp Is System.DBNull.Value Then Return 0 Else Return DirectCast(oTemp, Integer)
   End Get
   Set(Value As Integer)
    moData(ColumnList.RecordType) = Value
   End Set
  End Property
  Public ReadOnly Property RecordType(ByVal valueIfNull As Integer) As Integer
   Get
    Return CType(GetValueIfNull(ColumnList.RecordType, valueIfNull), Integer)
   End Get
  End Property

  Public Property ImportID() As String
   Get
    Dim oTemp As Object = moData(ColumnList.ImportID)
    If oTemp Is System.DBNull.Value Then Return "" Else Return DirectCast(oTemp, String)
   End Get
   Set(Value As String)
    moData(ColumnList.ImportID) = Value
   End Set
  End Property
  Public ReadOnly Property ImportID(ByVal valueIfNull As String) As String
   Get
    Return CType(GetValueIfNull(ColumnList.ImportID, valueIfNull), String)
   End Get
  End Property

  Public Property UserDefinedID() As String
   Get
    Dim oTemp As Object = moData(ColumnList.UserDefinedID)
    If oTemp Is System.DBNull.Value Then Return "" Else Return DirectCast(oTemp, String)
   End Get
   Set(Value As String)
    moData(ColumnList.UserDefinedID) = Value
   End Set
  End Property
  Public ReadOnly Property UserDefinedID(ByVal valueIfNull As String) As String
   Get
    Return CType(GetValueIfNull(ColumnList.UserDefinedID, valueIfNull), String)
   End Get
  End Property

  <System.Xml.Serialization.XmlAttribute()> _
  Public Property RelationshipCodeID() As Integer
   Get
    Dim oTemp As Object = moData(ColumnList.RelationshipCodeID)
    If oTemp Is System.DBNull.Value Then Return 0 Else Return DirectCast(oTemp, Integer)
   End Get
   Set(Value As Integer)
    moData(ColumnList.RelationshipCodeID) = Value
   End Set
  End Property
  Public ReadOnly Property RelationshipCodeID(ByVal valueIfNull As Integer) As Integer
   Get
    Return CType(GetValueIfNull(ColumnList.RelationshipCodeID, valueIfNull), Integer)
   End Get
  End Property

  Public Property RelationshipCode() As String
   Get
    Dim oTemp As Object = moData(ColumnList.RelationshipCode)
    If oTemp Is System.DBNull.Value Then Return "" Else Return DirectCast(oTemp, String)
   End Get
   Set(Value As String)
    moData(ColumnList.RelationshipCode) = Value
   End Set
  End Property
  Public ReadOnly Property RelationshipCode(ByVal valueIfNull As String) As String
   Get
    Return CType(GetValueIfNull(ColumnList.RelationshipCode, valueIfNull), String)
   End Get
  End Property

  <System.Xml.Serialization.XmlAttribute()> _
  Public Property ReciprocalCodeID() As Integer
   Get
    Dim oTemp As Object = moData(ColumnList.ReciprocalCodeID)
    If oTemp Is System.DBNull.Value Then Return 0 Else Return DirectCast(oTemp, Integer)
   End Get
   Set(Value As Integer)
    moData(ColumnList.ReciprocalCodeID) = Value
   End Set
  End Property
  Public ReadOnly Property ReciprocalCodeID(ByVal valueIfNull As Integer) As Integer
   Get
    Return CType(GetValueIfNull(ColumnList.ReciprocalCodeID, valueIfNull), Integer)
   End Get
  End Property

  Public Property ReciprocalCode() As String
   Get
    Dim oTemp As Object = moData(ColumnList.ReciprocalCode)
    If oTemp Is System.DBNull.Value Then Return "" Else Return DirectCast(oTemp, String)
   End Get
   Set(Value As String)
    moData(ColumnList.ReciprocalCode) = Value
   End Set
  End Property
  Public ReadOnly Property ReciprocalCode(ByVal valueIfNull As String) As String
   Get
    Return CType(GetValueIfNull(ColumnList.ReciprocalCode, valueIfNull), String)
   End Get
  End Property

  Public Property OnlineUserID() As String
   Get
    Dim oTemp As Object = moData(ColumnList.OnlineUserID)
    If oTemp Is System.DBNull.Value Then Return "" Else Return DirectCast(oTemp, String)
   End Get
   Set(Value As String)
    moData(ColumnList.OnlineUserID) = Value
   End Set
  End Property
  Public ReadOnly Property OnlineUserID(ByVal valueIfNull As String) As String
   Get
    Return CType(GetValueIfNull(ColumnList.OnlineUserID, valueIfNull), String)
   End Get
  End Property

  <System.Xml.Serialization.XmlAttribute()> _
  Public Property DateChanged() As Date
   Get
    Dim oTemp As Object = moData(ColumnList.DateChanged)
    ' DBNull becomes Date.MinValue. SQL date and datetime columns arrive boxed as Date, the exact
    ' type DirectCast requires here.
    If oTemp Is System.DBNull.Value Then Return Date.MinValue Else Return DirectCast(oTemp, Date)
   End Get
   Set(Value As Date)
    moData(ColumnList.DateChanged) = Value
   End Set
  End Property
  Public ReadOnly Property DateChanged(ByVal valueIfNull As Date) As Date
   Get
    Return CType(GetValueIfNull(ColumnList.DateChanged, valueIfNull), Date)
   End Get
  End Property

  <System.Xml.Serialization.XmlAttribute()> _
  Public Property Deceased() As Short
   Get
    Dim oTemp As Object = moData(ColumnList.Deceased)
    ' A Short getter needs the value boxed as Int16, which is how SqlDataReader returns smallint.
    ' A bit column would arrive as Boolean and fail this DirectCast.
    If oTemp Is System.DBNull.Value Then Return 0 Else Return DirectCast(oTemp, Short)
   End Get
   Set(Value As Short)
    moData(ColumnList.Deceased) = Value
   End Set
  End Property
  Public ReadOnly Property Deceased(ByVal valueIfNull As Short) As Short
   Get
    Return CType(GetValueIfNull(ColumnList.Deceased, valueIfNull), Short)
   End Get
  End Property

  <System.Xml.Serialization.XmlAttribute()> _
  Public Property Birthdate() As Date
   Get
    Dim oTemp As Object = moData(ColumnList.Birthdate)
    If oTemp Is System.DBNull.Value Then Return Date.MinValue Else Return DirectCast(oTemp, Date)
   End Get
   Set(Value As Date)
    moData(ColumnList.Birthdate) = Value
   End Set
  End Property
  Public ReadOnly Property Birthdate(ByVal valueIfNull As Date) As Date
   Get
    Return CType(GetValueIfNull(ColumnList.Birthdate, valueIfNull), Date)
   End Get
  End Property

  Public Property MiddleName() As String
   Get
    Dim oTemp As Object = moData(ColumnList.MiddleName)
    If oTemp Is System.DBNull.Value Then Return "" Else Return DirectCast(oTemp, String)
   End Get
   Set(Value As String)
    moData(ColumnList.MiddleName) = Value
   End Set
  End Property
  Public ReadOnly Property MiddleName(ByVal valueIfNull As String) As String
   Get
    Return CType(GetValueIfNull(ColumnList.MiddleName, valueIfNull), String)
   End Get
  End Property

  Public Property Nickname() As String
   Get
    Dim oTemp As Object = moData(ColumnList.Nickname)
    If oTemp Is System.DBNull.Value Then Return "" Else Return DirectCast(oTemp, String)
   End Get
   Set(Value As String)
    moData(ColumnList.Nickname) = Value
   End Set
  End Property
  Public ReadOnly Property Nickname(ByVal valueIfNull As String) As String
   Get
    Return CType(GetValueIfNull(ColumnList.Nickname, valueIfNull), String)
   End Get
  End Property

  Public Property Suffix() As String
   Get
    Dim oTemp As Object = moData(ColumnList.Suffix)
    If oTemp Is System.DBNull.Value Then Return "" Else Return DirectCast(oTemp, String)
   End Get
   Set(Value As String)
    moData(ColumnList.Suffix) = Value
   End Set
  End Property
  Public ReadOnly Property Suffix(ByVal valueIfNull As String) As String
   Get
    Return CType(GetValueIfNull(ColumnList.Suffix, valueIfNull), String)
   End Get
  End Property

  Public Property Title() As String
   Get
    Dim oTemp As Object = moData(ColumnList.Title)
    If oTemp Is System.DBNull.Value Then Return "" Else Return DirectCast(oTemp, String)
   End Get
   Set(Value As String)
    moData(ColumnList.Title) = Value
   End Set
  End Property
  Public ReadOnly Property Title(ByVal valueIfNull As String) As String
   Get
    Return CType(GetValueIfNull(ColumnList.Title, valueIfNull), String)
   End Get
  End Property

  <System.Xml.Serialization.XmlAttribute()> _
  Public Property EmergencyContact() As Short
   Get
    Dim oTemp As Object = moData(ColumnList.EmergencyContact)
    ' Same Int16 rule as Deceased. A NULL reads as 0, the same as a stored 0.
    If oTemp Is System.DBNull.Value Then Return 0 Else Return DirectCast(oTemp, Short)
   End Get
   Set(Value As Short)
    moData(ColumnList.EmergencyContact) = Value
   End Set
  End Property
  Public ReadOnly Property EmergencyContact(ByVal valueIfNull As Short) As Short
   Get
    Return CType(GetValueIfNull(ColumnList.EmergencyContact, valueIfNull), Short)
   End Get
  End Property

  <System.Xml.Serialization.XmlAttribute()> _
  Public Property AllowNetClassroomView() As Short
   Get
    Dim oTemp As Object = moData(ColumnList.AllowNetClassroomView)
    ' Slot 22 is the last index the 23-slot array holds. Any column added past it must first raise
    ' MAX_COLUMN_INDEX, or the access throws IndexOutOfRangeException.
    If oTemp Is System.DBNull.Value Then Return 0 Else Return DirectCast(oTemp, Short)
   End Get
   Set(Value As Short)
    moData(ColumnList.AllowNetClassroomView) = Value
   End Set
  End Property
  Public ReadOnly Property AllowNetClassroomView(ByVal valueIfNull As Short) As Short
   Get
    Return CType(GetValueIfNull(ColumnList.AllowNetClassroomView, valueIfNull), Short)
   End Get
  End Property

 End Class

 ''' <summary>
 ''' Holds one row of 5 contact columns keyed by a record id. Construction, slot mapping and null
 ''' handling follow ResultRow2.
 ''' </summary>
 <Serializable()> _
 Public Class ResultRow3
  Inherits SPResultSetDataRow

  ''' <summary>
  ''' A bound of 4 gives 5 slots, indexes 0 to 4, one per ColumnList member, and ContactNumber is
  ''' index 4.
  ''' </summary>
  Private Const MAX_COLUMN_INDEX As Integer = 4

  Public Sub New()
   Me.New(True)
  End Sub

  Friend Sub New(bInitDBNull As Boolean)
   MyBase.New(MAX_COLUMN_INDEX, bInitDBNull)
  End Sub

  Public Sub New(rdr As Data.SqlClient.SqlDataReader)
   ReDim moData(MAX_COLUMN_INDEX)
   ' Same ordinal copy as ResultRow2: the reader must be on a row, and its first five columns must
   ' come in ColumnList order.
   rdr.GetValues(moData)
  End Sub

  ''' <summary>
  ''' Ordinals 0 to 4 for this result set only. EA7RecordID is slot 0 here, independent of any index
  ''' in the other classes.
  ''' </summary>
  <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
  Public Enum ColumnList
   EA7RecordID
   PhoneID
   ContactTypeID
   ContactType
   ContactNumber
  End Enum

  Protected Overrides ReadOnly Property ColumnListEnumType() As System.Type
   Get
    Return GetType(ColumnList)
   End Get
  End Property

  ''' <summary>
  ''' Takes this class's own ColumnList, so the index it passes matches this five-slot layout.
  ''' </summary>
  Default Public ReadOnly Property ColumnIsDBNull(ByVal col As ColumnList) As Boolean
   Get
    Return MyBase.ColumnIsDBNull(col)
   End Get
  End Property

  <System.Xml.Serialization.XmlAttribute()> _
  Public Property EA7RecordID() As Integer
   Get
    Dim oTemp As Object = moData(ColumnList.EA7RecordID)
    If oTemp Is System.DBNull.Value Then Return 0 Else Return DirectCast(oTemp, Integer)
   End Get
   Set(Value As Integer)
    moData(ColumnList.EA7RecordID) = Value
   End Set
  End Property
  Public ReadOnly Property EA7RecordID(ByVal valueIfNull As Integer) As Integer
   Get
    Return CType(GetValueIfNull(ColumnList.EA7RecordID, valueIfNull), Integer)
   End Get
  End Property

  <System.Xml.Serialization.XmlAttribute()> _
  Public Property PhoneID() As Integer
   Get
    Dim oTemp As Object = moData(ColumnList.PhoneID)
    If oTemp Is System.DBNull.Value Then Return 0 Else Return DirectCast(oTemp, Integer)
   End Get
   Set(Value As Integer)
    moData(ColumnList.PhoneID) = Value
   End Set
  End Property
  Public ReadOnly Property PhoneID(ByVal valueIfNull As Integer) As Integer
   Get
    Return CType(GetValueIfNull(ColumnList.PhoneID, valueIfNull), Integer)
   End Get
  End Property

  <System.Xml.Serialization.XmlAttribute()> _
  Public Property ContactTypeID() As Integer
   Get
    Dim oTemp As Object = moData(ColumnList.ContactTypeID)
    ' Integer getter, so the column must arrive as SQL int. A NULL type id reads as 0.
    If oTemp Is System.DBNull.Value Then Return 0 Else Return DirectCast(oTemp, Integer)
   End Get
   Set(Value As Integer)
    moData(ColumnList.ContactTypeID) = Value
   End Set
  End Property
  Public ReadOnly Property ContactTypeID(ByVal valueIfNull As Integer) As Integer
   Get
    Return CType(GetValueIfNull(ColumnList.ContactTypeID, valueIfNull), Integer)
   End Get
  End Property

  Public Property ContactType() As String
   Get
    Dim oTemp As Object = moData(ColumnList.ContactType)
    ' DBNull becomes an empty string, so use the indexer to tell a null type from a stored empty
    ' one.
    If oTemp Is System.DBNull.Value Then Return "" Else Return DirectCast(oTemp, String)
   End Get
   Set(Value As String)
    moData(ColumnList.ContactType) = Value
   End Set
  End Property
  Public ReadOnly Property ContactType(ByVal valueIfNull As String) As String
   Get
    Return CType(GetValueIfNull(ColumnList.ContactType, valueIfNull), String)
   End Get
  End Property

  Public Property ContactNumber() As String
   Get
    Dim oTemp As Object = moData(ColumnList.ContactNumber)
    ' Slot 4, the last one. The value is returned exactly as the reader produced it, with no
    ' trimming or formatting.
    If oTemp Is System.DBNull.Value Then Return "" Else Return DirectCast(oTemp, String)
   End Get
   Set(Value As String)
    moData(ColumnList.ContactNumber) = Value
   End Set
  End Property
  Public ReadOnly Property ContactNumber(ByVal valueIfNull As String) As String
   Get
    Return CType(GetValueIfNull(ColumnList.ContactNumber, valueIfNull), String)
   End Get
  End Property

 End Class

 ''' <summary>
 ''' Holds one row of 13 address columns. Construction, slot mapping and null handling follow
 ''' ResultRow2.
 ''' </summary>
 <Serializable()> _
 Public Class ResultRow4
  Inherits SPResultSetDataRow

  ''' <summary>
  ''' A bound of 12 gives 13 slots for the 13 ColumnList members, CountryShortName being 12.
  ''' </summary>
  Private Const MAX_COLUMN_INDEX As Integer = 12

  Public Sub New()
   Me.New(True)
  End Sub

  Friend Sub New(bInitDBNull As Boolean)
   MyBase.New(MAX_COLUMN_INDEX, bInitDBNull)
  End Sub

  Public Sub New(rdr As Data.SqlClient.SqlDataReader)
   ReDim moData(MAX_COLUMN_INDEX)
   ' Copies the reader's current row by ordinal. Fewer than 13 result columns leave the trailing
   ' slots as Nothing, and extra ones are ignored.
   rdr.GetValues(moData)
  End Sub

  ''' <summary>
  ''' DateChanged is ordinal 6 here but 14 in ResultRow2. Each class indexes moData only through its
  ''' own enum, so members must never be mixed between classes.
  ''' </summary>
  <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
  Public Enum ColumnList
   EA7RecordID
   AddressID
   AddressBlock
   City
   State
   Postcode
   DateChanged
   PrimaryAddress
   AddressTypeID
   AddressTypeValue
   CountryID
   CountryName
   CountryShortName
  End Enum

  Protected Overrides ReadOnly Property ColumnListEnumType() As System.Type
   Get
    Return GetType(ColumnList)
   End Get
  End Property

  Default Public ReadOnly Property ColumnIsDBNull(ByVal col As ColumnList) As Boolean
   Get
    Return MyBase.ColumnIsDBNull(col)
   End Get
  End Property

  <System.Xml.Serialization.XmlAttribute()> _
  Public Property EA7RecordID() As Integer
   Get
    Dim oTemp As Object = moData(ColumnList.EA7RecordID)
    If oTemp Is System.DBNull.Value Then Return 0 Else Return DirectCast(oTemp, Integer)
   End Get
   Set(Value As Integer)
    moData(ColumnList.EA7RecordID) = Value
   End Set
  End Property
  Public ReadOnly Property EA7RecordID(ByVal valueIfNull As Integer) As Integer
   Get
    Return CType(GetValueIfNull(ColumnList.EA7RecordID, valueIfNull), Integer)
   End Get
  End Property

  <System.Xml.Serialization.XmlAttribute()> _
  Public Property AddressID() As Integer
   Get
    Dim oTemp As Object = moData(ColumnList.AddressID)
    ' DBNull becomes 0. A row can therefore report AddressID 0 while row(ColumnList.AddressID) is
    ' True.
    If oTemp Is System.DBNull.Value Then Return 0 Else Return DirectCast(oTemp, Integer)
   End Get
   Set(Value As Integer)
    moData(ColumnList.AddressID) = Value
   End Set
  End Property
  Public ReadOnly Property AddressID(ByVal valueIfNull As Integer) As Integer
   Get
    Return CType(GetValueIfNull(ColumnList.AddressID, valueIfNull), Integer)
   End Get
  End Property

  Public Property AddressBlock() As String
   Get
    Dim oTemp As Object = moData(ColumnList.AddressBlock)
    If oTemp Is System.DBNull.Value Then Return "" Else Return DirectCast(oTemp, String)
   End Get
   Set(Value As String)
    moData(ColumnList.AddressBlock) = Value
   End Set
  End Property
  Public ReadOnly Property AddressBlock(ByVal valueIfNull As String) As String
   Get
    Return CType(GetValueIfNull(ColumnList.AddressBlock, valueIfNull), String)
   End Get
  End Property

  Public Property City() As String
   Get
    Dim oTemp As Object = moData(ColumnList.City)
    If oTemp Is System.DBNull.Value Then Return "" Else Return DirectCast(oTemp, String)
   End Get
   Set(Value As String)
    moData(ColumnList.City) = Value
   End Set
  End Property
  Public ReadOnly Property City(ByVal valueIfNull As String) As String
   Get
    Return CType(GetValueIfNull(ColumnList.City, valueIfNull), String)
   End Get
  End Property

  Public Property State() As String
   Get
    Dim oTemp As Object = moData(ColumnList.State)
    If oTemp Is System.DBNull.Value Then Return "" Else Return DirectCast(oTemp, String)
   End Get
   Set(Value As String)
    moData(ColumnList.State) = Value
   End Set
  End Property
  Public ReadOnly Property State(ByVal valueIfNull As String) As String
   Get
    Return CType(GetValueIfNull(ColumnList.State, valueIfNull), String)
   End Get
  End Property

  Public Property Postcode() As String
   Get
    Dim oTemp As Object = moData(ColumnList.Postcode)
    If oTemp Is System.DBNull.Value Then Return "" Else Return DirectCast(oTemp, String)
   End Get
   Set(Value As String)
    moData(ColumnList.Postcode) = Value
   End Set
  End Property
  Public ReadOnly Property Postcode(ByVal valueIfNull As String) As String
   Get
    Return CType(GetValueIfNull(ColumnList.Postcode, valueIfNull), String)
   End Get
  End Property

  <System.Xml.Serialization.XmlAttribute()> _
  Public Property DateChanged() As Date
   Get
    Dim oTemp As Object = moData(ColumnList.DateChanged)
    ' DBNull becomes Date.MinValue. The value must arrive boxed as Date, or DirectCast throws.
    If oTemp Is System.DBNull.Value Then Return Date.MinValue Else Return DirectCast(oTemp, Date)
   End Get
   Set(Value As Date)
    moData(ColumnList.DateChanged) = Value
   End Set
  End Property
  Public ReadOnly Property DateChanged(ByVal valueIfNull As Date) As Date
   Get
    Return CType(GetValueIfNull(ColumnList.DateChanged, valueIfNull), Date)
   End Get
  End Property

  <System.Xml.Serialization.XmlAttribute()> _
  Public Property PrimaryAddress() As Short
   Get
    Dim oTemp As Object = moData(ColumnList.PrimaryAddress)
    ' A Short getter, so the column must arrive as Int16. A NULL reads as 0, the same as a stored
    ' 0.
    If oTemp Is System.DBNull.Value Then Return 0 Else Return DirectCast(oTemp, Short)
   End Get
   Set(Value As Short)
    moData(ColumnList.PrimaryAddress) = Value
   End Set
  End Property
  Public ReadOnly Property PrimaryAddress(ByVal valueIfNull As Short) As Short
   Get
    Return CType(GetValueIfNull(ColumnList.PrimaryAddress, valueIfNull), Short)
   End Get
  End Property

  <System.Xml.Serialization.XmlAttribute()> _
  Public Property AddressTypeID() As Integer
   Get
    Dim oTemp As Object = moData(ColumnList.AddressTypeID)
    If oTemp Is System.DBNull.Value Then Return 0 Else Return DirectCast(oTemp, Integer)
   End Get
   Set(Value As Integer)
    moData(ColumnList.AddressTypeID) = Value
   End Set
  End Property
  Public ReadOnly Property AddressTypeID(ByVal valueIfNull As Integer) As Integer
   Get
    Return CType(GetValueIfNull(ColumnList.AddressTypeID, valueIfNull), Integer)
   End Get
  End Property

  Public Property AddressTypeValue() As String
   Get
    Dim oTemp As Object = moData(ColumnList.AddressTypeValue)
    If oTemp Is System.DBNull.Value Then Return "" Else Return DirectCast(oTemp, String)
   End Get
   Set(Value As String)
    moData(ColumnList.AddressTypeValue) = Value
   End Set
  End Property
  Public ReadOnly Property AddressTypeValue(ByVal valueIfNull As String) As String
   Get
    Return CType(GetValueIfNull(ColumnList.AddressTypeValue, valueIfNull), String)
   End Get
  End Property

  <System.Xml.Serialization.XmlAttribute()> _
  Public Property CountryID() As Integer
   Get
    Dim oTemp As Object = moData(ColumnList.CountryID)
    ' An Integer getter, so the column must come back as SQL int. A NULL country id reads as 0.
    If oTemp Is System.DBNull.Value Then Return 0 Else Return DirectCast(oTemp, Integer)
   End Get
   Set(Value As Integer)
    moData(ColumnList.CountryID) = Value
   End Set
  End Property
  Public ReadOnly Property CountryID(ByVal valueIfNull As Integer) As Integer
   Get
    Return CType(GetValueIfNull(ColumnList.CountryID, valueIfNull), Integer)
   End Get
  End Property

  Public Property CountryName() As String
   Get
    Dim oTemp As Object = moData(ColumnList.CountryName)
    If oTemp Is System.DBNull.Value Then Return "" Else Return DirectCast(oTemp, String)
   End Get
   Set(Value As String)
    moData(ColumnList.CountryName) = Value
   End Set
  End Property
  Public ReadOnly Property CountryName(ByVal valueIfNull As String) As String
   Get
    Return CType(GetValueIfNull(ColumnList.CountryName, valueIfNull), String)
   End Get
  End Property

  Public Property CountryShortName() As String
   Get
    Dim oTemp As Object = moData(ColumnList.CountryShortName)
    ' Index 12, the final slot. The three country columns are independent slots, and nothing here
    ' keeps them consistent with each other.
    If oTemp Is System.DBNull.Value Then Return "" Else Return DirectCast(oTemp, String)
   End Get
   Set(Value As String)
    moData(ColumnList.CountryShortName) = Value
   End Set
  End Property
  Public ReadOnly Property CountryShortName(ByVal valueIfNull As String) As String
   Get
    Return CType(GetValueIfNull(ColumnList.CountryShortName, valueIfNull), String)
   End Get
  End Property

 End Class

End Namespace
