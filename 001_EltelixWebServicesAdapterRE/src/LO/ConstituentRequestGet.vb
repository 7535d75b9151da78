' Collects a batch of pending constituent changes from the database and turns each row into a
' RecordDetails holding named fields and attribute values. GetChangedRecords first asks
' ChangedRecordsExist whether anything is pending. It then has a QueryObjects builder produce a
' base select over the fixed field IDs and rewrites that SQL text: it adds the email view join,
' swaps state columns to short descriptions and adds nolock hints. Into that text it splices the
' LuminateRecord join, the gift totals, the pending conditions and the phone, email and attribute
' subqueries, then runs it. Each row goes through GetChangedRecord, which depends on the exact
' column order built here, and the emailCount and phoneCount fields carry that layout from the
' builder to GetValue. Deleted records are then read with their IDs only, and when asked, every
' returned ID is stamped with DateSent.
Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports System.Linq
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.WebServices.Adapter.Common
Imports Eltelix.WebServices.Adapter.RE.LO
Imports Eltelix.WebServices.Common
Imports Eltelix.WebServices.Common.Caching
Imports Eltelix.WebServices.Common.Extensions
Imports Eltelix.WebServices.Common.Utility
Imports Eltelix.WebServices.DTO.RE
Imports Eltelix.WebServices.DTO.RE.LO
Imports Eltelix.WebServices.DTO

Namespace LO

    Friend Class ConstituentRequestGet
        Inherits ConstituentRequest

