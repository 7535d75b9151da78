' Typed row classes for the result sets of a stored procedure, plus a collection that hands them
' out as typed arrays. Each ResultRowN keeps one row as an object array, moData, which is filled
' by position from a SqlDataReader or set through the properties. Its typed properties read moData
' back at the index that matches the column's position in the ColumnList enum. SPResultCollection
' casts each stored slot of the base collection to the matching row-array type. The column order
' of the query output, the ColumnList enum and the moData indexes must all agree, because nothing
' matches columns by name.
Option Explicit On
Option Strict On

Namespace WebServCourses

''' <summary>
''' Result Set collection class.
''' </summary>
<Serializable()> _
Public NotInheritable Class SPResultCollection
	Inherits SPResultSetCollection
	''' <summary>
	''' Passes 6 to the base collection; the ResultSet properties below read slots 0 through 6.
	''' </summary>
	Friend Sub New()
		MyBase.New(6)
	End Sub
    ''' <summary>
    ''' Each ResultSet property casts one slot of moResults to its row-array type: ResultSet reads
    ''' slot 0 and ResultSetN reads slot N. CType throws InvalidCastException if the slot holds an
    ''' array of another type, and it yields Nothing if the slot is Nothing.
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
    ''' <summary>
    ''' Shadows the base Clone so that callers get an SPResultCollection without casting.
    ''' CloneResult makes the copy, and the cast throws if CloneResult returns some other type.
    ''' </summary>
    Public Shadows Function Clone() As SPResultCollection
        Return CType(CloneResult(), SPResultCollection)
    End Function
End Class

