' Maps the six result sets of the dbo.WebServCourse stored procedure, which takes one course ID,
' onto typed row classes, and provides ways to run that procedure. Each row class keeps its column
' values in the inherited moData array. That array is filled in ordinal order from a
' SqlDataReader, and each column has a typed property that turns DBNull into a fixed default or
' into a fallback the caller supplies. WrapperRoutines builds the command with the return value
' parameter first. It then either walks the reader into an SPResultCollection, one slot per result
' set at indexes 0 to 5, or fills a DataSet. The return code is read only after the reader or
' adapter has finished, and the string overloads open and close their own connection within one
' call.
Imports System.Data.SqlClient
Imports System.Xml.Serialization
Imports Eltelix.WebServices.EE.SPWrap.DBUtils

Namespace WebServCourse

#Region " Result Sets "

	''' <summary>Returned in result sets 1</summary>
	<Serializable()> Public Class ResultRow
		Inherits SPResultSetDataRow

		''' <summary>
		''' This is the highest index into moData, not a column count. ReDim moData(6) makes seven
		''' slots, one for each ColumnList member 0 to 6, so it must grow with the enum when a
		''' column is added.
		''' </summary>
		Private Const MAX_COLUMN_INDEX As Int32 = 6

		''' <summary>
		''' Member values are the moData indexes used by the properties below, so they must follow
		''' the column order the procedure returns. Reordering either side shifts values into the
		''' wrong properties.
		''' </summary>
		<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> Public Enum ColumnList
			CourseID = 0
			CourseName = 1
			DateChanged = 2
			Description = 3
			NoLongerOffered = 4
			SchoolID = 5
			SchoolName = 6
		End Enum

#Region " Constructors "

		''' <summary>Empty constructor. Builds row with all columns set to DBNull</summary>
		Public Sub New()
			' Goes through the Friend constructor with True, so a row built in code starts with
			' every column null until a setter fills it.
			MyClass.New(True)
		End Sub

		''' <summary>Internal constructor allows you to specify if the buffer should be prefilled with nulls</summary>
		Friend Sub New(ByVal bInitDBNull As Boolean)
			' Passes the highest index, not the number of columns, to the base class.
			MyBase.New(MAX_COLUMN_INDEX, bInitDBNull)
		End Sub

		''' <summary>Constructs a new result row based on the data reader</summary>
		Public Sub New(ByVal rdr As SqlDataReader)
			' The buffer gets seven slots, and GetValues copies the reader's current row into it
			' by ordinal position, up to the smaller of the array length and the reader's field
			' count. The reader must already be positioned on a row by Read.
			ReDim moData(MAX_COLUMN_INDEX)
			rdr.GetValues(moData)
		End Sub

#End Region

