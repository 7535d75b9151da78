' Wraps the WebServSetSSOSettings stored procedure. The procedure takes a sign-in system number, a
' shared key, three short strings, a delta and a flag, and returns an affected-row count plus an
' integer return value. CreateSQLCommand builds the parameterized command. ExecuteNonQuery runs it
' on an open connection, and its connection-string overload opens and closes a connection around
' that call.
Imports System.Data.SqlClient

namespace WebServSetSSOSettings

	Public Module WrapperRoutines

		''' <summary>
		''' The connection created here is never opened; the caller must open and close it through
		''' the returned command's Connection property.
		''' </summary>
		Public  Function CreateSQLCommand( sConnString As String, isignInSystem as Integer, ssharedKey As String, suserNameParam As String, stimeParam As String, smd5Param As String, idelta as Integer, bincludeIP as Boolean ) As SqlCommand
			Dim conn as New SqlConnection( sConnString )
			Return CreateSQLCommand( conn, isignInSystem, ssharedKey, suserNameParam, stimeParam, smd5Param, idelta, bincludeIP )
		End Function
		Public  Function CreateSQLCommand( conn As SqlConnection, isignInSystem as Integer, ssharedKey As String, suserNameParam As String, stimeParam As String, smd5Param As String, idelta as Integer, bincludeIP as Boolean ) As SqlCommand
			Dim cmd as SqlCommand = conn.CreateCommand()
			cmd.CommandType = CommandType.StoredProcedure
			cmd.CommandText = "dbo.WebServSetSSOSettings"
			Dim param as SqlParameter
			' This parameter is kept first so ExecuteNonQuery can read the procedure's return
			' value as Parameters(0).
			param = cmd.Parameters.Add( "@RETURN_VALUE", SqlDbType.Int )
			param.Direction = ParameterDirection.ReturnValue
			param.Value = 0
			param = cmd.CreateParameter()
			param.ParameterName = "@signInSystem"
			param.Direction = ParameterDirection.Input
			param.SqlDbType = SqlDbType.Int
			param.Value = isignInSystem
			cmd.Parameters.Add( param )
			param = cmd.CreateParameter()
			param.ParameterName = "@sharedKey"
			param.Direction = ParameterDirection.Input
			param.SqlDbType = SqlDbType.VarChar
			' The size caps the value length at 255 for sharedKey and at 50 for the other strings;
			' SqlClient truncates longer values. A Nothing string is sent as SQL NULL.
			param.Size = 255
			If ( Not IsNothing( ssharedKey ) ) Then
				param.Value = ssharedKey
			Else
				param.Value = DBNull.Value
			End If
			cmd.Parameters.Add( param )
			param = cmd.CreateParameter()
			param.ParameterName = "@userNameParam"
			param.Direction = ParameterDirection.Input
			param.SqlDbType = SqlDbType.VarChar
			param.Size = 50
			If ( Not IsNothing( suserNameParam ) ) Then
				param.Value = suserNameParam
			Else
				param.Value = DBNull.Value
			End If
			cmd.Parameters.Add( param )
			param = cmd.CreateParameter()
			param.ParameterName = "@timeParam"
			param.Direction = ParameterDirection.Input
			param.SqlDbType = SqlDbType.VarChar
			param.Size = 50
			If ( Not IsNothing( stimeParam ) ) Then
				param.Value = stimeParam
			Else
				param.Value = DBNull.Value
			End If
			cmd.Parameters.Add( param )
			param = cmd.CreateParameter()
			param.ParameterName = "@md5Param"
			param.Direction = ParameterDirection.Input
			param.SqlDbType = SqlDbType.VarChar
			param.Size = 50
			If ( Not IsNothing( smd5Param ) ) Then
				param.Value = smd5Param
			Else
				param.Value = DBNull.Value
			End If
			cmd.Parameters.Add( param )
			param = cmd.CreateParameter()
			param.ParameterName = "@delta"
			param.Direction = ParameterDirection.Input
			param.SqlDbType = SqlDbType.Int
			param.Value = idelta
			cmd.Parameters.Add( param )
			param = cmd.CreateParameter()
			param.ParameterName = "@includeIP"
			param.Direction = ParameterDirection.Input
			' SqlDbType.Bit sends True as 1 and False as 0.
			param.SqlDbType = SqlDbType.Bit
			param.Value = bincludeIP
			cmd.Parameters.Add( param )
			Return cmd
		End Function


		Public  Function ExecuteNonQuery( conn as SqlConnection, isignInSystem as Integer, ssharedKey As String, suserNameParam As String, stimeParam As String, smd5Param As String, idelta as Integer, bincludeIP as Boolean, Optional ByRef iReturnValue as Integer = Nothing ) As Integer
			Dim cmd as SqlCommand = CreateSQLCommand( conn, isignInSystem, ssharedKey, suserNameParam, stimeParam, smd5Param, idelta, bincludeIP )
			' This is the row count that SQL Server reports. It is -1 when the procedure runs with
			' SET NOCOUNT ON or changes no rows through data statements.
			Dim result as Integer = cmd.ExecuteNonQuery()
			' No reader stays open, so the return value is available right after ExecuteNonQuery.
			' A DBNull is reported as 0.
			Dim returnValue as Object = cmd.Parameters(0).value
			If ( Not ( IsDBNull( returnValue ) ) ) Then
				iReturnValue = CType( returnValue, Integer )
			Else
				iReturnValue = 0
			End IF
			cmd.Dispose()			
			Return result
		End Function

		''' <summary>
		''' The Finally closes the connection even when the procedure call throws.
		''' </summary>
		Public  Function ExecuteNonQuery( sConnString As String, isignInSystem as Integer, ssharedKey As String, suserNameParam As String, stimeParam As String, smd5Param As String, idelta as Integer, bincludeIP as Boolean, Optional ByRef iReturnValue as Integer = Nothing ) As Integer
			Dim conn as New SqlConnection( sConnString )
			conn.Open()
			Try
				Return ExecuteNonQuery( conn, isignInSystem, ssharedKey, suserNameParam, stimeParam, smd5Param, idelta, bincludeIP, iReturnValue )
			Finally
				conn.Close()
			End Try
		End Function
	End Module ' WrapperRoutines 

End namespace
