' Wraps rows returned by several stored procedures as typed, XML-serializable objects over the
' inherited object array moData, with one slot per result column. Each class fills that array in
' one of two ways: through the base constructor, given a column count and a DBNull flag, or from a
' SqlDataReader's current row through GetValues. For the reader path, the reader's column order
' must match the nested ColumnList enum. Typed properties read a slot and turn DBNull into 0, an
' empty string or Date.MinValue, while the overloads taking valueIfNull pass the slot index and
' fallback to the inherited GetValueIfNull. ColumnListEnumType and the shadowed ColumnIsDBNull tie
' each enum to the base class, so the enum value, slot index and property must stay aligned.
Namespace WebServClasses

#Region " Result Row 4 "
  '----------------------------------------------------------------------
  ''' <summary>
  ''' ResultSet row class for WebServ4 stored procedure.
  ''' </summary>
  ''' <history>
  ''' 	12/7/04	Created
  ''' </history>
  ''' --------------------------------------------------------------------
  <Serializable()> _
  Public Class ResultRow4
    Inherits Eltelix.WebServices.EE.SPWrap.SPResultSetDataRow

    ''' <summary>
    ''' This is the highest zero-based slot, not a count. ReDim moData(4) in the reader constructor
    ''' yields five slots, indices 0 through 4, one per ColumnList member.
    ''' </summary>
    Const MAX_COLUMN_INDEX As Integer = 4

#Region " Constructors, destructors, and Initialization "
    '----------------------------------------------------------
    ''' <summary>
    ''' Initializes a new instance of ResultRow4.
    ''' </summary>
    ''' <history>
    ''' 	12/13/04	Created
    ''' </history>
    ''' --------------------------------------------------------
    Public Sub New()
      ' XmlSerializer and other reflection-based creators need a public parameterless constructor.
      ' This one delegates to the Friend overload with bInitDBNull set to True.
      Me.New(True)
    End Sub
    '----------------------------------------------------------
    ''' <summary>
    ''' Initializes a new instance of ResultRow4.
    ''' </summary>
    ''' <history>
    ''' 	9/13/04	Created
    ''' </history>
    ''' --------------------------------------------------------
    Friend Sub New(ByVal bInitDBNull As Boolean)
      ' The literal 4 equals MAX_COLUMN_INDEX and the last ColumnList value, ContactNumber. This
      ' argument, the constant and the enum are kept equal for this row.
      MyBase.New(4, bInitDBNull)
    End Sub
    '----------------------------------------------------------
    ''' <summary>
    ''' Initializes a new instance of ResultRow4.
    ''' </summary>
    ''' <param name="rdr">A <see cref="[System.Data].SqlClient.SqlDataReader">SqlDataReader</see></param>
    ''' <history>
    ''' 	12/14/04	Created
    ''' </history>
    ''' --------------------------------------------------------
    Public Sub New(ByVal rdr As System.Data.SqlClient.SqlDataReader)
      ' Only the parameterless base constructor runs on this path, and any array it set up is
      ' replaced by the ReDim that follows.
      MyBase.New()
      ' ReDim discards earlier contents and allocates MAX_COLUMN_INDEX + 1 elements, all Nothing,
      ' before the reader fills them.
      ReDim moData(MAX_COLUMN_INDEX)
      ' GetValues copies the current row's columns in order, up to the smaller of the array length
      ' and the reader's FieldCount, and the reader must already be on a row through Read. If the
      ' procedure returns three columns, slots 3 and 4 stay Nothing rather than DBNull, and any
      ' column past index 4 is dropped.
      rdr.GetValues(moData)
    End Sub

    '----------------------------------------------------------
    ''' <summary>
    ''' Gets an Enum of the column names in this ResultRow.
    ''' </summary>
    ''' <history>
    ''' 	9/26/05	Created
    ''' </history>
    ''' --------------------------------------------------------
    Protected Overrides ReadOnly Property ColumnListEnumType() As System.Type
      Get
        ' Returns this class's own nested ColumnList, since each ResultRow class declares a
        ' separate ColumnList with its own members.
        Return GetType(ColumnList)
      End Get
    End Property

#End Region

