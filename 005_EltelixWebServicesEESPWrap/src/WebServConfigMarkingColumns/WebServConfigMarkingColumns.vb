' Wraps the stored procedure dbo.WebServConfigMarkingColumns, which takes an academic year ID and
' a session ID and returns one result set of five columns. The module builds the command, runs it,
' and turns each reader row into a ResultRow whose values sit by position in the base class's
' moData array, indexed by ColumnList. ExecuteSP returns those rows as an array and ExecuteDataSet
' returns the same data as a DataSet. Both hand the procedure's return code back through
' iReturnValue, and their connection-string overloads open and close their own connection around
' the call.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace WebServConfigMarkingColumns

	''' <summary>
	''' One row of the result set. The integer IDs are marked XmlAttribute, while the three string
	''' columns serialize as elements.
	''' </summary>
	<Serializable()> _
	Public Class ResultRow
		Inherits SPResultSetDataRow

		''' <summary>
		''' This is the highest index, so moData gets five slots, 0 through 4.
		''' </summary>
		Private Const MAX_COLUMN_INDEX As Integer = 4

		''' <summary>
		''' The ordinals must follow the procedure's column order, because the reader constructor
		''' copies values by position.
		''' </summary>
		<ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
		Public Enum ColumnList
			EA7SessionID = 0
			SessionName = 1
			EA7MarkingColumnID = 2
			Description = 3
			ShortDescription = 4
		End Enum


		Public Sub New()
			Me.New(True)
		End Sub

		Friend Sub New(bInitDBNull As Boolean)
			MyBase.New(MAX_COLUMN_INDEX, bInitDBNull)
		End Sub

		''' <summary>
		''' Copies the reader's current row; Read must already have returned True, and GetValues
		''' fills at most five slots, dropping any extra columns.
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

		Default Public ReadOnly Property ColumnIsDBNull(col As ColumnList) As Boolean
			Get
				Return MyBase.ColumnIsDBNull(col)
			End Get
		End Property

		''' <summary>
		''' A null reads as 0, the same as a stored 0, unless ColumnIsDBNull or the overload is
		''' used. The box must hold exactly an Int32, or DirectCast throws.
		''' </summary>
		<XmlAttribute()> _
		Public Property EA7SessionID As Int32
			Get
				Dim oValue As Object = moData(ColumnList.EA7SessionID)
				If oValue Is DBNull.Value Then
					Return 0
				End If
				Return DirectCast(oValue, Int32)
			End Get
			Set(value As Int32)
				moData(ColumnList.EA7SessionID) = value
			End Set
		End Property

		''' <summary>
		''' Passes valueIfNull to the base GetValueIfNull and converts the result with CInt.
		''' </summary>
		Public ReadOnly Property EA7SessionID(valueIfNull As Int32) As Int32
			Get
				Return CInt(GetValueIfNull(ColumnList.EA7SessionID, valueIfNull))
			End Get
		End Property

		''' <summary>
		''' A null reads as an empty string.
		''' </summary>
		Public Property SessionName As String
			Get
				Dim oValue As Object = moData(ColumnList.SessionName)
				If oValue Is DBNull.Value Then
					Return ""
				End If
				Return DirectCast(oValue, String)
			End Get
			Set(value As String)
				moData(ColumnList.SessionName) = value
			End Set
		End Property

		Public ReadOnly Property SessionName(valueIfNull As String) As String
			Get
				Return CStr(GetValueIfNull(ColumnList.SessionName, valueIfNull))
			End Get
		End Property

		<XmlAttribute()> _
		Public Property EA7MarkingColumnID As Int32
			Get
				Dim oValue As Object = moData(ColumnList.EA7MarkingColumnID)
				If oValue Is DBNull.Value Then
					Return 0
				End If
				Return DirectCast(oValue, Int32)
			End Get
			Set(value As Int32)
				moData(ColumnList.EA7MarkingColumnID) = value
			End Set
		End Property

		Public ReadOnly Property EA7MarkingColumnID(valueIfNull As Int32) As Int32
			Get
				Return CInt(GetValueIfNull(ColumnList.EA7MarkingColumnID, valueIfNull))
			End Get
		End Property

		Public Property Description As String
			Get
				Dim oValue As Object = moData(ColumnList.Description)
				If oValue Is DBNull.Value Then
					Return ""
				End If
				Return DirectCast(oValue, String)
			End Get
			Set(value As String)
				moData(ColumnList.Description) = value
			End Set
		End Property

		Public ReadOnly Property Description(valueIfNull As String) As String
			Get
				Return CStr(GetValueIfNull(ColumnList.Description, valueIfNull))
			End Get
		End Property

		Public Property ShortDescription As String
			Get
				Dim oValue As Object = moData(ColumnList.ShortDescription)
				If oValue Is DBNull.Value Then
					Return ""
				End If
				Return DirectCast(oValue, String)
			End Get
			Set(value As String)
				moData(ColumnList.ShortDescription) = value
			End Set
		End Property

		Public ReadOnly Property ShortDescription(valueIfNull As String) As String
			Get
				Return CStr(GetValueIfNull(ColumnList.ShortDescription, valueIfNull))
			End Get
		End Property

	End Class

