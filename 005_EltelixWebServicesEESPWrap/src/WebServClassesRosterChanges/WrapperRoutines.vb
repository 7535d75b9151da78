Imports Eltelix.WebServices.EE.SPWrap.WebServClassRosterChanges

Namespace WebServClassesRosterChanges
	''' <summary>
	''' These routines wrap the stored procedures dbo.WebServClassesRosterChanges
	''' </summary>
	Public Module WrapperRoutines

		''' <summary>
		''' Creates a SqlClient.SqlCommand object for executing dbo.WebServClassesRosterChanges
		''' </summary>
		''' <param name="sConnString">Connection string to the database</param>
		''' <returns>A SqlClient.SqlCommand to execute the stored procedure</returns>
		Public Function CreateSQLCommand( _
			ByVal sConnString As String, _
			ByVal iea7AcademicYearID As Integer, _
			ByVal iea7SessionID As Integer, _
			ByVal iea7TermID As Integer, _
			ByVal dateChanged As Date, _
			ByVal irecStart As Integer, _
			ByVal irecEnd As Integer _
		) As SqlClient.SqlCommand
			' The connection is created here but not opened. It reaches the caller only through
			' the returned command's Connection property, so the caller must open it before
			' executing and dispose it afterwards.
			Dim conn As New SqlClient.SqlConnection(sConnString)

			Return CreateSQLCommand( _
				conn, _
				iea7AcademicYearID, _
				iea7SessionID, _
				iea7TermID, _
				dateChanged, _
				irecStart, _
				irecEnd _
			)


		End Function

		''' <summary>
		''' Creates a SqlClient.SqlCommand object for executing dbo.WebServClassesRosterChanges
		''' </summary>
		''' <param name="conn">Connection object for connecting to the database</param>
		''' <returns>A SqlClient.SqlCommand to execute the stored procedure</returns>
		Public Function CreateSQLCommand( _
			ByVal conn As SqlClient.SqlConnection, _
			ByVal iea7AcademicYearID As Integer, _
			ByVal iea7SessionID As Integer, _
			ByVal iea7TermID As Integer, _
			ByVal dateChanged As Date, _
			ByVal irecStart As Integer, _
			ByVal irecEnd As Integer _
		) As SqlClient.SqlCommand
			' CreateCommand binds the command to this connection without opening it.
			Dim cmd As SqlClient.SqlCommand = conn.CreateCommand()
			Dim param As SqlClient.SqlParameter

			cmd.CommandType = CommandType.StoredProcedure
			cmd.CommandText = "dbo.WebServClassesRosterChanges"

			' Add return value parameter
			param = cmd.Parameters.Add("@RETURN_VALUE", SqlDbType.Int)
			' This parameter must stay first in the collection, because both Execute routines read
			' the return code back as Parameters(0).
			param.Direction = ParameterDirection.ReturnValue
			param.Value = 0


			' Add parameters
			param = cmd.CreateParameter()
			' With CommandType.StoredProcedure, SqlClient sends parameters by name, so each name
			' must match the procedure's parameter exactly.
			param.ParameterName = "@ea7AcademicYearID"
			param.Direction = ParameterDirection.Input
			param.SqlDbType = SqlDbType.Int
			param.Value = iea7AcademicYearID
			cmd.Parameters.Add(param)

			param = cmd.CreateParameter()
			param.ParameterName = "@ea7SessionID"
			param.Direction = ParameterDirection.Input
			param.SqlDbType = SqlDbType.Int
			param.Value = iea7SessionID
			cmd.Parameters.Add(param)

			param = cmd.CreateParameter()
			param.ParameterName = "@ea7TermID"
			param.Direction = ParameterDirection.Input
			param.SqlDbType = SqlDbType.Int
			param.Value = iea7TermID
			cmd.Parameters.Add(param)

			param = cmd.CreateParameter()
			param.ParameterName = "@dateChanged"
			param.Direction = ParameterDirection.Input
			' SQL DateTime cannot hold Date.MinValue, so an uninitialised Date fails when the
			' command runs. Values are also rounded to the DateTime precision of about 3 ms.
			param.SqlDbType = SqlDbType.DateTime
			param.Value = dateChanged
			cmd.Parameters.Add(param)

			param = cmd.CreateParameter()
			' The paging bounds are passed through unchecked. A start greater than the end is sent
			' as it is.
			param.ParameterName = "@recStart"
			param.Direction = ParameterDirection.Input
			param.SqlDbType = SqlDbType.Int
			param.Value = irecStart
			cmd.Parameters.Add(param)

			param = cmd.CreateParameter()
			param.ParameterName = "@recEnd"
			param.Direction = ParameterDirection.Input
			param.SqlDbType = SqlDbType.Int
			param.Value = irecEnd
			cmd.Parameters.Add(param)


			Return cmd
		End Function

		''' <summary>
		' Executes the dbo.WebServClassesRosterChanges and returns the result
		''' </summary>
		''' <param name="conn">Connection object for connecting to the database</param>
		''' <returns>An SPResultCollection containing the results of the stored procedure</returns>
		Public Function ExecuteSP( _
			ByVal conn As SqlClient.SqlConnection, _
			ByVal iea7AcademicYearID As Integer, _
			ByVal iea7SessionID As Integer, _
			ByVal iea7TermID As Integer, _
			ByVal dateChanged As Date, _
			ByVal irecStart As Integer, _
			ByVal irecEnd As Integer, _
			Optional ByRef iReturnValue As Integer = 0 _
		) As SPResultCollection
			Dim cmd As SqlClient.SqlCommand _
				= CreateSQLCommand( _
					conn, _
					iea7AcademicYearID, _
					iea7SessionID, _
					iea7TermID, _
					dateChanged, _
					irecStart, _
					irecEnd _
				)
			Dim rdVal As Object
			Dim rdr As SqlClient.SqlDataReader

			' ExecuteReader throws InvalidOperationException if the connection is not open. The
			' string overload opens it first.
			rdr = cmd.ExecuteReader()
			Dim results As New SPResultCollection
			Try

				' Read first result set
				Dim lResults As New List(Of ResultRow)
				Do While rdr.Read()
					lResults.Add(New ResultRow(rdr))
				Loop
				' The first set is read before any NextResult call. InitResultSet is called for
				' all three sets even when a set has no rows or is absent, and then receives an
				' empty array.
				results.InitResultSet(0, lResults.ToArray())


				' Read next result set
				Dim lResults1 As New List(Of ResultRow1)
				' If the procedure returns fewer result sets, NextResult is False and this set
				' stays empty.
				If (rdr.NextResult()) Then
					Do While rdr.Read()
						lResults1.Add(New ResultRow1(rdr))
					Loop
				End If
				results.InitResultSet(1, lResults1.ToArray())


				' Read next result set
				Dim lResults2 As New List(Of ResultRow2)
				If (rdr.NextResult()) Then
					Do While rdr.Read()
						lResults2.Add(New ResultRow2(rdr))
					Loop
				End If
				results.InitResultSet(2, lResults2.ToArray())

			Catch ex As Exception
				Throw
			Finally
				' SqlClient fills the return value only after the reader is closed, so this must
				' run before Parameters(0) is read.
				rdr.Close()
			End Try

			rdVal = cmd.Parameters(0).Value
			' A DBNull return code is reported as 0, the same as a procedure that returned 0.
			If Not IsDBNull(rdVal) Then
				iReturnValue = CInt(rdVal)
			Else
				iReturnValue = 0
			End If

			' Only the command is disposed here. The connection belongs to the caller.
			cmd.Dispose()

			Return results
		End Function

		''' <summary>
		' Executes the dbo.WebServClassesRosterChanges and returns the result
		''' </summary>
		''' <param name="sConnString">Connection string to the database</param>
		''' <returns>An SPResultCollection containing the results of the stored procedure</returns>
		Public Function ExecuteSP( _
			ByVal sConnString As String, _
			ByVal iea7AcademicYearID As Integer, _
			ByVal iea7SessionID As Integer, _
			ByVal iea7TermID As Integer, _
			ByVal dateChanged As Date, _
			ByVal irecStart As Integer, _
			ByVal irecEnd As Integer, _
			Optional ByRef iReturnValue As Integer = 0 _
		) As SPResultCollection
			Dim conn As New SqlClient.SqlConnection(sConnString)
			Dim results As SPResultCollection

			' The connection is opened and closed here because the connection overload expects an
			' open connection.
			conn.Open()
			Try

				results = ExecuteSP( _
					conn, _
					iea7AcademicYearID, _
					iea7SessionID, _
					iea7TermID, _
					dateChanged, _
					irecStart, _
					irecEnd, _
					iReturnValue _
				)

			Finally
				' Closing in Finally returns the connection to the pool even when execution
				' throws.
				conn.Close()
			End Try

			Return results
		End Function

		''' <summary>
		' Executes the dbo.WebServClassesRosterChanges and returns the result
		''' </summary>
		''' <param name="conn">Connection object for connecting to the database</param>
		''' <returns>A Dataset containing the results of the stored procedure</returns>
		Public Function ExecuteDataSet( _
			ByVal conn As SqlClient.SqlConnection, _
			ByVal iea7AcademicYearID As Integer, _
			ByVal iea7SessionID As Integer, _
			ByVal iea7TermID As Integer, _
			ByVal dateChanged As Date, _
			ByVal irecStart As Integer, _
			ByVal irecEnd As Integer, _
			Optional ByRef iReturnValue As Integer = 0 _
		) As DataSet
			Dim cmd As SqlClient.SqlCommand _
				= CreateSQLCommand( _
					conn, _
					iea7AcademicYearID, _
					iea7SessionID, _
					iea7TermID, _
					dateChanged, _
					irecStart, _
					irecEnd _
				)
			Dim rdVal As Object
			Dim adapter As SqlClient.SqlDataAdapter
			Dim dataSet As New DataSet()

			adapter = New SqlClient.SqlDataAdapter()
			adapter.SelectCommand = cmd
			Try
				' Fill opens a closed connection and closes it again, but leaves an open one open.
				' The three sets become tables named Table, Table1 and Table2.
				adapter.Fill(dataSet)
			Catch ex As Exception
				Throw
			Finally
				adapter.Dispose()
			End Try

			' Fill has closed its reader by this point, so the return value is available.
			rdVal = cmd.Parameters(0).Value
			If Not IsDBNull(rdVal) Then
				iReturnValue = CInt(rdVal)
			Else
				iReturnValue = 0
			End If
			cmd.Dispose()

			Return dataSet
		End Function

		''' <summary>
		' Executes the dbo.WebServClassesRosterChanges and returns the result
		''' </summary>
		''' <param name="sConnString">Connection string to the database</param>
		''' <returns>A Dataset containing the results of the stored procedure</returns>
		Public Function ExecuteDataSet( _
			ByVal sConnString As String, _
			ByVal iea7AcademicYearID As Integer, _
			ByVal iea7SessionID As Integer, _
			ByVal iea7TermID As Integer, _
			ByVal dateChanged As Date, _
			ByVal irecStart As Integer, _
			ByVal irecEnd As Integer, _
			Optional ByRef iReturnValue As Integer = 0 _
		) As DataSet
			Dim conn As New SqlClient.SqlConnection(sConnString)
			Dim dataSet As DataSet

			' Because the connection is already open, Fill leaves it open and the Finally block
			' closes it.
			conn.Open()
			Try

				dataSet = ExecuteDataSet( _
					conn, _
					iea7AcademicYearID, _
					iea7SessionID, _
					iea7TermID, _
					dateChanged, _
					irecStart, _
					irecEnd, _
					iReturnValue _
				)

			Finally
				conn.Close()
			End Try

			Return dataSet
		End Function

	End Module

End Namespace