''' <summary>
''' Data row class for resultset 1.
''' </summary>
<Serializable()> _
Public Class ResultRow
	Inherits SPResultSetDataRow

	''' <summary>
	''' This is the highest index in moData, not a column count: 7 means eight columns, indexes 0
	''' through 7, one for each ColumnList member.
	''' </summary>
	Private Const MAX_COLUMN_INDEX As Integer = 7
	''' <summary>
	''' Builds a blank row for callers who create rows by hand; it passes True for bInitDBNull to
	''' the base constructor.
	''' </summary>
	Public Sub New()
		Me.New(True)
	End Sub
	Friend Sub New(ByVal bInitDBNull As Boolean)
		MyBase.New(MAX_COLUMN_INDEX, bInitDBNull)
	End Sub
	''' <summary>
	''' ReDim moData(7) makes an eight-element array, because VB sizes arrays by upper bound.
	''' GetValues copies the current row's fields by position into as many elements as fit. The
	''' procedure must therefore return its columns in ColumnList order, since names are never
	''' checked.
	''' </summary>
	Public Sub New(ByVal rdr As SqlClient.SqlDataReader)
		ReDim moData(7)
		rdr.GetValues(moData)
	End Sub
	''' <summary>
	''' The member order must match the moData indexes the properties use; for example, SchoolName
	''' is member 7 and the SchoolName property reads moData(7). Reordering members without changing
	''' the properties makes the two disagree. EditorBrowsable Never hides the enum from
	''' IntelliSense.
	''' </summary>
	<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
	Public Enum ColumnList
		EA7CourseID
		CourseID
		CourseName
		DateChanged
		Description
		NoLongerOffered
		SchoolID
		SchoolName
	End Enum
	''' <summary>
	''' Gives the base class the enum type that describes this row's columns.
	''' </summary>
	Protected Overrides ReadOnly Property ColumnListEnumType() As System.Type
		Get
			Return GetType(ColumnList)
		End Get
	End Property
	''' <summary>
	''' Default indexer, so row(ResultRow.ColumnList.CourseName) tells whether a column holds
	''' DBNull. Use it wherever the plain getters' 0, empty string or MinValue could also be genuine
	''' data.
	''' </summary>
	Default Public Overloads ReadOnly Property ColumnIsDBNull(ByVal col As ColumnList) As Boolean
		Get
			Return MyBase.ColumnIsDBNull(col)
		End Get
	End Property
	''' <summary>
	''' The value-typed properties are XML attributes. The string properties have no attribute, so
	''' XmlSerializer writes them as elements.
	''' </summary>
	<System.Xml.Serialization.XmlAttribute()> _
	Public Property EA7CourseID() As Int32
		Get
			Dim o As Object = moData(0)
			' DBNull reads as 0, which cannot be told apart from a stored 0. DirectCast needs the
			' boxed value to be exactly Int32, so a column of any other SQL integer type throws
			' InvalidCastException.
			If o Is DBNull.Value Then Return 0 Else Return DirectCast(o, Int32)
		End Get
		Set(value As Int32)
			moData(0) = value
		End Set
	End Property
	''' <summary>
	''' This overload returns valueIfNull instead of a fixed default; for example, EA7CourseID(-1)
	''' gives -1 for a DBNull column. The index 0 passed to GetValueIfNull must stay in step with
	''' the getter above.
	''' </summary>
	Public ReadOnly Property EA7CourseID(ByVal valueIfNull As Int32) As Int32
		Get
			Return CType(GetValueIfNull(0, valueIfNull), Int32)
		End Get
	End Property
	Public Property CourseID() As String
		Get
			Dim o As Object = moData(1)
			' DBNull reads as an empty string, so a null CourseID and an empty one look the same.
			If o Is DBNull.Value Then Return "" Else Return DirectCast(o, String)
		End Get
		Set(value As String)
			moData(1) = value
		End Set
	End Property
	Public ReadOnly Property CourseID(ByVal valueIfNull As String) As String
		Get
			Return CType(GetValueIfNull(1, valueIfNull), String)
		End Get
	End Property
	Public Property CourseName() As String
		Get
			Dim o As Object = moData(2)
			If o Is DBNull.Value Then Return "" Else Return DirectCast(o, String)
		End Get
		Set(value As String)
			moData(2) = value
		End Set
	End Property
	Public ReadOnly Property CourseName(ByVal valueIfNull As String) As String
		Get
			Return CType(GetValueIfNull(2, valueIfNull), String)
		End Get
	End Property
	<System.Xml.Serialization.XmlAttribute()> _
	Public Property DateChanged() As DateTime
		Get
			Dim o As Object = moData(3)
			' DBNull reads as DateTime.MinValue. If that date could be real, test ColumnIsDBNull
			' or use the overload below instead of comparing with MinValue.
			If o Is DBNull.Value Then Return DateTime.MinValue Else Return DirectCast(o, DateTime)
		End Get
		Set(value As DateTime)
			moData(3) = value
		End Set
	End Property
	Public ReadOnly Property DateChanged(ByVal valueIfNull As DateTime) As DateTime
		Get
			Return CType(GetValueIfNull(3, valueIfNull), DateTime)
		End Get
	End Property
	Public Property Description() As String
		Get
			Dim o As Object = moData(4)
			If o Is DBNull.Value Then Return "" Else Return DirectCast(o, String)
		End Get
		Set(value As String)
			moData(4) = value
		End Set
	End Property
	Public ReadOnly Property Description(ByVal valueIfNull As String) As String
		Get
			Return CType(GetValueIfNull(4, valueIfNull), String)
		End Get
	End Property
	<System.Xml.Serialization.XmlAttribute()> _
	Public Property NoLongerOffered() As Int16
		Get
			Dim o As Object = moData(5)
			' NoLongerOffered is Int16, so the column must come back as a smallint. DirectCast
			' neither widens nor narrows, so an int value throws InvalidCastException, and so does
			' a bit value, which arrives as Boolean.
			If o Is DBNull.Value Then Return 0 Else Return DirectCast(o, Int16)
		End Get
		Set(value As Int16)
			' The setter stores the typed value. Because the property type is not nullable, a
			' column cannot be set back to DBNull through it.
			moData(5) = value
		End Set
	End Property
	Public ReadOnly Property NoLongerOffered(ByVal valueIfNull As Int16) As Int16
		Get
			Return CType(GetValueIfNull(5, valueIfNull), Int16)
		End Get
	End Property
	<System.Xml.Serialization.XmlAttribute()> _
	Public Property SchoolID() As Int32
		Get
			Dim o As Object = moData(6)
			If o Is DBNull.Value Then Return 0 Else Return DirectCast(o, Int32)
		End Get
		Set(value As Int32)
			moData(6) = value
		End Set
	End Property
	Public ReadOnly Property SchoolID(ByVal valueIfNull As Int32) As Int32
		Get
			Return CType(GetValueIfNull(6, valueIfNull), Int32)
		End Get
	End Property
	Public Property SchoolName() As String
		Get
			Dim o As Object = moData(7)
			If o Is DBNull.Value Then Return "" Else Return DirectCast(o, String)
		End Get
		Set(value As String)
			moData(7) = value
		End Set
	End Property
	Public ReadOnly Property SchoolName(ByVal valueIfNull As String) As String
		Get
			' This is the last column of the row, and the index 7 here equals MAX_COLUMN_INDEX.
			' Adding a column means raising that constant, the ReDim and the enum together.
			Return CType(GetValueIfNull(7, valueIfNull), String)
		End Get
	End Property
