' Runs the stored procedure dbo.WebServGetSSOSettings with one integer sign-in system argument. It
' returns the rows either as an array of ResultRow objects or as a DataSet, and passes the
' procedure's integer return code back through an optional ByRef argument. Each connection-string
' overload opens its own connection, hands off to the matching SqlConnection overload and closes
' the connection in a Finally block. The SqlConnection overloads build their command through
' CreateSQLCommand, which must add the return-value parameter first because both of them read it
' as Parameters(0).
Imports System.Data.SqlClient

Namespace WebServGetSSOSettings

Public Module WrapperRoutines

    ''' <summary>
    ''' The connection is created but not opened. Whoever executes the command must open
    ''' cmd.Connection first and close it afterwards.
    ''' </summary>
    Public Function CreateSQLCommand(ByVal sConnString As String, ByVal isignInSystem As Integer) As SqlCommand

        Dim conn As New SqlConnection(sConnString)

        Return CreateSQLCommand(conn, isignInSystem)

    End Function


    Public Function CreateSQLCommand(ByVal conn As SqlConnection, ByVal isignInSystem As Integer) As SqlCommand

        Dim cmd As SqlCommand = conn.CreateCommand()

        ' Set up for a stored procedure.
        cmd.CommandType = CommandType.StoredProcedure
        cmd.CommandText = "dbo.WebServGetSSOSettings"

        ' Add the return value.
        Dim prm As SqlParameter = cmd.Parameters.Add("@RETURN_VALUE", SqlDbType.Int)
        ' This parameter must stay at index 0, because ExecuteSP and ExecuteDataSet read the
        ' return code by position; a parameter inserted before it would hand them the wrong value.
        prm.Direction = ParameterDirection.ReturnValue
        prm.Value = 0

        ' Add the parameters.
        prm = cmd.CreateParameter()
        prm.ParameterName = "@signInSystem"
        prm.Direction = ParameterDirection.Input
        prm.SqlDbType = SqlDbType.Int
        prm.Value = isignInSystem
        cmd.Parameters.Add(prm)


        Return cmd

    End Function


    ''' <summary>
    ''' Expects conn to be open already, since ExecuteReader does not open it, and leaves it open
    ''' for the caller to close.
    ''' </summary>
    Public Function ExecuteSP(ByVal conn As SqlConnection, ByVal isignInSystem As Integer, Optional ByRef iReturnValue As Int32 = 0) As WebServGetSSOSettings.ResultRow()

        'Create Command
        Dim cmd As System.Data.SqlClient.SqlCommand = CreateSQLCommand(conn, isignInSystem)

        'Execute query
        Dim rdr As SqlDataReader = cmd.ExecuteReader
        Dim reterrorValue As Object

        Dim results As New List(Of ResultRow)

        Try
            Do While rdr.Read
                results.Add(New ResultRow(rdr))
            Loop
        Catch ex As System.Exception
            Throw
        Finally
            rdr.Close()
        End Try

        ' Read only after rdr.Close, because SqlClient fills return and output parameters when the
        ' reader is closed; read earlier, it would not yet hold the procedure's value.
        reterrorValue = cmd.Parameters(0).Value
        ' A DBNull return is reported as 0, so callers cannot tell it from an explicit zero.
        If Not IsDBNull(reterrorValue) Then
            iReturnValue = CInt(reterrorValue)
        Else
            iReturnValue = 0
        End If

        cmd.Dispose()

        Return results.ToArray

    End Function


    Public Function ExecuteSP(ByVal sConnString As String, ByVal isignInSystem As Integer, Optional ByRef iReturnValue As Int32 = 0) As WebServGetSSOSettings.ResultRow()

        Dim conn As New SqlConnection(sConnString)
        ' Opened before the Try, so a failed Open throws without reaching Close.
        conn.Open()


        Try

            Return ExecuteSP(conn, isignInSystem, iReturnValue)

        Finally
            conn.Close()
        End Try

    End Function


    ''' <summary>
    ''' SqlDataAdapter.Fill opens a closed connection for the call and closes it again, so conn may
    ''' be open or closed here. Each result set the procedure returns becomes one DataTable in ds.
    ''' </summary>
    Public Function ExecuteDataSet(ByVal conn As SqlConnection, ByVal isignInSystem As Integer, Optional ByRef iReturnValue As Int32 = 0) As DataSet

        'Create Command
        Dim cmd As SqlCommand = CreateSQLCommand(conn, isignInSystem)

        Dim ds As System.Data.DataSet = New System.Data.DataSet()
        Dim da As System.Data.SqlClient.SqlDataAdapter = New System.Data.SqlClient.SqlDataAdapter()
        da.SelectCommand = cmd
        Dim errorValue As Object

        Try
            da.Fill(ds)
        Catch ex As System.Exception
            Throw
        Finally
            da.Dispose()
        End Try

        errorValue = cmd.Parameters(0).Value
        If Not IsDBNull(errorValue) Then
            iReturnValue = CInt(errorValue)
        Else
            iReturnValue = 0
        End If

        cmd.Dispose()

        Return ds

    End Function


    Public Function ExecuteDataSet(ByVal sConnString As String, ByVal isignInSystem As Integer, Optional ByRef iReturnValue As Int32 = 0) As DataSet

        Dim conn As New SqlConnection(sConnString)
        conn.Open()


        Try

            Return ExecuteDataSet(conn, isignInSystem, iReturnValue)

        Finally
            conn.Close()
        End Try

    End Function


End Module

End Namespace