#Region " Data Accessor Properties "

    ''' <summary>
    ''' EditorBrowsableState.Never hides the enum from IntelliSense, but it stays public. Each
    ''' member's value is the moData index of its column; for example, ContactType = 3 is read
    ''' through moData(3).
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    Public Enum ColumnList
      EA7RecordID = 0
      PhoneID = 1
      ContactTypeID = 2
      ContactType = 3
      ContactNumber = 4
    End Enum

    '----------------------------------------------------------
    ''' <summary>
    ''' Pass in the name of a column (not index) to determine
    ''' whether the column value passed in is DBNull or not.
    ''' </summary>
    ''' <param name="col">One of the members of ColumnList</param>
    ''' <history>
    ''' 	9/19/05	Created
    ''' </history>
    ''' --------------------------------------------------------
    Public Shadows ReadOnly Property ColumnIsDBNull(ByVal col As ColumnList) As Boolean
      Get
        ' The enum value is passed straight through, so ColumnIsDBNull(ColumnList.ContactNumber)
        ' asks the base about slot 4. Shadows hides the base member by name, so through this type
        ' only ColumnList members are offered.
        Return MyBase.ColumnIsDBNull(col)
      End Get
    End Property

    ''' <summary>
    ''' XmlAttribute makes XmlSerializer write this value as an attribute of the row element. String
    ''' properties without it are written as child elements.
    ''' </summary>
    <System.Xml.Serialization.XmlAttribute()> _
    Public Property EA7RecordID() As Integer
      Get
        ' The slot is read as Object so DBNull can be tested before unboxing.
        Dim intTemp As Object = moData(0)
        ' A DBNull column reads as 0, so a stored zero and a null look the same here.
        ' ColumnIsDBNull(ColumnList.EA7RecordID) tells them apart.
        If intTemp Is DBNull.Value Then Return 0
        ' DirectCast only unboxes an exact Int32, so this column must arrive as SQL int. A
        ' smallint or bigint value would throw InvalidCastException here.
        Return DirectCast(intTemp, Integer)
      End Get
      Set(ByVal Value As Integer)
        ' Stores the boxed Integer in slot 0. A value written through any setter here is never
        ' DBNull.
        moData(0) = Value
      End Set
    End Property
    ''' <summary>
    ''' This read-only overload passes slot 0 and the caller's fallback to the inherited
    ''' GetValueIfNull, instead of the fixed 0 above. Because it is read-only and parameterized,
    ''' XmlSerializer does not write it.
    ''' </summary>
    Public ReadOnly Property EA7RecordID(ByVal valueIfNull As Integer) As Integer
      Get
        Return Me.GetValueIfNull(0, valueIfNull)
      End Get
    End Property

    <System.Xml.Serialization.XmlAttribute()> _
    Public Property PhoneID() As Integer
      Get
        ' Slot 1 follows the same rule: DBNull reads as 0, and any other value must be a boxed
        ' Int32.
        Dim intTemp As Object = moData(1)
        If intTemp Is DBNull.Value Then Return 0
        Return DirectCast(intTemp, Integer)
      End Get
      Set(ByVal Value As Integer)
        moData(1) = Value
      End Set
    End Property
    ''' <summary>
    ''' Same fallback route as the other overloads, using slot 1.
    ''' </summary>
    Public ReadOnly Property PhoneID(ByVal valueIfNull As Integer) As Integer
      Get
        Return Me.GetValueIfNull(1, valueIfNull)
      End Get
    End Property

    <System.Xml.Serialization.XmlAttribute()> _
    Public Property ContactTypeID() As Integer
      Get
        ' Slot 2 is also an Int32 slot; a smallint column here would fail the DirectCast.
        Dim intTemp As Object = moData(2)
        If intTemp Is DBNull.Value Then Return 0
        Return DirectCast(intTemp, Integer)
      End Get
      Set(ByVal Value As Integer)
        moData(2) = Value
      End Set
    End Property
    ''' <summary>
    ''' Fallback read for slot 2 through GetValueIfNull.
    ''' </summary>
    Public ReadOnly Property ContactTypeID(ByVal valueIfNull As Integer) As Integer
      Get
        Return Me.GetValueIfNull(2, valueIfNull)
      End Get
    End Property

    Public Property ContactType() As String
      Get
        Dim strTemp As Object = moData(3)
        ' DBNull text reads as an empty string. A slot still holding Nothing, such as a trailing
        ' column GetValues never reached, is not DBNull and comes back as Nothing.
        If strTemp Is DBNull.Value Then Return ""
        ' DirectCast needs a String in slot 3; a numeric column at this position would throw
        ' InvalidCastException.
        Return DirectCast(strTemp, String)
      End Get
      Set(ByVal Value As String)
        ' Assigning Nothing stores Nothing, which the getter then returns as Nothing rather than
        ' "".
        moData(3) = Value
      End Set
    End Property
    Public ReadOnly Property ContactType(ByVal valueIfNull As String) As String
      Get
        ' Fallback read for the text in slot 3.
        Return Me.GetValueIfNull(3, valueIfNull)
      End Get
    End Property

    Public Property ContactNumber() As String
      Get
        ' Slot 4 is both the last column and MAX_COLUMN_INDEX for this row.
        Dim strTemp As Object = moData(4)
        If strTemp Is DBNull.Value Then Return ""
        Return DirectCast(strTemp, String)
      End Get
      Set(ByVal Value As String)
        moData(4) = Value
      End Set
    End Property
    Public ReadOnly Property ContactNumber(ByVal valueIfNull As String) As String
      Get
        ' Fallback read for slot 4, the final slot of the five.
        Return Me.GetValueIfNull(4, valueIfNull)
      End Get
    End Property

#End Region

  End Class
#End Region

#Region " Result Row 5 "
  '----------------------------------------------------------------------
  ''' <summary>
  ''' ResultSet row class for WebServ15 stored procedure.
  ''' </summary>
  ''' <history>
  ''' 	12/7/04	Created
  ''' </history>
  <Serializable()> _
  Public Class ResultRow5
    Inherits Eltelix.WebServices.EE.SPWrap.SPResultSetDataRow

    ''' <summary>
    ''' 22 is the last index, giving 23 slots from Primary_EA7RecordID at 0 to AllowNetClassroomView
    ''' at 22.
    ''' </summary>
    Const MAX_COLUMN_INDEX As Integer = 22