#Region " Data "

		''' <summary>
		''' Gives the base class the enum that describes this row's columns.
		''' </summary>
		Protected Overrides ReadOnly Property ColumnListEnumType() As System.Type
			Get
				Return GetType(ColumnList)
			End Get
		End Property

		''' <summary>
		''' Default property, so row(ColumnList.SchoolID) tells a real null apart from the 0 or ""
		''' that the typed getters return for it.
		''' </summary>
		Default Public ReadOnly Property ColumnIsDBNull(ByVal col As ColumnList) As Boolean
			Get
				Return MyBase.ColumnIsDBNull(col)
			End Get
		End Property

		''' <summary>
		''' A null column returns "", so a stored empty string and a null look the same here. Use
		''' the valueIfNull overload or the default indexer to tell them apart.
		''' </summary>
		Public Property CourseID() As String
			Get
				Dim o As Object = moData(0)
				If (o Is DBNull.Value) Then
					Return ""
				Else
					Return CType(o, String)
				End If
			End Get
			Set(ByVal Value As String)
				' Stores the value as given. Assigning Nothing stores Nothing rather than
				' DBNull.Value.
				moData(0) = Value
			End Set
		End Property

		''' <summary>
		''' Passes index 0 and the caller's fallback to the base GetValueIfNull, so the caller
		''' chooses the substitute instead of the fixed "".
		''' </summary>
		Public ReadOnly Property CourseID(ByVal valueIfNull As String) As String
			Get
				Return GetValueIfNull(0, valueIfNull)
			End Get
		End Property

		Public Property CourseName() As String
			Get
				Dim o As Object = moData(1)
				If (o Is DBNull.Value) Then
					Return ""
				Else
					Return CType(o, String)
				End If
			End Get
			Set(ByVal Value As String)
				moData(1) = Value
			End Set
		End Property

		Public ReadOnly Property CourseName(ByVal valueIfNull As String) As String
			Get
				Return GetValueIfNull(1, valueIfNull)
			End Get
		End Property

		''' <summary>
		''' Value-typed columns carry XmlAttribute, so XmlSerializer writes them as attributes of
		''' the row element, while the string columns stay child elements.
		''' </summary>
		<XmlAttribute()> Public Property DateChanged() As DateTime
			Get
				Dim o As Object = moData(2)
				' A null date comes back as DateTime.MinValue, because a DateTime cannot hold
				' Nothing. Callers must test for MinValue or use the indexer.
				If (o Is DBNull.Value) Then
					Return DateTime.MinValue
				Else
					Return CType(o, DateTime)
				End If
			End Get
			Set(ByVal Value As DateTime)
				moData(2) = Value
			End Set
		End Property

		Public ReadOnly Property DateChanged(ByVal valueIfNull As DateTime) As DateTime
			Get
				Return GetValueIfNull(2, valueIfNull)
			End Get
		End Property

		Public Property Description() As String
			Get
				Dim o As Object = moData(3)
				If (o Is DBNull.Value) Then
					Return ""
				Else
					Return CType(o, String)
				End If
			End Get
			Set(ByVal Value As String)
				moData(3) = Value
			End Set
		End Property

		Public ReadOnly Property Description(ByVal valueIfNull As String) As String
			Get
				Return GetValueIfNull(3, valueIfNull)
			End Get
		End Property

		''' <summary>
		''' The stored object is converted with CType to Int16, so it must fit 16 bits. A null reads
		''' as 0, the same as a stored 0.
		''' </summary>
		<XmlAttribute()> Public Property NoLongerOffered() As Int16
			Get
				Dim o As Object = moData(4)
				If (o Is DBNull.Value) Then
					Return 0
				Else
					Return CType(o, Int16)
				End If
			End Get
			Set(ByVal Value As Int16)
				moData(4) = Value
			End Set
		End Property

		Public ReadOnly Property NoLongerOffered(ByVal valueIfNull As Int16) As Int16
			Get
				Return GetValueIfNull(4, valueIfNull)
			End Get
		End Property

		''' <summary>
		''' Index 5. A null SchoolID reads as 0, so check row(ColumnList.SchoolID) when 0 could be a
		''' real key.
		''' </summary>
		<XmlAttribute()> Public Property SchoolID() As Int32
			Get
				Dim o As Object = moData(5)
				If (o Is DBNull.Value) Then
					Return 0
				Else
					Return CType(o, Int32)
				End If
			End Get
			Set(ByVal Value As Int32)
				moData(5) = Value
			End Set
		End Property

		Public ReadOnly Property SchoolID(ByVal valueIfNull As Int32) As Int32
			Get
				Return GetValueIfNull(5, valueIfNull)
			End Get
		End Property

		''' <summary>
		''' Index 6 is the last slot; it equals MAX_COLUMN_INDEX, so a new column would need both
		''' the constant and the enum raised.
		''' </summary>
		Public Property SchoolName() As String
			Get
				Dim o As Object = moData(6)
				If (o Is DBNull.Value) Then
					Return ""
				Else
					Return CType(o, String)
				End If
			End Get
			Set(ByVal Value As String)
				moData(6) = Value
			End Set
		End Property

		Public ReadOnly Property SchoolName(ByVal valueIfNull As String) As String
			Get
				Return GetValueIfNull(6, valueIfNull)
			End Get
		End Property


#End Region

	End Class

	''' <summary>Returned in result sets 2</summary>
	<Serializable()> Public Class ResultRow1
		Inherits SPResultSetDataRow

		''' <summary>
		''' Three slots, indexes 0 to 2, for the ID, Name and ShortName columns of the second result
		''' set.
		''' </summary>
		Private Const MAX_COLUMN_INDEX As Int32 = 2

		<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> Public Enum ColumnList
			ID = 0
			Name = 1
			ShortName = 2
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
			' ExecuteSP calls this for each row of the second result set. The first three reader
			' columns land in ID, Name and ShortName in that order.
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

		''' <summary>
		''' Default indexer over the three columns, for telling null apart from the 0 or ""
		''' defaults.
		''' </summary>
		Default Public ReadOnly Property ColumnIsDBNull(ByVal col As ColumnList) As Boolean
			Get
				Return MyBase.ColumnIsDBNull(col)
			End Get
		End Property

		''' <summary>
		''' A null ID reads as 0, the same as a stored 0.
		''' </summary>
		<XmlAttribute()> Public Property ID() As Int32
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

		Public ReadOnly Property ID(ByVal valueIfNull As Int32) As Int32
			Get
				Return GetValueIfNull(0, valueIfNull)
			End Get
		End Property

		''' <summary>
		''' Name and ShortName both return "" on null, while ID is serialized as an attribute.
		''' </summary>
		Public Property Name() As String
			Get
				Dim o As Object = moData(1)
				If (o Is DBNull.Value) Then
					Return ""
				Else
					Return CType(o, String)
				End If
			End Get
			Set(ByVal Value As String)
				moData(1) = Value
			End Set
		End Property

		Public ReadOnly Property Name(ByVal valueIfNull As String) As String
			Get
				Return GetValueIfNull(1, valueIfNull)
			End Get
		End Property

		Public Property ShortName() As String
			Get
				Dim o As Object = moData(2)
				If (o Is DBNull.Value) Then
					Return ""
				Else
					Return CType(o, String)
				End If
			End Get
			Set(ByVal Value As String)
				moData(2) = Value
			End Set
		End Property

		Public ReadOnly Property ShortName(ByVal valueIfNull As String) As String
			Get
				Return GetValueIfNull(2, valueIfNull)
			End Get
		End Property