End Class

''' <summary>
''' Data row class for resultset 2.
''' </summary>
<Serializable()> _
Public Class ResultRow1
	Inherits SPResultSetDataRow

	''' <summary>
	''' Six columns, indexes 0 through 5.
	''' </summary>
	Private Const MAX_COLUMN_INDEX As Integer = 5
	Public Sub New()
		Me.New(True)
	End Sub
	Friend Sub New(ByVal bInitDBNull As Boolean)
		MyBase.New(MAX_COLUMN_INDEX, bInitDBNull)
	End Sub
	''' <summary>
	''' Same positional fill as ResultRow: six elements, taken from the reader in ColumnList order.
	''' </summary>
	Public Sub New(ByVal rdr As SqlClient.SqlDataReader)
		ReDim moData(5)
		rdr.GetValues(moData)
	End Sub
	<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
	Public Enum ColumnList
		TableEntryID
		Name
		ShortName
		Active
		Sequence
		CodeTableID
	End Enum
	Protected Overrides ReadOnly Property ColumnListEnumType() As System.Type
		Get
			Return GetType(ColumnList)
		End Get
	End Property
	Default Public Overloads ReadOnly Property ColumnIsDBNull(ByVal col As ColumnList) As Boolean
		Get
			Return MyBase.ColumnIsDBNull(col)
		End Get
	End Property
	<System.Xml.Serialization.XmlAttribute()> _
	Public Property TableEntryID() As Int32
		Get
			Dim o As Object = moData(0)
			If o Is DBNull.Value Then Return 0 Else Return DirectCast(o, Int32)
		End Get
		Set(value As Int32)
			moData(0) = value
		End Set
	End Property
	Public ReadOnly Property TableEntryID(ByVal valueIfNull As Int32) As Int32
		Get
			Return CType(GetValueIfNull(0, valueIfNull), Int32)
		End Get
	End Property
	Public Property Name() As String
		Get
			Dim o As Object = moData(1)
			' Name and ShortName read DBNull as an empty string, so check
			' ColumnIsDBNull(ColumnList.Name) where a null name matters.
			If o Is DBNull.Value Then Return "" Else Return DirectCast(o, String)
		End Get
		Set(value As String)
			moData(1) = value
		End Set
	End Property
	Public ReadOnly Property Name(ByVal valueIfNull As String) As String
		Get
			Return CType(GetValueIfNull(1, valueIfNull), String)
		End Get
	End Property
	Public Property ShortName() As String
		Get
			Dim o As Object = moData(2)
			If o Is DBNull.Value Then Return "" Else Return DirectCast(o, String)
		End Get
		Set(value As String)
			moData(2) = value
		End Set
	End Property
	Public ReadOnly Property ShortName(ByVal valueIfNull As String) As String
		Get
			Return CType(GetValueIfNull(2, valueIfNull), String)
		End Get
	End Property
	<System.Xml.Serialization.XmlAttribute()> _
	Public Property Active() As Int16
		Get
			Dim o As Object = moData(3)
			' Active is Int16, like NoLongerOffered, so the column must arrive as a smallint for
			' the DirectCast to succeed. DBNull reads as 0, the same as an explicit 0.
			If o Is DBNull.Value Then Return 0 Else Return DirectCast(o, Int16)
		End Get
		Set(value As Int16)
			moData(3) = value
		End Set
	End Property
	Public ReadOnly Property Active(ByVal valueIfNull As Int16) As Int16
		Get
			Return CType(GetValueIfNull(3, valueIfNull), Int16)
		End Get
	End Property
	<System.Xml.Serialization.XmlAttribute()> _
	Public Property Sequence() As Int32
		Get
			Dim o As Object = moData(4)
			If o Is DBNull.Value Then Return 0 Else Return DirectCast(o, Int32)
		End Get
		Set(value As Int32)
			moData(4) = value
		End Set
	End Property
	Public ReadOnly Property Sequence(ByVal valueIfNull As Int32) As Int32
		Get
			' For example, Sequence(Int32.MaxValue) returns Int32.MaxValue for a DBNull column,
			' where the plain getter would return 0.
			Return CType(GetValueIfNull(4, valueIfNull), Int32)
		End Get
	End Property
	<System.Xml.Serialization.XmlAttribute()> _
	Public Property CodeTableID() As Int32
		Get
			Dim o As Object = moData(5)
			If o Is DBNull.Value Then Return 0 Else Return DirectCast(o, Int32)
		End Get
		Set(value As Int32)
			moData(5) = value
		End Set
	End Property
	Public ReadOnly Property CodeTableID(ByVal valueIfNull As Int32) As Int32
		Get
			' Index 5 is the last slot. A seventh column would need MAX_COLUMN_INDEX, the ReDim
			' and ColumnList to grow together.
			Return CType(GetValueIfNull(5, valueIfNull), Int32)
		End Get
	End Property
End Class

''' <summary>
''' Data row class for resultset 3.
''' </summary>
<Serializable()> _
Public Class ResultRow2
	Inherits SPResultSetDataRow

	''' <summary>
	''' Two columns, indexes 0 and 1, pairing EA7CourseID with TableEntryID.
	''' </summary>
	Private Const MAX_COLUMN_INDEX As Integer = 1
	Public Sub New()
		Me.New(True)
	End Sub
	Friend Sub New(ByVal bInitDBNull As Boolean)
		MyBase.New(MAX_COLUMN_INDEX, bInitDBNull)
	End Sub
	''' <summary>
	''' ReDim moData(1) gives two elements, which the reader's first two columns fill in order.
	''' </summary>
	Public Sub New(ByVal rdr As SqlClient.SqlDataReader)
		ReDim moData(1)
		rdr.GetValues(moData)
	End Sub
	<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
	Public Enum ColumnList
		EA7CourseID
		TableEntryID
	End Enum
	Protected Overrides ReadOnly Property ColumnListEnumType() As System.Type
		Get
			Return GetType(ColumnList)
		End Get
	End Property
	Default Public Overloads ReadOnly Property ColumnIsDBNull(ByVal col As ColumnList) As Boolean
		Get
			Return MyBase.ColumnIsDBNull(col)
		End Get
	End Property
	<System.Xml.Serialization.XmlAttribute()> _
	Public Property EA7CourseID() As Int32
		Get
			Dim o As Object = moData(0)
			' Both IDs read DBNull as 0, so without ColumnIsDBNull a 0 from this row cannot be
			' told apart from a missing ID.
			If o Is DBNull.Value Then Return 0 Else Return DirectCast(o, Int32)
		End Get
		Set(value As Int32)
			moData(0) = value
		End Set
	End Property
	Public ReadOnly Property EA7CourseID(ByVal valueIfNull As Int32) As Int32
		Get
			Return CType(GetValueIfNull(0, valueIfNull), Int32)
		End Get
	End Property
	<System.Xml.Serialization.XmlAttribute()> _
	Public Property TableEntryID() As Int32
		Get
			Dim o As Object = moData(1)
			If o Is DBNull.Value Then Return 0 Else Return DirectCast(o, Int32)
		End Get
		Set(value As Int32)
			moData(1) = value
		End Set
	End Property
	Public ReadOnly Property TableEntryID(ByVal valueIfNull As Int32) As Int32
		Get
			' Passes index 1, which matches TableEntryID's position here; in ResultRow4 the same
			' column sits at index 3.
			Return CType(GetValueIfNull(1, valueIfNull), Int32)
		End Get
	End Property
