' Wraps the stored procedure dbo.WebServCourseGradingInfoGrade, which takes a class, a session and
' a marking column ID. CreateSQLCommand builds the command with a return-value slot and three Int
' parameters. ExecuteSP reads every row into a ResultRow array, and ExecuteDataSet fills a DataSet
' instead. Both copy the procedure's return code into the ByRef iReturnValue once the results have
' been consumed. The connection-string overloads open a connection, pass it to the connection
' overload, and close it in Finally even when the call throws.
Option Explicit On
Option Strict On

Imports System.Data
Imports System.Data.SqlClient

Namespace WebServCourseGradingInfoGrade

Public Module WrapperRoutines

	''' <summary>
	''' Creates the SqlConnection but does not open it, so the caller owns it and must open it
	''' before executing the command and close it afterwards.
	''' </summary>
	Public Function CreateSQLCommand(ByVal sConnString As String, ByVal iea7ClassID As Integer, ByVal iea7SessionID As Integer, ByVal iea7MarkingColumnID As Integer) As SqlCommand
		Dim conn As New SqlConnection( sConnString )
		Return CreateSQLCommand( conn, iea7ClassID, iea7SessionID, iea7MarkingColumnID )
	End Function


	Public Function CreateSQLCommand(ByVal conn As SqlConnection, ByVal iea7ClassID As Integer, ByVal iea7SessionID As Integer, ByVal iea7MarkingColumnID As Integer) As SqlCommand

		Dim cmd As SqlCommand = conn.CreateCommand
		cmd.CommandType = CommandType.StoredProcedure
		cmd.CommandText = "dbo.WebServCourseGradingInfoGrade"

		' The return-value parameter is added first so that it sits at index 0, which is where
		' both ExecuteSP and ExecuteDataSet read it as cmd.Parameters(0). Inserting another
		' parameter ahead of it would make them read the wrong value.
		Dim paramReturn As SqlParameter = cmd.Parameters.Add("@RETURN_VALUE", SqlDbType.Int)
		paramReturn.Direction = ParameterDirection.ReturnValue
		paramReturn.Value = 0

		Dim param As SqlParameter

		param = cmd.CreateParameter
		param.ParameterName = "@ea7ClassID"
		param.Direction = ParameterDirection.Input
		param.SqlDbType = SqlDbType.Int
		param.Value = iea7ClassID
		cmd.Parameters.Add( param )

		param = cmd.CreateParameter
		param.ParameterName = "@ea7SessionID"
		param.Direction = ParameterDirection.Input
		param.SqlDbType = SqlDbType.Int
		param.Value = iea7SessionID
		cmd.Parameters.Add( param )

		param = cmd.CreateParameter
		param.ParameterName = "@ea7MarkingColumnID"
		param.Direction = ParameterDirection.Input
		param.SqlDbType = SqlDbType.Int
		param.Value = iea7MarkingColumnID
		cmd.Parameters.Add( param )

		Return cmd
	End Function

	Public Function ExecuteSP(ByVal conn As SqlConnection, ByVal iea7ClassID As Integer, ByVal iea7SessionID As Integer, ByVal iea7MarkingColumnID As Integer, Optional ByRef iReturnValue As integer = 0) As ResultRow()
		Dim cmd As SqlCommand = CreateSQLCommand( conn, iea7ClassID, iea7SessionID, iea7MarkingColumnID )

		Dim oReturnValue As Object

		Dim rdr As SqlDataReader = cmd.ExecuteReader
		Dim ao As New System.Collections.Generic.List(Of ResultRow)

		Try
			Do While rdr.Read
				ao.Add( New ResultRow( rdr ) )
			Loop
		Catch ex As Exception
			Throw
		Finally
			rdr.Close
		End Try
		' SqlClient fills in the return value only after the reader is closed, so it is read here,
		' after the Finally block has closed the reader. A DBNull becomes 0.
		oReturnValue = cmd.Parameters(0).Value
		If Not IsDBNull(oReturnValue) Then
			iReturnValue = CInt(oReturnValue)
		Else
			iReturnValue = 0
		End If

		cmd.Dispose

		Return ao.ToArray
	End Function


	Public Function ExecuteSP(ByVal sConnString As String, ByVal iea7ClassID As Integer, ByVal iea7SessionID As Integer, ByVal iea7MarkingColumnID As Integer, Optional ByRef iReturnValue As integer = 0) As ResultRow()
		Dim conn As New SqlConnection( sConnString )
		conn.Open

		Try
			Return ExecuteSP( conn, iea7ClassID, iea7SessionID, iea7MarkingColumnID, iReturnValue )
		Finally
			conn.Close
		End Try
	End Function

	Public Function ExecuteDataSet(ByVal conn As SqlConnection, ByVal iea7ClassID As Integer, ByVal iea7SessionID As Integer, ByVal iea7MarkingColumnID As Integer, Optional ByRef iReturnValue As integer = 0) As DataSet
		Dim cmd As SqlCommand = CreateSQLCommand( conn, iea7ClassID, iea7SessionID, iea7MarkingColumnID )

		Dim da As SqlDataAdapter
		Dim ds As New DataSet
		Dim oReturnValue As Object

		da = New SqlDataAdapter
		da.SelectCommand = cmd
		Try
			' Fill opens and closes a closed connection by itself and puts each result set the
			' procedure returns into its own table.
			da.Fill( ds )
		Catch ex As Exception
			Throw
		Finally
			da.Dispose
		End Try

		oReturnValue = cmd.Parameters(0).Value
		If Not IsDBNull(oReturnValue) Then
			iReturnValue = CInt(oReturnValue)
		Else
			iReturnValue = 0
		End If

		cmd.Dispose

		Return ds
	End Function

	Public Function ExecuteDataSet(ByVal sConnString As String, ByVal iea7ClassID As Integer, ByVal iea7SessionID As Integer, ByVal iea7MarkingColumnID As Integer, Optional ByRef iReturnValue As integer = 0 ) As DataSet
		Dim conn As New SqlConnection( sConnString )
		conn.Open

		Try
			Return ExecuteDataSet( conn, iea7ClassID, iea7SessionID, iea7MarkingColumnID, iReturnValue )
		Finally
			conn.Close
		End Try
	End Function

End Module

End Namespace