#Region " Private Members "

        ''' <summary>
        ''' Keyword the SQL rewrites search for and splice around; String.Replace in
        ''' FixupPhoneEmailSql matches it case-sensitively, while the IndexOf checks ignore case.
        ''' </summary>
        Private Const WhereClause As String = "WHERE"
        ''' <summary>
        ''' Number of aliased email columns placed before the query-builder fields;
        ''' GetChangedRecords sets it and GetValue adds it to each column offset, and it is zero
        ''' below API version 794 because those columns then come after the fields.
        ''' </summary>
        Private emailCount As Integer
        ''' <summary>
        ''' Same as emailCount, for phone columns; both are instance state, so a single instance
        ''' should not build two batches at once.
        ''' </summary>
        Private phoneCount As Integer

        ''' <summary>
        ''' Extra WHERE condition joined in by FixupPhoneEmailSql; it ends in "and " so the existing
        ''' conditions can follow it directly.
        ''' </summary>
        Private ReadOnly WhereTopEmailAddressSql As String

        ''' <summary>
        ''' Columns put first in every row, in this order; GetChangedRecord reads the first four by
        ''' position (0 to 3) and the gift totals and IsBirthDateEncrypted by name, so reordering
        ''' the first four breaks the record header.
        ''' </summary>
        Private Shared prependSelectFields As New List(Of String)(New String() {"LuminateRecord.Action", "LuminateRecord.REVersion", "LuminateRecord.LOVersion", "LuminateRecord.LuminateID", "LifetimeGiftAmount", "LifetimeGiftCount", "YearToDateGiftAmount", "YearToDateGiftCount", "IsBirthDateEncrypted "})
        ''' <summary>
        ''' Field IDs handed to the query builder in list order; GetValue finds a column by the
        ''' position of the enum value in this list, so entries must not be reordered or removed
        ''' without matching the enum used in GetChangedRecord.
        ''' </summary>
        Private Shared selectFieldIDs As New List(Of Integer)(New Integer() {349, 884, 376, 689, 375, 690, 424, 423, 422, 358, 370, 886, 887, 752, 132294, 755, 1527, 758, 759, 350, 486, 791, 484, 13529, 859, 860, 861, 13530, 94543, 13562, 89941, 89900, 89919, 89911, 89936, 89903, 89905, 101488, 90697, 94314, 90696, 90706, 90707, 90708, 90714, 90725, 90730, 90716, 692, 691, 68098, 68100, 68584, 68586, 69474, 69476})
        ''' <summary>
        ''' Count of the fixed columns before any attribute column: 9 prepended names plus 56 field
        ''' IDs gives 65, the start index GetChangedRecord uses for attributes.
        ''' </summary>
        Private Shared numStaticSelectFields As Integer = prependSelectFields.Count + selectFieldIDs.Count

#End Region

#Region " Constructor "

        Public Sub New(ByVal credentials As UserCredentials)
            MyBase.New(credentials)
            ' Keeps the view row whose CONSTITADDRESSPHONESID belongs to the constituent's email
            ' with the lowest SEQUENCE, or keeps the row when the constituent has no preferred
            ' email at all, so the left join adds at most one email row per constituent instead of
            ' dropping those with none.
            WhereTopEmailAddressSql = "(CONSTIT_PREFERRED_EMAILS.CONSTITADDRESSPHONESID = (" & _
                "select top 1 InnerEmails.CONSTITADDRESSPHONESID " & _
                "from CONSTIT_PREFERRED_EMAILS (nolock) as InnerEmails " & _
                "where InnerEmails.CONSTIT_ID = RECORDS.ID " & _
                "order by InnerEmails.SEQUENCE asc) " & _
                "or RECORDS.ID not in (select CONSTIT_ID from dbo.CONSTIT_PREFERRED_EMAILS) ) " & _
                "and "
        End Sub

#End Region

#Region " Public Methods "

        ''' <summary>
        ''' Returns up to batchSize changed constituents and marks them sent: individual constituents
        ''' whose LuminateRecord row is dirty, unconfirmed and not sent within the last hour, then the
        ''' deleted ones (Action 3) with their IDs only.
        ''' </summary>
        Friend Function GetChangedRecords(ByVal batchSize As Integer) As List(Of RecordDetails)
            ' Public entry that stamps DateSent, so the same rows are skipped by the 60-minute
            ' rule until that window passes or they are confirmed.
            Return GetChangedRecords(batchSize, True)
        End Function

        ''' <summary>
        ''' The same read for timing only: nothing is marked sent.
        ''' </summary>
        Friend Function GetChangedRecordsTimed(ByVal batchSize As Integer) As List(Of RecordDetails)
            ' Runs the same queries and reads but skips the DateSent update, so repeated calls
            ' return the same pending rows.
            Return GetChangedRecords(batchSize, False)
        End Function

        ''' <summary>
        ''' Builds one command for the changed individual constituents, then a second for deleted
        ''' ones, filling at most batchSize records in total and collecting their IDs for the
        ''' DateSent update at the end.
        ''' </summary>
        Private Function GetChangedRecords(ByVal batchSize As Integer, ByVal markSent As Boolean) As List(Of RecordDetails)
            Dim records As New List(Of RecordDetails)
            ' Returns an empty list without touching the database when there is no context or the
            ' batch size is zero or negative; otherwise ChangedRecordsExist gives the final
            ' go-ahead.
            If Me.REContext Is Nothing OrElse batchSize <= 0 OrElse Not ChangedRecordsExist(batchSize) Then Return records

            ' A record is pending when Dirty is 1, it is not confirmed, and it was never sent or
            ' was sent more than 60 minutes ago by datediff in minutes; for example, one sent 30
            ' minutes ago is left out until a later batch.
            Const PendingSql As String = "LuminateRecord.Dirty = 1 and LuminateRecord.DateConfirmed is null " &
                "and (LuminateRecord.DateSent is null or datediff(minute, LuminateRecord.DateSent, getdate()) > 60) "

            ' Attribute types, phone and email mappings fix the extra columns GetChangedRecord reads.
            Dim attributeTypes As List(Of AttributeType) = Cache.Get(Of List(Of AttributeType))(REContext.GetCacheKey() & AttributeRequest.MappedAttributeTypesCacheKey)
            ' The cache is tried first; on a miss the mapped types are fetched through a
            ' short-lived AttributeRequest that is disposed here.
            If attributeTypes Is Nothing Then
                Using attributeRequest As New AttributeRequest(_credentials.UserCredentials)
                    attributeTypes = attributeRequest.GetMappedAttributeTypes()
                End Using
            End If
            Dim phones As List(Of TableEntryMapping) = PhoneRequest.GetMappedEntries(REContext, _credentials.UserCredentials)
            Dim emails As List(Of TableEntryMapping) = EmailRequest.GetMappedEntries(REContext, _credentials.UserCredentials)
            ' From API version 794 the phone and email values are read by alias, so they go before
            ' the builder fields and their counts shift every GetValue offset; below it the counts
            ' stay zero and the columns go after the attributes.
            Dim phonesByAlias As Boolean = AtLeast794()
            emailCount = If(phonesByAlias, emails.Count, 0)
            phoneCount = If(phonesByAlias, phones.Count, 0)

            Dim sql As String
            Using query As New QueryObjects(REContext, bbQueryTypes.bbQTConstituent)
                query.CheckUserCanViewConstituent = False
                For Each fieldId As Integer In selectFieldIDs
                    ' Each ID becomes one select column in this list order, with empty alias and
                    ' table arguments.
                    query.SqlStmt.SelectFields.add(fieldId, "", "")
                Next
                sql = query.GetSql()
            End Using
            ' The rewrites run on the builder text before any positions are taken: the email view
            ' join and condition go in first, state descriptions are swapped next, and nolock
            ' hints last, because the hint strings match the plain table references the builder
            ' emits.
            sql = AddNoLockToSQL(FixupStateSql(FixupPhoneEmailSql(sql, "CONSTIT_PREFERRED_EMAILS", WhereTopEmailAddressSql)))

            Using cn As SqlConnection = REContext.GetDatabaseConnection()
                Using cmd As SqlCommand = cn.CreateCommand()
                    Dim phoneEmailColumns As New List(Of String)
                    Dim index As Integer = 0
                    ' One parameter counter spans emails then phones; with 2 emails and 3 phones
                    ' the emails use @PHONETYPE0 and @PHONETYPE1 and the phones @PHONETYPE2 to
                    ' @PHONETYPE4, each filtering PHONES.PHONETYPEID by the mapping ID.
                    For Each mapping As TableEntryMapping In emails.Concat(phones)
                        ' Emails and phones are both read back under the LO_Phone_ alias.
                        phoneEmailColumns.Add(String.Format("(select top 1 PHONES.NUM from dbo.CONSTIT_ADDRESS_PHONES (nolock) " &
                            "inner join dbo.PHONES (nolock) on PHONES.PHONESID = CONSTIT_ADDRESS_PHONES.PHONESID " &
                            "inner join dbo.CAPreferred (nolock) on CONSTIT_ADDRESS_PHONES.CONSTITADDRESSID = CAPreferred.ID " &
                            "where CAPreferred.CONSTIT_ID = RECORDS.ID and PHONES.PHONETYPEID = @PHONETYPE{0}) as [LO_Phone_{1}]", index, mapping.UniversalFieldName.Replace("]", "]]")))
                        ' The type ID goes in as a parameter, while the mapping name is only used
                        ' inside the bracketed alias, where any ] is doubled so the name cannot
                        ' end the alias early.
                        cmd.Parameters.AddWithValue("@PHONETYPE" & index, mapping.ID)
                        index += 1
                    Next
                    Dim attributeColumns As New List(Of String)
                    ' Only constituent attribute types with a non-blank name get a column; the
                    ' same filter in GetChangedRecord keeps the positional read in step with these
                    ' columns.
                    For Each attrType As AttributeType In If(attributeTypes, New List(Of AttributeType))
                        If Not String.IsNullOrWhiteSpace(attrType.Name) AndAlso attrType.RecordType = AttributeRecordType.Constituent Then
                            ' Each attribute column returns the first non-null of text, number,
                            ' date (style 121), currency, boolean or table entry description as
                            ' text, so one column serves every data type and GetChangedRecord
                            ' formats it by the type's DataType.
                            attributeColumns.Add(String.Format("(select top 1 coalesce(A.TEXT, convert(varchar(100), A.NUM), convert(varchar(100), A.DATETIME, 121), " &
                                "convert(varchar(100), A.CURRENCY), convert(varchar(10), A.BOOLEAN), (select TABLEENTRIES.LONGDESCRIPTION from dbo.TABLEENTRIES where TABLEENTRIES.TABLEENTRIESID = A.TABLEENTRIESID)) " &
                                "from dbo.ConstituentAttributes A (nolock) where A.PARENTID = RECORDS.ID and A.ATTRIBUTETYPESID = @ATTRIBUTETYPE{0})", attributeColumns.Count))
                            ' The parameter number is the count before this column was added, so
                            ' the first column uses @ATTRIBUTETYPE0 and matches the {0}
                            ' placeholder above.
                            cmd.Parameters.AddWithValue("@ATTRIBUTETYPE" & (attributeColumns.Count - 1), attrType.ID.Value)
                        End If
                    Next
                    ' Below version 794 the phone and email subqueries follow the attribute
                    ' columns and are later read by position rather than by alias.
                    If Not phonesByAlias Then attributeColumns.AddRange(phoneEmailColumns)

                    ' Positions are taken on the query text as built, before the added columns (which hold
                    ' their own FROM and WHERE) go in; the text is then changed from right to left.
                    Dim selectAt As Integer = sql.IndexOf("SELECT ", StringComparison.OrdinalIgnoreCase) + "SELECT ".Length
                    ' TOP must follow DISTINCT in T-SQL, so the insert point moves past it when
                    ' the builder emitted one.
                    If sql.Substring(selectAt).StartsWith("DISTINCT ", StringComparison.OrdinalIgnoreCase) Then selectAt += "DISTINCT ".Length
                    Dim fromAt As Integer = sql.IndexOf(" FROM ", StringComparison.OrdinalIgnoreCase)
                    ' The WHERE is searched only after the first FROM, so a WHERE inside an
                    ' earlier select column cannot be picked up.
                    Dim whereAt As Integer = sql.IndexOf(" " & WhereClause & " ", fromAt, StringComparison.OrdinalIgnoreCase)
                    ' The inner join keeps only records that have a LuminateRecord row; the gift
                    ' subquery gives lifetime and current-year sums and counts per constituent,
                    ' and constituents without gifts get nulls from the left join.
                    Dim joins As String = " inner join dbo.LuminateRecord (nolock) on LuminateRecord.RecordID = RECORDS.ID " &
                        "left outer join (select GIFT.CONSTIT_ID, sum(GIFT.AMOUNT) as LifetimeGiftAmount, count(*) as LifetimeGiftCount, " &
                        "sum(case when year(GIFT.DTE) = year(getdate()) then GIFT.AMOUNT else 0 end) as YearToDateGiftAmount, " &
                        "sum(case when year(GIFT.DTE) = year(getdate()) then 1 else 0 end) as YearToDateGiftCount " &
                        "from dbo.GIFT (nolock) group by GIFT.CONSTIT_ID) as GiftTotals on GiftTotals.CONSTIT_ID = RECORDS.ID " &
                        "left outer join (select R.ID, case when R.BIRTH_DATE_ENCRYPTED is null then 0 else 1 end as IsBirthDateEncrypted from dbo.RECORDS R (nolock)) as BirthDate on BirthDate.ID = RECORDS.ID "
                    ' The pending rule plus the filter on KEY_INDICATOR and IS_CONSTITUENT shown
                    ' here; the trailing text is joined with "and" to any conditions the builder
                    ' already wrote.
                    Dim conditions As String = PendingSql & "and (RECORDS.KEY_INDICATOR = 'I') and (RECORDS.IS_CONSTITUENT = -1) "
                    If whereAt >= 0 Then
                        ' whereAt points at the space before WHERE, so skipping WhereClause.Length
                        ' + 2 (5 + 2 = 7) characters drops the whole " WHERE " and keeps the
                        ' builder conditions after the new ones.
                        sql = sql.Substring(0, whereAt) & joins & WhereClause & " " & conditions & "and " & sql.Substring(whereAt + WhereClause.Length + 2)
                    Else
                        ' With no WHERE from the builder, the joins and conditions are simply
                        ' appended to the end of the text.
                        sql &= joins & WhereClause & " " & conditions
                    End If
                    If attributeColumns.Count > 0 Then
                        ' The attribute columns are inserted just before the first FROM, after the
                        ' last builder column; this change lies left of the WHERE splice, so
                        ' fromAt is still valid.
                        sql = sql.Insert(fromAt, ", " & String.Join(", ", attributeColumns))
                    End If
                    ' Inserted last, at the leftmost position, so the earlier offsets stayed
                    ' valid; the text ends in ", " so the first builder column follows, and the
                    ' aliased phone and email columns come before it only from version 794.
                    sql = sql.Insert(selectAt, "TOP (@BATCHSIZE) " & String.Join(", ", prependSelectFields) & ", " &
                        If(phonesByAlias, String.Join("", phoneEmailColumns.Select(Function(c) c & ", ")), ""))

                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = sql
                    ' The row limit is a parameter, so the batch size never goes into the SQL
                    ' text.
                    cmd.Parameters.AddWithValue("@BATCHSIZE", batchSize)
                    Dim idsToMarkSent As New List(Of Integer)
                    Using reader As SqlDataReader = cmd.ExecuteReader()
                        While reader.Read()
                            ' Each row becomes a record, and GetChangedRecord adds its ID to
                            ' idsToMarkSent; 0 is passed as the sort-field count.
                            records.Add(GetChangedRecord(reader, 0, idsToMarkSent))
                        End While
                    End Using

                    ' Deleted constituents have no RECORDS row left, so they carry only their IDs.
                    If records.Count < batchSize Then
                        ' Clearing is needed because @BATCHSIZE is added again below and the phone
                        ' and attribute parameters belong only to the first query.
                        cmd.Parameters.Clear()
                        cmd.CommandText = "select top (@BATCHSIZE) LuminateRecord.RecordID, LuminateRecord.Action, LuminateRecord.REVersion, LuminateRecord.LOVersion, LuminateRecord.LuminateID " &
                            "from dbo.LuminateRecord (nolock) where LuminateRecord.Action = 3 and " & PendingSql
                        ' Only the remaining room is asked for; with a batch of 100 and 80 changed
                        ' rows already read, at most 20 deleted rows are returned.
                        cmd.Parameters.AddWithValue("@BATCHSIZE", batchSize - records.Count)
                        Using reader As SqlDataReader = cmd.ExecuteReader()
                            While reader.Read()
                                Dim recordId As Integer = ConvertDatabaseValue(Of Integer)(reader.GetValue(0))
                                ' A deleted record carries only its action, both versions, the
                                ' LuminateID as ConvioId and the record ID as UniversalId.
                                records.Add(New RecordDetails With {
                                    .Action = ConvertDatabaseValue(Of RecordAction)(reader.GetValue(1)),
                                    .UniversalVersion = ConvertDatabaseValue(Of Integer)(reader.GetValue(2)),
                                    .LocalVersion = ConvertDatabaseValue(Of Integer)(reader.GetValue(3)),
                                    .Fields = New List(Of Field) From {New Field("ConvioId", ConvertDatabaseValue(Of String)(reader.GetValue(4))), New Field("UniversalId", recordId.ToString())}})
                                idsToMarkSent.Add(recordId)
                            End While
                        End Using
                    End If

                    ' The update runs after both readers are closed, because the same connection
                    ' cannot run another command while a reader is still open on it.
                    If markSent Then
                        cmd.Parameters.Clear()
                        cmd.CommandText = "update dbo.LuminateRecord set DateSent = getdate() where RecordID = @RECORDID"
                        ' One parameter is created once and only its value changes per ID, giving
                        ' one UPDATE round trip per record.
                        cmd.Parameters.AddWithValue("@RECORDID", 0)
                        For Each recordId As Integer In idsToMarkSent
                            cmd.Parameters("@RECORDID").Value = recordId
                            cmd.ExecuteNonQuery()
                        Next
                    End If
                End Using
            End Using

            Return records
        End Function