#End Region

	End Class

	''' <summary>Returned in result sets 3</summary>
	<Serializable()> Public Class ResultRow2
		Inherits SPResultSetDataRow

		''' <summary>
		''' Three slots, indexes 0 to 2. All three columns of the third result set are Int32.
		''' </summary>
		Private Const MAX_COLUMN_INDEX As Int32 = 2

		<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> Public Enum ColumnList
			FiltersID = 0
			FilterType = 1
			IncludeOption = 2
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
			' Copies the current reader row by ordinal into FiltersID, FilterType and
			' IncludeOption.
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

		''' <summary>
		''' All three properties of this row are Int32 XML attributes that read 0 on null. Use the
		''' valueIfNull overloads when 0 is a meaningful value.
		''' </summary>
		<XmlAttribute()> Public Property FiltersID() As Int32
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

		Public ReadOnly Property FiltersID(ByVal valueIfNull As Int32) As Int32
			Get
				Return GetValueIfNull(0, valueIfNull)
			End Get
		End Property

		<XmlAttribute()> Public Property FilterType() As Int32
			Get
				Dim o As Object = moData(1)
				If (o Is DBNull.Value) Then
					Return 0
				Else
					Return CType(o, Int32)
				End If
			End Get
			Set(ByVal Value As Int32)
				moData(1) = Value
			End Set
		End Property

		Public ReadOnly Property FilterType(ByVal valueIfNull As Int32) As Int32
			Get
				Return GetValueIfNull(1, valueIfNull)
			End Get
		End Property

		<XmlAttribute()> Public Property IncludeOption() As Int32
			Get
				Dim o As Object = moData(2)
				If (o Is DBNull.Value) Then
					Return 0
				Else
					Return CType(o, Int32)
				End If
			End Get
			Set(ByVal Value As Int32)
				moData(2) = Value
			End Set
		End Property

		Public ReadOnly Property IncludeOption(ByVal valueIfNull As Int32) As Int32
			Get
				Return GetValueIfNull(2, valueIfNull)
			End Get
		End Property