#Region " Constructors, destructors, and Initialization "
    '----------------------------------------------------------
    ''' <summary>
    ''' Initializes a new instance of ResultRow5.
    ''' </summary>
    ''' <history>
    ''' 	12/13/04	Created
    ''' </history>
    ''' --------------------------------------------------------
    Public Sub New()
      ' The public parameterless entry point, which routes through the Friend overload with
      ' bInitDBNull set to True.
      Me.New(True)
    End Sub
    '----------------------------------------------------------
    ''' <summary>
    ''' Initializes a new instance of ResultRow5.
    ''' </summary>
    ''' <history>
    ''' 	9/13/04	Created
    ''' </history>
    ''' --------------------------------------------------------
    Friend Sub New(ByVal bInitDBNull As Boolean)
      ' The literal 22 matches MAX_COLUMN_INDEX and the last ColumnList value,
      ' AllowNetClassroomView.
      MyBase.New(22, bInitDBNull)
    End Sub
    '----------------------------------------------------------
    ''' <summary>
    ''' Initializes a new instance of ResultRow5.
    ''' </summary>
    ''' <param name="rdr">A <see cref="[System.Data].SqlClient.SqlDataReader">SqlDataReader</see></param>
    ''' <history>
    ''' 	12/14/04	Created
    ''' </history>
    ''' --------------------------------------------------------
    Public Sub New(ByVal rdr As System.Data.SqlClient.SqlDataReader)
      MyBase.New()
      ' Allocates 23 empty slots, replacing any array the base constructor created.
      ReDim moData(MAX_COLUMN_INDEX)
      ' Fills the 23 slots in the procedure's column order. If that order changed, for example
      ' FirstName and LastName swapped, each property would read the other's value, or DirectCast
      ' would throw where the types differ.
      rdr.GetValues(moData)
    End Sub
    '----------------------------------------------------------
    ''' <summary>
    ''' Gets an Enum of the column names in this ResultRow.
    ''' </summary>
    ''' <history>
    ''' 	9/20/05	Created
    ''' </history>
    ''' --------------------------------------------------------
    Protected Overrides ReadOnly Property ColumnListEnumType() As System.Type
      Get
        ' Supplies this row's 23-member ColumnList to the base.
        Return GetType(ColumnList)
      End Get
    End Property

#End Region

#Region " Data Accessor Properties "
    ''' <summary>
    ''' The values 0 through 22 are the slot indices. Primary_EA7RecordID at 0 and
    ''' Relation_EA7RecordID at 2 are both Int32 slots read the same way.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    Public Enum ColumnList
      Primary_EA7RecordID = 0
      EA7RelationshipID = 1
      Relation_EA7RecordID = 2
      NameForDisplay = 3
      FirstName = 4
      LastName = 5
      RecordType = 6
      ImportID = 7
      UserDefinedID = 8
      RelationshipCodeID = 9
      RelationshipCode = 10
      ReciprocalCodeID = 11
      ReciprocalCode = 12
      OnlineUserID = 13
      DateChanged = 14
      Deceased = 15
      Birthdate = 16
      MiddleName = 17
      Nickname = 18
      Suffix = 19
      Title = 20
      EmergencyContact = 21
      AllowNetClassroomView = 22
    End Enum

    '----------------------------------------------------------
    ''' <summary>
    ''' Pass in the name of a column (not index) to determine
    ''' whether the column value passed in is DBNull or not.
    ''' </summary>
    ''' <param name="col">One of the members of ColumnList</param>
    ''' --------------------------------------------------------
    Public Shadows ReadOnly Property ColumnIsDBNull(ByVal col As ColumnList) As Boolean
      Get
        ' Passes the chosen ColumnList value, which is the slot index, to the base check;
        ' ColumnList.Birthdate asks about slot 16.
        Return MyBase.ColumnIsDBNull(col)
      End Get
    End Property

    ''' <summary>
    ''' In this row, the Integer, DateTime and Int16 properties carry XmlAttribute and the String
    ''' properties do not.
    ''' </summary>
    <System.Xml.Serialization.XmlAttribute()> _
    Public Property Primary_EA7RecordID() As Integer
      Get
        Dim intTemp As Object = moData(0)
        If intTemp Is DBNull.Value Then Return 0
        ' Slot 0 must hold a boxed Int32; DBNull has already been turned into 0.
        Return DirectCast(intTemp, Integer)
      End Get
      Set(ByVal Value As Integer)
        moData(0) = Value
      End Set
    End Property
    Public ReadOnly Property Primary_EA7RecordID(ByVal valueIfNull As Integer) As Integer
      Get
        ' Fallback read for slot 0.
        Return Me.GetValueIfNull(0, valueIfNull)
      End Get
    End Property

    <System.Xml.Serialization.XmlAttribute()> _
    Public Property EA7RelationshipID() As Integer
      Get
        Dim intTemp As Object = moData(1)
        ' Same null-to-zero rule for slot 1.
        If intTemp Is DBNull.Value Then Return 0
        Return DirectCast(intTemp, Integer)
      End Get
      Set(ByVal Value As Integer)
        moData(1) = Value
      End Set
    End Property
    Public ReadOnly Property EA7RelationshipID(ByVal valueIfNull As Integer) As Integer
      Get
        Return Me.GetValueIfNull(1, valueIfNull)
      End Get
    End Property

    <System.Xml.Serialization.XmlAttribute()> _
    Public Property Relation_EA7RecordID() As Integer
      Get
        Dim intTemp As Object = moData(2)
        If intTemp Is DBNull.Value Then Return 0
        ' Slot 2 must hold a boxed Int32, like slot 0.
        Return DirectCast(intTemp, Integer)
      End Get
      Set(ByVal Value As Integer)
        moData(2) = Value
      End Set
    End Property
    Public ReadOnly Property Relation_EA7RecordID(ByVal valueIfNull As Integer) As Integer
      Get
        Return Me.GetValueIfNull(2, valueIfNull)
      End Get
    End Property

    Public Property NameForDisplay() As String
      Get
        Dim strTemp As Object = moData(3)
        ' DBNull reads as an empty string for slot 3.
        If strTemp Is DBNull.Value Then Return ""
        Return DirectCast(strTemp, String)
      End Get
      Set(ByVal Value As String)
        moData(3) = Value
      End Set
    End Property
    Public ReadOnly Property NameForDisplay(ByVal valueIfNull As String) As String
      Get
        Return Me.GetValueIfNull(3, valueIfNull)
      End Get
    End Property

    Public Property FirstName() As String
      Get
        Dim strTemp As Object = moData(4)
        ' Slot 4 follows the same text rule as slot 3.
        If strTemp Is DBNull.Value Then Return ""
        Return DirectCast(strTemp, String)
      End Get
      Set(ByVal Value As String)
        moData(4) = Value
      End Set
    End Property
    Public ReadOnly Property FirstName(ByVal valueIfNull As String) As String
      Get
        Return Me.GetValueIfNull(4, valueIfNull)
      End Get
    End Property

    Public Property LastName() As String
      Get
        Dim strTemp As Object = moData(5)
        ' Slot 5 holds text; DBNull reads as "".
        If strTemp Is DBNull.Value Then Return ""
        Return DirectCast(strTemp, String)
      End Get
      Set(ByVal Value As String)
        moData(5) = Value
      End Set
    End Property
    Public ReadOnly Property LastName(ByVal valueIfNull As String) As String
      Get
        Return Me.GetValueIfNull(5, valueIfNull)
      End Get
    End Property

    <System.Xml.Serialization.XmlAttribute()> _
    Public Property RecordType() As Integer
      Get
        ' Slot 6 is an Int32 slot between text columns, so the procedure must return an int here,
        ' not text.
        Dim intTemp As Object = moData(6)
        If intTemp Is DBNull.Value Then Return 0
        Return DirectCast(intTemp, Integer)
      End Get
      Set(ByVal Value As Integer)
        moData(6) = Value
      End Set
    End Property
    Public ReadOnly Property RecordType(ByVal valueIfNull As Integer) As Integer
      Get
        Return Me.GetValueIfNull(6, valueIfNull)
      End Get
    End Property

    Public Property ImportID() As String
      Get
        Dim strTemp As Object = moData(7)
        ' ImportID is read as a String despite its name, so slot 7 must be text; UserDefinedID at
        ' 8 and OnlineUserID at 13 follow the same rule.
        If strTemp Is DBNull.Value Then Return ""
        Return DirectCast(strTemp, String)
      End Get
      Set(ByVal Value As String)
        moData(7) = Value
      End Set
    End Property
    Public ReadOnly Property ImportID(ByVal valueIfNull As String) As String
      Get
        Return Me.GetValueIfNull(7, valueIfNull)
      End Get
    End Property

    Public Property UserDefinedID() As String
      Get
        Dim strTemp As Object = moData(8)
        If strTemp Is DBNull.Value Then Return ""
        Return DirectCast(strTemp, String)
      End Get
      Set(ByVal Value As String)
        moData(8) = Value
      End Set
    End Property
    Public ReadOnly Property UserDefinedID(ByVal valueIfNull As String) As String
      Get
        Return Me.GetValueIfNull(8, valueIfNull)
      End Get
    End Property

    <System.Xml.Serialization.XmlAttribute()> _
    Public Property RelationshipCodeID() As Integer
      Get
        ' Slot 9 is the Int32 code id; slot 10 holds its text.
        Dim intTemp As Object = moData(9)
        If intTemp Is DBNull.Value Then Return 0
        Return DirectCast(intTemp, Integer)
      End Get
      Set(ByVal Value As Integer)
        moData(9) = Value
      End Set
    End Property
    Public ReadOnly Property RelationshipCodeID(ByVal valueIfNull As Integer) As Integer
      Get
        Return Me.GetValueIfNull(9, valueIfNull)
      End Get
    End Property

    Public Property RelationshipCode() As String
      Get
        Dim strTemp As Object = moData(10)
        ' Text for slot 10, read with the same DBNull-to-"" rule.
        If strTemp Is DBNull.Value Then Return ""
        Return DirectCast(strTemp, String)
      End Get
      Set(ByVal Value As String)
        moData(10) = Value
      End Set
    End Property
    Public ReadOnly Property RelationshipCode(ByVal valueIfNull As String) As String
      Get
        Return Me.GetValueIfNull(10, valueIfNull)
      End Get
    End Property

    <System.Xml.Serialization.XmlAttribute()> _
    Public Property ReciprocalCodeID() As Integer
      Get
        ' Slot 11 is the Int32 reciprocal id, paired with text in slot 12.
        Dim intTemp As Object = moData(11)
        If intTemp Is DBNull.Value Then Return 0
        Return DirectCast(intTemp, Integer)
      End Get
      Set(ByVal Value As Integer)
        moData(11) = Value
      End Set
    End Property
    Public ReadOnly Property ReciprocalCodeID(ByVal valueIfNull As Integer) As Integer
      Get
        Return Me.GetValueIfNull(11, valueIfNull)
      End Get
    End Property

    Public Property ReciprocalCode() As String
      Get
        Dim strTemp As Object = moData(12)
        ' Text for slot 12.
        If strTemp Is DBNull.Value Then Return ""
        Return DirectCast(strTemp, String)
      End Get
      Set(ByVal Value As String)
        moData(12) = Value
      End Set
    End Property
    Public ReadOnly Property ReciprocalCode(ByVal valueIfNull As String) As String
      Get
        Return Me.GetValueIfNull(12, valueIfNull)
      End Get
    End Property

    Public Property OnlineUserID() As String
      Get
        Dim strTemp As Object = moData(13)
        ' Slot 13 is text, so a numeric id column here would fail DirectCast.
        If strTemp Is DBNull.Value Then Return ""
        Return DirectCast(strTemp, String)
      End Get
      Set(ByVal Value As String)
        moData(13) = Value
      End Set
    End Property
    Public ReadOnly Property OnlineUserID(ByVal valueIfNull As String) As String
      Get
        Return Me.GetValueIfNull(13, valueIfNull)
      End Get
    End Property

    <System.Xml.Serialization.XmlAttribute()> _
    Public Property DateChanged() As System.DateTime
      Get
        ' Slot 14 is read as Object first so DBNull can be caught.
        Dim dateTemp As Object = moData(14)
        ' DBNull reads as Date.MinValue, midnight on 1 January of year 1, which callers can
        ' compare against to detect a missing value.
        If dateTemp Is DBNull.Value Then Return Date.MinValue
        ' Slot 14 must hold a boxed DateTime, as SQL datetime columns arrive; a string or
        ' DateTimeOffset would throw InvalidCastException.
        Return DirectCast(dateTemp, DateTime)
      End Get
      Set(ByVal Value As System.DateTime)
        moData(14) = Value
      End Set
    End Property
    Public ReadOnly Property DateChanged(ByVal valueIfNull As System.DateTime) As System.DateTime
      Get
        ' Fallback read for the date in slot 14.
        Return Me.GetValueIfNull(14, valueIfNull)
      End Get
    End Property

    <System.Xml.Serialization.XmlAttribute()> _
    Public Property Deceased() As System.Int16
      Get
        ' Slot 15 is an Int16 slot.
        Dim intTemp As Object = moData(15)
        ' The literal 0 converts implicitly to Int16 for the null case.
        If intTemp Is DBNull.Value Then Return 0
        ' Only a boxed Int16, as a SQL smallint arrives, passes this DirectCast; a bit column
        ' arrives as Boolean and an int as Int32, and both throw.
        Return DirectCast(intTemp, Int16)
      End Get
      Set(ByVal Value As System.Int16)
        moData(15) = Value
      End Set
    End Property
    Public ReadOnly Property Deceased(ByVal valueIfNull As System.Int16) As System.Int16
      Get
        ' Fallback read for slot 15 through GetValueIfNull.
        Return Me.GetValueIfNull(15, valueIfNull)
      End Get
    End Property

    <System.Xml.Serialization.XmlAttribute()> _
    Public Property Birthdate() As System.DateTime
      Get
        ' Slot 16 uses the same date rules as slot 14.
        Dim dateTemp As Object = moData(16)
        If dateTemp Is DBNull.Value Then Return Date.MinValue
        Return DirectCast(dateTemp, DateTime)
      End Get
      Set(ByVal Value As System.DateTime)
        moData(16) = Value
      End Set
    End Property
    Public ReadOnly Property Birthdate(ByVal valueIfNull As System.DateTime) As System.DateTime
      Get
        Return Me.GetValueIfNull(16, valueIfNull)
      End Get
    End Property

    Public Property MiddleName() As String
      Get
        ' Text in slot 17, with DBNull read as "".
        Dim strTemp As Object = moData(17)
        If strTemp Is DBNull.Value Then Return ""
        Return DirectCast(strTemp, String)
      End Get
      Set(ByVal Value As String)
        moData(17) = Value
      End Set
    End Property
    Public ReadOnly Property MiddleName(ByVal valueIfNull As String) As String
      Get
        Return Me.GetValueIfNull(17, valueIfNull)
      End Get
    End Property

    Public Property Nickname() As String
      Get
        ' Text in slot 18.
        Dim strTemp As Object = moData(18)
        If strTemp Is DBNull.Value Then Return ""
        Return DirectCast(strTemp, String)
      End Get
      Set(ByVal Value As String)
        moData(18) = Value
      End Set
    End Property
    Public ReadOnly Property Nickname(ByVal valueIfNull As String) As String
      Get
        Return Me.GetValueIfNull(18, valueIfNull)
      End Get
    End Property

    Public Property Suffix() As String
      Get
        ' Text in slot 19.
        Dim strTemp As Object = moData(19)
        If strTemp Is DBNull.Value Then Return ""
        Return DirectCast(strTemp, String)
      End Get
      Set(ByVal Value As String)
        moData(19) = Value
      End Set
    End Property
    Public ReadOnly Property Suffix(ByVal valueIfNull As String) As String
      Get
        Return Me.GetValueIfNull(19, valueIfNull)
      End Get
    End Property

    Public Property Title() As String
      Get
        ' Text in slot 20.
        Dim strTemp As Object = moData(20)
        If strTemp Is DBNull.Value Then Return ""
        Return DirectCast(strTemp, String)
      End Get
      Set(ByVal Value As String)
        moData(20) = Value
      End Set
    End Property
    Public ReadOnly Property Title(ByVal valueIfNull As String) As String
      Get
        Return Me.GetValueIfNull(20, valueIfNull)
      End Get
    End Property

    <System.Xml.Serialization.XmlAttribute()> _
    Public Property EmergencyContact() As Int16
      Get
        ' Slot 21 must hold a boxed Int16, like slot 15.
        Dim intTemp As Object = moData(21)
        If intTemp Is DBNull.Value Then Return 0
        Return DirectCast(intTemp, Int16)
      End Get
      Set(ByVal Value As Int16)
        moData(21) = Value
      End Set
    End Property
    Public ReadOnly Property EmergencyContact(ByVal valueIfNull As Int16) As Int16
      Get
        Return Me.GetValueIfNull(21, valueIfNull)
      End Get
    End Property

    <System.Xml.Serialization.XmlAttribute()> _
    Public Property AllowNetClassroomView() As Int16
      Get
        ' Slot 22 is the last slot and equals MAX_COLUMN_INDEX; it must also hold a boxed Int16.
        Dim intTemp As Object = moData(22)
        If intTemp Is DBNull.Value Then Return 0
        Return DirectCast(intTemp, Int16)
      End Get
      Set(ByVal Value As Int16)
        moData(22) = Value
      End Set
    End Property
    Public ReadOnly Property AllowNetClassroomView(ByVal valueIfNull As Int16) As Int16
      Get
        ' Fallback read for slot 22, the final column of this row.
        Return Me.GetValueIfNull(22, valueIfNull)
      End Get
    End Property

