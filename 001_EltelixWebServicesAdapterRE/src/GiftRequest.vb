' Builds gift queries through a QueryObjects instance on the request's REContext, turns each into
' SQL text, and runs that text on a connection from the same context to produce a list of recent
' gifts, per-constituent giving totals and a year-to-date sum. Each public method returns an empty
' list or 0 unless REContext exists and its security allows viewing gifts. The SQL string is taken
' before the query object is disposed, and only then is the connection opened. Where both are
' passed, favoritesOnly takes precedence over constituentId.
Imports System.Collections.Generic
Imports System.Data
Imports System.Data.SqlClient
Imports Eltelix.WebServices.DTO
Imports Eltelix.WebServices.DTO.RE
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.REQUEX

Friend NotInheritable Class GiftRequest
	Inherits RequestBase

	Public Sub New(ByVal credentials As ContextCredentials)
		MyBase.New(credentials)
	End Sub

	''' <summary>
	''' Validates arguments, picks a single filter, and hands each reader row to PopulateListFromSql
	''' through a lambda that maps it to a Gift.
	''' </summary>
	Public Function GetRecentGifts(ByVal constituentId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As List(Of Gift)
		If constituentId < 0 Then
			Throw New ArgumentException("Invalid ConstituentID argument: " & Convert.ToString(constituentId))
		End If
		If limit < 0 Then
			Throw New ArgumentException("Invalid Limit argument: " & limit.ToString())
		End If
		' Limit 0 or any value above MaxNumberOfRecords becomes MaxNumberOfRecords, so 0 means as
		' many as allowed.
		If limit = 0 Or limit > MaxNumberOfRecords Then
			limit = MaxNumberOfRecords
		End If
		Dim recentGifts As New List(Of Gift)()

		If Me.REContext IsNot Nothing Then
			If Me.REContext.Security.CanViewGifts Then
				Dim sql As String = String.Empty
				Using query As New QueryObjects(REContext, bbQueryTypes.bbQTPledge)
					Dim selectFields As CSelectFields = query.SqlStmt.SelectFields
					' The trailing numbers are the reader column indexes used in the lambda below,
					' so inserting or reordering a field shifts every GetValue index after it.
					selectFields.add(69540, "", "")          '	0
					selectFields.add(4572, "", "")           '	1
					selectFields.add(3164, "", "")           '	2
					selectFields.add(3163, "", "")           '	3
					selectFields.add(649, "", "")            '	4
					selectFields.add(536, "", "")            '	5
					selectFields.add(559, "", "")            '	6
					selectFields.add(639, "", "")            '	7
					selectFields.add(89484, "", "")          '	8
					selectFields.add(89485, "", "")          '	9
					selectFields.add(89483, "", "")          '	10
					selectFields.add(102589, "", "")         '	11
					selectFields.add(4542, "", "")           '	12
					' Later steps reach the statement through query.SqlStmt again instead of
					' through this released reference.
					ReleaseComObject(selectFields)

					' With favoritesOnly True and constituentId 42, only the favorites filter is
					' added and 42 is ignored.
					If favoritesOnly Then
						query.SqlStmt.FilterFields.add(130952, bbSQLOperators.SQL_OP_EQUAL, ESQLCompare.SQL_NONE, False, False, -1)
					ElseIf constituentId > 0 Then
						query.SqlStmt.FilterFields.add(69540, bbSQLOperators.SQL_OP_EQUAL, ESQLCompare.SQL_NONE, False, False, constituentId)
					Else
						'Without favoritesOnly and without a ConstituentID we fetch recent gifts for all constituents. So just
						'get the most recent gifts for the last 30 days which should be more than enough
						query.SqlStmt.FilterFields.add(536, bbSQLOperators.OP_GREATER_THAN, ESQLCompare.SQL_NONE, False, False, DateTime.Now.AddMonths(-1))
					End If
					' Orders by the field selected as column 5, which the lambda reads into Date.
					query.SqlStmt.SortFields.add(536, 2, 0)
					sql = query.GetSql()
				End Using
				Using connection As SqlConnection = REContext.GetDatabaseConnection()
					' The lambda runs once per row and only builds the Gift; limit is passed
					' through unchanged.
					PopulateListFromSql(connection, sql, recentGifts, limit, Function(reader)
																				 Dim id As Integer = 0
																				 'Only see an ID if it's the individual part of the joined constituent name
																				 If ConvertDatabaseValue(Of String)(reader.GetValue(12)).Substring(0, 1) = "I" Then
																					 id = ConvertDatabaseValue(Of Integer?)(reader.GetValue(0)).Value
																				 End If
																				 Return New Gift() With { _
																					.ConstituentID = id, _
																					.ConstituentName = ConvertDatabaseValue(Of String)(reader.GetValue(1)), _
																					.AcknowledgeDate = ConvertDatabaseValue(Of DateTime)(reader.GetValue(2)), _
																					.Acknowledge = ConvertDatabaseValue(Of String)(reader.GetValue(3)), _
																					.Amount = ConvertDatabaseValue(Of Decimal?)(reader.GetValue(4)), _
																					.Date = ConvertDatabaseValue(Of DateTime)(reader.GetValue(5)), _
																					.Reference = ConvertDatabaseValue(Of String)(reader.GetValue(6)), _
																					.Type = ConvertDatabaseValue(Of String)(reader.GetValue(7)), _
																					.Appeal = ConvertDatabaseValue(Of String)(reader.GetValue(8)), _
																					.Campaign = ConvertDatabaseValue(Of String)(reader.GetValue(9)), _
																					.Fund = ConvertDatabaseValue(Of String)(reader.GetValue(10)), _
																					.Balance = ConvertDatabaseValue(Of Decimal?)(reader.GetValue(11)) _
																				}
																			 End Function)
					connection.Close()
				End Using
			End If
		End If
		' Empty when REContext is Nothing or gift viewing is not permitted.
		Return recentGifts
	End Function

	''' <summary>
	''' Lifetime giving per constituent: the constituent filter of GetRecentGifts and the gift types
	''' GetYtdGiving counts, summed per constituent in the order read, at most limit constituents.
	''' </summary>
	Public Function GetGivingSummary(ByVal constituentId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As List(Of GivingSummary)
		If constituentId < 0 Then
			Throw New ArgumentException("Invalid ConstituentID argument: " & Convert.ToString(constituentId))
		End If
		If limit < 0 Then
			Throw New ArgumentException("Invalid Limit argument: " & limit.ToString())
		End If
		If limit = 0 Or limit > MaxNumberOfRecords Then
			limit = MaxNumberOfRecords
		End If
		Dim summaries As New List(Of GivingSummary)()
		If Me.REContext IsNot Nothing AndAlso Me.REContext.Security.CanViewGifts Then
			Dim sql As String
			Using query As New QueryObjects(REContext, bbQueryTypes.bbQTPledge)
				' Column 0 is the grouping key and column 1 the amount to add, matching the reader
				' indexes below.
				query.SqlStmt.SelectFields.add(GiftQueryFields.RecordID, "", "")
				query.SqlStmt.SelectFields.add(GiftQueryFields.Amount, "", "")
				If favoritesOnly Then
					query.SqlStmt.FilterFields.add(GiftQueryFields.IsFavorite, bbSQLOperators.SQL_OP_EQUAL, ESQLCompare.SQL_NONE, False, False, -1)
				ElseIf constituentId > 0 Then
					query.SqlStmt.FilterFields.add(GiftQueryFields.RecordID, bbSQLOperators.SQL_OP_EQUAL, ESQLCompare.SQL_NONE, False, False, constituentId)
				End If
				' Same ten gift types that GetYtdGiving filters on, so both totals count the same
				' kinds of gift.
				query.SqlStmt.FilterFields.add(GiftQueryFields.Type, bbSQLOperators.SQL_OP_IN_LIST, ESQLCompare.SQL_NONE, _
					False, False, EST_GiftTypes.bbGTCash, EST_GiftTypes.bbGTMatchingGift, EST_GiftTypes.bbGTPledgePayment, EST_GiftTypes.bbGTPayrollDeduct, _
						EST_GiftTypes.bbGTGift, EST_GiftTypes.bbGTStock, EST_GiftTypes.bbGTCheck, EST_GiftTypes.bbGTSale, EST_GiftTypes.bbGTInKind, EST_GiftTypes.bbGTOnlinePayment)
				sql = query.GetSql()
			End Using
			' The dictionary finds an existing summary by ID, while the list keeps first-seen
			' order; both hold the same objects, so adding to a summary also updates the returned
			' entry.
			Dim byConstituent As New Dictionary(Of Integer, GivingSummary)
			Using connection As SqlConnection = REContext.GetDatabaseConnection()
				Using command As SqlCommand = connection.CreateCommand()
					command.CommandText = sql
					Using reader As SqlDataReader = command.ExecuteReader()
						While reader.Read()
							Dim id As Integer = ConvertDatabaseValue(Of Integer)(reader.GetValue(0))
							Dim summary As GivingSummary = Nothing
							If Not byConstituent.TryGetValue(id, summary) Then
								' Once limit distinct constituents exist, rows for new IDs are
								' skipped but rows for known IDs still add; with limit 2 and rows
								' for IDs 7, 9, 7, 4, IDs 7 and 9 get summaries, the second 7 row
								' adds to 7, and 4 is dropped.
								If byConstituent.Count >= limit Then Continue While
								summary = New GivingSummary() With {.ConstituentID = id, .LifetimeGiving = 0}
								byConstituent.Add(id, summary)
								summaries.Add(summary)
							End If
							summary.LifetimeGiving += ConvertDatabaseValue(Of Single)(reader.GetValue(1))
						End While
					End Using
				End Using
			End Using
		End If
		Return summaries
	End Function

	''' <summary>
	''' Sums, over the current calendar year, the same field GetRecentGifts reads into Amount,
	''' limited to the listed gift types.
	''' </summary>
	Public Function GetYtdGiving() As Double
		If (Me.REContext IsNot Nothing) Then
			If (Me.REContext.Security.CanViewGifts) Then
				Dim sql As String = String.Empty
				Using Query As New QueryObjects(Me.REContext, bbQueryTypes.bbQTPledge)
					' Setting the aggregate to a sum makes the query return one row holding the
					' total.
					Query.SqlStmt.SelectFields.add(649, "", "").Aggregate = bbqAGGREGATES.GRP_SUM
					' Restricts the field read into Date by GetRecentGifts to this calendar year.
					Query.SqlStmt.FilterFields.add(536, bbSQLOperators.SQL_OP_EQUAL, ESQLCompare.SQL_NONE, _
						False, False, EBBDateTypes.BBDATE_THIS_CLND_YEAR)
					Query.SqlStmt.FilterFields.add(639, bbSQLOperators.SQL_OP_IN_LIST, ESQLCompare.SQL_NONE, _
						False, False, EST_GiftTypes.bbGTCash, EST_GiftTypes.bbGTMatchingGift, EST_GiftTypes.bbGTPledgePayment, EST_GiftTypes.bbGTPayrollDeduct, _
							EST_GiftTypes.bbGTGift, EST_GiftTypes.bbGTStock, EST_GiftTypes.bbGTCheck, EST_GiftTypes.bbGTSale, EST_GiftTypes.bbGTInKind, EST_GiftTypes.bbGTOnlinePayment)
					sql = Query.GetSql()
				End Using
				Using connection As SqlConnection = REContext.GetDatabaseConnection()
					Using command As SqlCommand = connection.CreateCommand()
						command.CommandText = sql
						Using Reader As SqlDataReader = command.ExecuteReader()
							' Only the first row is read; with no row the method falls through to
							' the final return.
							If (Reader.Read()) Then
								Return ConvertDatabaseValue(Of Double)(Reader.GetValue(0))
							End If
						End Using
					End Using
				End Using
			End If
		End If
		' Nothing for a Double is 0, so this path yields 0.
		Return Nothing
	End Function

End Class
