Imports System.Data.SqlClient
Imports Eltelix.PIA.RE7
Imports Eltelix.WebServices.Common
Imports Eltelix.WebServices.Adapter.Common.Utility
Imports Eltelix.WebServices.Common.Logging
Imports Eltelix.WebServices.DTO


Namespace LO

    ''' <summary>
    ''' The class defined here accounts for issues LO Events has had with its handling of TeamRaiser registrations. It was previously possible
    ''' for a team raiser registration in LO to be set to deleted, but still be waiting in a batch. The batch in RE then only needs to be committed
    ''' in order to overwrite that deleted status. Because of that, the inbound batch will delete the corresponding TeamRaiser gift on verification,
    ''' causing the registration in RE to show a zero balance ($0.00) amount for the purchase detail records.
    ''' To reduce the likelihood of a situation where we need to write SQL scripts to fix this issue, this class will now run on a nightly basis
    ''' looking for deleted gifts and registrations that can then be sent to RE and prevent this problem from recurring. This is achieved using
    ''' the strategy developed before this process: Take the most recent version of a gift or registration and mark the rest as deleted.
    ''' </summary>
    Friend NotInheritable Class TransactionCleanup

#Region "private member variables"

        Private _reContext As REContext
        Private _credentials As UserCredentials

#End Region

#Region "Constructor"

        Public Sub New(ByVal context As REContext, ByVal credentials As UserCredentials)
            _reContext = context
            _credentials = credentials
        End Sub

#End Region

#Region "public methods"

        ''' <summary>
        ''' Runs the three steps in order: repair RecordIDs, mark duplicates deleted, then purge old
        ''' rows. An exception in any step skips the steps after it and is logged rather than
        ''' rethrown. The log entry uses database number 0 when the credentials carry none.
        ''' </summary>
        Public Sub DeleteDuplicateTeamRaiserGifts()
            Dim databaseNumber As Integer = 0
            If _credentials.DatabaseNumber.HasValue Then
                databaseNumber = _credentials.DatabaseNumber.Value
            End If

            Try
                EnsureRecordIDIsSetOnTransactions()
                DeleteDuplicateGiftsAndReg()
                PurgeDeletedTransactions()
            Catch ex As Exception
                Log.AddException(ex, databaseNumber, TraceEventType.Error)
            End Try
        End Sub