#End Region

  End Class
#End Region

#Region " Result Row 6 "
  '----------------------------------------------------------------------
  ''' <summary>
  ''' ResultSet row class for Emails stored procedure.
  ''' </summary>
  ''' <history>
  ''' 	12/7/04	Created
  ''' </history>
  <Serializable()> _
  Public Class ResultRow6
    Inherits Eltelix.WebServices.EE.SPWrap.SPResultSetDataRow

    ''' <summary>
    ''' The same five slots, indices 0 to 4, as ResultRow4.
    ''' </summary>
    Const MAX_COLUMN_INDEX As Integer = 4

#Region " Constructors, destructors, and Initialization "
    '----------------------------------------------------------
    ''' <summary>
    ''' Initializes a new instance of ResultRow6.
    ''' </summary>
    ''' <history>
    ''' 	12/13/04	Created
    ''' </history>
    ''' --------------------------------------------------------
    Public Sub New()
      ' Public parameterless path into the Friend overload with bInitDBNull set to True.
      Me.New(True)
    End Sub
    '----------------------------------------------------------
    ''' <summary>
    ''' Initializes a new instance of ResultRow6.
    ''' </summary>
    ''' <history>
    ''' 	9/13/04	Created
    ''' </history>
    ''' --------------------------------------------------------
    Friend Sub New(ByVal bInitDBNull As Boolean)
      ' The literal 4 matches MAX_COLUMN_INDEX and ContactNumber, the last ColumnList member.
      MyBase.New(4, bInitDBNull)
    End Sub
    '----------------------------------------------------------
    ''' <summary>
    ''' Initializes a new instance of ResultRow6.
    ''' </summary>
    ''' <param name="rdr">A <see cref="[System.Data].SqlClient.SqlDataReader">SqlDataReader</see></param>
    ''' <history>
    ''' 	12/14/04	Created
    ''' </history>
    ''' --------------------------------------------------------
    Public Sub New(ByVal rdr As System.Data.SqlClient.SqlDataReader)
      MyBase.New()
      ' Allocates five empty slots before the reader fills them.
      ReDim moData(MAX_COLUMN_INDEX)
      ' Copies the current row into the five slots. The reader must be on a row, and the columns
      ' must come back in ColumnList order.
      rdr.GetValues(moData)
    End Sub
    '----------------------------------------------------------
    ''' <summary>
    ''' Gets an Enum of the column names in this ResultRow.
    ''' </summary>
    ''' <history>
    ''' 	9/26/05	Created
    ''' </history>
    ''' --------------------------------------------------------
    Protected Overrides ReadOnly Property ColumnListEnumType() As System.Type
      Get
        ' Returns this class's nested ColumnList, which is a separate type from
        ' ResultRow4.ColumnList even though the members match.
        Return GetType(ColumnList)
      End Get
    End Property
