Namespace WebServDelSSOSettings
    '''<Summary> 
    ''' This module is used to create a SqlCommand object that can be used to execute the stored procedure 
    ''' 'dbo.WebServDelSSOSettings'.
    '''</Summary> 
    Public Module WrapperRoutines

#Region "Create SQLCommand Methods"

        '''<Summary> 
        ''' Creates a new SqlCommand object that wraps the dbo.WebServDelSSOSettings
        ''' stored procedure. A new new SqlConnection object is created and stored 
        ''' inside the command object.
        '''</Summary> 
        Public Function CreateSQLCommand(ByVal sConnString As String, ByVal iea7NetSSOSettingsID As Integer) As Global.System.Data.SqlClient.SqlCommand
            ' The new connection is not opened here. Disposing the command does not close it, so
            ' the caller must open cmd.Connection and close it afterwards.
            Dim sqlConn As Global.System.Data.SqlClient.SqlConnection
            sqlConn = New Global.System.Data.SqlClient.SqlConnection(sConnString)
            Return CreateSQLCommand(sqlConn, iea7NetSSOSettingsID)
        End Function

        '''<Summary> 
        ''' Creates a new SqlCommand object that wraps the dbo.WebServDelSSOSettings
        ''' stored procedure. 
        '''</Summary> 
        Public Function CreateSQLCommand(ByVal conn As Global.System.Data.SqlClient.SqlConnection, ByVal iea7NetSSOSettingsID As Integer) As Global.System.Data.SqlClient.SqlCommand
            Dim cmd As Global.System.Data.SqlClient.SqlCommand
            cmd = conn.CreateCommand()
            cmd.CommandType = Global.System.Data.CommandType.StoredProcedure
            cmd.CommandText = "dbo.WebServDelSSOSettings"
            Dim parm As Global.System.Data.SqlClient.SqlParameter
            ' This must stay at index 0, because ExecuteNonQuery below reads the return code from
            ' Parameters(0).
            parm = cmd.Parameters.Add("@RETURN_VALUE", Global.System.Data.SqlDbType.Int)
            parm.Direction = Global.System.Data.ParameterDirection.ReturnValue
            parm.Value = 0

            parm = cmd.CreateParameter()
            parm.ParameterName = "@ea7NetSSOSettingsID"
            parm.Direction = Global.System.Data.ParameterDirection.Input
            parm.SqlDbType = Global.System.Data.SqlDbType.Int
            parm.Value = iea7NetSSOSettingsID
            cmd.Parameters.Add(parm)

            Return cmd
        End Function

#End Region

#Region "Execute SP Methods"

        '''<Summary> 
        ''' Executes the dbo.WebServDelSSOSettings() using ExecuteNonQuery.
        ''' </Summary> 
        Public Function ExecuteNonQuery(ByVal conn As Global.System.Data.SqlClient.SqlConnection, ByVal iea7NetSSOSettingsID As Integer, Optional ByRef iReturnValue As Integer = 0) As Integer
            ' The connection must already be open before this is called.
            Dim cmd As Global.System.Data.SqlClient.SqlCommand
            Dim retval As Integer
            cmd = CreateSQLCommand(conn, iea7NetSSOSettingsID)
            ' retval is the row count the server reports, or -1 when no count is reported, for
            ' example under SET NOCOUNT ON. It is separate from iReturnValue, the procedure's
            ' RETURN code.
            retval = cmd.ExecuteNonQuery()

            Dim oReturnValue As Object
            ' No reader is involved, so the return value is available right after ExecuteNonQuery.
            oReturnValue = cmd.Parameters(0).Value
            If Not IsDBNull(oReturnValue) Then
                iReturnValue = CType(oReturnValue, Integer)
            Else
                ' A NULL return code is reported as 0.
                iReturnValue = 0
            End If
            cmd.Dispose()

            Return retval
        End Function

        '''<Summary> 
        ''' Executes the dbo.WebServDelSSOSettings() using ExecuteNonQuery.
        ''' </Summary> 
        Public Function ExecuteNonQuery(ByVal sConnString As String, ByVal iea7NetSSOSettingsID As Integer, Optional ByRef iReturnValue As Integer = 0) As Integer
            Dim conn As Global.System.Data.SqlClient.SqlConnection
            ' This overload owns the connection. It opens it here and closes it in Finally, even
            ' when execution throws.
            conn = New Global.System.Data.SqlClient.SqlConnection(sConnString)
            conn.Open()
            Try
                Return ExecuteNonQuery(conn, iea7NetSSOSettingsID, iReturnValue)
            Finally
                conn.Close()
            End Try

        End Function

#End Region

    End Module
End Namespace
