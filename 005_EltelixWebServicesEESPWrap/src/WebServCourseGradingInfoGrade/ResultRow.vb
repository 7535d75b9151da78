' Holds one row of a four-column result set as typed properties over the inherited moData array,
' filled by ordinal from a SqlDataReader. All four columns are numeric attributes that read 0 on
' null unless the caller passes another fallback, and the default indexer tells a real null apart
' from a stored 0.
Imports System.Data.SqlClient
Imports System.Xml.Serialization
Imports Eltelix.WebServices.EE.SPWrap.DBUtils

Namespace WebServCourseGradingInfoGrade

#Region " Result Sets "

	''' <summary>Returned in result sets 0</summary>
	<Serializable()> Public Class ResultRow
		Inherits SPResultSetDataRow

		''' <summary>
		''' Highest index, not a count: four slots, 0 to 3, matching the four ColumnList members.
		''' </summary>
		Private Const MAX_COLUMN_INDEX As Int32 = 3

		<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> Public Enum ColumnList
			EA7CourseGradingInfoGradeID = 0
			GradePostStatus = 1
			CanEditMC = 2
			CanAccessAY = 3
		End Enum

#Region " Constructors "

		''' <summary>Empty constructor. Builds row with all columns set to DBNull</summary>
		Public Sub New()
			MyClass.New(True)
		End Sub

		''' <summary>Internal constructor allows you to specify if the buffer should be prefilled with nulls</summary>
		Friend Sub New(ByVal bInitDBNull As Boolean)
			MyBase.New(MAX_COLUMN_INDEX, bInitDBNull)
		End Sub

		''' <summary>Constructs a new result row based on the data reader</summary>
		Public Sub New(ByVal rdr As SqlDataReader)
			' GetValues copies the reader's current row by ordinal, so the columns must arrive in
			' ColumnList order, starting with EA7CourseGradingInfoGradeID.
			ReDim moData(MAX_COLUMN_INDEX)
			rdr.GetValues(moData)
		End Sub

#End Region

#Region " Data "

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

		<XmlAttribute()> Public Property EA7CourseGradingInfoGradeID() As Int32
			Get
				Dim o As Object = moData(0)
				If (o Is DBNull.Value) Then
					Return 0
				Else
					Return CType(o, Int32)
				End If
			End Get
			Set(ByVal Value As Int32)
				moData(0) = Value
			End Set
		End Property

		Public ReadOnly Property EA7CourseGradingInfoGradeID(ByVal valueIfNull As Int32) As Int32
			Get
				Return GetValueIfNull(0, valueIfNull)
			End Get
		End Property

		''' <summary>
		''' Converted with CType to Byte, so a stored value outside 0 to 255 throws an overflow
		''' exception. A null reads as 0.
		''' </summary>
		<XmlAttribute()> Public Property GradePostStatus() As Byte
			Get
				Dim o As Object = moData(1)
				If (o Is DBNull.Value) Then
					Return 0
				Else
					Return CType(o, Byte)
				End If
			End Get
			Set(ByVal Value As Byte)
				moData(1) = Value
			End Set
		End Property

		Public ReadOnly Property GradePostStatus(ByVal valueIfNull As Byte) As Byte
			Get
				Return GetValueIfNull(1, valueIfNull)
			End Get
		End Property

		''' <summary>
		''' Int16 columns at indexes 2 and 3 read 0 on null, which cannot be told apart from a
		''' stored 0 without checking row(ColumnList.CanEditMC) or row(ColumnList.CanAccessAY).
		''' </summary>
		<XmlAttribute()> Public Property CanEditMC() As Int16
			Get
				Dim o As Object = moData(2)
				If (o Is DBNull.Value) Then
					Return 0
				Else
					Return CType(o, Int16)
				End If
			End Get
			Set(ByVal Value As Int16)
				moData(2) = Value
			End Set
		End Property

		Public ReadOnly Property CanEditMC(ByVal valueIfNull As Int16) As Int16
			Get
				Return GetValueIfNull(2, valueIfNull)
			End Get
		End Property

		<XmlAttribute()> Public Property CanAccessAY() As Int16
			Get
				Dim o As Object = moData(3)
				If (o Is DBNull.Value) Then
					Return 0
				Else
					Return CType(o, Int16)
				End If
			End Get
			Set(ByVal Value As Int16)
				moData(3) = Value
			End Set
		End Property

		Public ReadOnly Property CanAccessAY(ByVal valueIfNull As Int16) As Int16
			Get
				Return GetValueIfNull(3, valueIfNull)
			End Get
		End Property


#End Region

	End Class

#End Region

End Namespace