End Namespace


Namespace WebServConfigMarkingColumns

    Public Module WrapperRoutines

        ''' <summary>
        ''' The new connection is not opened and is reachable only as cmd.Connection, so the caller
        ''' must open it and later close it there.
        ''' </summary>
        Public Function CreateSQLCommand(sConnString As String, iea7AcademicYearID As Int32, iea7SessionID As Int32) As SqlClient.SqlCommand
            ' when just given a connstring, we normally want to create a connection
            Dim conn As New SqlClient.SqlConnection(sConnString)
            Return CreateSQLCommand(conn, iea7AcademicYearID, iea7SessionID)
        End Function

        Public Function CreateSQLCommand(conn As SqlClient.SqlConnection, iea7AcademicYearID As Int32, iea7SessionID As Int32) As SqlClient.SqlCommand
            Dim cmd As SqlClient.SqlCommand
            Dim param As SqlClient.SqlParameter

            ' get sqlcommand with parameters for stored procedure
            cmd = conn.CreateCommand
            cmd.CommandType = CommandType.StoredProcedure
            cmd.CommandText = "dbo.WebServConfigMarkingColumns"

            ' This must stay at index 0, because both Execute routines read the return code as
            ' Parameters(0).
            param = cmd.Parameters.Add("@RETURN_VALUE", SqlDbType.Int)
            param.Direction = ParameterDirection.ReturnValue
            param.Value = 0

            param = cmd.CreateParameter
            param.ParameterName = "@ea7AcademicYearID"
            param.Direction = ParameterDirection.Input
            param.SqlDbType = SqlDbType.Int
            param.Value = iea7AcademicYearID
            cmd.Parameters.Add(param)

            param = cmd.CreateParameter
            param.ParameterName = "@ea7SessionID"
            param.Direction = ParameterDirection.Input
            param.SqlDbType = SqlDbType.Int
            param.Value = iea7SessionID
            cmd.Parameters.Add(param)

            Return cmd
        End Function

        ''' <summary>
        ''' conn must be open. Only the first result set is read, and any later sets are ignored.
        ''' </summary>
        Public Function ExecuteSP( _
        ByVal conn As SqlClient.SqlConnection, _
        ByVal iea7AcademicYearID As Int32, _
        ByVal iea7SessionID As Int32, _
        Optional ByRef iReturnValue As Int32 = Nothing) As ResultRow()

            Dim cmd As SqlClient.SqlCommand = CreateSQLCommand(conn, iea7AcademicYearID, iea7SessionID)
            Dim retVal As Object
            Dim rdr As SqlClient.SqlDataReader = cmd.ExecuteReader
            Dim results As New List(Of ResultRow)

            Try
                While rdr.Read
                    results.Add(New ResultRow(rdr))
                End While
            Catch ex As Exception
                Throw
            Finally
                rdr.Close()
            End Try
            ' Read after rdr.Close, because SqlClient sets the return value only once the reader
            ' closes; DBNull becomes 0.
            retVal = cmd.Parameters(0).Value
            If Not IsDBNull(retVal) Then
                iReturnValue = CInt(retVal)
            Else
                iReturnValue = 0
            End If
            cmd.Dispose
            ' An empty result set gives a zero-length array, not Nothing.
            Return results.ToArray
        End Function

        Public Function ExecuteSP( _
        ByVal sConnString As String, _
        ByVal iea7AcademicYearID As Int32, _
        ByVal iea7SessionID As Int32, _
        Optional ByRef iReturnValue As Int32 = Nothing) As ResultRow()

            ' when only given a connstring, we normally create a new connection and dispose of it
            Dim conn As New SqlClient.SqlConnection(sConnString)
            ' Finally closes the connection whether the inner call returns or throws.
            conn.Open
            Try
                Return ExecuteSP(conn, iea7AcademicYearID, iea7SessionID, iReturnValue)
            Finally
                conn.Close
            End Try
        End Function

        ''' <summary>
        ''' Fill opens a closed connection and closes it again, so conn need not be open here; the
        ''' single result set lands in the DataSet's first table.
        ''' </summary>
        Public Function ExecuteDataSet( _
            ByVal conn As SqlClient.SqlConnection, _
            ByVal iea7AcademicYearID As Int32, _
            ByVal iea7SessionID As Int32, _
            Optional ByRef iReturnValue As Int32 = Nothing) As DataSet

            Dim cmd As SqlClient.SqlCommand = CreateSQLCommand(conn, iea7AcademicYearID, iea7SessionID)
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
            ByVal iea7AcademicYearID As Int32, _
            ByVal iea7SessionID As Int32, _
            Optional ByRef iReturnValue As Int32 = Nothing) As DataSet

            ' when only given a connstring, we normally create a new connection and dispose of it
            Dim conn As New SqlClient.SqlConnection(sConnString)
            conn.Open
            Try
                Return ExecuteDataSet(conn, iea7AcademicYearID, iea7SessionID, iReturnValue)
            Finally
                conn.Close
            End Try
        End Function

    End Module

End Namespace
