' Holds one row of the second result set exposed by this namespace's SPResultCollection, as seven
' slots, 0 to 6, in the inherited moData array. Slots are filled by position from the current
' SqlDataReader row, so the enum order must follow the result's columns. Typed getters map DBNull
' to 0, an empty string or DateTime.MinValue, while the valueIfNull overloads pass the slot index
' and the caller's fallback to the base GetValueIfNull. EA7ClassTermID appears in both this row
' and ResultRow, so callers can relate the two sets by that value.
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace WebServClassesRosterChanges
<Serializable()> _
Public Class ResultRow1
  Inherits SPResultSetDataRow

	''' <summary>
	''' Highest slot index, giving seven slots.
	''' </summary>
	Private Const MAX_COLUMN_INDEX As Integer = 6

	<EditorBrowsable(EditorBrowsableState.Never)>
	Public Enum ColumnList As Integer
		EA7ClassTermID = 0
		EA7RecordID = 1
		ChangeType = 2
		RosterChanged = 3
		NameForDisplay = 4
		DateChanged = 5
		GradeLevel = 6
	End Enum

	Public Sub New()
		Me.New(True)
	End Sub

	Friend Sub New(ByVal bInitDBNull As Boolean)
		MyBase.New(MAX_COLUMN_INDEX, bInitDBNull)
	End Sub

	''' <summary>
	''' The reader must already be on a row. Missing trailing columns leave their slots as Nothing,
	''' not DBNull.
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
	''' Lets callers tell a real 0 or empty value from a NULL by testing the column through this
	''' default property.
	''' </summary>
	Default Public ReadOnly Property ColumnIsDBNull(ByVal col As ColumnList) As Boolean
		Get
			Return MyBase.ColumnIsDBNull(col)
		End Get
	End Property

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
	Public Property EA7RecordID() As Integer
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

	Public ReadOnly Property EA7RecordID(ByVal valueIfNull As Integer) As Integer
		Get
			Return GetValueIfNull(1, valueIfNull)
		End Get
	End Property

	<XmlAttribute()> _
	Public Property ChangeType() As Byte
		Get
			Dim objValue = moData(2)
			If objValue Is DBNull.Value Then
				Return 0
			Else
				Return DirectCast(objValue, Byte)
			End If
		End Get
		Set(ByVal Value As Byte)
			moData(2) = Value
		End Set
	End Property

	Public ReadOnly Property ChangeType(ByVal valueIfNull As Byte) As Byte
		Get
			Return GetValueIfNull(2, valueIfNull)
		End Get
	End Property

	<XmlAttribute()> _
	Public Property RosterChanged() As DateTime
		Get
			Dim objValue = moData(3)
			If objValue Is DBNull.Value Then
				Return Nothing
			Else
				Return DirectCast(objValue, DateTime)
			End If
		End Get
		Set(ByVal Value As DateTime)
			moData(3) = Value
		End Set
	End Property

	Public ReadOnly Property RosterChanged(ByVal valueIfNull As DateTime) As DateTime
		Get
			Return GetValueIfNull(3, valueIfNull)
		End Get
	End Property

	''' <summary>
	''' NULL reads as an empty string. Assigning Nothing stores Nothing, and the getter then returns
	''' Nothing.
	''' </summary>
	Public Property NameForDisplay() As String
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

	Public ReadOnly Property NameForDisplay(ByVal valueIfNull As String) As String
		Get
			Return GetValueIfNull(4, valueIfNull)
		End Get
	End Property

	<XmlAttribute()> _
	Public Property DateChanged() As DateTime
		Get
			Dim objValue = moData(5)
			If objValue Is DBNull.Value Then
				Return Nothing
			Else
				Return DirectCast(objValue, DateTime)
			End If
		End Get
		Set(ByVal Value As DateTime)
			moData(5) = Value
		End Set
	End Property

	Public ReadOnly Property DateChanged(ByVal valueIfNull As DateTime) As DateTime
		Get
			Return GetValueIfNull(5, valueIfNull)
		End Get
	End Property

	Public Property GradeLevel() As String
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

	Public ReadOnly Property GradeLevel(ByVal valueIfNull As String) As String
		Get
			Return GetValueIfNull(6, valueIfNull)
		End Get
	End Property
End Class
End Namespace