End Class

''' <summary>
''' Data row class for resultset 4.
''' </summary>
<Serializable()> _
Public Class ResultRow3
	Inherits SPResultSetDataRow

	''' <summary>
	''' Four columns, indexes 0 through 3.
	''' </summary>
	Private Const MAX_COLUMN_INDEX As Integer = 3
	Public Sub New()
		Me.New(True)
	End Sub
	Friend Sub New(ByVal bInitDBNull As Boolean)
		MyBase.New(MAX_COLUMN_INDEX, bInitDBNull)
	End Sub
	''' <summary>
	''' Fills four elements by position. Any columns the reader returns beyond the fourth are not
	''' copied.
	''' </summary>
	Public Sub New(ByVal rdr As SqlClient.SqlDataReader)
		ReDim moData(3)
		rdr.GetValues(moData)
	End Sub
	''' <summary>
	''' Shares its first three members with ResultRow4 but ends in IncludeOption rather than
	''' TableEntryID, so index 3 means a different column in each class.
	''' </summary>
	<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
	Public Enum ColumnList
		EA7CourseID
		FiltersID
		FilterType
		IncludeOption
	End Enum
	Protected Overrides ReadOnly Property ColumnListEnumType() As System.Type
		Get
			Return GetType(ColumnList)
		End Get
	End Property
	Default Public Overloads ReadOnly Property ColumnIsDBNull(ByVal col As ColumnList) As Boolean
		Get
			Return MyBase.ColumnIsDBNull(col)
		End Get
	End Property
	<System.Xml.Serialization.XmlAttribute()> _
	Public Property EA7CourseID() As Int32
		Get
			Dim o As Object = moData(0)
			If o Is DBNull.Value Then Return 0 Else Return DirectCast(o, Int32)
		End Get
		Set(value As Int32)
			moData(0) = value
		End Set
	End Property
	Public ReadOnly Property EA7CourseID(ByVal valueIfNull As Int32) As Int32
		Get
			Return CType(GetValueIfNull(0, valueIfNull), Int32)
		End Get
	End Property
	<System.Xml.Serialization.XmlAttribute()> _
	Public Property FiltersID() As Int32
		Get
			Dim o As Object = moData(1)
			If o Is DBNull.Value Then Return 0 Else Return DirectCast(o, Int32)
		End Get
		Set(value As Int32)
			moData(1) = value
		End Set
	End Property
	Public ReadOnly Property FiltersID(ByVal valueIfNull As Int32) As Int32
		Get
			Return CType(GetValueIfNull(1, valueIfNull), Int32)
		End Get
	End Property
	<System.Xml.Serialization.XmlAttribute()> _
	Public Property FilterType() As Int32
		Get
			Dim o As Object = moData(2)
			If o Is DBNull.Value Then Return 0 Else Return DirectCast(o, Int32)
		End Get
		Set(value As Int32)
			moData(2) = value
		End Set
	End Property
	Public ReadOnly Property FilterType(ByVal valueIfNull As Int32) As Int32
		Get
			Return CType(GetValueIfNull(2, valueIfNull), Int32)
		End Get
	End Property
	<System.Xml.Serialization.XmlAttribute()> _
	Public Property IncludeOption() As Int32
		Get
			Dim o As Object = moData(3)
			' IncludeOption follows the same rule: DBNull reads as 0, and the value must be
			' exactly Int32.
			If o Is DBNull.Value Then Return 0 Else Return DirectCast(o, Int32)
		End Get
		Set(value As Int32)
			moData(3) = value
		End Set
	End Property
	Public ReadOnly Property IncludeOption(ByVal valueIfNull As Int32) As Int32
		Get
			Return CType(GetValueIfNull(3, valueIfNull), Int32)
		End Get
	End Property
