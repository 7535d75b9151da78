' Wraps the stored procedure dbo.WebServClassRosterChanges. The module builds a command with a
' return-value slot and two inputs, runs it, and maps the procedure's third result set into
' ResultRow2 objects, one per reader row. ResultRow2 keeps its eighteen column values in the base
' class's moData array, indexed by ColumnList, so the reader's column order must match that enum.
' Callers either pass a connection or a connection string; with a string, the Execute routines
' open and close their own connection. ExecuteSP returns typed rows in an SPResultCollection,
' ExecuteDataSet returns the same sets as DataTables, and both copy the procedure's return code
' into iReturnValue.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace WebServClassRosterChanges

	''' <summary>
	''' One row of the procedure's third result set, held as boxed objects so that any column can
	''' carry DBNull. The value-type columns are marked XmlAttribute and serialize as attributes,
	''' while the string columns have no attribute and so serialize as child elements.
	''' </summary>
	<Serializable()> _
	Public Class ResultRow2
		Inherits SPResultSetDataRow

		''' <summary>
		''' This is the highest index, not the count: ReDim moData(17) makes 18 slots, 0 through 17,
		''' one for each ColumnList member.
		''' </summary>
		Private Const MAX_COLUMN_INDEX As Integer = 17

		''' <summary>
		''' Each member is the column's ordinal both in the reader and in moData, so the numbers
		''' must follow the procedure's select order, because values are copied by position, not by
		''' name. EditorBrowsable Never hides the enum from IntelliSense.
		''' </summary>
		<ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
		Public Enum ColumnList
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
		''' Delegates with bInitDBNull set to True, while the Friend overload lets code in this
		''' assembly pass False instead.
		''' </summary>
		Public Sub New()
			Me.New(True)
		End Sub

		Friend Sub New(bInitDBNull As Boolean)
			MyBase.New(MAX_COLUMN_INDEX, bInitDBNull)
		End Sub

		''' <summary>
		''' Copies the reader's current row by position, so Read must already have returned True.
		''' GetValues fills at most 18 slots, so any extra columns are dropped, and database nulls
		''' arrive as DBNull.Value, which the getters turn into defaults.
		''' </summary>
		Public Sub New(rdr As SqlClient.SqlDataReader)
			ReDim moData(MAX_COLUMN_INDEX)
			rdr.GetValues(moData)
		End Sub

		Protected Overrides ReadOnly Property ColumnListEnumType As Type
			Get
				Return GetType(ColumnList)
			End Get
		End Property

		''' <summary>
		''' As the default property, row(ColumnList.Birthdate) tells whether that column is null,
		''' with the base lookup narrowed to this row's enum.
		''' </summary>
		Default Public ReadOnly Property ColumnIsDBNull(col As ColumnList) As Boolean
			Get
				Return MyBase.ColumnIsDBNull(col)
			End Get
		End Property

		''' <summary>
		''' A null column reads as 0, so a stored 0 and a null look alike; use the overload or
		''' ColumnIsDBNull to tell them apart. DirectCast needs the box to hold exactly an Int32, so
		''' a column of any other numeric type throws InvalidCastException.
		''' </summary>
		<XmlAttribute()> _
		Public Property EA7RecordID As Int32
			Get
				Dim oValue As Object = moData(ColumnList.EA7RecordID)
				If oValue Is DBNull.Value Then
					Return 0
				End If
				Return DirectCast(oValue, Int32)
			End Get
			Set(value As Int32)
				moData(ColumnList.EA7RecordID) = value
			End Set
		End Property

		''' <summary>
		''' Hands valueIfNull to the base GetValueIfNull and converts the Object it returns with
		''' CInt.
		''' </summary>
		Public ReadOnly Property EA7RecordID(valueIfNull As Int32) As Int32
			Get
				Return CInt(GetValueIfNull(ColumnList.EA7RecordID, valueIfNull))
			End Get
		End Property

		''' <summary>
		''' DirectCast requires a boxed Byte, which is what the reader yields for a SQL tinyint; an
		''' int column here would throw.
		''' </summary>
		<XmlAttribute()> _
		Public Property ChangeType As Byte
			Get
				Dim oValue As Object = moData(ColumnList.ChangeType)
				If oValue Is DBNull.Value Then
					Return 0
				End If
				Return DirectCast(oValue, Byte)
			End Get
			Set(value As Byte)
				moData(ColumnList.ChangeType) = value
			End Set
		End Property

		Public ReadOnly Property ChangeType(valueIfNull As Byte) As Byte
			Get
				Return CByte(GetValueIfNull(ColumnList.ChangeType, valueIfNull))
			End Get
		End Property

		''' <summary>
		''' A null reads as DateTime.MinValue, which lies before the earliest value SQL datetime can
		''' hold, so such a value cannot go back through a datetime parameter unchanged.
		''' </summary>
		<XmlAttribute()> _
		Public Property RosterChanged As DateTime
			Get
				Dim oValue As Object = moData(ColumnList.RosterChanged)
				If oValue Is DBNull.Value Then
					Return DateTime.MinValue
				End If
				Return DirectCast(oValue, DateTime)
			End Get
			Set(value As DateTime)
				moData(ColumnList.RosterChanged) = value
			End Set
		End Property

		Public ReadOnly Property RosterChanged(valueIfNull As DateTime) As DateTime
			Get
				Return CDate(GetValueIfNull(ColumnList.RosterChanged, valueIfNull))
			End Get
		End Property

		<XmlAttribute()> _
		Public Property RecordType As Int32
			Get
				Dim oValue As Object = moData(ColumnList.RecordType)
				If oValue Is DBNull.Value Then
					Return 0
				End If
				Return DirectCast(oValue, Int32)
			End Get
			Set(value As Int32)
				moData(ColumnList.RecordType) = value
			End Set
		End Property

		Public ReadOnly Property RecordType(valueIfNull As Int32) As Int32
			Get
				Return CInt(GetValueIfNull(ColumnList.RecordType, valueIfNull))
			End Get
		End Property

		<XmlAttribute()> _
		Public Property Birthdate As DateTime
			Get
				Dim oValue As Object = moData(ColumnList.Birthdate)
				If oValue Is DBNull.Value Then
					Return DateTime.MinValue
				End If
				Return DirectCast(oValue, DateTime)
			End Get
			Set(value As DateTime)
				moData(ColumnList.Birthdate) = value
			End Set
		End Property

		Public ReadOnly Property Birthdate(valueIfNull As DateTime) As DateTime
			Get
				Return CDate(GetValueIfNull(ColumnList.Birthdate, valueIfNull))
			End Get
		End Property

		''' <summary>
		''' Null reads as an empty string, so an empty name and a missing one look the same. Without
		''' XmlAttribute this property serializes as an element.
		''' </summary>
		Public Property FirstName As String
			Get
				Dim oValue As Object = moData(ColumnList.FirstName)
				If oValue Is DBNull.Value Then
					Return ""
				End If
				Return DirectCast(oValue, String)
			End Get
			Set(value As String)
				moData(ColumnList.FirstName) = value
			End Set
		End Property

		Public ReadOnly Property FirstName(valueIfNull As String) As String
			Get
				Return CStr(GetValueIfNull(ColumnList.FirstName, valueIfNull))
			End Get
		End Property

		Public Property ImportID As String
			Get
				Dim oValue As Object = moData(ColumnList.ImportID)
				If oValue Is DBNull.Value Then
					Return ""
				End If
				Return DirectCast(oValue, String)
			End Get
			Set(value As String)
				moData(ColumnList.ImportID) = value
			End Set
		End Property

		Public ReadOnly Property ImportID(valueIfNull As String) As String
			Get
				Return CStr(GetValueIfNull(ColumnList.ImportID, valueIfNull))
			End Get
		End Property

		Public Property LastName As String
			Get
				Dim oValue As Object = moData(ColumnList.LastName)
				If oValue Is DBNull.Value Then
					Return ""
				End If
				Return DirectCast(oValue, String)
			End Get
			Set(value As String)
				moData(ColumnList.LastName) = value
			End Set
		End Property

		Public ReadOnly Property LastName(valueIfNull As String) As String
			Get
				Return CStr(GetValueIfNull(ColumnList.LastName, valueIfNull))
			End Get
		End Property

		Public Property MiddleName As String
			Get
				Dim oValue As Object = moData(ColumnList.MiddleName)
				If oValue Is DBNull.Value Then
					Return ""
				End If
				Return DirectCast(oValue, String)
			End Get
			Set(value As String)
				moData(ColumnList.MiddleName) = value
			End Set
		End Property

		Public ReadOnly Property MiddleName(valueIfNull As String) As String
			Get
				Return CStr(GetValueIfNull(ColumnList.MiddleName, valueIfNull))
			End Get
		End Property

		Public Property NameForDisplay As String
			Get
				Dim oValue As Object = moData(ColumnList.NameForDisplay)
				If oValue Is DBNull.Value Then
					Return ""
				End If
				Return DirectCast(oValue, String)
			End Get
			Set(value As String)
				moData(ColumnList.NameForDisplay) = value
			End Set
		End Property

		Public ReadOnly Property NameForDisplay(valueIfNull As String) As String
			Get
				Return CStr(GetValueIfNull(ColumnList.NameForDisplay, valueIfNull))
			End Get
		End Property

		Public Property Nickname As String
			Get
				Dim oValue As Object = moData(ColumnList.Nickname)
				If oValue Is DBNull.Value Then
					Return ""
				End If
				Return DirectCast(oValue, String)
			End Get
			Set(value As String)
				moData(ColumnList.Nickname) = value
			End Set
		End Property

		Public ReadOnly Property Nickname(valueIfNull As String) As String
			Get
				Return CStr(GetValueIfNull(ColumnList.Nickname, valueIfNull))
			End Get
		End Property

		Public Property Suffix As String
			Get
				Dim oValue As Object = moData(ColumnList.Suffix)
				If oValue Is DBNull.Value Then
					Return ""
				End If
				Return DirectCast(oValue, String)
			End Get
			Set(value As String)
				moData(ColumnList.Suffix) = value
			End Set
		End Property

		Public ReadOnly Property Suffix(valueIfNull As String) As String
			Get
				Return CStr(GetValueIfNull(ColumnList.Suffix, valueIfNull))
			End Get
		End Property

		Public Property Title As String
			Get
				Dim oValue As Object = moData(ColumnList.Title)
				If oValue Is DBNull.Value Then
					Return ""
				End If
				Return DirectCast(oValue, String)
			End Get
			Set(value As String)
				moData(ColumnList.Title) = value
			End Set
		End Property

		Public ReadOnly Property Title(valueIfNull As String) As String
			Get
				Return CStr(GetValueIfNull(ColumnList.Title, valueIfNull))
			End Get
		End Property

		Public Property UserDefinedID As String
			Get
				Dim oValue As Object = moData(ColumnList.UserDefinedID)
				If oValue Is DBNull.Value Then
					Return ""
				End If
				Return DirectCast(oValue, String)
			End Get
			Set(value As String)
				moData(ColumnList.UserDefinedID) = value
			End Set
		End Property

		Public ReadOnly Property UserDefinedID(valueIfNull As String) As String
			Get
				Return CStr(GetValueIfNull(ColumnList.UserDefinedID, valueIfNull))
			End Get
		End Property

		Public Property OnlineUserID As String
			Get
				Dim oValue As Object = moData(ColumnList.OnlineUserID)
				If oValue Is DBNull.Value Then
					Return ""
				End If
				Return DirectCast(oValue, String)
			End Get
			Set(value As String)
				moData(ColumnList.OnlineUserID) = value
			End Set
		End Property

		Public ReadOnly Property OnlineUserID(valueIfNull As String) As String
			Get
				Return CStr(GetValueIfNull(ColumnList.OnlineUserID, valueIfNull))
			End Get
		End Property

		<XmlAttribute()> _
		Public Property DateChanged As DateTime
			Get
				Dim oValue As Object = moData(ColumnList.DateChanged)
				If oValue Is DBNull.Value Then
					Return DateTime.MinValue
				End If
				Return DirectCast(oValue, DateTime)
			End Get
			Set(value As DateTime)
				moData(ColumnList.DateChanged) = value
			End Set
		End Property

		Public ReadOnly Property DateChanged(valueIfNull As DateTime) As DateTime
			Get
				Return CDate(GetValueIfNull(ColumnList.DateChanged, valueIfNull))
			End Get
		End Property

		''' <summary>
		''' The reader yields Int16 for a smallint column, which DirectCast requires; 0 comes back
		''' both for null and for a stored 0.
		''' </summary>
		<XmlAttribute()> _
		Public Property Deceased As Int16
			Get
				Dim oValue As Object = moData(ColumnList.Deceased)
				If oValue Is DBNull.Value Then
					Return 0
				End If
				Return DirectCast(oValue, Int16)
			End Get
			Set(value As Int16)
				moData(ColumnList.Deceased) = value
			End Set
		End Property

		Public ReadOnly Property Deceased(valueIfNull As Int16) As Int16
			Get
				Return CShort(GetValueIfNull(ColumnList.Deceased, valueIfNull))
			End Get
		End Property

		''' <summary>
		''' Last slot, index 17, equal to MAX_COLUMN_INDEX; adding a column means raising that
		''' constant and extending ColumnList together.
		''' </summary>
		Public Property GradeLevel As String
			Get
				Dim oValue As Object = moData(ColumnList.GradeLevel)
				If oValue Is DBNull.Value Then
					Return ""
				End If
				Return DirectCast(oValue, String)
			End Get
			Set(value As String)
				moData(ColumnList.GradeLevel) = value
			End Set
		End Property

		Public ReadOnly Property GradeLevel(valueIfNull As String) As String
			Get
				Return CStr(GetValueIfNull(ColumnList.GradeLevel, valueIfNull))
			End Get
		End Property

	End Class

End Namespace


Namespace WebServClassRosterChanges

    ''' <summary>
    ''' Each routine has a connection overload that does the work and a connection-string overload
    ''' that calls it.
    ''' </summary>
    Public Module WrapperRoutines

        ''' <summary>
        ''' The connection is created but not opened, and it stays reachable only through
        ''' cmd.Connection, so the caller must open it before executing and close it there
        ''' afterwards.
        ''' </summary>
        Public Function CreateSQLCommand(sConnString As String, iea7ClassTermID As Int32, dateChanged As DateTime) As SqlClient.SqlCommand
            ' when just given a connstring, we normally want to create a connection
            Dim conn As New SqlClient.SqlConnection(sConnString)
            Return CreateSQLCommand(conn, iea7ClassTermID, dateChanged)
        End Function

        ''' <summary>
        ''' Works with a connection in any state, because nothing is executed here.
        ''' </summary>
        Public Function CreateSQLCommand(conn As SqlClient.SqlConnection, iea7ClassTermID As Int32, dateChanged As DateTime) As SqlClient.SqlCommand
            Dim cmd As SqlClient.SqlCommand
            Dim param As SqlClient.SqlParameter

            ' get sqlcommand with parameters for stored procedure
            cmd = conn.CreateCommand
            cmd.CommandType = CommandType.StoredProcedure
            cmd.CommandText = "dbo.WebServClassRosterChanges"

            ' Added first on purpose, because ExecuteSP and ExecuteDataSet read the return code as
            ' Parameters(0), so putting another parameter ahead of it would make them read the
            ' wrong value. The 0 is only a starting value that execution overwrites.
            param = cmd.Parameters.Add("@RETURN_VALUE", SqlDbType.Int)
            param.Direction = ParameterDirection.ReturnValue
            param.Value = 0

            param = cmd.CreateParameter
            param.ParameterName = "@ea7ClassTermID"
            param.Direction = ParameterDirection.Input
            param.SqlDbType = SqlDbType.Int
            param.Value = iea7ClassTermID
            cmd.Parameters.Add(param)

            param = cmd.CreateParameter
            param.ParameterName = "@dateChanged"
            param.Direction = ParameterDirection.Input
            ' Sent as SQL datetime, so dateChanged must lie in that type's range;
            ' DateTime.MinValue, for example, fails when the command runs.
            param.SqlDbType = SqlDbType.DateTime
            param.Value = dateChanged
            cmd.Parameters.Add(param)

            Return cmd
        End Function

        ''' <summary>
        ''' conn must already be open, because ExecuteReader does not open it. The routine reads up
        ''' to three result sets in order: set 0 into ResultRow, set 1 into ResultRow1 and set 2
        ''' into ResultRow2, and passes each to the collection under that index.
        ''' </summary>
        Public Function ExecuteSP( _
        ByVal conn As SqlClient.SqlConnection, _
        ByVal iea7ClassTermID As Int32, _
        ByVal dateChanged As DateTime, _
        Optional ByRef iReturnValue As Int32 = Nothing) As SPResultCollection

            Dim cmd As SqlClient.SqlCommand = CreateSQLCommand(conn, iea7ClassTermID, dateChanged)
            Dim retVal As Object
            Dim rdr As SqlClient.SqlDataReader = cmd.ExecuteReader
            Dim results As New SPResultCollection

            Try
                Dim results1 As New List(Of ResultRow)
                While rdr.Read
                    results1.Add(New ResultRow(rdr))
                End While
                ' The first set is read without a NextResult check, and an empty set still yields
                ' a zero-length array.
                results.InitResultSet(0, results1.ToArray)

                Dim results2 As New List(Of ResultRow1)
                ' If the procedure produced fewer sets, NextResult returns False and the list
                ' stays empty, so InitResultSet still receives an empty array for this slot.
                If rdr.NextResult Then
                    While rdr.Read
                        results2.Add(New ResultRow1(rdr))
                    End While
                End If
                results.InitResultSet(1, results2.ToArray)

                Dim results3 As New List(Of ResultRow2)
                If rdr.NextResult Then
                    While rdr.Read
                        results3.Add(New ResultRow2(rdr))
                    End While
                End If
                results.InitResultSet(2, results3.ToArray)

            Catch ex As Exception
                ' A bare Throw rethrows with the original stack trace, and Finally still closes
                ' the reader.
                Throw
            Finally
                rdr.Close()
            End Try
            ' The return code is read only after the reader is closed, because SqlClient fills
            ' return and output parameters when the reader closes. A DBNull return code becomes 0.
            retVal = cmd.Parameters(0).Value
            If Not IsDBNull(retVal) Then
                iReturnValue = CInt(retVal)
            Else
                iReturnValue = 0
            End If
            cmd.Dispose
            Return results
        End Function

        Public Function ExecuteSP( _
        ByVal sConnString As String, _
        ByVal iea7ClassTermID As Int32, _
        ByVal dateChanged As DateTime, _
        Optional ByRef iReturnValue As Int32 = Nothing) As SPResultCollection

            ' when only given a connstring, we normally create a new connection and dispose of it
            Dim conn As New SqlClient.SqlConnection(sConnString)
            ' Finally closes the connection after the inner call either returns or throws.
            conn.Open
            Try
                Return ExecuteSP(conn, iea7ClassTermID, dateChanged, iReturnValue)
            Finally
                conn.Close
            End Try
        End Function

        ''' <summary>
        ''' Fill opens conn itself if it is closed and closes it again afterwards, so this overload,
        ''' unlike ExecuteSP, also accepts an unopened connection. Each result set becomes one
        ''' DataTable, named Table, Table1 and Table2 in order.
        ''' </summary>
        Public Function ExecuteDataSet( _
            ByVal conn As SqlClient.SqlConnection, _
            ByVal iea7ClassTermID As Int32, _
            ByVal dateChanged As DateTime, _
            Optional ByRef iReturnValue As Int32 = Nothing) As DataSet

            Dim cmd As SqlClient.SqlCommand = CreateSQLCommand(conn, iea7ClassTermID, dateChanged)
            Dim adapter As SqlClient.SqlDataAdapter
            Dim results As New DataSet
            Dim retVal As Object

            adapter = New SqlClient.SqlDataAdapter()
            adapter.SelectCommand = cmd
            Try
                adapter.Fill(results)
            Catch ex As Exception
                Throw
            Finally
                adapter.Dispose()
            End Try
            ' Fill has closed its reader by this point, so the return-value parameter has been
            ' populated.
            retVal = cmd.Parameters(0).Value
            If Not IsDBNull(retVal) Then
                iReturnValue = CInt(retVal)
            Else
                iReturnValue = 0
            End If
            cmd.Dispose
            Return results
        End Function

        Public Function ExecuteDataSet( _
            ByVal sConnString As String, _
            ByVal iea7ClassTermID As Int32, _
            ByVal dateChanged As DateTime, _
            Optional ByRef iReturnValue As Int32 = Nothing) As DataSet

            ' when only given a connstring, we normally create a new connection and dispose of it
            Dim conn As New SqlClient.SqlConnection(sConnString)
            ' Because the connection is already open, Fill leaves it open, and the Finally block
            ' closes it whether the call returns or throws.
            conn.Open
            Try
                Return ExecuteDataSet(conn, iea7ClassTermID, dateChanged, iReturnValue)
            Finally
                conn.Close
            End Try
        End Function

    End Module

End Namespace