#End Region

#Region " Private Methods "

        ''' <summary>
        ''' Sums two counts in one query: pending individual constituents that have a preferred
        ''' address, and pending deleted records, using the same 60-minute window as the batch
        ''' query. A total of zero returns False; if the query throws, the result stays True and
        ''' nothing is logged, so the batch read still goes ahead.
        ''' </summary>
        Private Function ChangedRecordsExist(ByVal batchSize As Integer) As Boolean
            ' Optimized query by joining the LuminateRecord table in each condition to avoid not in conditions
            Dim result As Boolean = True
            Dim resultCount As Integer = 0
            Try
                Dim sql As String = "declare @MESSAGETIMEOUT int " &
                        "set @MESSAGETIMEOUT = 60 " &
                        "select SUM(howmany) total " &
                        "from ( " &
                        "SELECT  COUNT(*) howmany " &
                        " FROM DBO.RECORDS (nolock) AS RECORDS INNER JOIN DBO.CAPREFERRED (nolock) AS RECORDS_CAPreferred ON RECORDS.ID=RECORDS_CAPreferred.CONSTIT_ID " &
                        "INNER JOIN DBO.ADDRESS (nolock) AS T_1 ON RECORDS_CAPreferred.ADDRESS_ID=T_1.ID inner join dbo.LuminateRecord (nolock) on LuminateRecord.RecordID = RECORDS.ID " &
                        "WHERE   LuminateRecord.Dirty = 1 " &
                        "and LuminateRecord.DateConfirmed is null " &
                        "and (LuminateRecord.DateSent is null or datediff(minute,LuminateRecord.DateSent,getdate()) > @MESSAGETIMEOUT) and  (RECORDS.KEY_INDICATOR =  'I' ) " &
                        "AND (RECORDS.IS_CONSTITUENT = -1) " &
                        "UNION ALL " &
                        "SELECT  COUNT(*) howmany " &
                        "FROM dbo.LuminateRecord (nolock) " &
                        "WHERE LuminateRecord.Action = 3 and  LuminateRecord.Dirty = 1 and LuminateRecord.DateConfirmed is null " &
                        "and (LuminateRecord.DateSent is null or datediff(minute,LuminateRecord.DateSent,getdate()) > @MESSAGETIMEOUT) )c "

                Using cn As SqlConnection = REContext.GetDatabaseConnection()
                    Using cmd As SqlCommand = cn.CreateCommand()
                        cmd.CommandType = CommandType.Text
                        cmd.CommandText = sql
                        resultCount = Convert.ToInt32(cmd.ExecuteScalar)
                        If resultCount = 0 Then
                            result = False
                        End If
                    End Using
                End Using
            Catch ex As Exception
            End Try

            If resultCount > 0 Then
                ' A log row is written only when something is pending, which keeps empty polls out
                ' of the log table.
                LogRequest(batchSize, resultCount)
            End If
            Return result
        End Function

        ''' <summary>
        ''' Inserts a type 0 log line and trims the log in the same command. When type 0 and 6 rows
        ''' together exceed 5000, the 1000 with the lowest IDs are deleted, so 5001 rows become
        ''' 4001. Any exception is caught, so logging never stops the batch.
        ''' </summary>
        Private Sub LogRequest(ByVal batchSize As Integer, result As Integer)

            Try
                ' The escaped slashes in the format string make the date use literal slashes
                ' whatever the current culture's date separator is.
                Dim resultMessage As String = String.Format("{0} records requested at {1} ({2} available)", batchSize, DateTime.Now.ToString("MM\/dd\/yy HH:mm"), result)
                Dim insertText As String = "insert into LuminateLog( DateModified, Message, Type )values( GetDate(), @Message, 0  )"
                Dim checkText As String = "; declare @count int " &
                "set @count = ( select count(*) from luminatelog (nolock) where type = 0 or type = 6 ) " &
                "if @count > 5000 " &
                "BEGIN " &
                " DELETE FROM luminatelog " &
                "WHERE id IN (SELECT top 1000 id FROM luminatelog (nolock) where type = 0 or type = 6 ORDER BY id  )" &
                "End"

                Using cn As SqlConnection = REContext.GetDatabaseConnection()
                    Using cmd As SqlCommand = cn.CreateCommand()
                        cmd.CommandType = CommandType.Text
                        cmd.CommandText = insertText & checkText
                        cmd.Parameters.AddWithValue("@Message", resultMessage)
                        cmd.ExecuteNonQuery()
                    End Using
                End Using

            Catch ex As Exception
                Dim msg As String = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' Adds nolock hints by exact text replacement of the table references as the builder
        ''' writes them; the match is case-sensitive, so a reference written any other way is left
        ''' without a hint.
        ''' </summary>
        Private Function AddNoLockToSQL(ByVal sql As String) As String
            sql = sql.Replace("FROM DBO.RECORDS AS RECORDS", "FROM DBO.RECORDS (nolock) AS RECORDS")
            sql = sql.Replace("LEFT OUTER JOIN DBO.TABLEENTRIES AS", "LEFT OUTER JOIN DBO.TABLEENTRIES (nolock) AS")
            sql = sql.Replace("INNER JOIN DBO.CAPREFERRED AS", "INNER JOIN DBO.CAPREFERRED (nolock) AS")
            sql = sql.Replace("INNER JOIN DBO.ADDRESS AS", "INNER JOIN DBO.ADDRESS (nolock) AS")
            sql = sql.Replace("LEFT OUTER JOIN DBO.STATES AS", "LEFT OUTER JOIN DBO.STATES (nolock) AS")
            sql = sql.Replace("LEFT OUTER JOIN DBO.QSPOUSE AS", "LEFT OUTER JOIN DBO.QSPOUSE (nolock) AS")
            sql = sql.Replace("LEFT OUTER JOIN DBO.SEARCHNAME AS", "LEFT OUTER JOIN DBO.SEARCHNAME (nolock) AS")
            sql = sql.Replace("LEFT OUTER JOIN DBO.QBUSINESS AS", "LEFT OUTER JOIN DBO.QBUSINESS (nolock) AS")
            sql = sql.Replace("LEFT OUTER JOIN DBO.RECORDS AS", "LEFT OUTER JOIN DBO.RECORDS (nolock) AS")
            sql = sql.Replace("LEFT OUTER JOIN DBO.CONSTIT_ADDRESS AS", "LEFT OUTER JOIN DBO.CONSTIT_ADDRESS (nolock) AS")
            sql = sql.Replace("LEFT OUTER JOIN DBO.ADDRESS AS", "LEFT OUTER JOIN DBO.ADDRESS (nolock) AS")
            sql = sql.Replace("AS records_qfirstgift ON", "AS records_qfirstgift (nolock) ON")
            sql = sql.Replace("AS records_qfirstgift_GIFT ON", "AS records_qfirstgift_GIFT (nolock) ON")
            sql = sql.Replace("AS records_qlastgift ON", "AS records_qlastgift (nolock) ON")
            sql = sql.Replace("AS records_qlastgift_GIFT", "AS records_qlastgift_GIFT (nolock) ")
            sql = sql.Replace("AS records_qlargestgift ON", "AS records_qlargestgift (nolock) ON")
            sql = sql.Replace("AS records_qlargestgift_GIFT ON", "AS records_qlargestgift_GIFT (nolock) ON")
            Return sql
        End Function

        ''' <summary>
        ''' The column index is the position of the field in selectFieldIDs plus the 9 prepended
        ''' columns plus any aliased email and phone columns; with 2 emails and 3 phones on version
        ''' 794 or later, the first listed field is read from column 9 + 2 + 3 = 14.
        ''' </summary>
        Private Function GetValue(ByVal read As SqlDataReader, ByVal queryField As LO.ConstituentQueryFields) As Object
            Return read.GetValue(selectFieldIDs.IndexOf(queryField) + prependSelectFields.Count + emailCount + phoneCount)
        End Function

        ''' <summary>
        ''' Maps one result row to a RecordDetails: the header comes from the first four columns,
        ''' the named fields come through GetValue or the gift columns by name, and then attributes,
        ''' phones and emails are read. Finally the record ID is queued for the DateSent update.
        ''' </summary>
        Private Function GetChangedRecord(ByVal reader As SqlDataReader, ByVal numSortFields As Integer, ByRef idsToMarkSent As List(Of Integer)) As RecordDetails
            Dim record As New RecordDetails
            record.Fields = New List(Of Field)

            record.Action = ConvertDatabaseValue(Of RecordAction)(reader.GetValue(0))
            record.UniversalVersion = ConvertDatabaseValue(Of Integer)(reader.GetValue(1))
            record.LocalVersion = ConvertDatabaseValue(Of Integer)(reader.GetValue(2))
            record.Fields.Add(New Field("ConvioId", ConvertDatabaseValue(Of String)(reader.GetValue(3))))

            Dim recordId As Integer = ConvertDatabaseValue(Of Integer)(GetValue(reader, LO.ConstituentQueryFields.RecordID))

            record.Fields.Add(New Field("UniversalId", recordId.ToString))
            record.Fields.Add(New Field("Salutation", ConvertDatabaseValue(Of String)(GetValue(reader, LO.ConstituentQueryFields.Title1))))
            Dim salutation As String = Nothing
            ' The casual salutation is kept only when it has a salutation ID above zero or is
            ' marked editable; otherwise the field is sent as Nothing.
            If ConvertDatabaseValue(Of Integer)(GetValue(reader, LO.ConstituentQueryFields.SalutationID)) > 0 OrElse _
               ConvertDatabaseValue(Of BBBoolean)(GetValue(reader, LO.ConstituentQueryFields.SalutationEditable)).Value Then
                salutation = ConvertDatabaseValue(Of String)(GetValue(reader, LO.ConstituentQueryFields.Salutation))
            End If
            record.Fields.Add(New Field("SalutationCasual", salutation))
            Dim addressee As String = Nothing
            ' The formal salutation follows the same rule, using the addressee ID and its editable
            ' flag.
            If ConvertDatabaseValue(Of Integer)(GetValue(reader, LO.ConstituentQueryFields.AddresseeID)) > 0 OrElse _
               ConvertDatabaseValue(Of BBBoolean)(GetValue(reader, LO.ConstituentQueryFields.AddresseeEditable)).Value Then
                addressee = ConvertDatabaseValue(Of String)(GetValue(reader, LO.ConstituentQueryFields.Addressee))
            End If
            record.Fields.Add(New Field("SalutationFormal", addressee))
            record.Fields.Add(New Field("FirstName", ConvertDatabaseValue(Of String)(GetValue(reader, LO.ConstituentQueryFields.FirstName))))
            record.Fields.Add(New Field("MiddleName", ConvertDatabaseValue(Of String)(GetValue(reader, LO.ConstituentQueryFields.MiddleName))))
            record.Fields.Add(New Field("LastName", ConvertDatabaseValue(Of String)(GetValue(reader, LO.ConstituentQueryFields.LastName))))
            record.Fields.Add(New Field("MaidenName", ConvertDatabaseValue(Of String)(GetValue(reader, LO.ConstituentQueryFields.MaidenName))))
            record.Fields.Add(New Field("Nickname", ConvertDatabaseValue(Of String)(GetValue(reader, LO.ConstituentQueryFields.Nickname))))
            record.Fields.Add(New Field("Suffix", ConvertDatabaseValue(Of String)(GetValue(reader, LO.ConstituentQueryFields.Suffix1))))
            record.Fields.Add(New Field("ProfessionalSuffix", ConvertDatabaseValue(Of String)(GetValue(reader, LO.ConstituentQueryFields.Suffix2))))
            DecryptAndAddBirthDate(record, reader)
            Dim gender As String = ConvertDatabaseValue(Of String)(GetValue(reader, LO.ConstituentQueryFields.Gender))
            ' "Unknown" is sent as Nothing, so no gender value goes out for it.
            If gender = "Unknown" Then gender = Nothing
            record.Fields.Add(New Field("Gender", gender))
            record.Fields.Add(New Field("MaritalStatus", ConvertDatabaseValue(Of String)(GetValue(reader, LO.ConstituentQueryFields.MaritalStatus))))
            record.Fields.Add(New Field("Deceased", FormatDatabaseValue(Of BBBoolean)(GetValue(reader, LO.ConstituentQueryFields.Deceased))))
            record.Fields.Add(New Field("Ethnicity", ConvertDatabaseValue(Of String)(GetValue(reader, LO.ConstituentQueryFields.Ethnicity))))
            record.Fields.Add(New Field("Religion", ConvertDatabaseValue(Of String)(GetValue(reader, LO.ConstituentQueryFields.Religion))))
            record.Fields.Add(New Field("ImportId", ConvertDatabaseValue(Of String)(GetValue(reader, LO.ConstituentQueryFields.ImportID))))

            record.Fields.Add(New Field("HomeCity", ConvertDatabaseValue(Of String)(GetValue(reader, LO.ConstituentQueryFields.PreferredAddress_City))))
            record.Fields.Add(New Field("HomeState", ConvertDatabaseValue(Of String)(GetValue(reader, LO.ConstituentQueryFields.PreferredAddress_State))))
            record.Fields.Add(New Field("HomePostalCode", ConvertDatabaseValue(Of String)(GetValue(reader, LO.ConstituentQueryFields.PreferredAddress_Zip))))
            record.Fields.Add(New Field("HomeCountry", ConvertDatabaseValue(Of String)(GetValue(reader, LO.ConstituentQueryFields.PreferredAddress_Country))))
            record.Fields.Add(New Field("HomeStreet1", ConvertDatabaseValue(Of String)(GetValue(reader, LO.ConstituentQueryFields.PreferredAddress_AddressLine1))))
            record.Fields.Add(New Field("HomeStreet2", ConvertDatabaseValue(Of String)(GetValue(reader, LO.ConstituentQueryFields.PreferredAddress_AddressLine2))))
            record.Fields.Add(New Field("HomeStreet3", ConvertDatabaseValue(Of String)(GetValue(reader, LO.ConstituentQueryFields.PreferredAddress_AddressLine3))))
            record.Fields.Add(New Field("HomeCounty", ConvertDatabaseValue(Of String)(GetValue(reader, LO.ConstituentQueryFields.PreferredAddress_County))))
            record.Fields.Add(New Field("HomeAddressImportId", ConvertDatabaseValue(Of String)(GetValue(reader, LO.ConstituentQueryFields.PreferredAddress_ImportID))))
            ' The opt-out is the negation of the preferred address send-mail flag: a flag of true
            ' gives an opt-out of false.
            record.Fields.Add(New Field("PostalMailOptOut", FormatDatabaseValue(Of Boolean)(Not ConvertDatabaseValue(Of BBBoolean)(GetValue(reader, LO.ConstituentQueryFields.PreferredAddress_SendMailToThisAddress)).Value)))

            record.Fields.Add(New Field("SpouseTitle", ConvertDatabaseValue(Of String)(GetValue(reader, LO.ConstituentQueryFields.SpouseTitle1))))
            record.Fields.Add(New Field("SpouseFirstName", ConvertDatabaseValue(Of String)(GetValue(reader, LO.ConstituentQueryFields.SpouseFirstName))))
            record.Fields.Add(New Field("SpouseMiddleName", ConvertDatabaseValue(Of String)(GetValue(reader, LO.ConstituentQueryFields.SpouseMiddleName))))
            record.Fields.Add(New Field("SpouseLastName", ConvertDatabaseValue(Of String)(GetValue(reader, LO.ConstituentQueryFields.SpouseLastName))))
            record.Fields.Add(New Field("SpouseSuffix", ConvertDatabaseValue(Of String)(GetValue(reader, LO.ConstituentQueryFields.SpouseSuffix1))))
            Dim spouseGender As String = ConvertDatabaseValue(Of String)(GetValue(reader, LO.ConstituentQueryFields.SpouseGender))
            If spouseGender = "Unknown" Then spouseGender = Nothing
            record.Fields.Add(New Field("SpouseGender", spouseGender))
            record.Fields.Add(New Field("SpouseImportId", ConvertDatabaseValue(Of String)(GetValue(reader, LO.ConstituentQueryFields.SpouseImportId))))


            record.Fields.Add(New Field("EmailOptOut", FormatDatabaseValue(Of BBBoolean)(GetValue(reader, LO.ConstituentQueryFields.RequestsNoEmail))))

            record.Fields.Add(New Field("WorkTitle", ConvertDatabaseValue(Of String)(GetValue(reader, LO.ConstituentQueryFields.Position))))
            record.Fields.Add(New Field("Occupation", ConvertDatabaseValue(Of String)(GetValue(reader, LO.ConstituentQueryFields.Profession))))
            record.Fields.Add(New Field("Employer", ConvertDatabaseValue(Of String)(GetValue(reader, LO.ConstituentQueryFields.Business))))
            record.Fields.Add(New Field("EmployerStreet1", ConvertDatabaseValue(Of String)(GetValue(reader, LO.ConstituentQueryFields.BusinessAddress_AddressLine1))))
            record.Fields.Add(New Field("EmployerStreet2", ConvertDatabaseValue(Of String)(GetValue(reader, LO.ConstituentQueryFields.BusinessAddress_AddressLine2))))
            record.Fields.Add(New Field("EmployerStreet3", ConvertDatabaseValue(Of String)(GetValue(reader, LO.ConstituentQueryFields.BusinessAddress_AddressLine3))))
            record.Fields.Add(New Field("EmployerCity", ConvertDatabaseValue(Of String)(GetValue(reader, LO.ConstituentQueryFields.BusinessAddress_City))))
            record.Fields.Add(New Field("EmployerState", ConvertDatabaseValue(Of String)(GetValue(reader, LO.ConstituentQueryFields.BusinessAddress_State))))
            record.Fields.Add(New Field("EmployerPostalCode", ConvertDatabaseValue(Of String)(GetValue(reader, LO.ConstituentQueryFields.BusinessAddress_Zip))))
            record.Fields.Add(New Field("EmployerCountry", ConvertDatabaseValue(Of String)(GetValue(reader, LO.ConstituentQueryFields.BusinessAddress_Country))))

            record.Fields.Add(New Field("FirstGiftAmount", ConvertDatabaseValue(Of String)(GetValue(reader, LO.ConstituentQueryFields.FirstGiftAmount))))
            record.Fields.Add(New Field("FirstGiftDate", FormatDatabaseValue(Of BBDate)(GetValue(reader, LO.ConstituentQueryFields.FirstGiftDate))))
            record.Fields.Add(New Field("LastGiftAmount", ConvertDatabaseValue(Of String)(GetValue(reader, LO.ConstituentQueryFields.LastGiftAmount))))
            record.Fields.Add(New Field("LastGiftDate", FormatDatabaseValue(Of BBDate)(GetValue(reader, LO.ConstituentQueryFields.LastGiftDate))))
            record.Fields.Add(New Field("LargestGiftAmount", ConvertDatabaseValue(Of String)(GetValue(reader, LO.ConstituentQueryFields.LargestGiftAmount))))
            record.Fields.Add(New Field("LargestGiftDate", FormatDatabaseValue(Of BBDate)(GetValue(reader, LO.ConstituentQueryFields.LargestGiftDate))))
            ' The gift totals come from the GiftTotals subquery and are read by column name, not
            ' through GetValue.
            record.Fields.Add(New Field("LifetimeGiftAmount", ConvertDatabaseValue(Of String)(reader("LifetimeGiftAmount"))))
            record.Fields.Add(New Field("LifetimeGiftCount", ConvertDatabaseValue(Of Integer)(reader("LifetimeGiftCount")).ToString()))
            record.Fields.Add(New Field("YearToDateGiftAmount", ConvertDatabaseValue(Of String)(reader("YearToDateGiftAmount"))))
            record.Fields.Add(New Field("YearToDateGiftCount", ConvertDatabaseValue(Of Integer)(reader("YearToDateGiftCount")).ToString()))


            ' Save off the starting index for the attributes, phones, and emails. These were added as part of the select in a specific order - so order is important.
            Dim startIndex As Integer = numStaticSelectFields
            ' Phones and emails introduce different aliased columns into the SQL, so adjust the starting index accordingly
            If AtLeast794() Then
                startIndex += (emailCount + phoneCount)
            End If

            ' The attribute columns are read by position in this list order, so it must be the
            ' same list, in the same order, that GetChangedRecords used to build them; when this
            ' cache entry is empty no attributes are read and Attributes stays unset.
            Dim attributeTypes As List(Of AttributeType) = Cache.Get(Of List(Of AttributeType))(REContext.GetCacheKey() & "MappedAttributeTypes")

            If attributeTypes IsNot Nothing Then
                record.Attributes = New List(Of Attribute)

                For Each attrType As AttributeType In attributeTypes
                    Dim attributeNameIsSpecified As Boolean = Not String.IsNullOrWhiteSpace(attrType.Name)

                    If attributeNameIsSpecified AndAlso (attrType.RecordType = AttributeRecordType.Constituent) Then
                        ' Date and DateTime types are formatted as BBDate and Boolean as
                        ' BBBoolean; all other types are passed on as the text the coalesce
                        ' produced.
                        If attrType.DataType = AttributeDataType.Date OrElse attrType.DataType = AttributeDataType.DateTime Then
                            record.Attributes.Add(New Attribute(attrType.ID.Value, FormatDatabaseValue(Of BBDate)(reader.GetValue(startIndex))))
                        ElseIf attrType.DataType = AttributeDataType.Boolean Then
                            record.Attributes.Add(New Attribute(attrType.ID.Value, FormatDatabaseValue(Of BBBoolean)(reader.GetValue(startIndex))))
                        Else
                            record.Attributes.Add(New Attribute(attrType.ID.Value, ConvertDatabaseValue(Of String)(reader.GetValue(startIndex))))
                        End If

                        ' The index moves on only for types that got a column, which mirrors the
                        ' filter used when the columns were built.
                        startIndex += 1
                    End If
                Next
            End If

            ' Add phones

            For Each mapping As TableEntryMapping In PhoneRequest.GetMappedEntries(REContext, _credentials.UserCredentials)
                ' Column names are now aliased.
                Dim phoneValue As String
                If AtLeast794() Then
                    ' Emails and phones both use the LO_Phone_ prefix, so each value is found by
                    ' the mapping's name; a phone and an email with the same name would share one
                    ' alias.
                    phoneValue = ConvertDatabaseValue(Of String)(reader("LO_Phone_" & mapping.UniversalFieldName))
                Else
                    ' Below version 794 the values follow the attribute columns, and each read
                    ' moves the position on by one.
                    phoneValue = ConvertDatabaseValue(Of String)(reader.GetValue(startIndex))
                    startIndex += 1
                End If
                record.Fields.Add(New Field(mapping.UniversalFieldName, phoneValue))
            Next

            ' Add emails
            For Each mapping As TableEntryMapping In EmailRequest.GetMappedEntries(REContext, _credentials.UserCredentials)
                Dim emailValue As String

                If AtLeast794() Then
                    emailValue = ConvertDatabaseValue(Of String)(reader("LO_Phone_" & mapping.UniversalFieldName))
                Else
                    emailValue = ConvertDatabaseValue(Of String)(reader.GetValue(startIndex))
                    startIndex += 1
                End If
                record.Fields.Add(New Field(mapping.UniversalFieldName, emailValue))
            Next

            ' Every row read is queued here, so all returned records are stamped when markSent is
            ' set.
            idsToMarkSent.Add(recordId)

            Return record
        End Function

        ''' <summary>
        ''' Reads the birth date column and the IsBirthDateEncrypted flag. A null flag is treated as
        ''' not encrypted and the value is used as is; when the flag is set, the key is fetched from
        ''' the context for this row and the value is decrypted. Either way the result is formatted
        ''' as a BBDate field.
        ''' </summary>
        Private Sub DecryptAndAddBirthDate(ByVal record As RecordDetails, ByVal reader As SqlDataReader)

            Dim encryption As New EltelixEncryption.RELOEncryption()
            Dim DecryptedBDay As String = String.Empty
            Dim EncryptedBDate As String = FormatDatabaseValue(Of String)(GetValue(reader, LO.ConstituentQueryFields.Birthdate))
            Dim Encrypted As Boolean = False
            If Not reader("IsBirthDateEncrypted") Is DBNull.Value Then
                Encrypted = Convert.ToBoolean(reader("IsBirthDateEncrypted"))
            End If

            If Encrypted Then
                Dim strKey As String = encryption.GetEncryptionKey(REContext)
                DecryptedBDay = Common.DecryptString(EncryptedBDate, strKey)
            Else
                DecryptedBDay = EncryptedBDate
            End If
            record.Fields.Add(New Field("BirthDate", FormatDatabaseValue(Of BBDate)(DecryptedBDay)))

        End Sub

        ''' <summary>
        ''' Compares the session's RE API version with 794; this one check decides the column layout
        ''' both when the SQL is built and when rows are read.
        ''' </summary>
        Private Function AtLeast794() As Boolean
            Return REContext.SessionContext.VersionInfo(BBVersionInfo.BBREApiVersion) >= 794
        End Function

        ''' <summary>
        ''' Finds the alias of the first CONSTIT_ADDRESS_PHONES join and, only when the text holds a
        ''' single WHERE, puts a left join to the given view in front of that WHERE and the extra
        ''' condition right after it. With no alias or with several WHERE keywords the text is
        ''' returned unchanged.
        ''' </summary>
        Private Function FixupPhoneEmailSql(ByVal sql As String, ByVal viewName As String, where As String) As String
            Dim reg As New System.Text.RegularExpressions.Regex("JOIN DBO.CONSTIT_ADDRESS_PHONES AS (?'Alias'T_[0-9]+)")
            Dim phoneEmailSql As String = String.Empty
            Dim sqlAlias As String = String.Empty
            Dim aliasMatch As System.Text.RegularExpressions.Match = reg.Match(sql)
            If aliasMatch.Success Then
                sqlAlias = aliasMatch.Groups("Alias").Value
            End If
            ' IndexOf equal to LastIndexOf means one WHERE, or none at all, in which case Replace
            ' finds nothing to change.
            If Not String.IsNullOrWhiteSpace(sqlAlias) And _
               sql.IndexOf(WhereClause, StringComparison.InvariantCultureIgnoreCase) = sql.LastIndexOf(WhereClause, StringComparison.InvariantCultureIgnoreCase) Then
                'And only one where clause defined
                phoneEmailSql = sql.Replace(WhereClause, "left join dbo." & viewName & " (nolock) on " & viewName & ".CONSTITADDRESSPHONESID = " & sqlAlias & ".CONSTITADDRESSPHONESID WHERE " & where)
            Else
                phoneEmailSql = sql
            End If

            Return phoneEmailSql
        End Function

        Private Function FixupStateSql(ByVal sql As String) As String
            ' Every STATES join alias is handled, so each state column reads the short
            ' description; for example T_5.LONGDESCRIPTION becomes T_5.SHORTDESCRIPTION.
            Dim reg As New System.Text.RegularExpressions.Regex("JOIN DBO.STATES AS (?'Alias'T_[0-9]+)")
            Dim stateSql As String = sql
            Dim sqlAlias As String = String.Empty
            Dim matches As System.Text.RegularExpressions.MatchCollection = reg.Matches(sql)
            For Each aliasMatch As System.Text.RegularExpressions.Match In matches
                If aliasMatch.Success Then
                    sqlAlias = aliasMatch.Groups("Alias").Value
                    If Not String.IsNullOrWhiteSpace(sqlAlias) Then
                        stateSql = stateSql.Replace(sqlAlias & ".LONGDESCRIPTION", sqlAlias & ".SHORTDESCRIPTION")
                    End If
                End If
            Next
            Return stateSql
        End Function

        ''' <summary>
        ''' Concatenates value n times; zero or a negative n gives an empty string.
        ''' </summary>
        Private Function RepeatString(ByVal value As String, ByVal n As Integer) As String
            Dim repeated As String = String.Empty
            For i As Integer = 1 To n
                repeated += value
            Next
            Return repeated
        End Function

#End Region

    End Class

End Namespace