End Class

''' <summary>
''' Data row class for resultset 5.
''' </summary>
<Serializable()> _
Public Class ResultRow4
	Inherits SPResultSetDataRow

	''' <summary>
	''' Four columns, indexes 0 through 3, with TableEntryID in the last slot.
	''' </summary>
	Private Const MAX_COLUMN_INDEX As Integer = 3
	Public Sub New()
		Me.New(True)
	End Sub
	Friend Sub New(ByVal bInitDBNull As Boolean)
		MyBase.New(MAX_COLUMN_INDEX, bInitDBNull)
	End Sub
	''' <summary>
	''' Fills four elements by position, so the fourth column of this result set must be
	''' TableEntryID.
	''' </summary>
	Public Sub New(ByVal rdr As SqlClient.SqlDataReader)
		ReDim moData(3)
		rdr.GetValues(moData)
	End Sub
	<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
	Public Enum ColumnList
		EA7CourseID
		FiltersID
		FilterType
		TableEntryID
	End Enum
	Protected Overrides ReadOnly Property ColumnListEnumType() As System.Type
		Get
			Return GetType(ColumnList)
		End Get
	End Property
	Default Public Overloads ReadOnly Property ColumnIsDBNull(ByVal col As ColumnList) As Boolean
		Get
			Return MyBase.ColumnIsDBNull(col)
		End Get
	End Property
	<System.Xml.Serialization.XmlAttribute()> _
	Public Property EA7CourseID() As Int32
		Get
			Dim o As Object = moData(0)
			If o Is DBNull.Value Then Return 0 Else Return DirectCast(o, Int32)
		End Get
		Set(value As Int32)
			moData(0) = value
		End Set
	End Property
	Public ReadOnly Property EA7CourseID(ByVal valueIfNull As Int32) As Int32
		Get
			Return CType(GetValueIfNull(0, valueIfNull), Int32)
		End Get
	End Property
	<System.Xml.Serialization.XmlAttribute()> _
	Public Property FiltersID() As Int32
		Get
			Dim o As Object = moData(1)
			If o Is DBNull.Value Then Return 0 Else Return DirectCast(o, Int32)
		End Get
		Set(value As Int32)
			moData(1) = value
		End Set
	End Property
	Public ReadOnly Property FiltersID(ByVal valueIfNull As Int32) As Int32
		Get
			Return CType(GetValueIfNull(1, valueIfNull), Int32)
		End Get
	End Property
	<System.Xml.Serialization.XmlAttribute()> _
	Public Property FilterType() As Int32
		Get
			Dim o As Object = moData(2)
			If o Is DBNull.Value Then Return 0 Else Return DirectCast(o, Int32)
		End Get
		Set(value As Int32)
			moData(2) = value
		End Set
	End Property
	Public ReadOnly Property FilterType(ByVal valueIfNull As Int32) As Int32
		Get
			Return CType(GetValueIfNull(2, valueIfNull), Int32)
		End Get
	End Property
	<System.Xml.Serialization.XmlAttribute()> _
	Public Property TableEntryID() As Int32
		Get
			Dim o As Object = moData(3)
			' DBNull reads as 0; TableEntryID(valueIfNull) returns the caller's value instead.
			If o Is DBNull.Value Then Return 0 Else Return DirectCast(o, Int32)
		End Get
		Set(value As Int32)
			moData(3) = value
		End Set
	End Property
	Public ReadOnly Property TableEntryID(ByVal valueIfNull As Int32) As Int32
		Get
			Return CType(GetValueIfNull(3, valueIfNull), Int32)
		End Get
	End Property
