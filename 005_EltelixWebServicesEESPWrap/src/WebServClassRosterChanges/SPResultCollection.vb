Imports Eltelix.WebServices.EE.SPWrap.WebServClassesRosterChanges

Namespace WebServClassRosterChanges
	''' <summary>
	''' Represents the collection of results from dbo.WebServClassRosterChanges
	''' </summary>
	<Serializable()> Public NotInheritable Class SPResultCollection
		Inherits SPResultSetCollection

		''' <summary>
		' Creates an instance of the results of executing dbo.WebServClassRosterChanges
		''' </summary>
		Friend Sub New()
			' 2 is the highest result-set index. It matches InitResultSet(0..2) in ExecuteSP and
			' the properties below, so all of these must change together when a set is added.
			MyBase.New(2)
		End Sub

		''' <summary>
		' Returns the specified result set from executing dbo.WebServClassRosterChanges
		''' </summary>
		Public ReadOnly Property ResultSet() As ResultRow()
			Get
				' Index 0 must hold the ResultRow array that ExecuteSP stores with
				' InitResultSet(0, ...). Any other array type makes this cast throw.
				Return CType(moResults(0), ResultRow())
			End Get
		End Property

		''' <summary>
		' Returns the specified result set from executing dbo.WebServClassRosterChanges
		''' </summary>
		Public ReadOnly Property ResultSet1() As ResultRow1()
			Get
				' Index 1 is paired with InitResultSet(1, ...), which stores ResultRow1 rows.
				Return CType(moResults(1), ResultRow1())
			End Get
		End Property

		''' <summary>
		' Returns the specified result set from executing dbo.WebServClassRosterChanges
		''' </summary>
		Public ReadOnly Property ResultSet2() As ResultRow2()
			Get
				' Index 2 is paired with InitResultSet(2, ...), which stores ResultRow2 rows.
				Return CType(moResults(2), ResultRow2())
			End Get
		End Property

		''' <summary>
		' Clone and return a copy of the SPResultCollection
		''' </summary>
		Public Function Clone() As SPResultCollection
			' The cast narrows the base clone back to this type so callers keep the typed
			' ResultSet properties.
			Return CType(CloneResult(), SPResultCollection)
		End Function
	End Class

	''' <summary>
	'Represents the first result set from dbo.WebServClassRosterChanges
	''' </summary>
	<Serializable()> Public Class ResultRow
		Inherits SPResultSetDataRow

		''' <summary>
		''' This is the highest column index, so there are five columns, 0 to 4. It must equal the
		''' literals passed to MyBase.New and ReDim and the last ColumnList value.
		''' </summary>
		Private Const MAX_COLUMN_INDEX As Integer = 4

		''' <summary>
		' Creates an instance of the first result row from dbo.WebServClassRosterChanges
		''' </summary>
		Public Sub New()
			' A public parameterless constructor is required for XmlSerializer to rebuild the row.
			Me.New(True)
		End Sub

		''' <summary>
		' Creates an instance of the first result row from dbo.WebServClassRosterChanges
		''' </summary>
		Friend Sub New( _
				ByVal bInitDBNull As Boolean _
			)
			' 4 is the highest column index, the same value as MAX_COLUMN_INDEX.
			MyBase.New(4, bInitDBNull)
		End Sub

		''' <summary>
		' Creates an instance of the first result row from the passed ADO.NET data reader
		''' </summary>
		''' <param name="rdr">ADO.NET data reader containing the result row</param>
		Public Sub New( _
			ByVal rdr As System.Data.SqlClient.SqlDataReader _
			)
			MyBase.New()
			' ReDim takes an upper bound, not a length, so moData(4) allocates five slots, indices
			' 0 to 4.
			ReDim moData(4)
			' GetValues copies by ordinal and only as many values as the array holds. The
			' procedure's column order must match ColumnList, and any columns after the fifth are
			' dropped.
			rdr.GetValues(moData)
		End Sub

		''' <summary>
		' Returns the type object for the Column List enumeration for this result
		''' </summary>
		Protected Overrides ReadOnly Property ColumnListEnumType() As System.Type
			Get
				Return (GetType(ColumnList))
			End Get
		End Property

		''' <summary>
		' Enumerates the columns returned by dbo.WebServClassRosterChanges result set 1
		''' </summary>
		''' <remarks>This value can be used as the index to the Item or ColumnIsDBNull properties</remarks>
		<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> Public Enum ColumnList
			''' <summary>
			''' These values are ordinals into moData and into the reader's columns. Renumbering
			''' them without changing the procedure breaks the mapping.
			''' </summary>
			EA7ClassTermID = 0
			EA7CourseID = 1
			CourseID = 2
			CourseName = 3
			Section = 4
		End Enum

		''' <summary>
		' Indicates whether the specified column is DBNull
		''' </summary>
		''' <value>The column to be checked</value>
		''' <remarks>Returns TRUE if the item is DBNull, FALSE otherwise</remarks>
		Default Public Overloads ReadOnly Property ColumnIsDBNull(ByVal col As ColumnList) As Boolean
			Get
				' CInt turns the enum into the ordinal that the base indexer expects.
				Return MyBase.ColumnIsDBNull(CInt(col))
			End Get
		End Property

		''' <summary>
		' The EA7ClassTermID of the class
		''' </summary>
		<System.Xml.Serialization.XmlAttribute()> _
		Public Property EA7ClassTermID() As Int32
			Get
				Dim rdVal As Object = moData(ColumnList.EA7ClassTermID)
				If rdVal Is DBNull.Value Then
					' A null ID reads as 0, the same as a stored 0. Use ColumnIsDBNull or the
					' valueIfNull overload to tell the two apart.
					Return 0
				End If
				' DirectCast only unboxes an exact Int32, so the column must be SQL int. A bigint
				' or smallint column throws InvalidCastException here.
				Return DirectCast(rdVal, Int32)
			End Get
			Set(ByVal Value As Int32)
				' The setter stores a boxed value, so a column cannot be set back to DBNull
				' through this property.
				moData(ColumnList.EA7ClassTermID) = Value
			End Set
		End Property

		''' <summary>
		' Property to return value if EA7ClassTermID is DBNull
		''' </summary>
		Public ReadOnly Property EA7ClassTermID(ByVal valueIfNull As Int32) As Int32
			Get
				' This overload lets a caller pick a value that cannot be mistaken for a real ID
				' when the column is null.
				Return CType(GetValueIfNull(ColumnList.EA7ClassTermID, valueIfNull), Int32)
			End Get
		End Property

		''' <summary>
		' The EA7CourseID of the course
		''' </summary>
		<System.Xml.Serialization.XmlAttribute()> _
		Public Property EA7CourseID() As Int32
			Get
				Dim rdVal As Object = moData(ColumnList.EA7CourseID)
				If rdVal Is DBNull.Value Then
					Return 0
				End If
				Return DirectCast(rdVal, Int32)
			End Get
			Set(ByVal Value As Int32)
				moData(ColumnList.EA7CourseID) = Value
			End Set
		End Property

		''' <summary>
		' Property to return value if EA7CourseID is DBNull
		''' </summary>
		Public ReadOnly Property EA7CourseID(ByVal valueIfNull As Int32) As Int32
			Get
				Return CType(GetValueIfNull(ColumnList.EA7CourseID, valueIfNull), Int32)
			End Get
		End Property

		''' <summary>
		' The ID of the course
		''' </summary>
		Public Property CourseID() As String
			Get
				Dim rdVal As Object = moData(ColumnList.CourseID)
				If rdVal Is DBNull.Value Then
					' A null column and an empty string both read as "".
					Return ""
				End If
				Return DirectCast(rdVal, String)
			End Get
			Set(ByVal Value As String)
				' Assigning Nothing stores Nothing rather than DBNull.Value, so this getter then
				' returns Nothing instead of "".
				moData(ColumnList.CourseID) = Value
			End Set
		End Property

		''' <summary>
		' Property to return value if CourseID is DBNull
		''' </summary>
		Public ReadOnly Property CourseID(ByVal valueIfNull As String) As String
			Get
				Return CType(GetValueIfNull(ColumnList.CourseID, valueIfNull), String)
			End Get
		End Property

		''' <summary>
		' The name of the course
		''' </summary>
		Public Property CourseName() As String
			Get
				Dim rdVal As Object = moData(ColumnList.CourseName)
				If rdVal Is DBNull.Value Then
					Return ""
				End If
				Return DirectCast(rdVal, String)
			End Get
			Set(ByVal Value As String)
				moData(ColumnList.CourseName) = Value
			End Set
		End Property

		''' <summary>
		' Property to return value if CourseName is DBNull
		''' </summary>
		Public ReadOnly Property CourseName(ByVal valueIfNull As String) As String
			Get
				Return CType(GetValueIfNull(ColumnList.CourseName, valueIfNull), String)
			End Get
		End Property

		''' <summary>
		' The section of the class
		''' </summary>
		Public Property Section() As String
			Get
				Dim rdVal As Object = moData(ColumnList.Section)
				If rdVal Is DBNull.Value Then
					Return ""
				End If
				Return DirectCast(rdVal, String)
			End Get
			Set(ByVal Value As String)
				moData(ColumnList.Section) = Value
			End Set
		End Property

		''' <summary>
		' Property to return value if Section is DBNull
		''' </summary>
		Public ReadOnly Property Section(ByVal valueIfNull As String) As String
			Get
				Return CType(GetValueIfNull(ColumnList.Section, valueIfNull), String)
			End Get
		End Property

	End Class

	''' <summary>
	'Represents the second result set from dbo.WebServClassRosterChanges
	''' </summary>
	<Serializable()> Public Class ResultRow1
		Inherits SPResultSetDataRow

		''' <summary>
		''' This is the highest column index, so there are eighteen columns, 0 to 17. It must match
		''' the literals in MyBase.New and ReDim and the last ColumnList value.
		''' </summary>
		Private Const MAX_COLUMN_INDEX As Integer = 17

		''' <summary>
		' Creates an instance of the second result row from dbo.WebServClassRosterChanges
		''' </summary>
		Public Sub New()
			Me.New(True)
		End Sub

		''' <summary>
		' Creates an instance of the second result row from dbo.WebServClassRosterChanges
		''' </summary>
		Friend Sub New( _
				ByVal bInitDBNull As Boolean _
			)
			' 17 is the highest column index, the same value as MAX_COLUMN_INDEX.
			MyBase.New(17, bInitDBNull)
		End Sub

		''' <summary>
		' Creates an instance of the second result row from the passed ADO.NET data reader
		''' </summary>
		''' <param name="rdr">ADO.NET data reader containing the result row</param>
		Public Sub New( _
			ByVal rdr As System.Data.SqlClient.SqlDataReader _
			)
			MyBase.New()
			' An upper bound of 17 gives eighteen slots.
			ReDim moData(17)
			' Columns are copied by position, so the second result set must list its columns in
			' ColumnList order. Any columns after the eighteenth are dropped.
			rdr.GetValues(moData)
		End Sub

		''' <summary>
		' Returns the type object for the Column List enumeration for this result
		''' </summary>
		Protected Overrides ReadOnly Property ColumnListEnumType() As System.Type
			Get
				Return (GetType(ColumnList))
			End Get
		End Property

		''' <summary>
		' Enumerates the columns returned by dbo.WebServClassRosterChanges result set 2
		''' </summary>
		''' <remarks>This value can be used as the index to the Item or ColumnIsDBNull properties</remarks>
		<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> Public Enum ColumnList
			''' <summary>
			''' These ordinals are for the second result set only. ResultRow2 uses different
			''' ordinals for the same names.
			''' </summary>
			EA7RecordID = 0
			ChangeType = 1
			RosterChanged = 2
			RecordType = 3
			Birthdate = 4
			FirstName = 5
			ImportID = 6
			LastName = 7
			MiddleName = 8
			NameForDisplay = 9
			Nickname = 10
			Suffix = 11
			Title = 12
			UserDefinedID = 13
			OnlineUserID = 14
			DateChanged = 15
			Deceased = 16
			GradeLevel = 17
		End Enum

		''' <summary>
		' Indicates whether the specified column is DBNull
		''' </summary>
		''' <value>The column to be checked</value>
		''' <remarks>Returns TRUE if the item is DBNull, FALSE otherwise</remarks>
		Default Public Overloads ReadOnly Property ColumnIsDBNull(ByVal col As ColumnList) As Boolean
			Get
				Return MyBase.ColumnIsDBNull(CInt(col))
			End Get
		End Property

		''' <summary>
		' The EA7RecordID of the roster change record
		''' </summary>
		<System.Xml.Serialization.XmlAttribute()> _
		Public Property EA7RecordID() As Int32
			Get
				Dim rdVal As Object = moData(ColumnList.EA7RecordID)
				If rdVal Is DBNull.Value Then
					Return 0
				End If
				Return DirectCast(rdVal, Int32)
			End Get
			Set(ByVal Value As Int32)
				moData(ColumnList.EA7RecordID) = Value
			End Set
		End Property

		''' <summary>
		' Property to return value if EA7RecordID is DBNull
		''' </summary>
		Public ReadOnly Property EA7RecordID(ByVal valueIfNull As Int32) As Int32
			Get
				Return CType(GetValueIfNull(ColumnList.EA7RecordID, valueIfNull), Int32)
			End Get
		End Property

		''' <summary>
		' The type of the roster change
		''' </summary>
		<System.Xml.Serialization.XmlAttribute()> _
		Public Property ChangeType() As Byte
			Get
				Dim rdVal As Object = moData(ColumnList.ChangeType)
				If rdVal Is DBNull.Value Then
					' A null change type reads as 0, so 0 cannot serve as a real code unless
					' ColumnIsDBNull is checked.
					Return 0
				End If
				' DirectCast to Byte requires a SQL tinyint column. An int column throws
				' InvalidCastException.
				Return DirectCast(rdVal, Byte)
			End Get
			Set(ByVal Value As Byte)
				moData(ColumnList.ChangeType) = Value
			End Set
		End Property

		''' <summary>
		' Property to return value if ChangeType is DBNull
		''' </summary>
		Public ReadOnly Property ChangeType(ByVal valueIfNull As Byte) As Byte
			Get
				Return CType(GetValueIfNull(ColumnList.ChangeType, valueIfNull), Byte)
			End Get
		End Property

		''' <summary>
		' The date and time when the roster change happened
		''' </summary>
		<System.Xml.Serialization.XmlAttribute()> _
		Public Property RosterChanged() As Date
			Get
				Dim rdVal As Object = moData(ColumnList.RosterChanged)
				If rdVal Is DBNull.Value Then
					' Nothing for a Date is Date.MinValue, so a null change time is
					' indistinguishable from that value. Use ColumnIsDBNull or the valueIfNull
					' overload.
					Return Nothing
				End If
				' The column must be a SQL date or time type that SqlClient returns as DateTime.
				Return DirectCast(rdVal, Date)
			End Get
			Set(ByVal Value As Date)
				moData(ColumnList.RosterChanged) = Value
			End Set
		End Property

		''' <summary>
		' Property to return value if RosterChanged is DBNull
		''' </summary>
		Public ReadOnly Property RosterChanged(ByVal valueIfNull As Date) As Date
			Get
				Return CType(GetValueIfNull(ColumnList.RosterChanged, valueIfNull), Date)
			End Get
		End Property

		''' <summary>
		'Code for member type (staff, student, etc)
		''' </summary>
		<System.Xml.Serialization.XmlAttribute()> _
		Public Property RecordType() As Int32
			Get
				Dim rdVal As Object = moData(ColumnList.RecordType)
				If rdVal Is DBNull.Value Then
					Return 0
				End If
				' The record type must come back as SQL int for this unboxing to succeed.
				Return DirectCast(rdVal, Int32)
			End Get
			Set(ByVal Value As Int32)
				moData(ColumnList.RecordType) = Value
			End Set
		End Property

		''' <summary>
		' Property to return value if RecordType is DBNull
		''' </summary>
		Public ReadOnly Property RecordType(ByVal valueIfNull As Int32) As Int32
			Get
				Return CType(GetValueIfNull(ColumnList.RecordType, valueIfNull), Int32)
			End Get
		End Property

		''' <summary>
		'Birthdate of the member
		''' </summary>
		<System.Xml.Serialization.XmlAttribute()> _
		Public Property Birthdate() As Date
			Get
				Dim rdVal As Object = moData(ColumnList.Birthdate)
				If rdVal Is DBNull.Value Then
					' A null birthdate reads as Date.MinValue. Check ColumnIsDBNull before using
					' it as a real date.
					Return Nothing
				End If
				Return DirectCast(rdVal, Date)
			End Get
			Set(ByVal Value As Date)
				moData(ColumnList.Birthdate) = Value
			End Set
		End Property

		''' <summary>
		' Property to return value if Birthdate is DBNull
		''' </summary>
		Public ReadOnly Property Birthdate(ByVal valueIfNull As Date) As Date
			Get
				Return CType(GetValueIfNull(ColumnList.Birthdate, valueIfNull), Date)
			End Get
		End Property

		''' <summary>
		'First Name of the member
		''' </summary>
		Public Property FirstName() As String
			Get
				Dim rdVal As Object = moData(ColumnList.FirstName)
				If rdVal Is DBNull.Value Then
					Return ""
				End If
				Return DirectCast(rdVal, String)
			End Get
			Set(ByVal Value As String)
				moData(ColumnList.FirstName) = Value
			End Set
		End Property

		''' <summary>
		' Property to return value if FirstName is DBNull
		''' </summary>
		Public ReadOnly Property FirstName(ByVal valueIfNull As String) As String
			Get
				Return CType(GetValueIfNull(ColumnList.FirstName, valueIfNull), String)
			End Get
		End Property

		''' <summary>
		'Import ID of the member
		''' </summary>
		Public Property ImportID() As String
			Get
				Dim rdVal As Object = moData(ColumnList.ImportID)
				If rdVal Is DBNull.Value Then
					Return ""
				End If
				Return DirectCast(rdVal, String)
			End Get
			Set(ByVal Value As String)
				moData(ColumnList.ImportID) = Value
			End Set
		End Property

		''' <summary>
		' Property to return value if ImportID is DBNull
		''' </summary>
		Public ReadOnly Property ImportID(ByVal valueIfNull As String) As String
			Get
				Return CType(GetValueIfNull(ColumnList.ImportID, valueIfNull), String)
			End Get
		End Property

		''' <summary>
		'Last Name of the member
		''' </summary>
		Public Property LastName() As String
			Get
				Dim rdVal As Object = moData(ColumnList.LastName)
				If rdVal Is DBNull.Value Then
					Return ""
				End If
				Return DirectCast(rdVal, String)
			End Get
			Set(ByVal Value As String)
				moData(ColumnList.LastName) = Value
			End Set
		End Property

		''' <summary>
		' Property to return value if LastName is DBNull
		''' </summary>
		Public ReadOnly Property LastName(ByVal valueIfNull As String) As String
			Get
				Return CType(GetValueIfNull(ColumnList.LastName, valueIfNull), String)
			End Get
		End Property

		''' <summary>
		'Middle Name of the member
		''' </summary>
		Public Property MiddleName() As String
			Get
				Dim rdVal As Object = moData(ColumnList.MiddleName)
				If rdVal Is DBNull.Value Then
					Return ""
				End If
				Return DirectCast(rdVal, String)
			End Get
			Set(ByVal Value As String)
				moData(ColumnList.MiddleName) = Value
			End Set
		End Property

		''' <summary>
		' Property to return value if MiddleName is DBNull
		''' </summary>
		Public ReadOnly Property MiddleName(ByVal valueIfNull As String) As String
			Get
				Return CType(GetValueIfNull(ColumnList.MiddleName, valueIfNull), String)
			End Get
		End Property

		''' <summary>
		'Display Name of the member
		''' </summary>
		Public Property NameForDisplay() As String
			Get
				Dim rdVal As Object = moData(ColumnList.NameForDisplay)
				If rdVal Is DBNull.Value Then
					Return ""
				End If
				Return DirectCast(rdVal, String)
			End Get
			Set(ByVal Value As String)
				moData(ColumnList.NameForDisplay) = Value
			End Set
		End Property

		''' <summary>
		' Property to return value if NameForDisplay is DBNull
		''' </summary>
		Public ReadOnly Property NameForDisplay(ByVal valueIfNull As String) As String
			Get
				Return CType(GetValueIfNull(ColumnList.NameForDisplay, valueIfNull), String)
			End Get
		End Property

		''' <summary>
		'Nickname of the member
		''' </summary>
		Public Property Nickname() As String
			Get
				Dim rdVal As Object = moData(ColumnList.Nickname)
				If rdVal Is DBNull.Value Then
					Return ""
				End If
				Return DirectCast(rdVal, String)
			End Get
			Set(ByVal Value As String)
				moData(ColumnList.Nickname) = Value
			End Set
		End Property

		''' <summary>
		' Property to return value if Nickname is DBNull
		''' </summary>
		Public ReadOnly Property Nickname(ByVal valueIfNull As String) As String
			Get
				Return CType(GetValueIfNull(ColumnList.Nickname, valueIfNull), String)
			End Get
		End Property

		''' <summary>
		'Person suffix of the member
		''' </summary>
		Public Property Suffix() As String
			Get
				Dim rdVal As Object = moData(ColumnList.Suffix)
				If rdVal Is DBNull.Value Then
					Return ""
				End If
				Return DirectCast(rdVal, String)
			End Get
			Set(ByVal Value As String)
				moData(ColumnList.Suffix) = Value
			End Set
		End Property

		''' <summary>
		' Property to return value if Suffix is DBNull
		''' </summary>
		Public ReadOnly Property Suffix(ByVal valueIfNull As String) As String
			Get
				Return CType(GetValueIfNull(ColumnList.Suffix, valueIfNull), String)
			End Get
		End Property

		''' <summary>
		'Person Title of the member
		''' </summary>
		Public Property Title() As String
			Get
				Dim rdVal As Object = moData(ColumnList.Title)
				If rdVal Is DBNull.Value Then
					Return ""
				End If
				Return DirectCast(rdVal, String)
			End Get
			Set(ByVal Value As String)
				moData(ColumnList.Title) = Value
			End Set
		End Property

		''' <summary>
		' Property to return value if Title is DBNull
		''' </summary>
		Public ReadOnly Property Title(ByVal valueIfNull As String) As String
			Get
				Return CType(GetValueIfNull(ColumnList.Title, valueIfNull), String)
			End Get
		End Property

		''' <summary>
		'User defined ID of the member
		''' </summary>
		Public Property UserDefinedID() As String
			Get
				Dim rdVal As Object = moData(ColumnList.UserDefinedID)
				If rdVal Is DBNull.Value Then
					Return ""
				End If
				Return DirectCast(rdVal, String)
			End Get
			Set(ByVal Value As String)
				moData(ColumnList.UserDefinedID) = Value
			End Set
		End Property

		''' <summary>
		' Property to return value if UserDefinedID is DBNull
		''' </summary>
		Public ReadOnly Property UserDefinedID(ByVal valueIfNull As String) As String
			Get
				Return CType(GetValueIfNull(ColumnList.UserDefinedID, valueIfNull), String)
			End Get
		End Property

		''' <summary>
		'Online user ID of the member
		''' </summary>
		Public Property OnlineUserID() As String
			Get
				Dim rdVal As Object = moData(ColumnList.OnlineUserID)
				If rdVal Is DBNull.Value Then
					Return ""
				End If
				Return DirectCast(rdVal, String)
			End Get
			Set(ByVal Value As String)
				moData(ColumnList.OnlineUserID) = Value
			End Set
		End Property

		''' <summary>
		' Property to return value if OnlineUserID is DBNull
		''' </summary>
		Public ReadOnly Property OnlineUserID(ByVal valueIfNull As String) As String
			Get
				Return CType(GetValueIfNull(ColumnList.OnlineUserID, valueIfNull), String)
			End Get
		End Property

		''' <summary>
		'Date the member was last changed
		''' </summary>
		<System.Xml.Serialization.XmlAttribute()> _
		Public Property DateChanged() As Date
			Get
				Dim rdVal As Object = moData(ColumnList.DateChanged)
				If rdVal Is DBNull.Value Then
					' A null change date reads as Date.MinValue.
					Return Nothing
				End If
				Return DirectCast(rdVal, Date)
			End Get
			Set(ByVal Value As Date)
				moData(ColumnList.DateChanged) = Value
			End Set
		End Property

		''' <summary>
		' Property to return value if DateChanged is DBNull
		''' </summary>
		Public ReadOnly Property DateChanged(ByVal valueIfNull As Date) As Date
			Get
				Return CType(GetValueIfNull(ColumnList.DateChanged, valueIfNull), Date)
			End Get
		End Property

		''' <summary>
		'Flag telling whether the member is deceased
		''' </summary>
		<System.Xml.Serialization.XmlAttribute()> _
		Public Property Deceased() As Int16
			Get
				Dim rdVal As Object = moData(ColumnList.Deceased)
				If rdVal Is DBNull.Value Then
					' A null flag reads as 0, the same as an explicit 0.
					Return 0
				End If
				' DirectCast to Int16 requires a SQL smallint column. A bit column arrives as
				' Boolean and would throw InvalidCastException.
				Return DirectCast(rdVal, Int16)
			End Get
			Set(ByVal Value As Int16)
				moData(ColumnList.Deceased) = Value
			End Set
		End Property

		''' <summary>
		' Property to return value if Deceased is DBNull
		''' </summary>
		Public ReadOnly Property Deceased(ByVal valueIfNull As Int16) As Int16
			Get
				Return CType(GetValueIfNull(ColumnList.Deceased, valueIfNull), Int16)
			End Get
		End Property

		''' <summary>
		'The grade level of the member
		''' </summary>
		Public Property GradeLevel() As String
			Get
				Dim rdVal As Object = moData(ColumnList.GradeLevel)
				If rdVal Is DBNull.Value Then
					Return ""
				End If
				' The grade level is read as text, so a numeric SQL column would throw here.
				Return DirectCast(rdVal, String)
			End Get
			Set(ByVal Value As String)
				moData(ColumnList.GradeLevel) = Value
			End Set
		End Property

		''' <summary>
		' Property to return value if GradeLevel is DBNull
		''' </summary>
		Public ReadOnly Property GradeLevel(ByVal valueIfNull As String) As String
			Get
				Return CType(GetValueIfNull(ColumnList.GradeLevel, valueIfNull), String)
			End Get
		End Property

	End Class

End Namespace

Namespace WebServClassesRosterChanges

	''' <summary>
	'Represents the third result set from dbo.WebServClassesRosterChanges
	''' </summary>
	<Serializable()> Public Class ResultRow2
		Inherits SPResultSetDataRow

		''' <summary>
		''' This is the highest column index, so there are seven columns, 0 to 6. It must match the
		''' literals in MyBase.New and ReDim and the last ColumnList value.
		''' </summary>
		Private Const MAX_COLUMN_INDEX As Integer = 6

		''' <summary>
		' Creates an instance of the third result row from dbo.WebServClassesRosterChanges
		''' </summary>
		Public Sub New()
			Me.New(True)
		End Sub

		''' <summary>
		' Creates an instance of the third result row from dbo.WebServClassesRosterChanges
		''' </summary>
		Friend Sub New( _
				ByVal bInitDBNull As Boolean _
			)
			' 6 is the highest column index, the same value as MAX_COLUMN_INDEX.
			MyBase.New(6, bInitDBNull)
		End Sub

		''' <summary>
		' Creates an instance of the third result row from the passed ADO.NET data reader
		''' </summary>
		''' <param name="rdr">ADO.NET data reader containing the result row</param>
		Public Sub New( _
			ByVal rdr As System.Data.SqlClient.SqlDataReader _
			)
			MyBase.New()
			' An upper bound of 6 gives seven slots.
			ReDim moData(6)
			' Columns are copied by position, so the third result set must list its columns in
			' ColumnList order.
			rdr.GetValues(moData)
		End Sub

		''' <summary>
		' Returns the type object for the Column List enumeration for this result
		''' </summary>
		Protected Overrides ReadOnly Property ColumnListEnumType() As System.Type
			Get
				Return (GetType(ColumnList))
			End Get
		End Property

		''' <summary>
		' Enumerates the columns returned by dbo.WebServClassesRosterChanges result set 3
		''' </summary>
		''' <remarks>This value can be used as the index to the Item or ColumnIsDBNull properties</remarks>
		<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> Public Enum ColumnList
			''' <summary>
			''' These ordinals belong to the third result set. For example, ChangeType is 2 here but
			''' 1 in ResultRow1, so each class must index only with its own enum.
			''' </summary>
			EA7ClassTermID = 0
			EA7RecordID = 1
			ChangeType = 2
			RosterChanged = 3
			NameForDisplay = 4
			DateChanged = 5
			GradeLevel = 6
		End Enum

		''' <summary>
		' Indicates whether the specified column is DBNull
		''' </summary>
		''' <value>The column to be checked</value>
		''' <remarks>Returns TRUE if the item is DBNull, FALSE otherwise</remarks>
		Default Public Overloads ReadOnly Property ColumnIsDBNull(ByVal col As ColumnList) As Boolean
			Get
				Return MyBase.ColumnIsDBNull(CInt(col))
			End Get
		End Property

		''' <summary>
		' The EA7ClassTermID of the class
		''' </summary>
		<System.Xml.Serialization.XmlAttribute()> _
		Public Property EA7ClassTermID() As Int32
			Get
				Dim rdVal As Object = moData(ColumnList.EA7ClassTermID)
				If rdVal Is DBNull.Value Then
					' A null class term ID reads as 0, the same as a stored 0.
					Return 0
				End If
				Return DirectCast(rdVal, Int32)
			End Get
			Set(ByVal Value As Int32)
				moData(ColumnList.EA7ClassTermID) = Value
			End Set
		End Property

		''' <summary>
		' Property to return value if EA7ClassTermID is DBNull
		''' </summary>
		Public ReadOnly Property EA7ClassTermID(ByVal valueIfNull As Int32) As Int32
			Get
				Return CType(GetValueIfNull(ColumnList.EA7ClassTermID, valueIfNull), Int32)
			End Get
		End Property

		''' <summary>
		' The EA7RecordID of the roster change record
		''' </summary>
		<System.Xml.Serialization.XmlAttribute()> _
		Public Property EA7RecordID() As Int32
			Get
				Dim rdVal As Object = moData(ColumnList.EA7RecordID)
				If rdVal Is DBNull.Value Then
					Return 0
				End If
				Return DirectCast(rdVal, Int32)
			End Get
			Set(ByVal Value As Int32)
				moData(ColumnList.EA7RecordID) = Value
			End Set
		End Property

		''' <summary>
		' Property to return value if EA7RecordID is DBNull
		''' </summary>
		Public ReadOnly Property EA7RecordID(ByVal valueIfNull As Int32) As Int32
			Get
				Return CType(GetValueIfNull(ColumnList.EA7RecordID, valueIfNull), Int32)
			End Get
		End Property

		''' <summary>
		' The type of the roster change
		''' </summary>
		<System.Xml.Serialization.XmlAttribute()> _
		Public Property ChangeType() As Byte
			Get
				Dim rdVal As Object = moData(ColumnList.ChangeType)
				If rdVal Is DBNull.Value Then
					Return 0
				End If
				' As in ResultRow1, the column must be SQL tinyint for the unboxing to Byte to
				' succeed.
				Return DirectCast(rdVal, Byte)
			End Get
			Set(ByVal Value As Byte)
				moData(ColumnList.ChangeType) = Value
			End Set
		End Property

		''' <summary>
		' Property to return value if ChangeType is DBNull
		''' </summary>
		Public ReadOnly Property ChangeType(ByVal valueIfNull As Byte) As Byte
			Get
				Return CType(GetValueIfNull(ColumnList.ChangeType, valueIfNull), Byte)
			End Get
		End Property

		''' <summary>
		' The date and time when the roster change happened
		''' </summary>
		<System.Xml.Serialization.XmlAttribute()> _
		Public Property RosterChanged() As Date
			Get
				Dim rdVal As Object = moData(ColumnList.RosterChanged)
				If rdVal Is DBNull.Value Then
					' A null change time reads as Date.MinValue.
					Return Nothing
				End If
				Return DirectCast(rdVal, Date)
			End Get
			Set(ByVal Value As Date)
				moData(ColumnList.RosterChanged) = Value
			End Set
		End Property

		''' <summary>
		' Property to return value if RosterChanged is DBNull
		''' </summary>
		Public ReadOnly Property RosterChanged(ByVal valueIfNull As Date) As Date
			Get
				Return CType(GetValueIfNull(ColumnList.RosterChanged, valueIfNull), Date)
			End Get
		End Property

		''' <summary>
		' The display name of the member
		''' </summary>
		Public Property NameForDisplay() As String
			Get
				Dim rdVal As Object = moData(ColumnList.NameForDisplay)
				If rdVal Is DBNull.Value Then
					Return ""
				End If
				Return DirectCast(rdVal, String)
			End Get
			Set(ByVal Value As String)
				moData(ColumnList.NameForDisplay) = Value
			End Set
		End Property

		''' <summary>
		' Property to return value if NameForDisplay is DBNull
		''' </summary>
		Public ReadOnly Property NameForDisplay(ByVal valueIfNull As String) As String
			Get
				Return CType(GetValueIfNull(ColumnList.NameForDisplay, valueIfNull), String)
			End Get
		End Property

		''' <summary>
		' Date the member was last changed
		''' </summary>
		<System.Xml.Serialization.XmlAttribute()> _
		Public Property DateChanged() As Date
			Get
				Dim rdVal As Object = moData(ColumnList.DateChanged)
				If rdVal Is DBNull.Value Then
					' A null change date reads as Date.MinValue. Use ColumnIsDBNull when the
					' difference matters.
					Return Nothing
				End If
				Return DirectCast(rdVal, Date)
			End Get
			Set(ByVal Value As Date)
				moData(ColumnList.DateChanged) = Value
			End Set
		End Property

		''' <summary>
		' Property to return value if DateChanged is DBNull
		''' </summary>
		Public ReadOnly Property DateChanged(ByVal valueIfNull As Date) As Date
			Get
				Return CType(GetValueIfNull(ColumnList.DateChanged, valueIfNull), Date)
			End Get
		End Property

		''' <summary>
		'The grade level of the member
		''' </summary>
		Public Property GradeLevel() As String
			Get
				Dim rdVal As Object = moData(ColumnList.GradeLevel)
				If rdVal Is DBNull.Value Then
					Return ""
				End If
				Return DirectCast(rdVal, String)
			End Get
			Set(ByVal Value As String)
				moData(ColumnList.GradeLevel) = Value
			End Set
		End Property

		''' <summary>
		' Property to return value if GradeLevel is DBNull
		''' </summary>
		Public ReadOnly Property GradeLevel(ByVal valueIfNull As String) As String
			Get
				Return CType(GetValueIfNull(ColumnList.GradeLevel, valueIfNull), String)
			End Get
		End Property

	End Class

End Namespace
