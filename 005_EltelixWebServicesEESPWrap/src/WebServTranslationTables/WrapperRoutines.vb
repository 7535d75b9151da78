' Wraps the stored procedure dbo.WebServTranslationTables, which takes one integer table ID, and
' exposes its results two ways: as typed row arrays in an SPResultCollection or as a DataSet.
' CreateSQLCommand builds the command that every execute function uses. The connection-string
' overloads open a connection, delegate to the SqlConnection overloads and close it again. Each
' execute function passes the procedure's integer return value back through the ByRef iReturnValue
' argument.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Reflection

Namespace WebServTranslationTables

    Public Module WrapperRoutines

        ''' <summary>
        ''' The new connection is not opened here and nothing in this path closes or disposes it, so
        ''' the caller owns it.
        ''' </summary>
        Public Function CreateSQLCommand(sConnString As String, iea7TranslationTableID As Integer) As SqlCommand
            Dim conn As New SqlConnection(sConnString)
            Return CreateSQLCommand(conn, iea7TranslationTableID)
        End Function

        ''' <summary>
        ''' The return-value parameter must be added first, because both execute functions read it
        ''' back as Parameters(0).
        ''' </summary>
        Public Function CreateSQLCommand(conn As SqlConnection, iea7TranslationTableID As Integer) As SqlCommand
            ' Create SQL DB COmmand to execute stored procedure
            Dim cmd As SqlCommand = conn.CreateCommand()
            cmd.CommandType = CommandType.StoredProcedure
            cmd.CommandText = "dbo.WebServTranslationTables"

            ' create SqlParameter instancs for Function Call
            Dim param As SqlParameter

            ' Create parameter for Return Value
            param = cmd.Parameters.Add("@RETURN_VALUE", SqlDbType.Int)
            param.Direction = ParameterDirection.ReturnValue
            param.Value = 0


            ' Create parameter for ea7TranslationTableID
            param = cmd.CreateParameter()
            param.ParameterName = "@ea7TranslationTableID"
            param.Direction = ParameterDirection.Input
            param.SqlDbType = SqlDbType.Int
            param.Value = iea7TranslationTableID
            cmd.Parameters.Add(param)


            Return cmd
        End Function


        ''' <summary>
        ''' conn must already be open because ExecuteReader does not open it. Result set 0 becomes
        ''' ResultRow objects and result set 1 becomes ResultRow1 objects.
        ''' </summary>
        Public Function ExecuteSP(conn As SqlConnection, iea7TranslationTableID As Integer, Optional ByRef iReturnValue As Integer = 0) As Eltelix.WebServices.EE.SPWrap.WebServTranslationTables.SPResultCollection
            ' Create SQL DB Command to execute stored procedure
            Dim cmd As SqlCommand = CreateSQLCommand(conn, iea7TranslationTableID)

            Dim reader As SqlDataReader
            Dim returnValue As Object

            ' Execute SP and process result sets
            reader = cmd.ExecuteReader()
            Dim rsc As New Eltelix.WebServices.EE.SPWrap.WebServTranslationTables.SPResultCollection()
            Try
                ' Result Set SP Common Result Set 0
                Dim rs_CommonResultSet0 As New System.Collections.Generic.List(Of Eltelix.WebServices.EE.SPWrap.WebServTranslationTables.ResultRow)
                While reader.Read()
                    rs_CommonResultSet0.Add(New Eltelix.WebServices.EE.SPWrap.WebServTranslationTables.ResultRow(reader))
                End While
                ' A result set with no rows is stored as a zero-length array, not Nothing.
                rsc.InitResultSet(0, rs_CommonResultSet0.ToArray)

                ' Result Set SP Common Result Set 1
                Dim rs_CommonResultSet1 As New System.Collections.Generic.List(Of Eltelix.WebServices.EE.SPWrap.WebServTranslationTables.ResultRow1)
                ' If the procedure returns only one result set, slot 1 is still initialised with
                ' an empty array, so both slots are always set.
                If reader.NextResult Then
                    While reader.Read()
                        rs_CommonResultSet1.Add(New Eltelix.WebServices.EE.SPWrap.WebServTranslationTables.ResultRow1(reader))
                    End While
                End If
                rsc.InitResultSet(1, rs_CommonResultSet1.ToArray)


            Catch ex As Exception
                Throw
            Finally
                ' The reader is closed before Parameters(0) is read because SqlClient fills in the
                ' return value only after the reader has been closed.
                reader.Close()
            End Try

            ' Get Return Value from SP
            returnValue = cmd.Parameters(0).Value
            ' A DBNull return is mapped to 0, so callers cannot tell a null return from a real
            ' zero.
            If Not IsDBNull(returnValue) Then iReturnValue = CInt(returnValue) Else iReturnValue = 0
            cmd.Dispose()


            Return rsc
        End Function

        Public Function ExecuteSP(sConnString As String, iea7TranslationTableID As Integer, Optional ByRef iReturnValue As Integer = 0) As Eltelix.WebServices.EE.SPWrap.WebServTranslationTables.SPResultCollection
            Dim conn As New SqlConnection(sConnString)
            ' The connection is closed in Finally even if the call throws.
            conn.Open()
            Try
                Return ExecuteSP(conn, iea7TranslationTableID, iReturnValue)
            Finally
                conn.Close()
            End Try
        End Function

        ''' <summary>
        ''' If conn is closed, Fill opens it and closes it again. Fill adds one DataTable per result
        ''' set, named Table, Table1 and so on.
        ''' </summary>
        Public Function ExecuteDataSet(conn As SqlConnection, iea7TranslationTableID As Integer, Optional ByRef iReturnValue As Integer = 0) As DataSet
            ' Create SQL DB Command to execute stored procedure
            Dim cmd As SqlCommand = CreateSQLCommand(conn, iea7TranslationTableID)

            Dim da As SqlDataAdapter
            Dim ds As New DataSet
            da = New SqlDataAdapter
            da.SelectCommand = cmd
            'Execute command and fill data into dataset
            Try
                da.Fill(ds)
            Catch ex As Exception
                Throw
            Finally
                da.Dispose()
            End Try

            ' Get Return Value from SP
            Dim returnValue As Object = cmd.Parameters(0).Value
            ' Fill has consumed all results by this point, so the return value is available. The
            ' same DBNull-to-0 rule applies as in ExecuteSP.
            If Not IsDBNull(returnValue) Then iReturnValue = CInt(returnValue) Else iReturnValue = 0
            cmd.Dispose()

            Return ds
        End Function

        ''' <summary>
        ''' This uses the same open, delegate and close-in-Finally pattern as the connection-string
        ''' ExecuteSP.
        ''' </summary>
        Public Function ExecuteDataSet(sConnString As String, iea7TranslationTableID As Integer, Optional ByRef iReturnValue As Integer = 0) As DataSet
            Dim conn As New SqlConnection(sConnString)
            conn.Open()
            Try
                Return ExecuteDataSet(conn, iea7TranslationTableID, iReturnValue)
            Finally
                conn.Close()
            End Try
        End Function

    End Module

End Namespace