End Class

''' <summary>
''' Data row class for resultset 6.
''' </summary>
<Serializable()> _
Public Class ResultRow5
	Inherits SPResultSetDataRow

	''' <summary>
	''' Six columns, indexes 0 through 5: three Int32 IDs, two strings and LengthInTerms.
	''' </summary>
	Private Const MAX_COLUMN_INDEX As Integer = 5
	Public Sub New()
		Me.New(True)
	End Sub
	Friend Sub New(ByVal bInitDBNull As Boolean)
		MyBase.New(MAX_COLUMN_INDEX, bInitDBNull)
	End Sub
	''' <summary>
	''' ReDim moData(5) gives six elements, filled in ColumnList order from EA7CourseID to
	''' LengthInTerms.
	''' </summary>
	Public Sub New(ByVal rdr As SqlClient.SqlDataReader)
		ReDim moData(5)
		rdr.GetValues(moData)
	End Sub
	<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
	Public Enum ColumnList
		EA7CourseID
		EA7SessionID
		EA7AcademicYearID
		AYShortDesc
		SessionName
		LengthInTerms
	End Enum
	Protected Overrides ReadOnly Property ColumnListEnumType() As System.Type
		Get
			Return GetType(ColumnList)
		End Get
	End Property
	Default Public Overloads ReadOnly Property ColumnIsDBNull(ByVal col As ColumnList) As Boolean
		Get
			Return MyBase.ColumnIsDBNull(col)
		End Get
	End Property
	<System.Xml.Serialization.XmlAttribute()> _
	Public Property EA7CourseID() As Int32
		Get
			Dim o As Object = moData(0)
			If o Is DBNull.Value Then Return 0 Else Return DirectCast(o, Int32)
		End Get
		Set(value As Int32)
			moData(0) = value
		End Set
	End Property
	Public ReadOnly Property EA7CourseID(ByVal valueIfNull As Int32) As Int32
		Get
			Return CType(GetValueIfNull(0, valueIfNull), Int32)
		End Get
	End Property
	<System.Xml.Serialization.XmlAttribute()> _
	Public Property EA7SessionID() As Int32
		Get
			Dim o As Object = moData(1)
			If o Is DBNull.Value Then Return 0 Else Return DirectCast(o, Int32)
		End Get
		Set(value As Int32)
			moData(1) = value
		End Set
	End Property
	Public ReadOnly Property EA7SessionID(ByVal valueIfNull As Int32) As Int32
		Get
			Return CType(GetValueIfNull(1, valueIfNull), Int32)
		End Get
	End Property
	<System.Xml.Serialization.XmlAttribute()> _
	Public Property EA7AcademicYearID() As Int32
		Get
			Dim o As Object = moData(2)
			If o Is DBNull.Value Then Return 0 Else Return DirectCast(o, Int32)
		End Get
		Set(value As Int32)
			moData(2) = value
		End Set
	End Property
	Public ReadOnly Property EA7AcademicYearID(ByVal valueIfNull As Int32) As Int32
		Get
			Return CType(GetValueIfNull(2, valueIfNull), Int32)
		End Get
	End Property
	Public Property AYShortDesc() As String
		Get
			Dim o As Object = moData(3)
			' AYShortDesc and SessionName read DBNull as an empty string. Use the valueIfNull
			' overloads to get a different value for nulls.
			If o Is DBNull.Value Then Return "" Else Return DirectCast(o, String)
		End Get
		Set(value As String)
			moData(3) = value
		End Set
	End Property
	Public ReadOnly Property AYShortDesc(ByVal valueIfNull As String) As String
		Get
			Return CType(GetValueIfNull(3, valueIfNull), String)
		End Get
	End Property
	Public Property SessionName() As String
		Get
			Dim o As Object = moData(4)
			If o Is DBNull.Value Then Return "" Else Return DirectCast(o, String)
		End Get
		Set(value As String)
			moData(4) = value
		End Set
	End Property
	Public ReadOnly Property SessionName(ByVal valueIfNull As String) As String
		Get
			Return CType(GetValueIfNull(4, valueIfNull), String)
		End Get
	End Property
	<System.Xml.Serialization.XmlAttribute()> _
	Public Property LengthInTerms() As Int32
		Get
			Dim o As Object = moData(5)
			' LengthInTerms reads DBNull as 0. LengthInTerms(valueIfNull) lets the caller choose
			' another value; for example, LengthInTerms(1) returns 1 for a null.
			If o Is DBNull.Value Then Return 0 Else Return DirectCast(o, Int32)
		End Get
		Set(value As Int32)
			moData(5) = value
		End Set
	End Property
	Public ReadOnly Property LengthInTerms(ByVal valueIfNull As Int32) As Int32
		Get
			' Index 5 is this row's last slot and equals MAX_COLUMN_INDEX.
			Return CType(GetValueIfNull(5, valueIfNull), Int32)
		End Get
	End Property
End Class

End Namespace
