' Wraps the dbo.WebServClasses stored procedure in three pairs of overloads: one member of each
' pair takes a connection string, the other an existing SqlConnection. CreateSQLCommand builds the
' command with the return-value parameter first and the eleven inputs after it. ExecuteSP streams
' up to nine result sets into typed row arrays held in an SPResultCollection, while ExecuteDataSet
' fills a DataSet instead. Both executors read the return code from parameter 0 only after the
' reader or adapter has finished. Their string overloads open a connection, delegate to the
' connection overload and close the connection in a Finally block.
Imports System.Data.SqlClient
Namespace WebServClasses

Public Module WrapperRoutines
	Public Function CreateSQLCommand( _
				ByVal sConnString As String, _
				ByVal iea7AcademicYearID As Integer, _
				ByVal iea7SessionID As Integer, _
				ByVal iea7TermID As Integer, _
				ByVal dateChanged As DateTime, _
				ByVal includeBio As Byte, _
				ByVal srelationshipTypes As String, _
				ByVal scontactTypes As String, _
				ByVal irecStart As Integer, _
				ByVal irecEnd As Integer, _
				ByVal displayDate As DateTime, _
				ByVal saddressTypes As String _
				) As SqlCommand
		' The connection is created but not opened, and it is reachable afterward only through
		' comm.Connection. The caller must open it before executing and close it afterward.
		Dim conn As New SqlConnection(sConnString)
		Return CreateSQLCommand(conn, iea7AcademicYearID, iea7SessionID, iea7TermID, dateChanged, includeBio, srelationshipTypes, scontactTypes, irecStart, irecEnd, displayDate, saddressTypes)
	End Function


	Public Function CreateSQLCommand( _
				ByVal conn As System.Data.SqlClient.SqlConnection, _
				ByVal iea7AcademicYearID As Integer, _
				ByVal iea7SessionID As Integer, _
				ByVal iea7TermID As Integer, _
				ByVal dateChanged As DateTime, _
				ByVal includeBio As Byte, _
				ByVal srelationshipTypes As String, _
				ByVal scontactTypes As String, _
				ByVal irecStart As Integer, _
				ByVal irecEnd As Integer, _
				ByVal displayDate As DateTime, _
				ByVal saddressTypes As String _
				) As SqlCommand
		' The return value must stay at index 0 because both executors read comm.Parameters(0) for
		' the procedure's return code.
		Dim comm As SqlCommand = conn.CreateCommand()
		comm.CommandType = CommandType.StoredProcedure
		comm.CommandText = "dbo.WebServClasses"

		Dim parm As SqlParameter = Nothing
		parm = comm.Parameters.Add("@RETURN_VALUE", System.Data.SqlDbType.Int)
		parm.Direction = ParameterDirection.ReturnValue
		' This value is not sent; SqlClient overwrites it with the procedure's return code once
		' all results have been consumed.
		parm.Value = 0

		'	@ea7AcademicYearID
		parm = comm.CreateParameter()
		parm.ParameterName = "@ea7AcademicYearID"
		parm.Direction = ParameterDirection.Input
		parm.SqlDbType = SqlDbType.Int
		parm.Value = iea7AcademicYearID
		comm.Parameters.Add(parm)

		'	@ea7SessionID
		parm = comm.CreateParameter()
		parm.ParameterName = "@ea7SessionID"
		parm.Direction = ParameterDirection.Input
		parm.SqlDbType = SqlDbType.Int
		parm.Value = iea7SessionID
		comm.Parameters.Add(parm)

		'	@ea7TermID
		parm = comm.CreateParameter()
		parm.ParameterName = "@ea7TermID"
		parm.Direction = ParameterDirection.Input
		parm.SqlDbType = SqlDbType.Int
		parm.Value = iea7TermID
		comm.Parameters.Add(parm)

		'	@dateChanged
		parm = comm.CreateParameter()
		parm.ParameterName = "@dateChanged"
		parm.Direction = ParameterDirection.Input
		' SqlDbType.DateTime cannot hold dates as early as DateTime.MinValue. Such a value raises
		' an exception when the command runs, not here.
		parm.SqlDbType = SqlDbType.DateTime
		parm.Value = dateChanged
		comm.Parameters.Add(parm)

		'	@includeBio
		parm = comm.CreateParameter()
		parm.ParameterName = "@includeBio"
		parm.Direction = ParameterDirection.Input
		' Sent as tinyint, whose range, 0 to 255, matches Byte.
		parm.SqlDbType = SqlDbType.TinyInt
		parm.Value = includeBio
		comm.Parameters.Add(parm)

		'	@relationshipTypes
		parm = comm.CreateParameter()
		parm.ParameterName = "@relationshipTypes"
		parm.Direction = ParameterDirection.Input
		parm.SqlDbType = SqlDbType.VarChar
		' Size 200 caps what is sent, so SqlClient truncates a longer string to 200 characters.
		' Nothing becomes DBNull so the procedure receives SQL NULL; an empty string is sent as an
		' empty string.
		parm.Size = 200
		If Not IsNothing(srelationshipTypes) Then
			parm.Value = srelationshipTypes
		Else
			parm.Value = DBNull.Value
		End If
		comm.Parameters.Add(parm)

		'	@contactTypes
		parm = comm.CreateParameter()
		parm.ParameterName = "@contactTypes"
		parm.Direction = ParameterDirection.Input
		parm.SqlDbType = SqlDbType.VarChar
		parm.Size = 200
		If Not IsNothing(scontactTypes) Then
			parm.Value = scontactTypes
		Else
			parm.Value = DBNull.Value
		End If
		comm.Parameters.Add(parm)

		'	@recStart
		parm = comm.CreateParameter()
		parm.ParameterName = "@recStart"
		parm.Direction = ParameterDirection.Input
		parm.SqlDbType = SqlDbType.Int
		' recStart and recEnd are passed through unchecked; nothing here compares them.
		parm.Value = irecStart
		comm.Parameters.Add(parm)

		'	@recEnd
		parm = comm.CreateParameter()
		parm.ParameterName = "@recEnd"
		parm.Direction = ParameterDirection.Input
		parm.SqlDbType = SqlDbType.Int
		parm.Value = irecEnd
		comm.Parameters.Add(parm)

		'	@displayDate
		parm = comm.CreateParameter()
		parm.ParameterName = "@displayDate"
		parm.Direction = ParameterDirection.Input
		parm.SqlDbType = SqlDbType.DateTime
		parm.Value = displayDate
		comm.Parameters.Add(parm)

		'	@addressTypes
		parm = comm.CreateParameter()
		parm.ParameterName = "@addressTypes"
		parm.Direction = ParameterDirection.Input
		parm.SqlDbType = SqlDbType.VarChar
		parm.Size = 200
		If Not IsNothing(saddressTypes) Then
			parm.Value = saddressTypes
		Else
			parm.Value = DBNull.Value
		End If
		comm.Parameters.Add(parm)

		Return comm
	End Function

	Public Function ExecuteSP( _
				ByVal conn As System.Data.SqlClient.SqlConnection, _
				ByVal iea7AcademicYearID As Integer, _
				ByVal iea7SessionID As Integer, _
				ByVal iea7TermID As Integer, _
				ByVal dateChanged As DateTime, _
				ByVal includeBio As Byte, _
				ByVal srelationshipTypes As String, _
				ByVal scontactTypes As String, _
				ByVal irecStart As Integer, _
				ByVal irecEnd As Integer, _
				ByVal displayDate As DateTime, _
				ByVal saddressTypes As String, _
				Optional ByRef iReturnValue As Integer = 0) _
			As SPResultCollection
		Dim comm As SqlCommand = CreateSQLCommand(conn, iea7AcademicYearID, iea7SessionID, iea7TermID, dateChanged, includeBio, srelationshipTypes, scontactTypes, irecStart, irecEnd, displayDate, saddressTypes)

		' ExecuteReader needs conn to be open already; this overload never opens it.
		Dim rdr As SqlDataReader = comm.ExecuteReader()
		Dim results As New SPResultCollection
		Try
			' The reader starts on the first result set, so set 0 is read without NextResult. Each
			' later set is read only if NextResult returns True. If the procedure returns fewer
			' than nine sets, every remaining slot up to 8 still gets an empty array.
			Dim list0 As New List(Of ResultRow)
			While (rdr.Read)
				list0.Add(New ResultRow(rdr))
			End While
			results.InitResultSet(0, list0.ToArray)
			Dim list1 As New List(Of ResultRow1)
			If (rdr.NextResult) Then
				While (rdr.Read)
					list1.Add(New ResultRow1(rdr))
				End While
			End If
			results.InitResultSet(1, list1.ToArray)
			Dim list2 As New List(Of ResultRow2)
			If (rdr.NextResult) Then
				While (rdr.Read)
					list2.Add(New ResultRow2(rdr))
				End While
			End If
			results.InitResultSet(2, list2.ToArray)
			Dim list3 As New List(Of ResultRow3)
			If (rdr.NextResult) Then
				While (rdr.Read)
					list3.Add(New ResultRow3(rdr))
				End While
			End If
			results.InitResultSet(3, list3.ToArray)
			Dim list4 As New List(Of ResultRow4)
			If (rdr.NextResult) Then
				While (rdr.Read)
					list4.Add(New ResultRow4(rdr))
				End While
			End If
			results.InitResultSet(4, list4.ToArray)
			Dim list5 As New List(Of ResultRow5)
			If (rdr.NextResult) Then
				While (rdr.Read)
					list5.Add(New ResultRow5(rdr))
				End While
			End If
			results.InitResultSet(5, list5.ToArray)
			Dim list6 As New List(Of ResultRow6)
			If (rdr.NextResult) Then
				While (rdr.Read)
					list6.Add(New ResultRow6(rdr))
				End While
			End If
			results.InitResultSet(6, list6.ToArray)
			Dim list7 As New List(Of ResultRow7)
			If (rdr.NextResult) Then
				While (rdr.Read)
					list7.Add(New ResultRow7(rdr))
				End While
			End If
			results.InitResultSet(7, list7.ToArray)
			Dim list8 As New List(Of ResultRow8)
			If (rdr.NextResult) Then
				While (rdr.Read)
					list8.Add(New ResultRow8(rdr))
				End While
			End If
			results.InitResultSet(8, list8.ToArray)

		Catch ex As Exception
			' Rethrows without changing the stack trace. The Finally still closes the reader, but
			' comm.Dispose below is skipped on failure.
			Throw
		Finally
			rdr.Close()
		End Try

		' Initialize the return value.
		Dim objReturnValue = comm.Parameters(0).Value
		' Return and output values are filled in only after the reader is closed, which is why
		' this comes after the Finally. A DBNull return code is reported as 0.
		If Not IsDBNull(objReturnValue) Then
			iReturnValue = CInt(objReturnValue)
		Else
			iReturnValue = 0
		End If
	
		' Disposing the command leaves the connection alone; the connection belongs to the caller.
		comm.Dispose()
		Return results
	End Function

	Public Function ExecuteSP( _
				ByVal sConnString As String, _
				ByVal iea7AcademicYearID As Integer, _
				ByVal iea7SessionID As Integer, _
				ByVal iea7TermID As Integer, _
				ByVal dateChanged As DateTime, _
				ByVal includeBio As Byte, _
				ByVal srelationshipTypes As String, _
				ByVal scontactTypes As String, _
				ByVal irecStart As Integer, _
				ByVal irecEnd As Integer, _
				ByVal displayDate As DateTime, _
				ByVal saddressTypes As String, _
				Optional ByRef iReturnValue As Integer = 0) _
			As SPResultCollection
		Dim conn As New SqlConnection(sConnString)
		' Opened here because the connection overload expects an open connection. All rows are
		' copied into arrays before the Finally closes it, so the returned collection does not
		' depend on it.
		conn.Open()
		Try
			' iReturnValue is passed on ByRef, so the inner call's assignment reaches this caller.
			Return ExecuteSP(conn, iea7AcademicYearID, iea7SessionID, iea7TermID, dateChanged, includeBio, srelationshipTypes, scontactTypes, irecStart, irecEnd, displayDate, saddressTypes, iReturnValue)
		Finally
			conn.Close()
		End Try
	End Function


	Public Function ExecuteDataSet( _
				ByVal conn As System.Data.SqlClient.SqlConnection, _
				ByVal iea7AcademicYearID As Integer, _
				ByVal iea7SessionID As Integer, _
				ByVal iea7TermID As Integer, _
				ByVal dateChanged As DateTime, _
				ByVal includeBio As Byte, _
				ByVal srelationshipTypes As String, _
				ByVal scontactTypes As String, _
				ByVal irecStart As Integer, _
				ByVal irecEnd As Integer, _
				ByVal displayDate As DateTime, _
				ByVal saddressTypes As String, _
				Optional ByRef iReturnValue As Integer = 0 _
			) As DataSet
		Dim comm As SqlCommand = CreateSQLCommand(conn, iea7AcademicYearID, iea7SessionID, iea7TermID, dateChanged, includeBio, srelationshipTypes, scontactTypes, irecStart, irecEnd, displayDate, saddressTypes)

		Dim adapter As SqlDataAdapter = Nothing
		Dim result As New DataSet
		' Fill opens the connection itself if it is closed and closes it again afterward; a
		' connection that is already open is left open.
		adapter = New SqlDataAdapter()
		adapter.SelectCommand = comm
		Try
			' Fill adds one DataTable per result set, named Table, Table1, Table2 and so on, with
			' no mapping to the row classes.
			adapter.Fill(result)
		Catch ex As Exception
			Throw
		Finally
			adapter.Dispose()
		End Try

		' Initialize the return value.
		Dim objReturnValue = comm.Parameters(0).Value
		' Read after Fill has closed its internal reader, so the return parameter holds its value
		' by now; DBNull becomes 0.
		If Not IsDBNull(objReturnValue) Then
			iReturnValue = CInt(objReturnValue)
		Else
			iReturnValue = 0
		End If
	
		comm.Dispose()
		Return result
	End Function

	Public Function ExecuteDataSet( _
				ByVal sConnString As String, _
				ByVal iea7AcademicYearID As Integer, _
				ByVal iea7SessionID As Integer, _
				ByVal iea7TermID As Integer, _
				ByVal dateChanged As DateTime, _
				ByVal includeBio As Byte, _
				ByVal srelationshipTypes As String, _
				ByVal scontactTypes As String, _
				ByVal irecStart As Integer, _
				ByVal irecEnd As Integer, _
				ByVal displayDate As DateTime, _
				ByVal saddressTypes As String, _
				Optional ByRef iReturnValue As Integer = 0 _
			) As DataSet
		Dim conn As New SqlConnection(sConnString)
		' Opening first means Fill leaves the connection open, and the Finally closes it after the
		' return code has been read.
		conn.Open()
		Try
			Return ExecuteDataSet(conn, iea7AcademicYearID, iea7SessionID, iea7TermID, dateChanged, includeBio, srelationshipTypes, scontactTypes, irecStart, irecEnd, displayDate, saddressTypes, iReturnValue)
		Finally
			conn.Close()
		End Try
	End Function

End Module
End Namespace