#End Region

#Region " Data Accessor Properties "
    ''' <summary>
    ''' The members and values match ResultRow4.ColumnList one for one, so both classes read the
    ''' same five-column layout.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    Public Enum ColumnList
      EA7RecordID = 0
      PhoneID = 1
      ContactTypeID = 2
      ContactType = 3
      ContactNumber = 4
    End Enum

    '----------------------------------------------------------
    ''' <summary>
    ''' Pass in the name of a column (not index) to determine
    ''' whether the column value passed in is DBNull or not.
    ''' </summary>
    ''' <param name="col">One of the members of ColumnList</param>
    ''' <history>
    ''' 	9/19/05	Created
    ''' </history>
    ''' --------------------------------------------------------
    Public Shadows ReadOnly Property ColumnIsDBNull(ByVal col As ColumnList) As Boolean
      Get
        ' Passes the ColumnList value, which is the slot index, to the base null check.
        Return MyBase.ColumnIsDBNull(col)
      End Get
    End Property

    <System.Xml.Serialization.XmlAttribute()> _
    Public Property EA7RecordID() As Integer
      Get
        Dim intTemp As Object = moData(0)
        ' DBNull in slot 0 reads as 0; a non-null value must be a boxed Int32.
        If intTemp Is DBNull.Value Then Return 0
        Return DirectCast(intTemp, Integer)
      End Get
      Set(ByVal Value As Integer)
        moData(0) = Value
      End Set
    End Property
    Public ReadOnly Property EA7RecordID(ByVal valueIfNull As Integer) As Integer
      Get
        Return Me.GetValueIfNull(0, valueIfNull)
      End Get
    End Property

    <System.Xml.Serialization.XmlAttribute()> _
    Public Property PhoneID() As Integer
      Get
        Dim intTemp As Object = moData(1)
        ' Slot 1 uses the same Int32 rule.
        If intTemp Is DBNull.Value Then Return 0
        Return DirectCast(intTemp, Integer)
      End Get
      Set(ByVal Value As Integer)
        moData(1) = Value
      End Set
    End Property
    Public ReadOnly Property PhoneID(ByVal valueIfNull As Integer) As Integer
      Get
        Return Me.GetValueIfNull(1, valueIfNull)
      End Get
    End Property

    <System.Xml.Serialization.XmlAttribute()> _
    Public Property ContactTypeID() As Integer
      Get
        Dim intTemp As Object = moData(2)
        ' Slot 2 uses the same Int32 rule.
        If intTemp Is DBNull.Value Then Return 0
        Return DirectCast(intTemp, Integer)
      End Get
      Set(ByVal Value As Integer)
        moData(2) = Value
      End Set
    End Property
    Public ReadOnly Property ContactTypeID(ByVal valueIfNull As Integer) As Integer
      Get
        Return Me.GetValueIfNull(2, valueIfNull)
      End Get
    End Property

    Public Property ContactType() As String
      Get
        Dim strTemp As Object = moData(3)
        ' DBNull text in slot 3 reads as "", while Nothing passes through as Nothing.
        If strTemp Is DBNull.Value Then Return ""
        Return DirectCast(strTemp, String)
      End Get
      Set(ByVal Value As String)
        moData(3) = Value
      End Set
    End Property
    Public ReadOnly Property ContactType(ByVal valueIfNull As String) As String
      Get
        Return Me.GetValueIfNull(3, valueIfNull)
      End Get
    End Property

    Public Property ContactNumber() As String
      Get
        Dim strTemp As Object = moData(4)
        ' Text in slot 4, the final slot.
        If strTemp Is DBNull.Value Then Return ""
        Return DirectCast(strTemp, String)
      End Get
      Set(ByVal Value As String)
        moData(4) = Value
      End Set
    End Property
    Public ReadOnly Property ContactNumber(ByVal valueIfNull As String) As String
      Get
        ' Fallback read for slot 4.
        Return Me.GetValueIfNull(4, valueIfNull)
      End Get
    End Property
