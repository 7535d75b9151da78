' Lists the open batches of one type by reading batch header rows through the request's database
' connection and mapping each row to a Batch. When the request has no context, the method returns
' an empty list without touching the database.
Imports System.Data
Imports System.Data.SqlClient
Imports Eltelix.WebServices.DTO.RE
Imports Eltelix.PIA.RE7.BBREAPI

Friend NotInheritable Class BatchRequest
	Inherits RequestBase

	Sub New(credentials As ContextCredentials)
		MyBase.New(credentials)
	End Sub

	Public Function GetOpenBatches(type As EST_BatchType) As List(Of Batch)
		Dim batches As New List(Of Batch)
		If (REContext IsNot Nothing) Then

			Using dbConnection = REContext.GetDatabaseConnection()
				Using cmd = dbConnection.CreateCommand()
					cmd.CommandType = CommandType.Text
					cmd.CommandText = OpenBatchSql
					cmd.Parameters.AddWithValue("@BATCHTYPE", type)

					' PopulateListFromSql caps the result at MaxNumberOfRecords. The lambda reads
					' columns by position, so its order must match the select list in
					' OpenBatchSql.
					PopulateListFromSql(dbConnection, cmd, batches, MaxNumberOfRecords, Function(reader)

																						   Return New Batch With {
                                                                  .ID = ConvertDatabaseValue(Of Integer?)(reader.GetValue(0)),
                                                                  .Number = ConvertDatabaseValue(Of String)(reader.GetValue(1)),
                                                                  .Description = ConvertDatabaseValue(Of String)(reader.GetValue(2))
                                                               }

																					   End Function
						)


				End Using
			End Using
		End If

		Return batches
	End Function


	''' <summary>
	''' Keeps batches that are not deleted, not recurring, public (flag -1), never posted, of the
	''' requested type and not used for recurring, newest first.
	''' </summary>
	Private ReadOnly OpenBatchSql As String =
		"select BATCHID " &
		", BATCHNUMBER " &
		", DESCRIPTION " &
		"from dbo.BATCHHEADER " &
		"where (DELETED = 0) " &
		"and (RECURRING = 0) " &
		"and (PublicFlag = - 1) " &
		"and (coalesce(TIMESPOSTED, 0) = 0) " &
		"and (BatchType = @BATCHTYPE) " &
		"and (USEDFORRECURRING = 0) " &
		"order by DATEADDED desc"

End Class