#End Region
#Region "private methods"

        ' In January of 2016, we noticed that sometimes website gift records were not
        ' getting recognized during sync, triggering an error where we attempt to create
        ' a new constituent. This method attempts to fix this issue server-by-server 
        ' by linking them in rare circumstances where recordID becomes invalid. If an entry 
        ' exists in the LuminateTransaction table with an invalid recordID an attempt
        ' by sync to find that table by recordID will fail, and lead us to attempt to
        ' create a constituent which already (only in the specific circumstances the SQL update here
        ' happens, not necessarily generally) already exists.
        Private Sub EnsureRecordIDIsSetOnTransactions()

            ' Only pending, undeleted rows that carry a LuminateID are touched. Their RecordID is
            ' replaced when it is 0 or names no row in RECORDS, taking the record linked to the
            ' same LuminateID.
            Dim sqlQuery As String = " update LT " & _
            " set LT.RecordID = LR.RecordID " & _
            " from LuminateTransaction LT (nolock) " & _
            " inner join LuminateRecord LR (nolock) " & _
            " on LR.LuminateID = LT.LuminateID " & _
            " where LT.ProcessedDate is null " & _
                " and LT.IsDeleted = 0 " & _
                " and LT.LuminateID is not null " & _
                " and (LT.RecordID = 0 or not exists (select ID from RECORDS where ID = LT.RecordID))"

            ' This goes through the session object rather than a pooled connection. When that
            ' object is absent, the update is silently skipped.
            RunNonQuerySQL(sqlQuery)
        End Sub

        Private Sub DeleteDuplicateGiftsAndReg()
            Dim giftIdCategoryId As Integer = GetLuminateAttributeTypeID("Luminate Online Gift ID")
            ' Every query handed to MarkAsDeleted must begin with "Select id ", or it throws. This
            ' gift prefix ends in "and " so each case clause below can be appended to it.
            Dim giftSelect As String = "Select id from luminatetransaction (nolock) WHERE LuminateGiftID IS NOT NULL " & _
                                " AND ProcessedDate IS NULL " & _
                                " AND IsDeleted = 0 " & _
                                " AND TransactionType IN ('" & "9DC7AD6E-BDAD-4704-A719-4610D665B33A" & "','" & "F15C00B4-E4AA-45cb-BF13-BF3B58D340F1" & "') and "

            ' A pending gift whose Luminate gift ID is already stored as a gift attribute of this
            ' type has been committed, so its row is redundant.
            Dim whereClauseCase1 = " /****** Case #1, where the gift has already been committed   *********/" & _
                                    " EXISTS " & _
                            " (SELECT TOP 1 ATTRIBUTESID " & _
                            " FROM dbo.GiftAttributes (nolock) " & _
                            " WHERE GiftAttributes.ATTRIBUTETYPESID = " & giftIdCategoryId & _
                                                " AND [TEXT] = LuminateTransaction.LuminateGiftID)"

            Const giftBatchDataId As Integer = 723

            Dim whereClauseCase2 = " /****** Case #2, where the gift has been put in a batch but not committed *********/" & _
                                    " EXISTS " & _
                                    "(SELECT TOP 1 BatchData.BatchDataID FROM dbo.BATCHHEADER (nolock) " & _
                                    " INNER JOIN DBO.BATCHFIELD (nolock)" & _
                                    " ON BATCHFIELD.BATCHHEADERID = BATCHHEADER.BATCHID " & _
                                    " INNER JOIN DBO.BATCHDATA (nolock) " & _
                                    " ON BATCHDATA.BATCHHEADERID = BATCHHEADER.BATCHID " & _
                                    " AND BATCHDATA.COL = BATCHFIELD.SEQUENCE " & _
                                    " WHERE BATCHHEADER.DELETED = 0 " & _
                                            " AND BATCHFIELD.METAOBJECTID = " & giftBatchDataId & _
                                            " AND BATCHDATA.OBJECTID = " & giftIdCategoryId & _
                                            " AND BATCHDATA.DATA = LUMINATETRANSACTION.LUMINATEGIFTID) "

            ' Keeps only the highest ID per LuminateGiftID among pending, undeleted gift and registration rows. For IDs
            ' 5, 9 and 12 sharing one gift ID, rows 5 and 9 are marked deleted.
            Dim whereClauseCase3 = " /****** Case #3, where the gift has a duplicate pending in the luminatetransaction table (ie, isn't the top most recent version)  *********/" & _
                                    " LUMINATETRANSACTION.ID <> " & _
                            " (SELECT TOP 1 LT1.ID " & _
                                                        " FROM DBO.LUMINATETRANSACTION LT1 (nolock) " & _
                                                            " WHERE LT1.PROCESSEDDATE IS NULL " & _
                                                              " AND LT1.ISDELETED = 0 " & _
                                                              " AND LT1.LUMINATEGIFTID = LUMINATETRANSACTION.LUMINATEGIFTID " & _
                                                              " AND LT1.TransactionType IN ('" & "9DC7AD6E-BDAD-4704-A719-4610D665B33A" & "','" & "F15C00B4-E4AA-45cb-BF13-BF3B58D340F1" & "') " & _
                                                              " ORDER BY LT1.ID DESC)"


            ' Pending registrations whose registration ID is already stored as a participant
            ' attribute are redundant. Free registrations are caught here because this query keys
            ' on the registration ID, not the gift ID.
            Dim regSelect As String = "Select id" & _
                " from luminatetransaction (nolock) " & _
                " where" & vbTab & vbTab & "processeddate is null" & _
                "       and isdeleted=0" & _
                "       and transactiontype='" & "F15C00B4-E4AA-45cb-BF13-BF3B58D340F1" & "'" & _
                "       and luminateRegistrationID IS NOT NULL /** free registrations don't have a luminateGiftId **/" & _
                "       and luminateRegistrationID in (" & _
                "           select text from ParticipantAttributes (nolock) join attributetypes" & _
                "               on AttributeTypes.ATTRIBUTETYPESID=ParticipantAttributes.ATTRIBUTETYPESID " & _
                "               and DESCRIPTION='" & Data.TeamRaiserRegistrationTransaction.RegistrationIDCategory & "'" & _
                "       )"

            ' This is a complete query rather than a clause. It applies the same newest-ID rule as
            ' case 3, keyed on LuminateRegistrationID.
            Dim whereRegClauseCase2 = "Select id from luminatetransaction (nolock) " & _
                        "        WHERE LuminateRegistrationID IS NOT NULL " & _
                        "               AND ProcessedDate IS NULL " & _
                        "               AND IsDeleted = 0 " & _
                        "               AND TransactionType = '" & "F15C00B4-E4AA-45cb-BF13-BF3B58D340F1" & "'" & _
                        "               AND LUMINATETRANSACTION.id <> " & _
                        "                     (SELECT TOP 1 LT1.ID " & _
                        "                     FROM DBO.LUMINATETRANSACTION LT1 (nolock) " & _
                        "                       WHERE LT1.PROCESSEDDATE IS NULL" & _
                        "                         AND LT1.ISDELETED = 0 " & _
                        "                         AND LT1.LuminateRegistrationID is not null " & _
                        "                         AND LT1.TransactionType = '" & "F15C00B4-E4AA-45cb-BF13-BF3B58D340F1" & "'" & _
                        "                         AND LT1.luminateRegistrationID=" & _
                        vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "  LUMINATETRANSACTION.luminateRegistrationID" & _
                        "                         ORDER BY LT1.ID DESC)"

            ' Order matters: each select runs after the previous updates land. That way the
            ' newest-row rule in case 3 chooses only among rows that cases 1 and 2 left undeleted.
            MarkAsDeleted(giftSelect & whereClauseCase1)
            MarkAsDeleted(giftSelect & whereClauseCase2)
            MarkAsDeleted(giftSelect & whereClauseCase3)

            MarkAsDeleted(regSelect)
            MarkAsDeleted(whereRegClauseCase2)

            'the changes above may surgically remove pll line items of multi-line purchases, leaving free-standing pll line items behind. 
            Dim removeFreestandingPllLineItems As String = "select id from luminatetransaction (nolock) " & _
                "where transactiontype='" & "AB511C88-DD37-4CE6-9E99-18F7E370AAE5" & "'" & _
                " and isdeleted=0 " & _
                " and luminatetransaction.id <>( " & _
                "    select top 1 LT.id " & _
                "        from luminatetransaction LT (nolock) " & _
                "        where LT. transactiontype='" & "AB511C88-DD37-4CE6-9E99-18F7E370AAE5" & "' " & _
                "        and LT.isdeleted = 0 " & _
                "        and LT.LuminateGiftID=LuminateTransaction.luminategiftid " & _
                "        order by LT.id desc )"
            ' Unlike the queries above, this one ignores ProcessedDate. Among all undeleted rows
            ' of this type, only the highest ID per gift ID is kept.
            MarkAsDeleted(removeFreestandingPllLineItems)

        End Sub

        Private Sub PurgeDeletedTransactions()
            ' At most 1000 rows are removed per call, and any surplus waits for later runs. A row
            ' qualifies once it is deleted or processed and DATEDIFF in days exceeds 60. For
            ' example, a row downloaded on day 1 first qualifies on day 62. A null DownloadDate
            ' makes DATEDIFF null, so such rows are never purged.
            Dim sqlQuery As String = "DELETE top (1000) FROM dbo.LuminateTransaction " & _
                                        " WHERE (IsDeleted <> 0 or ProcessedDate is not NULL)" & _
                                        " AND DATEDIFF(D, DownloadDate, GETDATE()) > " & 60

            Using connection = _reContext.GetDatabaseConnection

                Using command As SqlClient.SqlCommand = connection.CreateCommand

                    command.CommandType = CommandType.Text
                    command.CommandText = sqlQuery
                    command.ExecuteNonQuery()

                End Using

            End Using
        End Sub

        Private Sub RunNonQuerySQL(ByVal sql As String)

            Const className As String = NameOf(SuperData7_2.CSuperData)
            Dim superDataClass As String = className & StrReverse("laireS")

            Dim o As SuperData7_2.CSuperData = CType(_reContext.SessionContext.SuperData(superDataClass), SuperData7_2.CSuperData)

            If (Not o Is Nothing) Then
                o.ExecuteSQLStatement(sql)
            End If

        End Sub

        Private Sub MarkAsDeleted(selectSQL As String)
            ' The guard checks only the text prefix. The select must still return an ID column
            ' convertible to Integer.
            If Not selectSQL.ToUpper.StartsWith("SELECT ID ") Then
                Throw New Exception("Can't delete without an ID")
            End If

            ' IDs are collected first, then updated in batches of 100, each on a fresh connection.
            ' For example, 250 IDs give updates of 100, 100 and 50. An empty result runs no
            ' update. Batches share no transaction, so a failure leaves earlier batches marked.
            Dim queue As New List(Of Integer)
            Using connection = _reContext.GetDatabaseConnection
                Dim ds As New DataSet
                Dim adapter As New SqlDataAdapter(selectSQL, connection)
                adapter.Fill(ds)
                If (ds IsNot Nothing AndAlso ds.Tables.Count > 0) Then
                    Dim dt = ds.Tables(0)
                    For Each row As DataRow In dt.Rows
                        Dim id As Integer = row("ID")
                        queue.Add(id)
                    Next
                End If
            End Using

            While queue.Count > 0
                Using connection = _reContext.GetDatabaseConnection
                    Dim subset As New List(Of Integer)
                    subset.AddRange(queue.GetRange(0, Math.Min(100, queue.Count)))
                    queue.RemoveRange(0, Math.Min(100, queue.Count))
                    ' Rows are only flagged here, never removed. PurgeDeletedTransactions removes
                    ' them once they are more than 60 days past download.
                    Dim updateSql As String = "update luminatetransaction set isDirty=1, dirtyUserID=" & _reContext.SessionContext.CurrentUserID & ", isDeleted=1 where id in(" & String.Join(",", subset) & ")"
                    Using sqlCommand As SqlClient.SqlCommand = connection.CreateCommand

                        sqlCommand.CommandType = CommandType.Text
                        sqlCommand.CommandText = updateSql
                        sqlCommand.ExecuteNonQuery()

                    End Using
                End Using
            End While
        End Sub

        ''' <summary>
        ''' The description is passed as a parameter. If several types share it, ExecuteScalar
        ''' returns the first row's ID.
        ''' </summary>
        Private Function GetLuminateAttributeTypeID(ByVal attribute As String) As Integer
            Dim retVal As Integer = 0

            Dim getId As String = "select ATTRIBUTETYPESID from AttributeTypes where [DESCRIPTION] = @description"

            Using Connection = _reContext.GetDatabaseConnection

                Using command As SqlClient.SqlCommand = Connection.CreateCommand

                    command.CommandType = CommandType.Text
                    command.CommandText = getId
                    command.Parameters.AddWithValue("@description", attribute)
                    retVal = ConvertDatabaseValue(Of Integer)(command.ExecuteScalar)

                End Using

            End Using

            Return retVal
        End Function

#End Region

    End Class

End Namespace
