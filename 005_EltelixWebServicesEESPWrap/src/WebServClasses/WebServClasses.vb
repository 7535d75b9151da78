' Holds the typed, serializable results of the WebServClass procedure. SPResultCollection keeps
' one array per result set, each in a numbered slot of the base class's moResults, and exposes
' each slot as a typed array. Each ResultRowN class keeps one row as an object array, moData,
' filled by ordinal position straight from a SqlDataReader. Each column has two getters: a plain
' property that turns DBNull into a type default, and an overload taking ValueIfNull that passes
' the caller's fallback to the base class's GetValueIfNull. Column order in each ColumnList enum,
' the moData index in each property and the procedure's column order must all agree.
Imports System.Data.SqlClient

Namespace WebServClasses

''' <summary>
''' Only this assembly can create one, because the constructor is Friend. Consumers read results
''' through the typed ResultSetN properties.
''' </summary>
<Serializable()> Public NotInheritable Class SPResultCollection
	Inherits SPResultSetCollection

	Friend Sub New()
		' The 8 given to the base matches the highest slot the ResultSetN properties read,
		' moResults(8).
		MyBase.New(8)
	End Sub

	''' <summary>
	''' Each property casts its slot to its own row-array type. Slot 0 must therefore hold a
	''' ResultRow array; an array of a different row class fails the CType with
	''' InvalidCastException.
	''' </summary>
	Public ReadOnly Property ResultSet() As ResultRow()
		Get
			Return CType(moResults(0), ResultRow())
		End Get
	End Property

	Public ReadOnly Property ResultSet1() As ResultRow1()
		Get
			Return CType(moResults(1), ResultRow1())
		End Get
	End Property

	Public ReadOnly Property ResultSet2() As ResultRow2()
		Get
			Return CType(moResults(2), ResultRow2())
		End Get
	End Property

	Public ReadOnly Property ResultSet3() As ResultRow3()
		Get
			Return CType(moResults(3), ResultRow3())
		End Get
	End Property

	Public ReadOnly Property ResultSet4() As ResultRow4()
		Get
			Return CType(moResults(4), ResultRow4())
		End Get
	End Property

	Public ReadOnly Property ResultSet5() As ResultRow5()
		Get
			Return CType(moResults(5), ResultRow5())
		End Get
	End Property

	Public ReadOnly Property ResultSet6() As ResultRow6()
		Get
			Return CType(moResults(6), ResultRow6())
		End Get
	End Property

	Public ReadOnly Property ResultSet7() As ResultRow7()
		Get
			Return CType(moResults(7), ResultRow7())
		End Get
	End Property

	Public ReadOnly Property ResultSet8() As ResultRow8()
		Get
			Return CType(moResults(8), ResultRow8())
		End Get
	End Property

	''' <summary>
	''' Casts the base class's CloneResult back to this type, so the copy can use the typed
	''' ResultSetN properties again.
	''' </summary>
	Public Function Clone() As SPResultCollection
		Return CType(CloneResult(), SPResultCollection)
	End Function
End Class

''' <summary>
''' Holds one row of result set 0. Its seven values sit in moData at indexes 0 to 6, in the same
''' order as ColumnList.
''' </summary>
<Serializable()> Public Class ResultRow
	Inherits SPResultSetDataRow

	''' <summary>
	''' This is the last valid index, not the column count. ReDim moData(6) makes seven slots, one
	''' for each ColumnList member.
	''' </summary>
	Const MAX_COLUMN_INDEX As Integer = 6

	''' <summary>
	''' A public parameterless constructor is what XmlSerializer needs to rebuild rows. It chains to
	''' the Friend constructor with bInitDBNull True.
	''' </summary>
	Public Sub New()
		Me.New(True)
	End Sub

	Friend Sub New(ByVal bInitDBNull As Boolean)
		MyBase.New(MAX_COLUMN_INDEX, bInitDBNull)
	End Sub

	Public Sub New(ByVal rdr As SqlDataReader)
		' GetValues copies by position, up to the smaller of the reader's field count and the
		' seven slots here. Extra columns from the procedure are dropped, and any missing trailing
		' slots stay Nothing rather than DBNull.
		ReDim moData(MAX_COLUMN_INDEX)
		rdr.GetValues(moData)
	End Sub

	''' <summary>
	''' Gives the base class the enum that names this row's columns.
	''' </summary>
	Protected Overrides ReadOnly Property ColumnListEnumType() As System.Type
		Get
			Return GetType(ResultRow.ColumnList)
		End Get
	End Property

	''' <summary>
	''' Member values are the moData indexes, so reordering or inserting a member without moving the
	''' matching property index breaks the mapping.
	''' </summary>
	<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
	Public Enum ColumnList
		EA7ClassTermID
		EA7CourseID
		CourseID
		CourseName
		Section
		EA7TermID
		EA7TermName
	End Enum

	''' <summary>
	''' Lets callers check a column by its ColumnList name rather than a raw index.
	''' </summary>
	Public ReadOnly Property ColumnIsDBNull(ByVal col As ColumnList) As Boolean
		Get
			Return MyBase.ColumnIsDBNull(col)
		End Get
	End Property

	''' <summary>
	''' A NULL column comes back as 0, the same as a stored 0. ColumnIsDBNull tells the two apart.
	''' DirectCast needs the column to arrive boxed as Integer (SQL int); any other numeric type
	''' throws InvalidCastException.
	''' </summary>
	<System.Xml.Serialization.XmlAttribute()> Public Property EA7ClassTermID() As Integer
		Get
			Dim val As Object = moData(0)
			If val Is DBNull.Value Then Return 0
			Return DirectCast(val, Integer)
		End Get
		Set(ByVal Value As Integer)
			' Writes the boxed value straight into the same slot the reader filled, so a row built
			' with New() can be filled for serialization.
			moData(0) = Value
		End Set
	End Property

	''' <summary>
	''' The overload passes the caller's fallback to GetValueIfNull for slot 0 instead of using the
	''' fixed 0, then converts the result with CInt.
	''' </summary>
	Public ReadOnly Property EA7ClassTermID(ByVal ValueIfNull As Integer) As Integer
		Get
			Return CInt(GetValueIfNull(0, ValueIfNull))
		End Get
	End Property

	<System.Xml.Serialization.XmlAttribute()> Public Property EA7CourseID() As Integer
		Get
			Dim val As Object = moData(1)
			If val Is DBNull.Value Then Return 0
			Return DirectCast(val, Integer)
		End Get
		Set(ByVal Value As Integer)
			moData(1) = Value
		End Set
	End Property

	Public ReadOnly Property EA7CourseID(ByVal ValueIfNull As Integer) As Integer
		Get
			Return CInt(GetValueIfNull(1, ValueIfNull))
		End Get
	End Property

	''' <summary>
	''' String getters turn DBNull into an empty string. Without an XmlAttribute mark, XmlSerializer
	''' writes these as child elements rather than attributes.
	''' </summary>
	Public Property CourseID() As String
		Get
			Dim val As Object = moData(2)
			If val Is DBNull.Value Then Return ""
			Return DirectCast(val, String)
		End Get
		Set(ByVal Value As String)
			' Assigning Nothing stores Nothing, not DBNull.Value. The getter's DBNull check then
			' does not fire, so it returns Nothing instead of an empty string.
			moData(2) = Value
		End Set
	End Property

	Public ReadOnly Property CourseID(ByVal ValueIfNull As String) As String
		Get
			Return CStr(GetValueIfNull(2, ValueIfNull))
		End Get
	End Property

	Public Property CourseName() As String
		Get
			Dim val As Object = moData(3)
			If val Is DBNull.Value Then Return ""
			Return DirectCast(val, String)
		End Get
		Set(ByVal Value As String)
			moData(3) = Value
		End Set
	End Property

	Public ReadOnly Property CourseName(ByVal ValueIfNull As String) As String
		Get
			Return CStr(GetValueIfNull(3, ValueIfNull))
		End Get
	End Property

	Public Property Section() As String
		Get
			Dim val As Object = moData(4)
			If val Is DBNull.Value Then Return ""
			Return DirectCast(val, String)
		End Get
		Set(ByVal Value As String)
			moData(4) = Value
		End Set
	End Property

	Public ReadOnly Property Section(ByVal ValueIfNull As String) As String
		Get
			Return CStr(GetValueIfNull(4, ValueIfNull))
		End Get
	End Property

	''' <summary>
	''' Slot 5 follows Section at 4, matching the EA7TermID position in ColumnList.
	''' </summary>
	<System.Xml.Serialization.XmlAttribute()> Public Property EA7TermID() As Integer
		Get
			Dim val As Object = moData(5)
			If val Is DBNull.Value Then Return 0
			Return DirectCast(val, Integer)
		End Get
		Set(ByVal Value As Integer)
			moData(5) = Value
		End Set
	End Property

	Public ReadOnly Property EA7TermID(ByVal ValueIfNull As Integer) As Integer
		Get
			Return CInt(GetValueIfNull(5, ValueIfNull))
		End Get
	End Property

	Public Property EA7TermName() As String
		Get
			Dim val As Object = moData(6)
			If val Is DBNull.Value Then Return ""
			Return DirectCast(val, String)
		End Get
		Set(ByVal Value As String)
			moData(6) = Value
		End Set
	End Property

	Public ReadOnly Property EA7TermName(ByVal ValueIfNull As String) As String
		Get
			Return CStr(GetValueIfNull(6, ValueIfNull))
		End Get
	End Property

End Class

''' <summary>
''' Holds one row of result set 1, with four columns at indexes 0 to 3.
''' </summary>
<Serializable()> Public Class ResultRow1
	Inherits SPResultSetDataRow

	''' <summary>
	''' This is the last index, so moData gets four slots.
	''' </summary>
	Const MAX_COLUMN_INDEX As Integer = 3

	Public Sub New()
		Me.New(True)
	End Sub

	Friend Sub New(ByVal bInitDBNull As Boolean)
		MyBase.New(MAX_COLUMN_INDEX, bInitDBNull)
	End Sub

	''' <summary>
	''' Columns are filled by position, so the procedure's second result set must return them in
	''' ColumnList order.
	''' </summary>
	Public Sub New(ByVal rdr As SqlDataReader)
		ReDim moData(MAX_COLUMN_INDEX)
		rdr.GetValues(moData)
	End Sub

	Protected Overrides ReadOnly Property ColumnListEnumType() As System.Type
		Get
			Return GetType(ResultRow1.ColumnList)
		End Get
	End Property

	<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
	Public Enum ColumnList
		EA7ClassTermID
		EA7RecordID
		NameForDisplay
		DateChanged
	End Enum

	Public ReadOnly Property ColumnIsDBNull(ByVal col As ColumnList) As Boolean
		Get
			Return MyBase.ColumnIsDBNull(col)
		End Get
	End Property

	<System.Xml.Serialization.XmlAttribute()> Public Property EA7ClassTermID() As Integer
		Get
			Dim val As Object = moData(0)
			If val Is DBNull.Value Then Return 0
			Return DirectCast(val, Integer)
		End Get
		Set(ByVal Value As Integer)
			moData(0) = Value
		End Set
	End Property

	Public ReadOnly Property EA7ClassTermID(ByVal ValueIfNull As Integer) As Integer
		Get
			Return CInt(GetValueIfNull(0, ValueIfNull))
		End Get
	End Property

	<System.Xml.Serialization.XmlAttribute()> Public Property EA7RecordID() As Integer
		Get
			Dim val As Object = moData(1)
			If val Is DBNull.Value Then Return 0
			Return DirectCast(val, Integer)
		End Get
		Set(ByVal Value As Integer)
			moData(1) = Value
		End Set
	End Property

	Public ReadOnly Property EA7RecordID(ByVal ValueIfNull As Integer) As Integer
		Get
			Return CInt(GetValueIfNull(1, ValueIfNull))
		End Get
	End Property

	Public Property NameForDisplay() As String
		Get
			Dim val As Object = moData(2)
			If val Is DBNull.Value Then Return ""
			Return DirectCast(val, String)
		End Get
		Set(ByVal Value As String)
			moData(2) = Value
		End Set
	End Property

	Public ReadOnly Property NameForDisplay(ByVal ValueIfNull As String) As String
		Get
			Return CStr(GetValueIfNull(2, ValueIfNull))
		End Get
	End Property

	''' <summary>
	''' A NULL date reads as Date.MinValue. DirectCast needs a boxed Date, which a SQL datetime
	''' column supplies.
	''' </summary>
	<System.Xml.Serialization.XmlAttribute()> Public Property DateChanged() As Date
		Get
			Dim val As Object = moData(3)
			If val Is DBNull.Value Then Return Date.MinValue
			Return DirectCast(val, Date)
		End Get
		Set(ByVal Value As Date)
			moData(3) = Value
		End Set
	End Property

	Public ReadOnly Property DateChanged(ByVal ValueIfNull As Date) As Date
		Get
			Return CDate(GetValueIfNull(3, ValueIfNull))
		End Get
	End Property

End Class

''' <summary>
''' Holds one row of result set 2, with six columns at indexes 0 to 5.
''' </summary>
<Serializable()> Public Class ResultRow2
	Inherits SPResultSetDataRow

	''' <summary>
	''' This gives six slots, 0 to 5, for the six ColumnList members.
	''' </summary>
	Const MAX_COLUMN_INDEX As Integer = 5

	Public Sub New()
		Me.New(True)
	End Sub

	Friend Sub New(ByVal bInitDBNull As Boolean)
		MyBase.New(MAX_COLUMN_INDEX, bInitDBNull)
	End Sub

	Public Sub New(ByVal rdr As SqlDataReader)
		ReDim moData(MAX_COLUMN_INDEX)
		rdr.GetValues(moData)
	End Sub

	Protected Overrides ReadOnly Property ColumnListEnumType() As System.Type
		Get
			Return GetType(ResultRow2.ColumnList)
		End Get
	End Property

	<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
	Public Enum ColumnList
		EA7ClassTermID
		EA7RecordID
		NameForDisplay
		Historical
		DateChanged
		GradeLevel
	End Enum

	Public ReadOnly Property ColumnIsDBNull(ByVal col As ColumnList) As Boolean
		Get
			Return MyBase.ColumnIsDBNull(col)
		End Get
	End Property

	<System.Xml.Serialization.XmlAttribute()> Public Property EA7ClassTermID() As Integer
		Get
			Dim val As Object = moData(0)
			If val Is DBNull.Value Then Return 0
			Return DirectCast(val, Integer)
		End Get
		Set(ByVal Value As Integer)
			moData(0) = Value
		End Set
	End Property

	Public ReadOnly Property EA7ClassTermID(ByVal ValueIfNull As Integer) As Integer
		Get
			Return CInt(GetValueIfNull(0, ValueIfNull))
		End Get
	End Property

	<System.Xml.Serialization.XmlAttribute()> Public Property EA7RecordID() As Integer
		Get
			Dim val As Object = moData(1)
			If val Is DBNull.Value Then Return 0
			Return DirectCast(val, Integer)
		End Get
		Set(ByVal Value As Integer)
			moData(1) = Value
		End Set
	End Property

	Public ReadOnly Property EA7RecordID(ByVal ValueIfNull As Integer) As Integer
		Get
			Return CInt(GetValueIfNull(1, ValueIfNull))
		End Get
	End Property

	Public Property NameForDisplay() As String
		Get
			Dim val As Object = moData(2)
			If val Is DBNull.Value Then Return ""
			Return DirectCast(val, String)
		End Get
		Set(ByVal Value As String)
			moData(2) = Value
		End Set
	End Property

	Public ReadOnly Property NameForDisplay(ByVal ValueIfNull As String) As String
		Get
			Return CStr(GetValueIfNull(2, ValueIfNull))
		End Get
	End Property

	''' <summary>
	''' A SQL bit arrives boxed as Boolean, and NULL reads as False, the same as a stored False.
	''' </summary>
	<System.Xml.Serialization.XmlAttribute()> Public Property Historical() As Boolean
		Get
			Dim val As Object = moData(3)
			If val Is DBNull.Value Then Return False
			Return DirectCast(val, Boolean)
		End Get
		Set(ByVal Value As Boolean)
			moData(3) = Value
		End Set
	End Property

	Public ReadOnly Property Historical(ByVal ValueIfNull As Boolean) As Boolean
		Get
			Return CBool(GetValueIfNull(3, ValueIfNull))
		End Get
	End Property

	<System.Xml.Serialization.XmlAttribute()> Public Property DateChanged() As Date
		Get
			Dim val As Object = moData(4)
			If val Is DBNull.Value Then Return Date.MinValue
			Return DirectCast(val, Date)
		End Get
		Set(ByVal Value As Date)
			moData(4) = Value
		End Set
	End Property

	''' <summary>
	''' The caller's Date fallback goes to GetValueIfNull for slot 4, and the result passes through
	''' CDate.
	''' </summary>
	Public ReadOnly Property DateChanged(ByVal ValueIfNull As Date) As Date
		Get
			Return CDate(GetValueIfNull(4, ValueIfNull))
		End Get
	End Property

	''' <summary>
	''' Slot 5 is the last one that MAX_COLUMN_INDEX 5 allows.
	''' </summary>
	Public Property GradeLevel() As String
		Get
			Dim val As Object = moData(5)
			If val Is DBNull.Value Then Return ""
			Return DirectCast(val, String)
		End Get
		Set(ByVal Value As String)
			moData(5) = Value
		End Set
	End Property

	Public ReadOnly Property GradeLevel(ByVal ValueIfNull As String) As String
		Get
			Return CStr(GetValueIfNull(5, ValueIfNull))
		End Get
	End Property

End Class

''' <summary>
''' Holds one row of result set 3, with sixteen columns at indexes 0 to 15.
''' </summary>
<Serializable()> Public Class ResultRow3
	Inherits SPResultSetDataRow

	''' <summary>
	''' This gives sixteen slots. GradeLevel reads its slot through this constant, so changing the
	''' constant also moves GradeLevel.
	''' </summary>
	Const MAX_COLUMN_INDEX As Integer = 15

	Public Sub New()
		Me.New(True)
	End Sub

	Friend Sub New(ByVal bInitDBNull As Boolean)
		MyBase.New(MAX_COLUMN_INDEX, bInitDBNull)
	End Sub

	''' <summary>
	''' Positional copy again: a procedure that adds a column before GradeLevel shifts every later
	''' value into the wrong property.
	''' </summary>
	Public Sub New(ByVal rdr As SqlDataReader)
		ReDim moData(MAX_COLUMN_INDEX)
		rdr.GetValues(moData)
	End Sub

	Protected Overrides ReadOnly Property ColumnListEnumType() As System.Type
		Get
			Return GetType(ResultRow3.ColumnList)
		End Get
	End Property

	<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
	Public Enum ColumnList
		EA7RecordID
		RecordType
		Birthdate
		FirstName
		ImportID
		LastName
		MiddleName
		NameForDisplay
		Nickname
		Suffix
		Title
		UserDefinedID
		OnlineUserID
		DateChanged
		Deceased
		GradeLevel
	End Enum

	Public ReadOnly Property ColumnIsDBNull(ByVal col As ColumnList) As Boolean
		Get
			Return MyBase.ColumnIsDBNull(col)
		End Get
	End Property

	<System.Xml.Serialization.XmlAttribute()> Public Property EA7RecordID() As Integer
		Get
			Dim val As Object = moData(0)
			If val Is DBNull.Value Then Return 0
			Return DirectCast(val, Integer)
		End Get
		Set(ByVal Value As Integer)
			moData(0) = Value
		End Set
	End Property

	Public ReadOnly Property EA7RecordID(ByVal ValueIfNull As Integer) As Integer
		Get
			Return CInt(GetValueIfNull(0, ValueIfNull))
		End Get
	End Property

	''' <summary>
	''' RecordType needs a SQL int; a NULL reads as 0.
	''' </summary>
	<System.Xml.Serialization.XmlAttribute()> Public Property RecordType() As Integer
		Get
			Dim val As Object = moData(1)
			If val Is DBNull.Value Then Return 0
			Return DirectCast(val, Integer)
		End Get
		Set(ByVal Value As Integer)
			moData(1) = Value
		End Set
	End Property

	Public ReadOnly Property RecordType(ByVal ValueIfNull As Integer) As Integer
		Get
			Return CInt(GetValueIfNull(1, ValueIfNull))
		End Get
	End Property

	''' <summary>
	''' A NULL Birthdate reads as Date.MinValue, which cannot be told from that stored date without
	''' ColumnIsDBNull.
	''' </summary>
	<System.Xml.Serialization.XmlAttribute()> Public Property Birthdate() As Date
		Get
			Dim val As Object = moData(2)
			If val Is DBNull.Value Then Return Date.MinValue
			Return DirectCast(val, Date)
		End Get
		Set(ByVal Value As Date)
			moData(2) = Value
		End Set
	End Property

	Public ReadOnly Property Birthdate(ByVal ValueIfNull As Date) As Date
		Get
			Return CDate(GetValueIfNull(2, ValueIfNull))
		End Get
	End Property

	Public Property FirstName() As String
		Get
			Dim val As Object = moData(3)
			If val Is DBNull.Value Then Return ""
			Return DirectCast(val, String)
		End Get
		Set(ByVal Value As String)
			moData(3) = Value
		End Set
	End Property

	Public ReadOnly Property FirstName(ByVal ValueIfNull As String) As String
		Get
			Return CStr(GetValueIfNull(3, ValueIfNull))
		End Get
	End Property

	Public Property ImportID() As String
		Get
			Dim val As Object = moData(4)
			If val Is DBNull.Value Then Return ""
			Return DirectCast(val, String)
		End Get
		Set(ByVal Value As String)
			moData(4) = Value
		End Set
	End Property

	Public ReadOnly Property ImportID(ByVal ValueIfNull As String) As String
		Get
			Return CStr(GetValueIfNull(4, ValueIfNull))
		End Get
	End Property

	Public Property LastName() As String
		Get
			Dim val As Object = moData(5)
			If val Is DBNull.Value Then Return ""
			Return DirectCast(val, String)
		End Get
		Set(ByVal Value As String)
			moData(5) = Value
		End Set
	End Property

	Public ReadOnly Property LastName(ByVal ValueIfNull As String) As String
		Get
			Return CStr(GetValueIfNull(5, ValueIfNull))
		End Get
	End Property

	Public Property MiddleName() As String
		Get
			Dim val As Object = moData(6)
			If val Is DBNull.Value Then Return ""
			Return DirectCast(val, String)
		End Get
		Set(ByVal Value As String)
			moData(6) = Value
		End Set
	End Property

	Public ReadOnly Property MiddleName(ByVal ValueIfNull As String) As String
		Get
			Return CStr(GetValueIfNull(6, ValueIfNull))
		End Get
	End Property

	Public Property NameForDisplay() As String
		Get
			Dim val As Object = moData(7)
			If val Is DBNull.Value Then Return ""
			Return DirectCast(val, String)
		End Get
		Set(ByVal Value As String)
			moData(7) = Value
		End Set
	End Property

	Public ReadOnly Property NameForDisplay(ByVal ValueIfNull As String) As String
		Get
			Return CStr(GetValueIfNull(7, ValueIfNull))
		End Get
	End Property

	Public Property Nickname() As String
		Get
			Dim val As Object = moData(8)
			If val Is DBNull.Value Then Return ""
			Return DirectCast(val, String)
		End Get
		Set(ByVal Value As String)
			moData(8) = Value
		End Set
	End Property

	Public ReadOnly Property Nickname(ByVal ValueIfNull As String) As String
		Get
			Return CStr(GetValueIfNull(8, ValueIfNull))
		End Get
	End Property

	Public Property Suffix() As String
		Get
			Dim val As Object = moData(9)
			If val Is DBNull.Value Then Return ""
			Return DirectCast(val, String)
		End Get
		Set(ByVal Value As String)
			moData(9) = Value
		End Set
	End Property

	Public ReadOnly Property Suffix(ByVal ValueIfNull As String) As String
		Get
			Return CStr(GetValueIfNull(9, ValueIfNull))
		End Get
	End Property

	Public Property Title() As String
		Get
			Dim val As Object = moData(10)
			If val Is DBNull.Value Then Return ""
			Return DirectCast(val, String)
		End Get
		Set(ByVal Value As String)
			moData(10) = Value
		End Set
	End Property

	Public ReadOnly Property Title(ByVal ValueIfNull As String) As String
		Get
			Return CStr(GetValueIfNull(10, ValueIfNull))
		End Get
	End Property

	Public Property UserDefinedID() As String
		Get
			Dim val As Object = moData(11)
			If val Is DBNull.Value Then Return ""
			Return DirectCast(val, String)
		End Get
		Set(ByVal Value As String)
			moData(11) = Value
		End Set
	End Property

	Public ReadOnly Property UserDefinedID(ByVal ValueIfNull As String) As String
		Get
			Return CStr(GetValueIfNull(11, ValueIfNull))
		End Get
	End Property

	Public Property OnlineUserID() As String
		Get
			Dim val As Object = moData(12)
			If val Is DBNull.Value Then Return ""
			Return DirectCast(val, String)
		End Get
		Set(ByVal Value As String)
			moData(12) = Value
		End Set
	End Property

	Public ReadOnly Property OnlineUserID(ByVal ValueIfNull As String) As String
		Get
			Return CStr(GetValueIfNull(12, ValueIfNull))
		End Get
	End Property

	<System.Xml.Serialization.XmlAttribute()> Public Property DateChanged() As Date
		Get
			Dim val As Object = moData(13)
			If val Is DBNull.Value Then Return Date.MinValue
			Return DirectCast(val, Date)
		End Get
		Set(ByVal Value As Date)
			moData(13) = Value
		End Set
	End Property

	Public ReadOnly Property DateChanged(ByVal ValueIfNull As Date) As Date
		Get
			Return CDate(GetValueIfNull(13, ValueIfNull))
		End Get
	End Property

	''' <summary>
	''' DirectCast to Short succeeds only for a boxed Int16, that is, a SQL smallint. An int or bit
	''' column here throws InvalidCastException rather than converting.
	''' </summary>
	<System.Xml.Serialization.XmlAttribute()> Public Property Deceased() As Short
		Get
			Dim val As Object = moData(14)
			If val Is DBNull.Value Then Return 0
			Return DirectCast(val, Short)
		End Get
		Set(ByVal Value As Short)
			moData(14) = Value
		End Set
	End Property

	''' <summary>
	''' Unlike the plain getter, CShort converts rather than strictly casting, so this overload
	''' accepts other numeric types in the slot.
	''' </summary>
	Public ReadOnly Property Deceased(ByVal ValueIfNull As Short) As Short
		Get
			Return CShort(GetValueIfNull(14, ValueIfNull))
		End Get
	End Property

	''' <summary>
	''' Reads slot 15 through MAX_COLUMN_INDEX rather than a literal, so it is always the last slot
	''' in moData.
	''' </summary>
	Public Property GradeLevel() As String
		Get
			Dim val As Object = moData(MAX_COLUMN_INDEX)
			If val Is DBNull.Value Then Return ""
			Return DirectCast(val, String)
		End Get
		Set(ByVal Value As String)
			moData(MAX_COLUMN_INDEX) = Value
		End Set
	End Property

	''' <summary>
	''' The caller's fallback goes to GetValueIfNull for the last slot, and the result passes
	''' through CStr.
	''' </summary>
	Public ReadOnly Property GradeLevel(ByVal ValueIfNull As String) As String
		Get
			Return CStr(GetValueIfNull(MAX_COLUMN_INDEX, ValueIfNull))
		End Get
	End Property

End Class

End Namespace
