' Holds one row of the first result set exposed by this namespace's SPResultCollection, as seven
' slots, 0 to 6, in the inherited moData array. The reader constructor copies the current
' SqlDataReader row into those slots by position, so the enum order must match the result's
' columns. Typed properties read and write a slot by fixed index, mapping DBNull to 0, an empty
' string or Nothing. Each valueIfNull overload passes its index and fallback to the base
' GetValueIfNull.
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace WebServClassesRosterChanges
<Serializable()> _
Public Class ResultRow
  Inherits SPResultSetDataRow

	''' <summary>
	''' Highest slot index, giving seven slots, 0 to 6.
	''' </summary>
	Private Const MAX_COLUMN_INDEX As Integer = 6

	<EditorBrowsable(EditorBrowsableState.Never)>
	Public Enum ColumnList As Integer
		EA7ClassTermID = 0
		EA7CourseID = 1
		CourseID = 2
		CourseName = 3
		Section = 4
		EA7TermID = 5
		EA7TermName = 6
	End Enum

	Public Sub New()
		Me.New(True)
	End Sub

	Friend Sub New(ByVal bInitDBNull As Boolean)
		MyBase.New(MAX_COLUMN_INDEX, bInitDBNull)
	End Sub

	''' <summary>
	''' The reader must already be on a row. GetValues copies at most seven values and leaves as
	''' Nothing any slot that the reader has no column for.
	''' </summary>
	Public Sub New(ByVal rdr As SqlDataReader)
		ReDim moData(MAX_COLUMN_INDEX)
		rdr.GetValues(moData)
	End Sub

	Protected Overrides ReadOnly Property ColumnListEnumType() As Type
		Get
			Return GetType(ColumnList)
		End Get
	End Property

	''' <summary>
	''' Default property for testing a column for DBNull by enum member, which the typed getters
	''' cannot show.
	''' </summary>
	Default Public ReadOnly Property ColumnIsDBNull(ByVal col As ColumnList) As Boolean
		Get
			Return MyBase.ColumnIsDBNull(col)
		End Get
	End Property

	''' <summary>
	''' Needs a boxed Integer in the slot. A NULL reads as 0, which looks like a real 0 unless the
	''' indexer or the valueIfNull overload is used.
	''' </summary>
	<XmlAttribute()> _
	Public Property EA7ClassTermID() As Integer
		Get
			Dim objValue = moData(0)
			If objValue Is DBNull.Value Then
				Return 0
			Else
				Return DirectCast(objValue, Integer)
			End If
		End Get
		Set(ByVal Value As Integer)
			moData(0) = Value
		End Set
	End Property

	Public ReadOnly Property EA7ClassTermID(ByVal valueIfNull As Integer) As Integer
		Get
			Return GetValueIfNull(0, valueIfNull)
		End Get
	End Property

	<XmlAttribute()> _
	Public Property EA7CourseID() As Integer
		Get
			Dim objValue = moData(1)
			If objValue Is DBNull.Value Then
				Return 0
			Else
				Return DirectCast(objValue, Integer)
			End If
		End Get
		Set(ByVal Value As Integer)
			moData(1) = Value
		End Set
	End Property

	Public ReadOnly Property EA7CourseID(ByVal valueIfNull As Integer) As Integer
		Get
			Return GetValueIfNull(1, valueIfNull)
		End Get
	End Property

	''' <summary>
	''' CourseID is text here, unlike the integer EA7CourseID; a non-string value in slot 2 makes
	''' the DirectCast throw.
	''' </summary>
	Public Property CourseID() As String
		Get
			Dim objValue = moData(2)
			If objValue Is DBNull.Value Then
				Return ""
			Else
				Return DirectCast(objValue, String)
			End If
		End Get
		Set(ByVal Value As String)
			moData(2) = Value
		End Set
	End Property

	Public ReadOnly Property CourseID(ByVal valueIfNull As String) As String
		Get
			Return GetValueIfNull(2, valueIfNull)
		End Get
	End Property

	Public Property CourseName() As String
		Get
			Dim objValue = moData(3)
			If objValue Is DBNull.Value Then
				Return ""
			Else
				Return DirectCast(objValue, String)
			End If
		End Get
		Set(ByVal Value As String)
			moData(3) = Value
		End Set
	End Property

	Public ReadOnly Property CourseName(ByVal valueIfNull As String) As String
		Get
			Return GetValueIfNull(3, valueIfNull)
		End Get
	End Property

	Public Property Section() As String
		Get
			Dim objValue = moData(4)
			If objValue Is DBNull.Value Then
				Return ""
			Else
				Return DirectCast(objValue, String)
			End If
		End Get
		Set(ByVal Value As String)
			moData(4) = Value
		End Set
	End Property

	Public ReadOnly Property Section(ByVal valueIfNull As String) As String
		Get
			Return GetValueIfNull(4, valueIfNull)
		End Get
	End Property

	<XmlAttribute()> _
	Public Property EA7TermID() As Integer
		Get
			Dim objValue = moData(5)
			If objValue Is DBNull.Value Then
				' Nothing in an Integer property yields 0, the same as the literal 0 in the other
				' ID getters.
				Return Nothing
			Else
				Return DirectCast(objValue, Integer)
			End If
		End Get
		Set(ByVal Value As Integer)
			moData(5) = Value
		End Set
	End Property

	Public ReadOnly Property EA7TermID(ByVal valueIfNull As Integer) As Integer
		Get
			Return GetValueIfNull(5, valueIfNull)
		End Get
	End Property

	Public Property EA7TermName() As String
		Get
			Dim objValue = moData(6)
			If objValue Is DBNull.Value Then
				Return ""
			Else
				Return DirectCast(objValue, String)
			End If
		End Get
		Set(ByVal Value As String)
			moData(6) = Value
		End Set
	End Property

	Public ReadOnly Property EA7TermName(ByVal valueIfNull As String) As String
		Get
			Return GetValueIfNull(6, valueIfNull)
		End Get
	End Property
End Class
End Namespace
