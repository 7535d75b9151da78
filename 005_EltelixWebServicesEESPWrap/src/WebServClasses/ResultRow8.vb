' Holds one row of the ninth result set that ExecuteSP reads from dbo.WebServClasses, stored as
' the object array moData inherited from SPResultSetDataRow, with one slot per ColumnList member.
' The reader constructor copies the current SqlDataReader row into that array by position, so the
' procedure's column order must match the enum positions. Each typed property reads or writes one
' slot by a fixed index and turns DBNull into a type default. Each overload that takes valueIfNull
' passes the same index and the caller's fallback to the base GetValueIfNull.
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace WebServClasses
<Serializable()> _
Public Class ResultRow8
  Inherits SPResultSetDataRow

	''' <summary>
	''' Highest zero-based slot index, not the column count: 12 means 13 slots, 0 to 12. It sizes
	''' moData and is also the index CountryShortName uses, so adding a column means raising it and
	''' moving that property to a literal index.
	''' </summary>
	Private Const MAX_COLUMN_INDEX As Integer = 12

	''' <summary>
	''' Enum values are slot positions. The attribute only hides the enum from IntelliSense
	''' listings; it stays public so callers can pass its members to the default property.
	''' </summary>
	<EditorBrowsable(EditorBrowsableState.Never)>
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

	''' <summary>
	''' XmlSerializer needs this parameterless constructor. It forwards True as the base's
	''' bInitDBNull flag.
	''' </summary>
	Public Sub New()
		Me.New(True)
	End Sub

	Friend Sub New(ByVal bInitDBNull As Boolean)
		MyBase.New(MAX_COLUMN_INDEX, bInitDBNull)
	End Sub

	''' <summary>
	''' The reader must already be on a row (Read returned True). GetValues copies up to 13 values:
	''' extra columns are dropped, and if the result is narrower the trailing slots stay Nothing
	''' rather than DBNull. VB implicitly calls the parameterless base constructor here, so only the
	''' ReDim sizes moData.
	''' </summary>
	Public Sub New(ByVal rdr As SqlDataReader)
		ReDim moData(MAX_COLUMN_INDEX)
		rdr.GetValues(moData)
	End Sub

	''' <summary>
	''' Tells the base class which enum describes this row's columns.
	''' </summary>
	Protected Overrides ReadOnly Property ColumnListEnumType() As Type
		Get
			Return GetType(ColumnList)
		End Get
	End Property

	''' <summary>
	''' Default property, so callers can write row(ResultRow8.ColumnList.City) to test for NULL
	''' before reading the typed property. The typed property would otherwise hide a NULL as 0 or an
	''' empty string.
	''' </summary>
	Default Public ReadOnly Property ColumnIsDBNull(ByVal col As ColumnList) As Boolean
		Get
			Return MyBase.ColumnIsDBNull(col)
		End Get
	End Property

	''' <summary>
	''' XmlAttribute makes XmlSerializer write this value as an attribute, while the string
	''' properties are written as child elements. DirectCast needs the slot to hold a boxed Integer
	''' exactly, so the column must be int; a bigint or smallint value throws InvalidCastException.
	''' </summary>
	<XmlAttribute()> _
	Public Property EA7RecordID() As Integer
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

	''' <summary>
	''' Chosen by its argument: row.EA7RecordID(-1) returns the fallback for NULL through the base
	''' helper. The parameterless form returns 0 and cannot tell NULL from a real 0.
	''' </summary>
	Public ReadOnly Property EA7RecordID(ByVal valueIfNull As Integer) As Integer
		Get
			Return GetValueIfNull(0, valueIfNull)
		End Get
	End Property

	<XmlAttribute()> _
	Public Property AddressID() As Integer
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

	Public ReadOnly Property AddressID(ByVal valueIfNull As Integer) As Integer
		Get
			Return GetValueIfNull(1, valueIfNull)
		End Get
	End Property

	''' <summary>
	''' NULL reads as an empty string. Assigning Nothing stores Nothing, not DBNull, and the getter
	''' then returns Nothing rather than an empty string.
	''' </summary>
	Public Property AddressBlock() As String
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

	Public ReadOnly Property AddressBlock(ByVal valueIfNull As String) As String
		Get
			Return GetValueIfNull(2, valueIfNull)
		End Get
	End Property

	Public Property City() As String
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

	Public ReadOnly Property City(ByVal valueIfNull As String) As String
		Get
			Return GetValueIfNull(3, valueIfNull)
		End Get
	End Property

	Public Property State() As String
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

	Public ReadOnly Property State(ByVal valueIfNull As String) As String
		Get
			Return GetValueIfNull(4, valueIfNull)
		End Get
	End Property

	Public Property Postcode() As String
		Get
			Dim objValue = moData(5)
			If objValue Is DBNull.Value Then
				Return ""
			Else
				Return DirectCast(objValue, String)
			End If
		End Get
		Set(ByVal Value As String)
			moData(5) = Value
		End Set
	End Property

	Public ReadOnly Property Postcode(ByVal valueIfNull As String) As String
		Get
			Return GetValueIfNull(5, valueIfNull)
		End Get
	End Property

	''' <summary>
	''' A NULL date reads as DateTime.MinValue. That value is below the SQL datetime range, so
	''' passing it back as a datetime parameter fails.
	''' </summary>
	<XmlAttribute()> _
	Public Property DateChanged() As DateTime
		Get
			Dim objValue = moData(6)
			If objValue Is DBNull.Value Then
				Return Nothing
			Else
				Return DirectCast(objValue, DateTime)
			End If
		End Get
		Set(ByVal Value As DateTime)
			moData(6) = Value
		End Set
	End Property

	Public ReadOnly Property DateChanged(ByVal valueIfNull As DateTime) As DateTime
		Get
			Return GetValueIfNull(6, valueIfNull)
		End Get
	End Property

	''' <summary>
	''' On NULL, False is returned and converted to the Short 0. The slot must hold a boxed Int16
	''' (smallint); a bit column arrives as Boolean and the DirectCast throws.
	''' </summary>
	<XmlAttribute()> _
	Public Property PrimaryAddress() As Short
		Get
			Dim objValue = moData(7)
			If objValue Is DBNull.Value Then
				Return False
			Else
				Return DirectCast(objValue, Short)
			End If
		End Get
		Set(ByVal Value As Short)
			moData(7) = Value
		End Set
	End Property

	Public ReadOnly Property PrimaryAddress(ByVal valueIfNull As Short) As Short
		Get
			Return GetValueIfNull(7, valueIfNull)
		End Get
	End Property

	''' <summary>
	''' Nothing in an Integer property yields 0, the same result as the literal 0 the other ID
	''' getters return.
	''' </summary>
	<XmlAttribute()> _
	Public Property AddressTypeID() As Integer
		Get
			Dim objValue = moData(8)
			If objValue Is DBNull.Value Then
				Return Nothing
			Else
				Return DirectCast(objValue, Integer)
			End If
		End Get
		Set(ByVal Value As Integer)
			moData(8) = Value
		End Set
	End Property

	Public ReadOnly Property AddressTypeID(ByVal valueIfNull As Integer) As Integer
		Get
			Return GetValueIfNull(8, valueIfNull)
		End Get
	End Property

	Public Property AddressTypeValue() As String
		Get
			Dim objValue = moData(9)
			If objValue Is DBNull.Value Then
				Return ""
			Else
				Return DirectCast(objValue, String)
			End If
		End Get
		Set(ByVal Value As String)
			moData(9) = Value
		End Set
	End Property

	Public ReadOnly Property AddressTypeValue(ByVal valueIfNull As String) As String
		Get
			Return GetValueIfNull(9, valueIfNull)
		End Get
	End Property

	<XmlAttribute()> _
	Public Property CountryID() As Integer
		Get
			Dim objValue = moData(10)
			If objValue Is DBNull.Value Then
				Return Nothing
			Else
				Return DirectCast(objValue, Integer)
			End If
		End Get
		Set(ByVal Value As Integer)
			moData(10) = Value
		End Set
	End Property

	Public ReadOnly Property CountryID(ByVal valueIfNull As Integer) As Integer
		Get
			Return GetValueIfNull(10, valueIfNull)
		End Get
	End Property

	Public Property CountryName() As String
		Get
			Dim objValue = moData(11)
			If objValue Is DBNull.Value Then
				Return ""
			Else
				Return DirectCast(objValue, String)
			End If
		End Get
		Set(ByVal Value As String)
			moData(11) = Value
		End Set
	End Property

	Public ReadOnly Property CountryName(ByVal valueIfNull As String) As String
		Get
			Return GetValueIfNull(11, valueIfNull)
		End Get
	End Property

	Public Property CountryShortName() As String
		Get
			' Reads slot 12 through the constant, so it always tracks the last slot.
			Dim objValue = moData(MAX_COLUMN_INDEX)
			If objValue Is DBNull.Value Then
				Return ""
			Else
				Return DirectCast(objValue, String)
			End If
		End Get
		Set(ByVal Value As String)
			moData(MAX_COLUMN_INDEX) = Value
		End Set
	End Property

	Public ReadOnly Property CountryShortName(ByVal valueIfNull As String) As String
		Get
			Return GetValueIfNull(MAX_COLUMN_INDEX, valueIfNull)
		End Get
	End Property
End Class
End Namespace