#End Region

  End Class
#End Region

#Region " Result Row 7 "
  '----------------------------------------------------------------------
  ''' <summary>
  ''' ResultSet row class for Addresses stored procedure.
  ''' </summary>
  ''' <history>
  ''' 	12/7/04	Created
  ''' </history>
  <Serializable()> _
  Public Class ResultRow7
    Inherits Eltelix.WebServices.EE.SPWrap.SPResultSetDataRow

    ''' <summary>
    ''' 12 is the last index, giving 13 slots from EA7RecordID to CountryShortName.
    ''' </summary>
    Const MAX_COLUMN_INDEX As Integer = 12

#Region " Constructors, destructors, and Initialization "
    '----------------------------------------------------------
    ''' <summary>
    ''' Initializes a new instance of ResultRow7.
    ''' </summary>
    ''' <history>
    ''' 	12/13/04	Created
    ''' </history>
    ''' --------------------------------------------------------
    Public Sub New()
      ' Public parameterless path into the Friend overload with bInitDBNull set to True.
      Me.New(True)
    End Sub
    '----------------------------------------------------------
    ''' <summary>
    ''' Initializes a new instance of ResultRow7.
    ''' </summary>
    ''' <history>
    ''' 	9/29/04	Created
    ''' </history>
    ''' --------------------------------------------------------
    Friend Sub New(ByVal bInitDBNull As Boolean)
      ' The literal 12 matches MAX_COLUMN_INDEX and CountryShortName, the last ColumnList member.
      MyBase.New(12, bInitDBNull)
    End Sub
    '----------------------------------------------------------
    ''' <summary>
    ''' Initializes a new instance of ResultRow7.
    ''' </summary>
    ''' <param name="rdr">A <see cref="[System.Data].SqlClient.SqlDataReader">SqlDataReader</see></param>
    ''' <history>
    ''' 	12/14/04	Created
    ''' </history>
    ''' --------------------------------------------------------
    Public Sub New(ByVal rdr As System.Data.SqlClient.SqlDataReader)
      MyBase.New()
      ' Allocates 13 empty slots.
      ReDim moData(MAX_COLUMN_INDEX)
      ' Copies up to 13 columns from the current row, in the order ColumnList lists them.
      rdr.GetValues(moData)
    End Sub
    '----------------------------------------------------------
    ''' <summary>
    ''' Gets an Enum of the column names in this ResultRow.
    ''' </summary>
    ''' <history>
    ''' 	9/20/05	Created
    ''' </history>
    ''' --------------------------------------------------------
    Protected Overrides ReadOnly Property ColumnListEnumType() As System.Type
      Get
        ' Supplies this row's 13-member ColumnList to the base.
        Return GetType(ColumnList)
      End Get
    End Property