#End Region

	End Class

	''' <summary>Returned in result sets 4</summary>
	<Serializable()> Public Class ResultRow3
		Inherits SPResultSetDataRow

		''' <summary>
		''' Five slots, indexes 0 to 4. The first two columns match ResultRow2, and three further
		''' columns follow.
		''' </summary>
		Private Const MAX_COLUMN_INDEX As Int32 = 4

		<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> Public Enum ColumnList
			FiltersID = 0
			FilterType = 1
			TableEntryID = 2
			Name = 3
			ShortName = 4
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
			' Used by ExecuteSP for the fourth result set. The reader's first five columns must
			' arrive in ColumnList order.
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

		<XmlAttribute()> Public Property FiltersID() As Int32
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

		Public ReadOnly Property FiltersID(ByVal valueIfNull As Int32) As Int32
			Get
				Return GetValueIfNull(0, valueIfNull)
			End Get
		End Property

		<XmlAttribute()> Public Property FilterType() As Int32
			Get
				Dim o As Object = moData(1)
				If (o Is DBNull.Value) Then
					Return 0
				Else
					Return CType(o, Int32)
				End If
			End Get
			Set(ByVal Value As Int32)
				moData(1) = Value
			End Set
		End Property

		Public ReadOnly Property FilterType(ByVal valueIfNull As Int32) As Int32
			Get
				Return GetValueIfNull(1, valueIfNull)
			End Get
		End Property

		''' <summary>
		''' Index 2. The Int32 columns precede the two string columns at indexes 3 and 4.
		''' </summary>
		<XmlAttribute()> Public Property TableEntryID() As Int32
			Get
				Dim o As Object = moData(2)
				If (o Is DBNull.Value) Then
					Return 0
				Else
					Return CType(o, Int32)
				End If
			End Get
			Set(ByVal Value As Int32)
				moData(2) = Value
			End Set
		End Property

		Public ReadOnly Property TableEntryID(ByVal valueIfNull As Int32) As Int32
			Get
				Return GetValueIfNull(2, valueIfNull)
			End Get
		End Property

		Public Property Name() As String
			Get
				Dim o As Object = moData(3)
				If (o Is DBNull.Value) Then
					Return ""
				Else
					Return CType(o, String)
				End If
			End Get
			Set(ByVal Value As String)
				moData(3) = Value
			End Set
		End Property

		Public ReadOnly Property Name(ByVal valueIfNull As String) As String
			Get
				Return GetValueIfNull(3, valueIfNull)
			End Get
		End Property

		Public Property ShortName() As String
			Get
				Dim o As Object = moData(4)
				If (o Is DBNull.Value) Then
					Return ""
				Else
					Return CType(o, String)
				End If
			End Get
			Set(ByVal Value As String)
				moData(4) = Value
			End Set
		End Property

		Public ReadOnly Property ShortName(ByVal valueIfNull As String) As String
			Get
				Return GetValueIfNull(4, valueIfNull)
			End Get
		End Property


