Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Xml.Serialization

Namespace WebServClass
   'DO NOT EDIT (except for Public classnames and 
   '                     Public property names)
   '----------------------------------------------
   <Serializable()> _
   Public NotInheritable Class SPResultCollection
      Inherits SPResultSetCollection

      Friend Sub New()
         MyBase.New(3)
      End Sub

      '	[public]	[readonly]	Beginning of result set 1	
      Public ReadOnly Property ResultSet() As ResultRow()
         Get
            Return DirectCast(moResults(0), ResultRow())
         End Get
      End Property

      '	[public]	[readonly]	Beginning of result set 2	
      Public ReadOnly Property ResultSet1() As ResultRow1()
         Get
            Return DirectCast(moResults(1), ResultRow1())
         End Get
      End Property

      '	[public]	[readonly]	Beginning of result set 3	
      Public ReadOnly Property ResultSet2() As ResultRow2()
         Get
            Return DirectCast(moResults(2), ResultRow2())
         End Get
      End Property

      '	[public]	[readonly]	Beginning of result set 4	
      Public ReadOnly Property ResultSet3() As ResultRow3()
         Get
            Return DirectCast(moResults(3), ResultRow3())
         End Get
      End Property

      Public Function Clone() As SPResultCollection
         Return CType(CloneResult(), SPResultCollection)
      End Function
   End Class

   ' 	Result Row 0	
   '--------------------------
   <Serializable()> _
   Public Class ResultRow
      Inherits SPResultSetDataRow
      Private Const MAX_COLUMN_INDEX As Integer = 4

      Public Sub New()
         MyClass.New(True)
      End Sub

      Friend Sub New(ByVal bInitDBNull As Boolean)
         MyBase.New(MAX_COLUMN_INDEX, bInitDBNull)
      End Sub

      Public Sub New(ByVal rdr As SqlDataReader)
         MyBase.New()
         ReDim moData(MAX_COLUMN_INDEX)
         rdr.GetValues(moData)
      End Sub

      Protected Overrides ReadOnly Property ColumnListEnumType() As System.Type
         Get
            Return GetType(ColumnList)
         End Get
      End Property
      '	[property]	[public]	[readonly]	Column Is DBNull	
      Default Public ReadOnly Property ColumnIsDBNull(ByVal col As ColumnList) As Boolean
         Get
            Return MyBase.ColumnIsDBNull(CInt(col))
         End Get
      End Property

      '	[property]	[public]	[Int32]	EA7ClassTermID	
      <XmlAttribute()> _
      Public Property EA7ClassTermID() As Int32
         Get
            Dim val As Object = moData(0)
            If (val Is DBNull.Value) Then
               Return 0
            End If
            Return DirectCast(val, Int32)
         End Get
         Set(ByVal value As Int32)
            moData(0) = value
         End Set
      End Property

      '	[property]	[public]	EA7ClassTermID	Get result set item, though return default value valueIfNull if the value is NULL
      Public ReadOnly Property EA7ClassTermID(ByVal valueIfNull As Int32) As Int32
         Get
            Return CType(GetValueIfNull(0, valueIfNull), Int32)
         End Get
      End Property

      '	[property]	[public]	[Int32]	EA7CourseID	
      <XmlAttribute()> _
      Public Property EA7CourseID() As Int32
         Get
            Dim val As Object = moData(1)
            If (val Is DBNull.Value) Then
               Return 0
            End If
            Return DirectCast(val, Int32)
         End Get
         Set(ByVal value As Int32)
            moData(1) = value
         End Set
      End Property

      '	[property]	[public]	EA7CourseID	Get result set item, though return default value valueIfNull if the value is NULL
      Public ReadOnly Property EA7CourseID(ByVal valueIfNull As Int32) As Int32
         Get
            Return CType(GetValueIfNull(1, valueIfNull), Int32)
         End Get
      End Property

      '	[property]	[public]	[String]	CourseID varchar(20)	
      Public Property CourseID() As String
         Get
            Dim val As Object = moData(2)
            If (val Is DBNull.Value) Then
               Return ""
            End If
            Return DirectCast(val, String)
         End Get
         Set(ByVal value As String)
            moData(2) = value
         End Set
      End Property

      '	[property]	[public]	CourseID varchar(20)	Get result set item, though return default value valueIfNull if the value is NULL
      Public ReadOnly Property CourseID(ByVal valueIfNull As String) As String
         Get
            Return CType(GetValueIfNull(2, valueIfNull), String)
         End Get
      End Property

      '	[property]	[public]	[String]	CourseName	
      Public Property CourseName() As String
         Get
            Dim val As Object = moData(3)
            If (val Is DBNull.Value) Then
               Return ""
            End If
            Return DirectCast(val, String)
         End Get
         Set(ByVal value As String)
            moData(3) = value
         End Set
      End Property

      '	[property]	[public]	CourseName	Get result set item, though return default value valueIfNull if the value is NULL
      Public ReadOnly Property CourseName(ByVal valueIfNull As String) As String
         Get
            Return CType(GetValueIfNull(3, valueIfNull), String)
         End Get
      End Property

      '	[property]	[public]	[String]	Section	
      Public Property Section() As String
         Get
            Dim val As Object = moData(4)
            If (val Is DBNull.Value) Then
               Return ""
            End If
            Return DirectCast(val, String)
         End Get
         Set(ByVal value As String)
            moData(4) = value
         End Set
      End Property

      '	[property]	[public]	Section	Get result set item, though return default value valueIfNull if the value is NULL
      Public ReadOnly Property Section(ByVal valueIfNull As String) As String
         Get
            Return CType(GetValueIfNull(4, valueIfNull), String)
         End Get
      End Property

      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Enum ColumnList As Integer
         EA7ClassTermID = 0
         EA7CourseID = 1
         CourseID = 2
         CourseName = 3
         Section = 4
      End Enum

   End Class

   ' 	Result Row 1	
   '--------------------------
   <Serializable()> _
   Public Class ResultRow1
      Inherits SPResultSetDataRow
      Private Const MAX_COLUMN_INDEX As Integer = 15

      Public Sub New()
         MyClass.New(True)
      End Sub

      Friend Sub New(ByVal bInitDBNull As Boolean)
         MyBase.New(MAX_COLUMN_INDEX, bInitDBNull)
      End Sub

      Public Sub New(ByVal rdr As SqlDataReader)
         MyBase.New()
         ReDim moData(MAX_COLUMN_INDEX)
         rdr.GetValues(moData)
      End Sub

      Protected Overrides ReadOnly Property ColumnListEnumType() As System.Type
         Get
            Return GetType(ColumnList)
         End Get
      End Property
      '	[property]	[public]	[readonly]	Column Is DBNull	
      Default Public ReadOnly Property ColumnIsDBNull(ByVal col As ColumnList) As Boolean
         Get
            Return MyBase.ColumnIsDBNull(CInt(col))
         End Get
      End Property

      '	[property]	[public]	[Int32]	EA7RecordID	
      <XmlAttribute()> _
      Public Property EA7RecordID() As Int32
         Get
            Dim val As Object = moData(0)
            If (val Is DBNull.Value) Then
               Return 0
            End If
            Return DirectCast(val, Int32)
         End Get
         Set(ByVal value As Int32)
            moData(0) = value
         End Set
      End Property

      '	[property]	[public]	EA7RecordID	Get result set item, though return default value valueIfNull if the value is NULL
      Public ReadOnly Property EA7RecordID(ByVal valueIfNull As Int32) As Int32
         Get
            Return CType(GetValueIfNull(0, valueIfNull), Int32)
         End Get
      End Property

      '	[property]	[public]	[Int32]	RecordType	
      <XmlAttribute()> _
      Public Property RecordType() As Int32
         Get
            Dim val As Object = moData(1)
            If (val Is DBNull.Value) Then
               Return 0
            End If
            Return DirectCast(val, Int32)
         End Get
         Set(ByVal value As Int32)
            moData(1) = value
         End Set
      End Property

      '	[property]	[public]	RecordType	Get result set item, though return default value valueIfNull if the value is NULL
      Public ReadOnly Property RecordType(ByVal valueIfNull As Int32) As Int32
         Get
            Return CType(GetValueIfNull(1, valueIfNull), Int32)
         End Get
      End Property

      '	[property]	[public]	[DateTime]	Birthdate	
      <XmlAttribute()> _
      Public Property Birthdate() As Date
         Get
            Dim val As Object = moData(2)
            If (val Is DBNull.Value) Then
               Return Nothing
            End If
            Return DirectCast(val, Date)
         End Get
         Set(ByVal value As Date)
            moData(2) = value
         End Set
      End Property

      '	[property]	[public]	Birthdate	Get result set item, though return default value valueIfNull if the value is NULL
      Public ReadOnly Property Birthdate(ByVal valueIfNull As Date) As Date
         Get
            Return CType(GetValueIfNull(2, valueIfNull), Date)
         End Get
      End Property

      '	[property]	[public]	[String]	FirstName	
      Public Property FirstName() As String
         Get
            Dim val As Object = moData(3)
            If (val Is DBNull.Value) Then
               Return ""
            End If
            Return DirectCast(val, String)
         End Get
         Set(ByVal value As String)
            moData(3) = value
         End Set
      End Property

      '	[property]	[public]	FirstName	Get result set item, though return default value valueIfNull if the value is NULL
      Public ReadOnly Property FirstName(ByVal valueIfNull As String) As String
         Get
            Return CType(GetValueIfNull(3, valueIfNull), String)
         End Get
      End Property

      '	[property]	[public]	[String]	ImportID	
      Public Property ImportID() As String
         Get
            Dim val As Object = moData(4)
            If (val Is DBNull.Value) Then
               Return ""
            End If
            Return DirectCast(val, String)
         End Get
         Set(ByVal value As String)
            moData(4) = value
         End Set
      End Property

      '	[property]	[public]	ImportID	Get result set item, though return default value valueIfNull if the value is NULL
      Public ReadOnly Property ImportID(ByVal valueIfNull As String) As String
         Get
            Return CType(GetValueIfNull(4, valueIfNull), String)
         End Get
      End Property

      '	[property]	[public]	[String]	LastName	
      Public Property LastName() As String
         Get
            Dim val As Object = moData(5)
            If (val Is DBNull.Value) Then
               Return ""
            End If
            Return DirectCast(val, String)
         End Get
         Set(ByVal value As String)
            moData(5) = value
         End Set
      End Property

      '	[property]	[public]	LastName	Get result set item, though return default value valueIfNull if the value is NULL
      Public ReadOnly Property LastName(ByVal valueIfNull As String) As String
         Get
            Return CType(GetValueIfNull(5, valueIfNull), String)
         End Get
      End Property

      '	[property]	[public]	[String]	MiddleName	
      Public Property MiddleName() As String
         Get
            Dim val As Object = moData(6)
            If (val Is DBNull.Value) Then
               Return ""
            End If
            Return DirectCast(val, String)
         End Get
         Set(ByVal value As String)
            moData(6) = value
         End Set
      End Property

      '	[property]	[public]	MiddleName	Get result set item, though return default value valueIfNull if the value is NULL
      Public ReadOnly Property MiddleName(ByVal valueIfNull As String) As String
         Get
            Return CType(GetValueIfNull(6, valueIfNull), String)
         End Get
      End Property

      '	[property]	[public]	[String]	NameForDisplay	
      Public Property NameForDisplay() As String
         Get
            Dim val As Object = moData(7)
            If (val Is DBNull.Value) Then
               Return ""
            End If
            Return DirectCast(val, String)
         End Get
         Set(ByVal value As String)
            moData(7) = value
         End Set
      End Property

      '	[property]	[public]	NameForDisplay	Get result set item, though return default value valueIfNull if the value is NULL
      Public ReadOnly Property NameForDisplay(ByVal valueIfNull As String) As String
         Get
            Return CType(GetValueIfNull(7, valueIfNull), String)
         End Get
      End Property

      '	[property]	[public]	[String]	Nickname	
      Public Property Nickname() As String
         Get
            Dim val As Object = moData(8)
            If (val Is DBNull.Value) Then
               Return ""
            End If
            Return DirectCast(val, String)
         End Get
         Set(ByVal value As String)
            moData(8) = value
         End Set
      End Property

      '	[property]	[public]	Nickname	Get result set item, though return default value valueIfNull if the value is NULL
      Public ReadOnly Property Nickname(ByVal valueIfNull As String) As String
         Get
            Return CType(GetValueIfNull(8, valueIfNull), String)
         End Get
      End Property

      '	[property]	[public]	[String]	Suffix	
      Public Property Suffix() As String
         Get
            Dim val As Object = moData(9)
            If (val Is DBNull.Value) Then
               Return ""
            End If
            Return DirectCast(val, String)
         End Get
         Set(ByVal value As String)
            moData(9) = value
         End Set
      End Property

      '	[property]	[public]	Suffix	Get result set item, though return default value valueIfNull if the value is NULL
      Public ReadOnly Property Suffix(ByVal valueIfNull As String) As String
         Get
            Return CType(GetValueIfNull(9, valueIfNull), String)
         End Get
      End Property

      '	[property]	[public]	[String]	Title	
      Public Property Title() As String
         Get
            Dim val As Object = moData(10)
            If (val Is DBNull.Value) Then
               Return ""
            End If
            Return DirectCast(val, String)
         End Get
         Set(ByVal value As String)
            moData(10) = value
         End Set
      End Property

      '	[property]	[public]	Title	Get result set item, though return default value valueIfNull if the value is NULL
      Public ReadOnly Property Title(ByVal valueIfNull As String) As String
         Get
            Return CType(GetValueIfNull(10, valueIfNull), String)
         End Get
      End Property

      '	[property]	[public]	[String]	UserDefinedID	
      Public Property UserDefinedID() As String
         Get
            Dim val As Object = moData(11)
            If (val Is DBNull.Value) Then
               Return ""
            End If
            Return DirectCast(val, String)
         End Get
         Set(ByVal value As String)
            moData(11) = value
         End Set
      End Property

      '	[property]	[public]	UserDefinedID	Get result set item, though return default value valueIfNull if the value is NULL
      Public ReadOnly Property UserDefinedID(ByVal valueIfNull As String) As String
         Get
            Return CType(GetValueIfNull(11, valueIfNull), String)
         End Get
      End Property

      '	[property]	[public]	[String]	OnlineUserID	
      Public Property OnlineUserID() As String
         Get
            Dim val As Object = moData(12)
            If (val Is DBNull.Value) Then
               Return ""
            End If
            Return DirectCast(val, String)
         End Get
         Set(ByVal value As String)
            moData(12) = value
         End Set
      End Property

      '	[property]	[public]	OnlineUserID	Get result set item, though return default value valueIfNull if the value is NULL
      Public ReadOnly Property OnlineUserID(ByVal valueIfNull As String) As String
         Get
            Return CType(GetValueIfNull(12, valueIfNull), String)
         End Get
      End Property

      '	[property]	[public]	[DateTime]	DateChanged	
      <XmlAttribute()> _
      Public Property DateChanged() As Date
         Get
            Dim val As Object = moData(13)
            If (val Is DBNull.Value) Then
               Return Nothing
            End If
            Return DirectCast(val, Date)
         End Get
         Set(ByVal value As Date)
            moData(13) = value
         End Set
      End Property

      '	[property]	[public]	DateChanged	Get result set item, though return default value valueIfNull if the value is NULL
      Public ReadOnly Property DateChanged(ByVal valueIfNull As Date) As Date
         Get
            Return CType(GetValueIfNull(13, valueIfNull), Date)
         End Get
      End Property

      '	[property]	[public]	[Int16]	Deceased	
      <XmlAttribute()> _
      Public Property Deceased() As Int16
         Get
            Dim val As Object = moData(14)
            If (val Is DBNull.Value) Then
               Return 0
            End If
            Return DirectCast(val, Int16)
         End Get
         Set(ByVal value As Int16)
            moData(14) = value
         End Set
      End Property

      '	[property]	[public]	Deceased	Get result set item, though return default value valueIfNull if the value is NULL
      Public ReadOnly Property Deceased(ByVal valueIfNull As Int16) As Int16
         Get
            Return CType(GetValueIfNull(14, valueIfNull), Int16)
         End Get
      End Property

      '	[property]	[public]	[String]	GradeLevel	
      Public Property GradeLevel() As String
         Get
            Dim val As Object = moData(MAX_COLUMN_INDEX)
            If (val Is DBNull.Value) Then
               Return ""
            End If
            Return DirectCast(val, String)
         End Get
         Set(ByVal value As String)
            moData(MAX_COLUMN_INDEX) = value
         End Set
      End Property

      '	[property]	[public]	GradeLevel	Get result set item, though return default value valueIfNull if the value is NULL
      Public ReadOnly Property GradeLevel(ByVal valueIfNull As String) As String
         Get
            Return CType(GetValueIfNull(MAX_COLUMN_INDEX, valueIfNull), String)
         End Get
      End Property

      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Enum ColumnList As Integer
         EA7RecordID = 0
         RecordType = 1
         Birthdate = 2
         FirstName = 3
         ImportID = 4
         LastName = 5
         MiddleName = 6
         NameForDisplay = 7
         Nickname = 8
         Suffix = 9
         Title = 10
         UserDefinedID = 11
         OnlineUserID = 12
         DateChanged = 13
         Deceased = 14
         GradeLevel = 15
      End Enum

   End Class

   ' 	Result Row 2	
   '--------------------------
   <Serializable()> _
   Public Class ResultRow2
      Inherits SPResultSetDataRow
      Private Const MAX_COLUMN_INDEX As Integer = 4

      Public Sub New()
         MyClass.New(True)
      End Sub

      Friend Sub New(ByVal bInitDBNull As Boolean)
         MyBase.New(MAX_COLUMN_INDEX, bInitDBNull)
      End Sub

      Public Sub New(ByVal rdr As SqlDataReader)
         MyBase.New()
         ReDim moData(MAX_COLUMN_INDEX)
         rdr.GetValues(moData)
      End Sub

      Protected Overrides ReadOnly Property ColumnListEnumType() As System.Type
         Get
            Return GetType(ColumnList)
         End Get
      End Property
      '	[property]	[public]	[readonly]	Column Is DBNull	
      Default Public ReadOnly Property ColumnIsDBNull(ByVal col As ColumnList) As Boolean
         Get
            Return MyBase.ColumnIsDBNull(CInt(col))
         End Get
      End Property

      '	[property]	[public]	[Int32]	EA7RecordID	
      <XmlAttribute()> _
      Public Property EA7RecordID() As Int32
         Get
            Dim val As Object = moData(0)
            If (val Is DBNull.Value) Then
               Return 0
            End If
            Return DirectCast(val, Int32)
         End Get
         Set(ByVal value As Int32)
            moData(0) = value
         End Set
      End Property

      '	[property]	[public]	EA7RecordID	Get result set item, though return default value valueIfNull if the value is NULL
      Public ReadOnly Property EA7RecordID(ByVal valueIfNull As Int32) As Int32
         Get
            Return CType(GetValueIfNull(0, valueIfNull), Int32)
         End Get
      End Property

      '	[property]	[public]	[Int32]	PhoneID	
      <XmlAttribute()> _
      Public Property PhoneID() As Int32
         Get
            Dim val As Object = moData(1)
            If (val Is DBNull.Value) Then
               Return 0
            End If
            Return DirectCast(val, Int32)
         End Get
         Set(ByVal value As Int32)
            moData(1) = value
         End Set
      End Property

      '	[property]	[public]	PhoneID	Get result set item, though return default value valueIfNull if the value is NULL
      Public ReadOnly Property PhoneID(ByVal valueIfNull As Int32) As Int32
         Get
            Return CType(GetValueIfNull(1, valueIfNull), Int32)
         End Get
      End Property

      '	[property]	[public]	[Int32]	ContactTypeID	
      <XmlAttribute()> _
      Public Property ContactTypeID() As Int32
         Get
            Dim val As Object = moData(2)
            If (val Is DBNull.Value) Then
               Return 0
            End If
            Return DirectCast(val, Int32)
         End Get
         Set(ByVal value As Int32)
            moData(2) = value
         End Set
      End Property

      '	[property]	[public]	ContactTypeID	Get result set item, though return default value valueIfNull if the value is NULL
      Public ReadOnly Property ContactTypeID(ByVal valueIfNull As Int32) As Int32
         Get
            Return CType(GetValueIfNull(2, valueIfNull), Int32)
         End Get
      End Property

      '	[property]	[public]	[String]	ContactType	
      Public Property ContactType() As String
         Get
            Dim val As Object = moData(3)
            If (val Is DBNull.Value) Then
               Return ""
            End If
            Return DirectCast(val, String)
         End Get
         Set(ByVal value As String)
            moData(3) = value
         End Set
      End Property

      '	[property]	[public]	ContactType	Get result set item, though return default value valueIfNull if the value is NULL
      Public ReadOnly Property ContactType(ByVal valueIfNull As String) As String
         Get
            Return CType(GetValueIfNull(3, valueIfNull), String)
         End Get
      End Property

      '	[property]	[public]	[String]	ContactNumber	
      Public Property ContactNumber() As String
         Get
            Dim val As Object = moData(4)
            If (val Is DBNull.Value) Then
               Return ""
            End If
            Return DirectCast(val, String)
         End Get
         Set(ByVal value As String)
            moData(4) = value
         End Set
      End Property

      '	[property]	[public]	ContactNumber	Get result set item, though return default value valueIfNull if the value is NULL
      Public ReadOnly Property ContactNumber(ByVal valueIfNull As String) As String
         Get
            Return CType(GetValueIfNull(4, valueIfNull), String)
         End Get
      End Property

      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Enum ColumnList As Integer
         EA7RecordID = 0
         PhoneID = 1
         ContactTypeID = 2
         ContactType = 3
         ContactNumber = 4
      End Enum

   End Class

   ' 	Result Row 3	
   '--------------------------
   <Serializable()> _
   Public Class ResultRow3
      Inherits SPResultSetDataRow
      Private Const MAX_COLUMN_INDEX As Integer = 12

      Public Sub New()
         MyClass.New(True)
      End Sub

      Friend Sub New(ByVal bInitDBNull As Boolean)
         MyBase.New(MAX_COLUMN_INDEX, bInitDBNull)
      End Sub

      Public Sub New(ByVal rdr As SqlDataReader)
         MyBase.New()
         ReDim moData(MAX_COLUMN_INDEX)
         rdr.GetValues(moData)
      End Sub

      Protected Overrides ReadOnly Property ColumnListEnumType() As System.Type
         Get
            Return GetType(ColumnList)
         End Get
      End Property
      '	[property]	[public]	[readonly]	Column Is DBNull	
      Default Public ReadOnly Property ColumnIsDBNull(ByVal col As ColumnList) As Boolean
         Get
            Return MyBase.ColumnIsDBNull(CInt(col))
         End Get
      End Property

      '	[property]	[public]	[Int32]	EA7RecordID	
      <XmlAttribute()> _
      Public Property EA7RecordID() As Int32
         Get
            Dim val As Object = moData(0)
            If (val Is DBNull.Value) Then
               Return 0
            End If
            Return DirectCast(val, Int32)
         End Get
         Set(ByVal value As Int32)
            moData(0) = value
         End Set
      End Property

      '	[property]	[public]	EA7RecordID	Get result set item, though return default value valueIfNull if the value is NULL
      Public ReadOnly Property EA7RecordID(ByVal valueIfNull As Int32) As Int32
         Get
            Return CType(GetValueIfNull(0, valueIfNull), Int32)
         End Get
      End Property

      '	[property]	[public]	[Int32]	AddressID	
      <XmlAttribute()> _
      Public Property AddressID() As Int32
         Get
            Dim val As Object = moData(1)
            If (val Is DBNull.Value) Then
               Return 0
            End If
            Return DirectCast(val, Int32)
         End Get
         Set(ByVal value As Int32)
            moData(1) = value
         End Set
      End Property

      '	[property]	[public]	AddressID	Get result set item, though return default value valueIfNull if the value is NULL
      Public ReadOnly Property AddressID(ByVal valueIfNull As Int32) As Int32
         Get
            Return CType(GetValueIfNull(1, valueIfNull), Int32)
         End Get
      End Property

      '	[property]	[public]	[String]	AddressBlock	
      Public Property AddressBlock() As String
         Get
            Dim val As Object = moData(2)
            If (val Is DBNull.Value) Then
               Return ""
            End If
            Return DirectCast(val, String)
         End Get
         Set(ByVal value As String)
            moData(2) = value
         End Set
      End Property

      '	[property]	[public]	AddressBlock	Get result set item, though return default value valueIfNull if the value is NULL
      Public ReadOnly Property AddressBlock(ByVal valueIfNull As String) As String
         Get
            Return CType(GetValueIfNull(2, valueIfNull), String)
         End Get
      End Property

      '	[property]	[public]	[String]	City	
      Public Property City() As String
         Get
            Dim val As Object = moData(3)
            If (val Is DBNull.Value) Then
               Return ""
            End If
            Return DirectCast(val, String)
         End Get
         Set(ByVal value As String)
            moData(3) = value
         End Set
      End Property

      '	[property]	[public]	City	Get result set item, though return default value valueIfNull if the value is NULL
      Public ReadOnly Property City(ByVal valueIfNull As String) As String
         Get
            Return CType(GetValueIfNull(3, valueIfNull), String)
         End Get
      End Property

      '	[property]	[public]	[String]	State	
      Public Property State() As String
         Get
            Dim val As Object = moData(4)
            If (val Is DBNull.Value) Then
               Return ""
            End If
            Return DirectCast(val, String)
         End Get
         Set(ByVal value As String)
            moData(4) = value
         End Set
      End Property

      '	[property]	[public]	State	Get result set item, though return default value valueIfNull if the value is NULL
      Public ReadOnly Property State(ByVal valueIfNull As String) As String
         Get
            Return CType(GetValueIfNull(4, valueIfNull), String)
         End Get
      End Property

      '	[property]	[public]	[String]	Postcode	
      Public Property Postcode() As String
         Get
            Dim val As Object = moData(5)
            If (val Is DBNull.Value) Then
               Return ""
            End If
            Return DirectCast(val, String)
         End Get
         Set(ByVal value As String)
            moData(5) = value
         End Set
      End Property

      '	[property]	[public]	Postcode	Get result set item, though return default value valueIfNull if the value is NULL
      Public ReadOnly Property Postcode(ByVal valueIfNull As String) As String
         Get
            Return CType(GetValueIfNull(5, valueIfNull), String)
         End Get
      End Property

      '	[property]	[public]	[DateTime]	DateChanged	
      <XmlAttribute()> _
      Public Property DateChanged() As Date
         Get
            Dim val As Object = moData(6)
            If (val Is DBNull.Value) Then
               Return Nothing
            End If
            Return DirectCast(val, Date)
         End Get
         Set(ByVal value As Date)
            moData(6) = value
         End Set
      End Property

      '	[property]	[public]	DateChanged	Get result set item, though return default value valueIfNull if the value is NULL
      Public ReadOnly Property DateChanged(ByVal valueIfNull As Date) As Date
         Get
            Return CType(GetValueIfNull(6, valueIfNull), Date)
         End Get
      End Property

      '	[property]	[public]	[Int16]	PrimaryAddress	
      <XmlAttribute()> _
      Public Property PrimaryAddress() As Int16
         Get
            Dim val As Object = moData(7)
            If (val Is DBNull.Value) Then
               Return 0
            End If
            Return DirectCast(val, Int16)
         End Get
         Set(ByVal value As Int16)
            moData(7) = value
         End Set
      End Property

      '	[property]	[public]	PrimaryAddress	Get result set item, though return default value valueIfNull if the value is NULL
      Public ReadOnly Property PrimaryAddress(ByVal valueIfNull As Int16) As Int16
         Get
            Return CType(GetValueIfNull(7, valueIfNull), Int16)
         End Get
      End Property

      '	[property]	[public]	[Int32]	AddressTypeID	
      <XmlAttribute()> _
      Public Property AddressTypeID() As Int32
         Get
            Dim val As Object = moData(8)
            If (val Is DBNull.Value) Then
               Return 0
            End If
            Return DirectCast(val, Int32)
         End Get
         Set(ByVal value As Int32)
            moData(8) = value
         End Set
      End Property

      '	[property]	[public]	AddressTypeID	Get result set item, though return default value valueIfNull if the value is NULL
      Public ReadOnly Property AddressTypeID(ByVal valueIfNull As Int32) As Int32
         Get
            Return CType(GetValueIfNull(8, valueIfNull), Int32)
         End Get
      End Property

      '	[property]	[public]	[String]	AddressTypeValue	
      Public Property AddressTypeValue() As String
         Get
            Dim val As Object = moData(9)
            If (val Is DBNull.Value) Then
               Return ""
            End If
            Return DirectCast(val, String)
         End Get
         Set(ByVal value As String)
            moData(9) = value
         End Set
      End Property

      '	[property]	[public]	AddressTypeValue	Get result set item, though return default value valueIfNull if the value is NULL
      Public ReadOnly Property AddressTypeValue(ByVal valueIfNull As String) As String
         Get
            Return CType(GetValueIfNull(9, valueIfNull), String)
         End Get
      End Property

      '	[property]	[public]	[Int32]	CountryID	
      <XmlAttribute()> _
      Public Property CountryID() As Int32
         Get
            Dim val As Object = moData(10)
            If (val Is DBNull.Value) Then
               Return 0
            End If
            Return DirectCast(val, Int32)
         End Get
         Set(ByVal value As Int32)
            moData(10) = value
         End Set
      End Property

      '	[property]	[public]	CountryID	Get result set item, though return default value valueIfNull if the value is NULL
      Public ReadOnly Property CountryID(ByVal valueIfNull As Int32) As Int32
         Get
            Return CType(GetValueIfNull(10, valueIfNull), Int32)
         End Get
      End Property

      '	[property]	[public]	[String]	CountryName	
      Public Property CountryName() As String
         Get
            Dim val As Object = moData(11)
            If (val Is DBNull.Value) Then
               Return ""
            End If
            Return DirectCast(val, String)
         End Get
         Set(ByVal value As String)
            moData(11) = value
         End Set
      End Property

      '	[property]	[public]	CountryName	Get result set item, though return default value valueIfNull if the value is NULL
      Public ReadOnly Property CountryName(ByVal valueIfNull As String) As String
         Get
            Return CType(GetValueIfNull(11, valueIfNull), String)
         End Get
      End Property

      '	[property]	[public]	[String]	CountryShortName	
      Public Property CountryShortName() As String
         Get
            Dim val As Object = moData(MAX_COLUMN_INDEX)
            If (val Is DBNull.Value) Then
               Return ""
            End If
            Return DirectCast(val, String)
         End Get
         Set(ByVal value As String)
            moData(MAX_COLUMN_INDEX) = value
         End Set
      End Property

      '	[property]	[public]	CountryShortName	Get result set item, though return default value valueIfNull if the value is NULL
      Public ReadOnly Property CountryShortName(ByVal valueIfNull As String) As String
         Get
            Return CType(GetValueIfNull(MAX_COLUMN_INDEX, valueIfNull), String)
         End Get
      End Property

      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Enum ColumnList As Integer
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

   End Class
End Namespace