#End Region

#Region " Data Accessor Properties "
    ''' <summary>
    ''' The values 0 through 12 are slot indices; for example, City = 3 is read through moData(3).
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    Public Enum ColumnList
      EA7RecordID = 0
      AddressID = 1
      AddressBlock = 2
      City = 3
      State = 4
      Postcode = 5
      DateChanged = 6
      PrimaryAddress = 7
      AddressTypeID = 8
      AddressTypeValue = 9
      CountryID = 10
      CountryName = 11
      CountryShortName = 12
    End Enum

    '----------------------------------------------------------
    ''' <summary>
    ''' Pass in the name of a column (not index) to determine
    ''' whether the column value passed in is DBNull or not.
    ''' </summary>
    ''' <param name="col">One of the members of ColumnList</param>
    ''' --------------------------------------------------------
    Public Shadows ReadOnly Property ColumnIsDBNull(ByVal col As ColumnList) As Boolean
      Get
        ' Passes the ColumnList value straight through as the slot index to check.
        Return MyBase.ColumnIsDBNull(col)
      End Get
    End Property

    <System.Xml.Serialization.XmlAttribute()> _
    Public Property EA7RecordID() As Integer
      Get
        Dim intTemp As Object = moData(0)
        ' DBNull in slot 0 reads as 0.
        If intTemp Is DBNull.Value Then Return 0
        Return DirectCast(intTemp, Integer)
      End Get
      Set(ByVal Value As Integer)
        moData(0) = Value
      End Set
    End Property
    Public ReadOnly Property EA7RecordID(ByVal valueIfNull As Integer) As Integer
      Get
        Return Me.GetValueIfNull(0, valueIfNull)
      End Get
    End Property

    <System.Xml.Serialization.XmlAttribute()> _
    Public Property AddressID() As Integer
      Get
        Dim intTemp As Object = moData(1)
        ' Slot 1 must be a boxed Int32.
        If intTemp Is DBNull.Value Then Return 0
        Return DirectCast(intTemp, Integer)
      End Get
      Set(ByVal Value As Integer)
        moData(1) = Value
      End Set
    End Property
    Public ReadOnly Property AddressID(ByVal valueIfNull As Integer) As Integer
      Get
        Return Me.GetValueIfNull(1, valueIfNull)
      End Get
    End Property

    Public Property AddressBlock() As String
      Get
        Dim strTemp As Object = moData(2)
        ' Slot 2 holds text; DBNull reads as "".
        If strTemp Is DBNull.Value Then Return ""
        Return DirectCast(strTemp, String)
      End Get
      Set(ByVal Value As String)
        moData(2) = Value
      End Set
    End Property
    Public ReadOnly Property AddressBlock(ByVal valueIfNull As String) As String
      Get
        Return Me.GetValueIfNull(2, valueIfNull)
      End Get
    End Property

    Public Property City() As String
      Get
        Dim strTemp As Object = moData(3)
        ' Text in slot 3.
        If strTemp Is DBNull.Value Then Return ""
        Return DirectCast(strTemp, String)
      End Get
      Set(ByVal Value As String)
        moData(3) = Value
      End Set
    End Property
    Public ReadOnly Property City(ByVal valueIfNull As String) As String
      Get
        Return Me.GetValueIfNull(3, valueIfNull)
      End Get
    End Property

    Public Property State() As String
      Get
        Dim strTemp As Object = moData(4)
        ' Text in slot 4.
        If strTemp Is DBNull.Value Then Return ""
        Return DirectCast(strTemp, String)
      End Get
      Set(ByVal Value As String)
        moData(4) = Value
      End Set
    End Property
    Public ReadOnly Property State(ByVal valueIfNull As String) As String
      Get
        Return Me.GetValueIfNull(4, valueIfNull)
      End Get
    End Property

    Public Property Postcode() As String
      Get
        Dim strTemp As Object = moData(5)
        ' Slot 5 is read as a String, so a numeric postcode column would fail DirectCast.
        If strTemp Is DBNull.Value Then Return ""
        Return DirectCast(strTemp, String)
      End Get
      Set(ByVal Value As String)
        moData(5) = Value
      End Set
    End Property
    Public ReadOnly Property Postcode(ByVal valueIfNull As String) As String
      Get
        Return Me.GetValueIfNull(5, valueIfNull)
      End Get
    End Property

    <System.Xml.Serialization.XmlAttribute()> _
    Public Property DateChanged() As System.DateTime
      Get
        Dim dateTemp As Object = moData(6)
        ' DBNull in slot 6 reads as Date.MinValue.
        If dateTemp Is DBNull.Value Then Return Date.MinValue
        ' Slot 6 must hold a boxed DateTime.
        Return DirectCast(dateTemp, DateTime)
      End Get
      Set(ByVal Value As System.DateTime)
        moData(6) = Value
      End Set
    End Property
    Public ReadOnly Property DateChanged(ByVal valueIfNull As System.DateTime) As System.DateTime
      Get
        Return Me.GetValueIfNull(6, valueIfNull)
      End Get
    End Property

    <System.Xml.Serialization.XmlAttribute()> _
    Public Property PrimaryAddress() As Int16
      Get
        Dim intTemp As Object = moData(7)
        ' Slot 7 is an Int16 slot; a bit or int column would fail the DirectCast that follows.
        If intTemp Is DBNull.Value Then Return 0
        Return DirectCast(intTemp, Int16)
      End Get
      Set(ByVal Value As Int16)
        moData(7) = Value
      End Set
    End Property
    Public ReadOnly Property PrimaryAddress(ByVal valueIfNull As Int16) As Int16
      Get
        Return Me.GetValueIfNull(7, valueIfNull)
      End Get
    End Property

    <System.Xml.Serialization.XmlAttribute()> _
    Public Property AddressTypeID() As Integer
      Get
        Dim intTemp As Object = moData(8)
        ' Slot 8 holds the Int32 type id, paired with text in slot 9.
        If intTemp Is DBNull.Value Then Return 0
        Return DirectCast(intTemp, Integer)
      End Get
      Set(ByVal Value As Integer)
        moData(8) = Value
      End Set
    End Property
    Public ReadOnly Property AddressTypeID(ByVal valueIfNull As Integer) As Integer
      Get
        Return Me.GetValueIfNull(8, valueIfNull)
      End Get
    End Property

    Public Property AddressTypeValue() As String
      Get
        Dim strTemp As Object = moData(9)
        ' Text for slot 9.
        If strTemp Is DBNull.Value Then Return ""
        Return DirectCast(strTemp, String)
      End Get
      Set(ByVal Value As String)
        moData(9) = Value
      End Set
    End Property
    Public ReadOnly Property AddressTypeValue(ByVal valueIfNull As String) As String
      Get
        Return Me.GetValueIfNull(9, valueIfNull)
      End Get
    End Property

    <System.Xml.Serialization.XmlAttribute()> _
    Public Property CountryID() As Integer
      Get
        Dim intTemp As Object = moData(10)
        ' Slot 10 holds the Int32 country id.
        If intTemp Is DBNull.Value Then Return 0
        Return DirectCast(intTemp, Integer)
      End Get
      Set(ByVal Value As Integer)
        moData(10) = Value
      End Set
    End Property
    Public ReadOnly Property CountryID(ByVal valueIfNull As Integer) As Integer
      Get
        Return Me.GetValueIfNull(10, valueIfNull)
      End Get
    End Property

    Public Property CountryName() As String
      Get
        Dim strTemp As Object = moData(11)
        ' Text in slot 11.
        If strTemp Is DBNull.Value Then Return ""
        Return DirectCast(strTemp, String)
      End Get
      Set(ByVal Value As String)
        moData(11) = Value
      End Set
    End Property
    Public ReadOnly Property CountryName(ByVal valueIfNull As String) As String
      Get
        Return Me.GetValueIfNull(11, valueIfNull)
      End Get
    End Property

    Public Property CountryShortName() As String
      Get
        ' This property reads whichever slot MAX_COLUMN_INDEX names, currently 12. It lands on
        ' CountryShortName only while that is the last ColumnList member.
        Dim strTemp As Object = moData(MAX_COLUMN_INDEX)
        If strTemp Is DBNull.Value Then Return ""
        Return DirectCast(strTemp, String)
      End Get
      Set(ByVal Value As String)
        ' Writes through the same constant, so the getter and setter always address the same slot.
        moData(MAX_COLUMN_INDEX) = Value
      End Set
    End Property
    Public ReadOnly Property CountryShortName(ByVal valueIfNull As String) As String
      Get
        ' The fallback read uses the same constant-based slot as the getter.
        Return Me.GetValueIfNull(MAX_COLUMN_INDEX, valueIfNull)
      End Get
    End Property

#End Region

  End Class
#End Region

End Namespace