#End Region

	End Class

	''' <summary>Returned in result sets 5</summary>
	<Serializable()> Public Class ResultRow4
		Inherits SPResultSetDataRow

		''' <summary>
		''' Five slots, indexes 0 to 4, for the fifth result set. Int32 and string columns alternate
		''' here.
		''' </summary>
		Private Const MAX_COLUMN_INDEX As Int32 = 4

		<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> Public Enum ColumnList
			EA7AcademicYearID = 0
			AYShortDesc = 1
			EA7SessionID = 2
			SessionName = 3
			LengthInTerms = 4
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
			' Ordinal copy as in the other rows. AYShortDesc must be the second column and
			' SessionName the fourth.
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

		<XmlAttribute()> Public Property EA7AcademicYearID() As Int32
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

		Public ReadOnly Property EA7AcademicYearID(ByVal valueIfNull As Int32) As Int32
			Get
				Return GetValueIfNull(0, valueIfNull)
			End Get
		End Property

		Public Property AYShortDesc() As String
			Get
				Dim o As Object = moData(1)
				If (o Is DBNull.Value) Then
					Return ""
				Else
					Return CType(o, String)
				End If
			End Get
			Set(ByVal Value As String)
				moData(1) = Value
			End Set
		End Property

		Public ReadOnly Property AYShortDesc(ByVal valueIfNull As String) As String
			Get
				Return GetValueIfNull(1, valueIfNull)
			End Get
		End Property

		<XmlAttribute()> Public Property EA7SessionID() As Int32
			Get
				Dim o As Object = moData(2)
				If (o Is DBNull.Value) Then
					Return 0
				Else
					Return CType(o, Int32)
				End If
			End Get
			Set(ByVal Value As Int32)
				moData(2) = Value
			End Set
		End Property

		Public ReadOnly Property EA7SessionID(ByVal valueIfNull As Int32) As Int32
			Get
				Return GetValueIfNull(2, valueIfNull)
			End Get
		End Property

		Public Property SessionName() As String
			Get
				Dim o As Object = moData(3)
				If (o Is DBNull.Value) Then
					Return ""
				Else
					Return CType(o, String)
				End If
			End Get
			Set(ByVal Value As String)
				moData(3) = Value
			End Set
		End Property

		Public ReadOnly Property SessionName(ByVal valueIfNull As String) As String
			Get
				Return GetValueIfNull(3, valueIfNull)
			End Get
		End Property

		''' <summary>
		''' Index 4, the last slot. A null LengthInTerms reads as 0, the same as a stored 0.
		''' </summary>
		<XmlAttribute()> Public Property LengthInTerms() As Int32
			Get
				Dim o As Object = moData(4)
				If (o Is DBNull.Value) Then
					Return 0
				Else
					Return CType(o, Int32)
				End If
			End Get
			Set(ByVal Value As Int32)
				moData(4) = Value
			End Set
		End Property

		Public ReadOnly Property LengthInTerms(ByVal valueIfNull As Int32) As Int32
			Get
				Return GetValueIfNull(4, valueIfNull)
			End Get
		End Property


#End Region

	End Class

	''' <summary>Returned in result sets 6</summary>
	<Serializable()> Public Class ResultRow5
		Inherits SPResultSetDataRow

		''' <summary>
		''' Three slots, indexes 0 to 2, for the sixth and final result set.
		''' </summary>
		Private Const MAX_COLUMN_INDEX As Int32 = 2

		<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> Public Enum ColumnList
			EA7SessionID = 0
			EA7TermID = 1
			TermName = 2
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
			' ExecuteSP builds one of these per row of the sixth result set, after five NextResult
			' moves.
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

		<XmlAttribute()> Public Property EA7SessionID() As Int32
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

		Public ReadOnly Property EA7SessionID(ByVal valueIfNull As Int32) As Int32
			Get
				Return GetValueIfNull(0, valueIfNull)
			End Get
		End Property

		<XmlAttribute()> Public Property EA7TermID() As Int32
			Get
				Dim o As Object = moData(1)
				If (o Is DBNull.Value) Then
					Return 0
				Else
					Return CType(o, Int32)
				End If
			End Get
			Set(ByVal Value As Int32)
				moData(1) = Value
			End Set
		End Property

		Public ReadOnly Property EA7TermID(ByVal valueIfNull As Int32) As Int32
			Get
				Return GetValueIfNull(1, valueIfNull)
			End Get
		End Property

		Public Property TermName() As String
			Get
				Dim o As Object = moData(2)
				If (o Is DBNull.Value) Then
					Return ""
				Else
					Return CType(o, String)
				End If
			End Get
			Set(ByVal Value As String)
				moData(2) = Value
			End Set
		End Property

		Public ReadOnly Property TermName(ByVal valueIfNull As String) As String
			Get
				Return GetValueIfNull(2, valueIfNull)
			End Get
		End Property


