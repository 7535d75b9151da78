' Runs the dbo.WebServClass stored procedure with a class-term id, a display date and an optional
' address-type list. It returns either up to four typed row arrays or a DataSet, plus the
' procedure's integer return code. Every path builds its command through the connection-based
' CreateSQLCommand. The string overloads open a connection, hand it to the connection overload and
' close it in Finally.
Option Explicit On

Imports System.Data.SqlClient
Imports Eltelix.WebServices.EE.SPWrap.WebServClasses

Namespace WebServClass

Public Module WrapperRoutines
	''' <summary>
	''' The new SqlConnection is not opened here, so the caller must open it through the returned
	''' command's Connection before executing.
	''' </summary>
	Public Function CreateSQLCommand(ByVal sConnString As String, ByVal iea7ClassTermID As Integer, ByVal displayDate As DateTime, ByVal saddressTypes As String) As SqlCommand
		Return CreateSQLCommand(New SqlConnection(sConnString), iea7ClassTermID, displayDate, saddressTypes)
	End Function

	Public Function CreateSQLCommand(ByVal conn As SqlConnection, ByVal iea7ClassTermID As Integer, ByVal displayDate As DateTime, ByVal saddressTypes As String) As SqlCommand
		Dim cmd As SqlCommand
		Dim param As SqlParameter

		cmd = conn.CreateCommand
		cmd.CommandType = CommandType.StoredProcedure
		cmd.CommandText = "dbo.WebServClass"

		' Added first so it sits at index 0. Both Execute routines read the return code as
		' Parameters(0), so putting another parameter ahead of it would make them read the wrong
		' value.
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
		param.ParameterName = "@displayDate"
		param.Direction = ParameterDirection.Input
		param.SqlDbType = SqlDbType.DateTime
		param.Value = displayDate
		cmd.Parameters.Add(param)

		param = cmd.CreateParameter
		param.ParameterName = "@addressTypes"
		param.Direction = ParameterDirection.Input
		param.SqlDbType = SqlDbType.VarChar
		param.Size = 200

		' Only Nothing is sent as SQL NULL; an empty string goes through as an empty VarChar.
		If Not IsNothing(saddressTypes) Then
			param.Value = saddressTypes
		Else
			param.Value = DBNull.Value
		End If
		cmd.Parameters.Add(param)
		Return cmd
	End Function

	Public Function ExecuteSP(ByVal conn As SqlConnection, ByVal iea7ClassTermID As Integer, ByVal displayDate As DateTime, ByVal saddressTypes As String, Optional ByRef iReturnValue As Integer = 0) As SPResultCollection
		Dim cmd As SqlCommand = CreateSQLCommand(conn, iea7ClassTermID, displayDate, saddressTypes)
		Dim oReturnValue As Object
		' ExecuteReader needs conn to be open already; this overload neither opens nor closes it.
		Dim rdr As SqlDataReader = cmd.ExecuteReader
		Dim oResults As New SPResultCollection
		Try

			Dim ResultSet As New List(Of ResultRow)
			While rdr.Read
				ResultSet.Add(New ResultRow(rdr))
			End While
			' Result sets are read strictly in order. Set 0 is always read, and each later set
			' only if NextResult finds one; otherwise an empty array is stored. For example, a
			' procedure returning two sets leaves slots 2 and 3 as zero-length arrays.
			oResults.InitResultSet(0, ResultSet.ToArray)

			Dim ResultSet1 As New List(Of ResultRow1)
			If rdr.NextResult Then
				While rdr.Read
					ResultSet1.Add(New ResultRow1(rdr))
				End While
			End If
			oResults.InitResultSet(1, ResultSet1.ToArray)

			Dim ResultSet2 As New List(Of ResultRow2)
			If rdr.NextResult Then
				While rdr.Read
					ResultSet2.Add(New ResultRow2(rdr))
				End While
			End If
			oResults.InitResultSet(2, ResultSet2.ToArray)

			Dim ResultSet3 As New List(Of ResultRow3)
			If rdr.NextResult Then
				While rdr.Read
					ResultSet3.Add(New ResultRow3(rdr))
				End While
			End If
			oResults.InitResultSet(3, ResultSet3.ToArray)

		Catch ex As Exception
			Throw
		Finally
			rdr.Close()
		End Try
		' The return value is readable only once the reader in Finally has been closed, which is
		' why this read comes after it. A NULL code maps to 0.
		oReturnValue = cmd.Parameters(0).Value
		If Not IsDBNull(oReturnValue) Then
			iReturnValue = CInt(oReturnValue)
		Else
			iReturnValue = 0
		End If
		cmd.Dispose()
		Return oResults
	End Function

	Public Function ExecuteSP(ByVal sConnString As String, ByVal iea7ClassTermID As Integer, ByVal displayDate As DateTime, ByVal saddressTypes As String, Optional ByRef iReturnValue As Integer = 0) As SPResultCollection
		Dim conn As New SqlConnection(sConnString)
		conn.Open()
		Try
			Return ExecuteSP(conn, iea7ClassTermID, displayDate, saddressTypes, iReturnValue)
		Finally
			conn.Close()
		End Try
	End Function

	''' <summary>
	''' Unlike ExecuteSP, conn may be open or closed here: Fill opens a closed connection and closes
	''' it again afterwards, and leaves an open one open.
	''' </summary>
	Public Function ExecuteDataSet(ByVal conn As SqlConnection, ByVal iea7ClassTermID As Integer, ByVal displayDate As DateTime, ByVal saddressTypes As String, Optional ByRef iReturnValue As Integer = 0) As DataSet
		Dim cmd As SqlCommand = CreateSQLCommand(conn, iea7ClassTermID, displayDate, saddressTypes)
		Dim oDataSet As New DataSet
		Dim oDataAdapter As New SqlDataAdapter

		Dim oReturnValue As Object

		oDataAdapter.SelectCommand = cmd
		Try
			oDataAdapter.Fill(oDataSet)
		Catch ex As Exception
			Throw
		Finally
			oDataAdapter.Dispose()
		End Try

		' Fill has closed its reader by now, so the return code is available.
		oReturnValue = cmd.Parameters(0).Value
		If Not IsDBNull(oReturnValue) Then
			iReturnValue = CInt(oReturnValue)
		Else
			iReturnValue = 0
		End If

		cmd.Dispose()
		Return oDataSet
	End Function

	Public Function ExecuteDataSet(ByVal sConnString As String, ByVal iea7ClassTermID As Integer, ByVal displayDate As DateTime, ByVal saddressTypes As String, Optional ByRef iReturnValue As Integer = 0) As DataSet
		Dim conn As New SqlConnection(sConnString)
		conn.Open()
		Try
			Return ExecuteDataSet(conn, iea7ClassTermID, displayDate, saddressTypes, iReturnValue)
		Finally
			conn.Close()
		End Try
	End Function
End Module

End Namespace
