' Builds gift queries through the query objects on REContext, turns each into SQL text with
' GetSql, runs that SQL on a SqlConnection from the same context and maps the rows into mobile
' DTOs. Each public method follows the same order: check that a context exists and that the user
' may view gifts, set up select, filter and sort fields, take the SQL inside a Using block so the
' query object is disposed first, then open the connection and read. GetRecentGifts edits the
' generated SELECT to add leading columns, which sets its reader indexes. Both list methods cap
' their output at MaxNumberOfRecords.
Imports Eltelix.Mobile.Adapter.Common
Imports Eltelix.Mobile.Common
Imports Eltelix.Mobile.DTO
Imports Eltelix.PIA.RE7.REQUEX
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.RELibB
Imports System.Data.SqlClient

Friend NotInheritable Class GiftRequest
    Inherits RequestBase

    Public Sub New(ByVal credentials As UserCredentials)
        MyBase.New(credentials)
    End Sub

    ''' <summary>
    ''' Throws on a negative constituentId or limit. Returns an empty list, not an error, when there
    ''' is no context or the user cannot view gifts.
    ''' </summary>
    Public Function GetRecentGifts(ByVal constituentId As Integer, ByVal numberOfMonths As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As List(Of RecentGift)
        If constituentId < 0 Then
            Throw New ArgumentException("Invalid ConstituentID argument: " & Convert.ToString(constituentId))
        End If
        If limit < 0 Then
            Throw New ArgumentException("Invalid Limit argument: " & limit.ToString())
        End If
        ' A limit of 0 or one above the cap becomes MaxNumberOfRecords. For example, 0 gives the
        ' cap and 5 stays 5.
        If (limit = 0) Or (limit > MaxNumberOfRecords) Then
            limit = MaxNumberOfRecords
        End If

        Dim gifts As List(Of RecentGift) = New List(Of RecentGift)()

        If (REContext IsNot Nothing) AndAlso REContext.Security.CanViewGifts Then
            Dim sql As String = String.Empty

            'This query is going to have a SoftCredit option set.
            Using query As New QueryObjects(REContext,  _
                bbQueryTypes.bbQTConstGift)
                ' These soft credit settings hold for the favorites and single-constituent
                ' branches. The all-constituents branch below replaces them.
                query.QueryHeader.SoftCreditTo = SoftCreditOptions.bbscoThisConstituent   'recipient versus donor
                query.QueryHeader.SoftCreditBothDistribution = SoftCreditDistributions.bbscdGiveFullAmount
                Dim selectFields As CSelectFields = query.SqlStmt.SelectFields
                With selectFields
                    .add(GiftQueryFields.RecordID)     'gift donor ID
                    .add(GiftQueryFields.ConstituentName)      'constituent name
                    .add(GiftQueryFields.AcknowledgeDate)      'acknowledge date
                    .add(GiftQueryFields.Acknowledge)      'acknowledge
                    .add(GiftQueryFields.AmountToCredit)      'amount
                    .add(GiftQueryFields.[Date])       'date
                    .add(GiftQueryFields.Reference)       'reference
                    .add(GiftQueryFields.Type)       'gift type
                    .add(GiftQueryFields.AppealList)     'appeal
                    .add(GiftQueryFields.CampaignList)     'campaign
                    .add(GiftQueryFields.FundList)     'fund
                    .add(GiftQueryFields.PledgeBalance)    'balance
                    .add(GiftQueryFields.KeyIndicator)      'key indicator
                End With
                ' The field collection is released once the fields are added. Later steps reach
                ' the filters and sorts again through query.SqlStmt, not through this variable.
                ReleaseComObject(selectFields)

                'apply favorites filter only if set to true
                If favoritesOnly = True Then
                    ' Favorites take priority, so constituentId and numberOfMonths are ignored
                    ' whenever favoritesOnly is True.
                    query.SqlStmt.FilterFields.add(GiftQueryFields.IsFavorite, bbSQLOperators.bbSQLOprEQUALTO, ESQLCompare.cWithQuotes, False, False, -1)
                Else
                    If constituentId > 0 Then
                        query.SqlStmt.FilterFields.add(GiftQueryFields.RecordID, bbSQLOperators.bbSQLOprEQUALTO, ESQLCompare.cWithQuotes, False, False, constituentId)
                        ' The date window is counted back from now. For example, 3 keeps gifts on
                        ' or after today minus three months. Zero or a negative value adds no date
                        ' filter.
                        If numberOfMonths > 0 Then
                            query.SqlStmt.FilterFields.add(GiftQueryFields.[Date], bbSQLOperators.bbSQLOprGTEQTO, ESQLCompare.cWithQuotes, False, False, System.DateTime.Now.AddMonths(-numberOfMonths))
                        End If

                    Else
                        ' With constituentId 0, every constituent's gifts from the last month are
                        ' taken, and soft credit goes to the soft credit constituents with the
                        ' full amount to each recipient.
                        query.SqlStmt.FilterFields.add(GiftQueryFields.[Date], bbSQLOperators.bbSQLOprGTEQTO, ESQLCompare.cWithQuotes, False, False, System.DateTime.Now.AddMonths(-1))
                        query.QueryHeader.SoftCreditTo = SoftCreditOptions.bbscoSoftCreditConstituents   'recipient versus donor
                        query.QueryHeader.SoftCreditRecipientDistribution = SoftCreditDistributions.bbscdGiveFullAmount
                    End If
                End If

                query.SqlStmt.SortFields.add(GiftQueryFields.[Date], bbSQLSortOrders.bbSQLSortDSC)

                sql = query.GetSql()

                ' Puts three columns in front of the configured fields: GIFT.CONSTIT_ID at 0, that
                ' constituent's name at 1 and pledge amount paid at 2. A zero amount skips the
                ' function and gives 0. The configured fields then run from index 3 (RecordID)
                ' through 15 (KeyIndicator), so any change here or in the select list shifts every
                ' reader index below.
                sql = sql.Replace("SELECT ", "SELECT GIFT.CONSTIT_ID, " & query.GetConstitNameSql("GIFT.CONSTIT_ID") & ", case when GIFT.AMOUNT = 0 then 0 else dbo.Gift_GetPledgePaid(GIFT.ID,GIFT.AMOUNT,0) end, ")
            End Using

            Using sqlConnection As SqlConnection = REContext.GetDatabaseConnection()
                PopulateListFromSql(sqlConnection, sql, gifts, limit, _
                    Function(reader As SqlDataReader) As RecentGift
                        Dim hardCreditName As String = Nothing
                        ' Value throws if column 3 or column 0 is null, so every row must carry
                        ' both IDs.
                        Dim nDonorConstituentId As Integer = ConvertDatabaseValue(Of Integer?)(reader.GetValue(3)).Value 'gift donor cid
                        Dim nConstituentId As Integer = ConvertDatabaseValue(Of Integer?)(reader.GetValue(0)).Value   'gift cid
                        Dim giftType As String = ConvertDatabaseValue(Of String)(reader.GetValue(10))

                        'deal with soft credit attribution - if soft credit gift, add "- soft credit" to right end of donation category text
                        If Not nConstituentId = nDonorConstituentId Then
                            giftType = giftType & " - Soft credit"
                            hardCreditName = ConvertDatabaseValue(Of String)(reader.GetValue(1)) 'this is primary donor name
                        End If

                        Dim keyIndicator As bbKeyIndicator = _
                            GetKeyIndicator(ConvertDatabaseValue(Of String)(reader.GetValue(15)))   'key indicator

                        Dim gift As New RecentGift()
                        With gift
                            .ConstituentID = nDonorConstituentId
                            ' Only one of IndividualID and OrganizationID is filled, chosen by the
                            ' key indicator. If the indicator is neither value, both stay null.
                            .IndividualID = If(keyIndicator = bbKeyIndicator.bbKeyIndivid, nDonorConstituentId, CType(Nothing, Integer?))
                            .OrganizationID = If(keyIndicator = bbKeyIndicator.bbKeyOrgID, nDonorConstituentId, CType(Nothing, Integer?))
                            .ConstituentName = ConvertDatabaseValue(Of String)(reader.GetValue(4))

                            .HardCreditName = hardCreditName

                            .AcknowledgeDate = ConvertDatabaseValue(Of Date)(reader.GetValue(5))
                            .Acknowledge = ConvertDatabaseValue(Of String)(reader.GetValue(6))
                            .Amount = ConvertDatabaseValue(Of Single?)(reader.GetValue(7))
                            .Date = ConvertDatabaseValue(Of Date)(reader.GetValue(8))
                            .Reference = ConvertDatabaseValue(Of String)(reader.GetValue(9))
                            .Type = giftType
                            .Appeal = ConvertDatabaseValue(Of String)(reader.GetValue(11))
                            .Campaign = ConvertDatabaseValue(Of String)(reader.GetValue(12))
                            .Fund = ConvertDatabaseValue(Of String)(reader.GetValue(13))
                        End With

                        ' Looks up the raw type from column 10, not giftType, because the " - Soft
                        ' credit" suffix would stop a soft-credited pledge from matching the code
                        ' table entry.
                        If CodeTablesServer.StaticGetItemID(EStaticTableNumbers.bbCFGiftGiftType, ConvertDatabaseValue(Of String)(reader.GetValue(10))) =
                            bbSTDGiftGiftTypes.bbSTDGFTypPLEDGE Then
                            gift.Balance = ConvertDatabaseValue(Of Single?)(reader.GetValue(14)) 'balance
                            Dim amountPaid As Single? = ConvertDatabaseValue(Of Single?)(reader.GetValue(2))                    'pledge amount paid
                            If amountPaid.HasValue AndAlso amountPaid > 0 Then
                                gift.AmountPaid = amountPaid
                            Else
                                ' A missing or non-positive amount paid leaves AmountPaid unset
                                ' but counts as 0 in the write-off sum below.
                                amountPaid = 0
                            End If

                            ' Written off is amount minus balance minus amount paid. For example,
                            ' 100 - 30 - 50 = 20. A null Amount or Balance makes the result null,
                            ' so no write-off is set.
                            Dim amountWrittenOff As Single? = gift.Amount - gift.Balance - amountPaid
                            If amountWrittenOff.HasValue AndAlso amountWrittenOff > 0 Then
                                gift.AmountWrittenOff = amountWrittenOff
                            End If
                        End If

                        Return gift
                    End Function)
                ' Disposing the connection at the end of the Using would also close it. The
                ' explicit Close only makes the order visible.
                sqlConnection.Close()
            End Using
        End If

        Return gifts
    End Function

    ''' <summary>
    ''' Sums gift amounts dated this year across every constituent the query covers, limited to the
    ''' payment types listed. Returns 0 without a context, without gift permission or when no row
    ''' comes back.
    ''' </summary>
    Public Function GetYtdGiving() As Double
        Dim lifeTimeTotal As Double = 0.0F
        If (REContext IsNot Nothing) AndAlso REContext.Security.CanViewGifts Then
            Dim sql As String = String.Empty
            Using query As New QueryObjects(REContext,  _
              bbQueryTypes.bbQTConstGift)
                query.SqlStmt.SelectFields.add(GiftQueryFields.Amount).Aggregate = bbqAGGREGATES.bbqSUM
                ' The filter value is the relative date type for this year, not a literal date, so
                ' the range is resolved when the query is built.
                query.SqlStmt.FilterFields.add(GiftQueryFields.[Date], bbSQLOperators.bbSQLOprEQUALTO, ESQLCompare.cWithQuotes, False, False, EBBDateTypes.bbDTThisYear)
                ' Only these ten payment types are summed. Gift types outside the list add nothing
                ' to the total.
                query.SqlStmt.FilterFields.add(GiftQueryFields.Type, bbSQLOperators.bbSQLOprLIKE, ESQLCompare.cWithQuotes, False, False, EST_GiftTypes.gtPayCash, EST_GiftTypes.gtPayGiftInKind, EST_GiftTypes.gtPayOther, EST_GiftTypes.gtPayStockPropertySold, EST_GiftTypes.gtPayStockProperty, EST_GiftTypes.gtMGPayCash, EST_GiftTypes.gtMGPayGiftInKind, EST_GiftTypes.gtMGPayOther, EST_GiftTypes.gtMGPayStockPropertySold, EST_GiftTypes.gtMGPayStockProperty)
                sql = query.GetSql()
            End Using
            Using connection As SqlConnection = REContext.GetDatabaseConnection()
                Using command As SqlCommand = connection.CreateCommand()
                    command.CommandText = sql
                    Using reader As SqlDataReader = command.ExecuteReader()
                        ' The SUM gives a single row. Only its first column is read.
                        If reader.Read() Then
                            lifeTimeTotal = ConvertDatabaseValue(Of Double)(reader.GetValue(0))
                        End If
                    End Using
                End Using
            End Using
        End If
        Return lifeTimeTotal
    End Function

    ''' <summary>
    ''' Lifetime giving and gift count per constituent: the constituent filter of GetRecentGifts and
    ''' the payment types GetYtdGiving sums, at most limit constituents in the order read.
    ''' </summary>
    Public Function GetGivingSummary(ByVal constituentId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As List(Of GivingSummary)
        ' Unlike GetRecentGifts, a zero or negative limit becomes the cap instead of throwing, and
        ' a constituentId of 0 or below means no constituent filter.
        If limit <= 0 OrElse limit > MaxNumberOfRecords Then limit = MaxNumberOfRecords
        Dim summaries As New List(Of GivingSummary)()
        If (REContext IsNot Nothing) AndAlso REContext.Security.CanViewGifts Then
            Dim sql As String
            Using query As New QueryObjects(REContext, bbQueryTypes.bbQTConstGift)
                query.SqlStmt.SelectFields.add(GiftQueryFields.RecordID, "", "")
                query.SqlStmt.SelectFields.add(GiftQueryFields.Amount, "", "")
                ' No date filter is added, so totals cover all dates. Favorites again take
                ' priority over constituentId.
                If favoritesOnly Then
                    query.SqlStmt.FilterFields.add(GiftQueryFields.IsFavorite, bbSQLOperators.bbSQLOprEQUALTO, ESQLCompare.cWithQuotes, False, False, -1)
                ElseIf constituentId > 0 Then
                    query.SqlStmt.FilterFields.add(GiftQueryFields.RecordID, bbSQLOperators.bbSQLOprEQUALTO, ESQLCompare.cWithQuotes, False, False, constituentId)
                End If
                query.SqlStmt.FilterFields.add(GiftQueryFields.Type, bbSQLOperators.bbSQLOprLIKE, ESQLCompare.cWithQuotes, False, False, EST_GiftTypes.gtPayCash, EST_GiftTypes.gtPayGiftInKind, EST_GiftTypes.gtPayOther, EST_GiftTypes.gtPayStockPropertySold, EST_GiftTypes.gtPayStockProperty, EST_GiftTypes.gtMGPayCash, EST_GiftTypes.gtMGPayGiftInKind, EST_GiftTypes.gtMGPayOther, EST_GiftTypes.gtMGPayStockPropertySold, EST_GiftTypes.gtMGPayStockProperty)
                sql = query.GetSql()
            End Using
            Dim byConstituent As New Dictionary(Of Integer, GivingSummary)
            Using connection As SqlConnection = REContext.GetDatabaseConnection()
                Using command As SqlCommand = connection.CreateCommand()
                    command.CommandText = sql
                    Using reader As SqlDataReader = command.ExecuteReader()
                        While reader.Read()
                            ' Column 0 is RecordID and column 1 is Amount. No columns are added in
                            ' front here, so the indexes follow the select order directly.
                            Dim id As Integer = ConvertDatabaseValue(Of Integer)(reader.GetValue(0))
                            Dim summary As GivingSummary = Nothing
                            If Not byConstituent.TryGetValue(id, summary) Then
                                ' The limit counts distinct constituents, not rows. With limit 2
                                ' and rows for IDs 5, 8, 5, 9, 8, constituents 5 and 8 are kept
                                ' with all their rows, and 9 is skipped. The rows are not sorted,
                                ' so which constituents are kept depends on the order the database
                                ' returns them.
                                If byConstituent.Count >= limit Then Continue While
                                summary = New GivingSummary() With {.ConstituentID = id, .LifetimeGiving = 0, .GiftCount = 0}
                                byConstituent.Add(id, summary)
                                ' The same object sits in the dictionary and in the list, so
                                ' totals added through the lookup show up in the list, which keeps
                                ' first-seen order.
                                summaries.Add(summary)
                            End If
                            summary.LifetimeGiving += ConvertDatabaseValue(Of Single)(reader.GetValue(1))
                            ' GiftCount counts each row read for the constituent, and
                            ' LifetimeGiving adds that row's amount.
                            summary.GiftCount += 1
                        End While
                    End Using
                End Using
            End Using
        End If
        Return summaries
    End Function
End Class