#End Region

	End Class

#End Region

#Region " Wrapper Routines "

Public Module WrapperRoutines

	''' <summary>
	''' Creates the connection but does not open it. The caller must open cmd.Connection before
	''' executing and close it afterwards, since only the command holds a reference to it.
	''' </summary>
	Public Function CreateSQLCommand(sConnString As String, ByVal iea7CourseID As Int32) As SqlCommand
		Dim cnn As New SqlConnection(sConnString)

		Return CreateSQLCommand(cnn, iea7CourseID)

	End Function

	Public Function CreateSQLCommand(conn As SqlConnection, ByVal iea7CourseID As Int32) As SqlCommand
		Dim cmd As SqlCommand
		Dim parm As SqlParameter

		cmd = conn.CreateCommand()

		cmd.CommandType = CommandType.StoredProcedure
		cmd.CommandText = "dbo.WebServCourse"

		' Added first so it sits at Parameters(0), the index from which both ExecuteSP and
		' ExecuteDataSet read the return code. Inserting another parameter ahead of it would make
		' them read the wrong value.
		parm = cmd.Parameters.Add("@RETURN_VALUE", SqlDbType.Int)
		parm.Direction = ParameterDirection.ReturnValue
		parm.Value = 0

		' The course ID is the procedure's only input, sent as an SQL int.
		parm = cmd.CreateParameter()
		parm.ParameterName = "@ea7CourseID"
		parm.Direction = ParameterDirection.Input
		parm.SqlDbType = SqlDbType.Int
		parm.Value = iea7CourseID
		cmd.Parameters.Add(parm)

		Return cmd
	End Function

	''' <summary>
	''' conn must already be open, because ExecuteReader is called on it directly; it is left open
	''' afterwards. The result holds one array per result set, at indexes 0 to 5.
	''' </summary>
	Public Function ExecuteSP(conn As SqlConnection, ByVal iea7CourseID As Int32, Optional ByRef iReturnValue As Int32 = 0) As SPResultCollection
		Dim cmd As SqlCommand = CreateSQLCommand(conn, iea7CourseID)
		Dim objReturnValue As Object
		Dim rdr As SqlDataReader = cmd.ExecuteReader
		Dim results As SPResultCollection = New SPResultCollection

		Try
			' Result Set 1
			Dim oArList0 As New List(Of ResultRow)
			' The reader starts on the first result set, so this loop needs no NextResult before
			' it.
			Do While rdr.Read()
				oArList0.Add(New ResultRow(rdr))
			Loop

			results.InitResultSet(0, oArList0.ToArray)
			' Result Set 2
			Dim oArList1 As New List(Of ResultRow1)
			' NextResult returns False when the procedure produced fewer sets. That set then
			' becomes an empty array, so after a normal run a procedure returning only three sets
			' still yields empty arrays at indexes 3 to 5.
			If rdr.NextResult() Then
				Do While rdr.Read()
					oArList1.Add(New ResultRow1(rdr))
				Loop
			End If

			results.InitResultSet(1, oArList1.ToArray)
			' Result Set 3
			Dim oArList2 As New List(Of ResultRow2)
			If rdr.NextResult() Then
				Do While rdr.Read()
					oArList2.Add(New ResultRow2(rdr))
				Loop
			End If

			results.InitResultSet(2, oArList2.ToArray)
			' Result Set 4
			Dim oArList3 As New List(Of ResultRow3)
			If rdr.NextResult() Then
				Do While rdr.Read()
					oArList3.Add(New ResultRow3(rdr))
				Loop
			End If

			results.InitResultSet(3, oArList3.ToArray)
			' Result Set 5
			Dim oArList4 As New List(Of ResultRow4)
			If rdr.NextResult() Then
				Do While rdr.Read()
					oArList4.Add(New ResultRow4(rdr))
				Loop
			End If

			results.InitResultSet(4, oArList4.ToArray)
			' Result Set 6
			Dim oArList5 As New List(Of ResultRow5)
			If rdr.NextResult() Then
				Do While rdr.Read()
					oArList5.Add(New ResultRow5(rdr))
				Loop
			End If

			results.InitResultSet(5, oArList5.ToArray)
		Catch ex As Exception
			' Rethrows the original exception unchanged; only the Finally block adds behaviour.
			Throw
		Finally
			' The reader must close before the return value is read, because SqlClient fills
			' return and output parameters only once the reader is closed. If an exception is
			' thrown, the code below is skipped.
			rdr.Close()
		End Try

		' Index 0 is @RETURN_VALUE because CreateSQLCommand adds it first. For example, a
		' procedure ending in RETURN 5 sets iReturnValue to 5.
		objReturnValue = cmd.Parameters(0).Value
		If Not IsDBNull(objReturnValue) Then
			iReturnValue = CType(objReturnValue, Int32)
		Else
			' A null return code is reported as 0, the same as a procedure that returned 0.
			iReturnValue = 0
		End If

		cmd.Dispose()

		Return results

	End Function

	''' <summary>
	''' Opens its own connection and closes it in Finally even when ExecuteSP throws. Returning
	''' before the close works because every row has already been copied into arrays.
	''' </summary>
	Public Function ExecuteSP(sConnString As String, ByVal iea7CourseID As Int32, Optional ByRef iReturnValue As Int32 = 0) As SPResultCollection
		Dim conn As New SqlConnection(sConnString)

		conn.Open()
		Try
			Return ExecuteSP(conn, iea7CourseID, iReturnValue)
		Finally
			conn.Close()
		End Try
	End Function


	''' <summary>
	''' Accepts an open or closed connection: SqlDataAdapter.Fill opens a closed one and closes it
	''' again, and leaves an open one open. Each result set becomes its own table, named Table,
	''' Table1 and so on, in the order the procedure returns them.
	''' </summary>
	Public Function ExecuteDataSet(conn As SqlConnection, ByVal iea7CourseID As Int32, Optional ByRef iReturnValue As Int32 = 0) As DataSet
		Dim cmd As SqlCommand = CreateSQLCommand(conn, iea7CourseID)
		Dim da As SqlDataAdapter
		Dim objReturnValue As Object
		Dim ds As New DataSet

		da = New SqlDataAdapter()
		da.SelectCommand = cmd
		Try
			da.Fill(ds)
		Catch ex As Exception
			Throw
		Finally
			da.Dispose()
		End Try

		' Read after Fill, which has consumed every result set by then, so the return parameter is
		' already filled. A null return code again becomes 0.
		objReturnValue = cmd.Parameters(0).Value
		If Not IsDBNull(objReturnValue) Then
			iReturnValue = CType(objReturnValue, Int32)
		Else
			iReturnValue = 0
		End If

		cmd.Dispose()

		Return ds

	End Function

	''' <summary>
	''' Opens the connection itself, so Fill neither opens nor closes it; Finally closes it whether
	''' ExecuteDataSet succeeds or throws.
	''' </summary>
	Public Function ExecuteDataSet(sConnString As String, ByVal iea7CourseID As Int32, Optional ByRef iReturnValue As Int32 = 0) As DataSet
		Dim conn As New SqlConnection(sConnString)

		conn.Open()
		Try
			Return ExecuteDataSet(conn, iea7CourseID, iReturnValue)
		Finally
			conn.Close()
		End Try
	End Function

End Module

#End Region

End Namespace
