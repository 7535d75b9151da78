' Builds, stores and maintains encrypted rows in a transaction table and reads the integration
' options that steer that work. Each write serializes its object to XML with Serialize, encrypts
' the text with a key fetched from REContext, and then inserts it. GetOptions reads one XML text
' block, deserializes it and decrypts its credential fields. The debug-save methods consult those
' options to turn DebugMode on and to purge old debug rows first. Other helpers map gift payment
' methods to integer codes, parse survey answers from JSON and strip control characters from field
' values.
Imports System.Configuration
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text
Imports System.Xml
Imports System.Xml.Serialization
Imports Eltelix.WebServices.Adapter.RE.EltelixEncryption
Imports Eltelix.WebServices.Common
Imports Eltelix.WebServices.Adapter.RE.LO.Data
Imports Eltelix.WebServices.DTO
Imports Eltelix.WebServices.Common.ValidationExtensions
Imports Eltelix.WebServices.Adapter.RE.ServiceBus
Imports Eltelix.WebServices.DTO.RE.LO
Imports System.ComponentModel.DataAnnotations

Namespace LO

''' <summary>
''' Base class for processing the LuminateTransaction table
''' </summary>
    Friend MustInherit Class RequestBase
        Inherits RE.RequestBase

        ''' <summary>
        ''' Once this becomes True, either from configuration or from the options, no code here sets
        ''' it back to False, so it stays on for the rest of the instance's life.
        ''' </summary>
        Protected Property DebugMode As Boolean

        ''' <summary>
        ''' The base class receives a context built from these credentials, and
        ''' Revisions.RunRevisions then runs on every construction before any other member can be
        ''' used.
        ''' </summary>
        Public Sub New(ByVal credentials As UserCredentials)
            MyBase.New(New ContextCredentials(credentials, CallerContext.LoContext))
            Revisions.RunRevisions(Me.REContext, credentials)

            ' The Debug app setting is compared case-insensitively, so "true" or "True" enables
            ' debug mode, and a missing key leaves it off.
            Dim debugSetting As String = System.Configuration.ConfigurationManager.AppSettings("Debug")
            DebugMode = (debugSetting IsNot Nothing AndAlso debugSetting.ToUpper = "TRUE")
        End Sub

        ''' <summary>
        ''' Returns Nothing when there is no context, no stored options text, or text that fails to
        ''' deserialize. Every call opens a new database connection, and callers such as
        ''' SaveDebugTransaction may call it more than once per save.
        ''' </summary>
        Public Function GetOptions() As Options
            Dim smtpOptions As Options = Nothing
            Dim xmlOptions = ""
            If Me.REContext IsNot Nothing Then
                Using cn As SqlConnection = Me.REContext.GetDatabaseConnection
                    Using cmd As SqlCommand = cn.CreateCommand
                        cmd.CommandType = CommandType.Text
                        ' SELECT * with TOP 1 yields at most one row, and column ordinal 2 of that
                        ' row is taken as the options XML, so this depends on the table's column
                        ' order.
                        cmd.CommandText = "SELECT top 1 * FROM TXTBLOCK(nolock) WHERE TXTSTREAMID = (SELECT ID FROM TXTSTREAM(nolock) WHERE NAME  ='LuminateOnline:Options')"
                        Using reader As SqlDataReader = cmd.ExecuteReader
                            While reader.Read()
                                xmlOptions = CStr(reader.GetValue(2))
                            End While
                        End Using
                    End Using
                End Using
            End If
            'Check for Smtp options
            If Len(xmlOptions) > 0 Then
                ' A malformed options document is only logged and the method goes on with Nothing,
                ' so callers must handle a Nothing result.
                Try
                    Using reader As New StringReader(xmlOptions)
                        Dim ser As New XmlSerializer(GetType(Options))
                        smtpOptions = DirectCast(ser.Deserialize(reader), Options)
                    End Using
                Catch ex As Exception
                    Logging.Log.AddException(ex, "", 0, TraceEventType.Error)
                End Try
            End If
            ' DecryptOptions does nothing for a Nothing argument, so it can be called on every
            ' path.
            DecryptOptions(smtpOptions)
            Return smtpOptions
        End Function

        ''' <summary>
        ''' Save life object to LuminateTransaction
        ''' </summary>
        ''' <returns> ID of new row in LuminateTransaction </returns>
        Protected Function SaveTransaction(Of T)(ByVal transactionType As String, ByVal dataObject As T, ByVal recordID As Integer, ByVal luminateRecordID As String, Optional luminateGiftID As String = Nothing, Optional luminateLinkedRecurringGiftID As String = Nothing, Optional luminateRegistrationID As String = Nothing,
                                                 Optional ByVal automaticProcessed As Boolean = False, Optional ByVal interactionID As String = Nothing,
                                                 Optional readyState As String = Nothing, Optional eventid As String = Nothing, Optional giftDate As String = Nothing, Optional reid As String = Nothing, Optional appealid As String = Nothing, Optional fid1 As String = Nothing, Optional fid2 As String = Nothing, Optional isOnline As Boolean = False, Optional isTribute As Boolean = False, Optional paymentType As Integer = 0, Optional isOnlyPasswordDirty As Boolean = False, Optional duplicatesFound As Boolean = False, Optional matchID As String = Nothing, Optional constituentIDs As List(Of Integer) = Nothing) As Integer

            ' T must actually be a Data.Transaction, because transaction.Version is read below
            ' without a null check and a Nothing result from TryCast would throw there. Validation
            ' runs before anything is serialized or written.
            ValidateObj(dataObject)
            Dim transaction As Data.Transaction = TryCast(DirectCast(dataObject, Object), Data.Transaction)
            Dim constituentString As String = String.Empty
            If constituentIDs IsNot Nothing Then
                ' For example, IDs {12, 45} become "12,45". An empty list yields an empty string,
                ' which is stored as NULL further down.
                constituentString = String.Join(",", constituentIDs)
            End If

            ' The Data column always holds encrypted XML, which is why IsEncrypted is written as 1
            ' unconditionally.
            Dim xmlData = EncryptDataColumn(dataObject)
            Dim ID As Integer
            Using cn As SqlConnection = Me.REContext.GetDatabaseConnection()
                Using cmd As SqlCommand = cn.CreateCommand
                    cmd.CommandType = CommandType.Text
                    ' The Original* columns reuse the same parameters as the current ones, so a
                    ' new row starts with original and current IDs and versions equal.
                    cmd.CommandText = "INSERT INTO [dbo].[LuminateTransaction]([TransactionType],[Data],[RecordID],[UniversalVersion],[LocalVersion],[LuminateID],[LuminateGiftID],[LuminateLinkedRecurringGiftID],[OriginalLuminateID],[OriginalRecordID],[OriginalUniversalVersion],[OriginalLocalVersion],[ProcessedDate],[ProcessedUserID],[LuminateRegistrationID],[InteractionID],[ReadyState],[eventid],[giftdate],[appealid],[reid],[fid1],[fid2],[online],[tribute],[TYPE],[IsOnlyPasswordDirty],[IsEncrypted],[DuplicatesFound],[MatchID],[ConstituentIDs]) VALUES (@TYPE, @DATA, @RECORDID, @UNIVERSALVERSION, @LOCALVERSION, @LUMINATEID, @LUMINATEGIFTID, @LUMINATELINKEDRECURRINGGIFTID, @LUMINATEID, @RECORDID, @UNIVERSALVERSION, @LOCALVERSION, @PROCESSEDDATE, @PROCESSEDUSERID, @LUMINATEREGISTRATIONID,@INTERACTIONID,@READYSTATE,@EVENTID,@GIFTDATE,@APPEALID,@REID,@FID1,@FID2,@ONLINE,@TRIBUTE,@PTYPE,@ISPASSWORDDIRTY,@ISENCRYPTED,@DUPLICATESFOUND,@MATCHID,@CONSTITUENTIDS)"
                    cmd.Parameters.AddWithValue("@TYPE", transactionType)
                    cmd.Parameters.AddWithValue("@DATA", xmlData)
                    cmd.Parameters.AddWithValue("@RECORDID", recordID)
                    cmd.Parameters.AddWithValue("@UNIVERSALVERSION", transaction.Version.UniversalVersion)
                    cmd.Parameters.AddWithValue("@LOCALVERSION", transaction.Version.LocalVersion)
                    ' Blank IDs are stored as NULL, not as empty strings. The first three ID
                    ' checks use IsNullOrEmpty, so a whitespace-only value is still stored as text
                    ' there, while the later ones use IsNullOrWhiteSpace.
                    cmd.Parameters.AddWithValue("@LUMINATEID", IIf(String.IsNullOrEmpty(luminateRecordID), DBNull.Value, luminateRecordID))
                    ' With automaticProcessed set, the row is stamped as processed now by the
                    ' context's user. Such rows also qualify for deletion by CleanupTransactions.
                    cmd.Parameters.AddWithValue("@PROCESSEDDATE", IIf(automaticProcessed, DateTime.Now, DBNull.Value))
                    cmd.Parameters.AddWithValue("@PROCESSEDUSERID", IIf(automaticProcessed, Me.REContext.UserId, DBNull.Value))
                    cmd.Parameters.AddWithValue("@LUMINATEGIFTID", IIf(String.IsNullOrEmpty(luminateGiftID), DBNull.Value, luminateGiftID))
                    cmd.Parameters.AddWithValue("@LUMINATELINKEDRECURRINGGIFTID", IIf(String.IsNullOrEmpty(luminateLinkedRecurringGiftID), DBNull.Value, luminateLinkedRecurringGiftID))
                    cmd.Parameters.AddWithValue("@LUMINATEREGISTRATIONID", IIf(String.IsNullOrWhiteSpace(luminateRegistrationID), DBNull.Value, luminateRegistrationID))
                    cmd.Parameters.AddWithValue("@INTERACTIONID", IIf(String.IsNullOrWhiteSpace(interactionID), DBNull.Value, interactionID))
                    cmd.Parameters.AddWithValue("@READYSTATE", IIf(String.IsNullOrWhiteSpace(readyState), DBNull.Value, readyState))
                    cmd.Parameters.AddWithValue("@EVENTID", IIf(String.IsNullOrWhiteSpace(eventid), DBNull.Value, eventid))
                    ' Only Nothing is mapped to NULL here, so an empty giftDate string is stored
                    ' as is.
                    cmd.Parameters.AddWithValue("@GIFTDATE", IIf(giftDate Is Nothing, DBNull.Value, giftDate))
                    cmd.Parameters.AddWithValue("@APPEALID", IIf(String.IsNullOrWhiteSpace(appealid), DBNull.Value, appealid))
                    cmd.Parameters.AddWithValue("@REID", IIf(String.IsNullOrWhiteSpace(reid), DBNull.Value, reid))
                    cmd.Parameters.AddWithValue("@FID1", IIf(String.IsNullOrWhiteSpace(fid1), DBNull.Value, fid1))
                    cmd.Parameters.AddWithValue("@FID2", IIf(String.IsNullOrWhiteSpace(fid2), DBNull.Value, fid2))
                    ' Booleans are written as 0/1 integers for the bit-style columns.
                    cmd.Parameters.AddWithValue("@ONLINE", IIf(isOnline = False, 0, 1))
                    cmd.Parameters.AddWithValue("@TRIBUTE", IIf(isTribute = True, 1, 0))
                    cmd.Parameters.AddWithValue("@PTYPE", paymentType)
                    cmd.Parameters.AddWithValue("@ISPASSWORDDIRTY", IIf(isOnlyPasswordDirty = True, 1, 0))
                    cmd.Parameters.AddWithValue("@ISENCRYPTED", 1)
                    cmd.Parameters.AddWithValue("@DUPLICATESFOUND", IIf(duplicatesFound = True, 1, 0))
                    cmd.Parameters.AddWithValue("@MATCHID", IIf(String.IsNullOrWhiteSpace(matchID), DBNull.Value, matchID))
                    cmd.Parameters.AddWithValue("@CONSTITUENTIDS", IIf(String.IsNullOrWhiteSpace(constituentString), DBNull.Value, constituentString))

                    cmd.ExecuteNonQuery()
                End Using
                ' @@IDENTITY returns the last identity value generated on this connection. It
                ' therefore has to run on the same connection, right after the insert and inside
                ' the same Using block.
                Using cmd As SqlCommand = cn.CreateCommand()
                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "SELECT @@IDENTITY"
                    ID = CInt(cmd.ExecuteScalar)
                End Using
            End Using
            Return ID
        End Function

        ''' <summary>
        ''' Serializes the object to XML and then encrypts the text. The key is fetched again from
        ''' the context on each call.
        ''' </summary>
        Public Function EncryptDataColumn(Of T)(ByVal dataObject As T) As String

            Dim Encryption As New EltelixEncryption.RELOEncryption
            Dim key = Encryption.GetEncryptionKey(Me.REContext)
            Return EncryptString(Me.Serialize(dataObject), key)
        End Function

        ''' <summary>
        ''' Before saving, old debug rows are purged when the options ask for it, and debug mode can
        ''' be switched on by the options. Nothing is written unless DebugMode ends up True. The
        ''' fields and attributes are wrapped in a DebugTransaction so that both lists go into a
        ''' single XML document.
        ''' </summary>
        Protected Sub SaveDebugTransaction(ByVal transactionType As String, ByVal fields As List(Of DTO.RE.LO.Field), attributes As List(Of DTO.RE.Attribute), universalVersion As Integer, localVersion As Integer)
            ' A Nothing options object makes the null-conditional yield Nothing, which If treats
            ' as False, so no purge happens.
            If GetOptions()?.RemoveDebugLogs Then
                DeleteDebugTransaction()
            End If
            If DebugMode = False Then
                DebugMode = If(GetOptions()?.IsDebugMode(), False)
            End If
            If DebugMode = True Then
                Dim xmlData = Me.Serialize(New DebugTransaction() With {.Fields = fields, .Attributes = attributes})
                SaveDebugTransaction(transactionType, xmlData, universalVersion, localVersion)
            End If
        End Sub

        ''' <summary>
        ''' This works like the field/attribute overload but serializes an arbitrary object, and it
        ''' records both versions as 0.
        ''' </summary>
        Protected Sub SaveDebugTransaction(Of T)(ByVal transactionType As String, ByVal [object] As T)
            If GetOptions()?.RemoveDebugLogs Then
                DeleteDebugTransaction()
            End If
            If DebugMode = False Then
                DebugMode = If(GetOptions()?.IsDebugMode(), False)
            End If
            If DebugMode = True Then
                Dim xmlData = Me.Serialize([object])
                SaveDebugTransaction(transactionType, xmlData, 0, 0)
            End If
        End Sub

        ''' <summary>
        ''' Each call deletes at most 1000 rows that are either flagged deleted or already
        ''' processed, so clearing a larger backlog needs repeated calls. Debug rows are inserted
        ''' with IsDeleted = 1, so they qualify too.
        ''' </summary>
        Protected Sub CleanupTransactions()
            Using cn As SqlConnection = Me.REContext.GetDatabaseConnection
                Using cmd As SqlCommand = cn.CreateCommand
                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "	DELETE TOP (1000) FROM dbo.LuminateTransaction WHERE (IsDeleted <> 0 or ProcessedDate IS NOT NULL) "

                    cmd.ExecuteNonQuery()
                End Using
            End Using
        End Sub

        ''' <summary>
        ''' The string overload of EncryptDataColumn is chosen below because the non-generic match
        ''' is preferred, so the already serialized XML is encrypted directly and not wrapped in XML
        ''' a second time.
        ''' </summary>
        Private Sub SaveDebugTransaction(ByVal transactionType As String, ByVal data As String, universalVersion As Integer, localVersion As Integer)
            If DebugMode = False Then
                DebugMode = If(GetOptions()?.IsDebugMode(), False)
            End If
            If DebugMode = True Then
                Dim xmlData = EncryptDataColumn(data)
                Using cn As SqlConnection = Me.REContext.GetDatabaseConnection
                    Using cmd As SqlCommand = cn.CreateCommand
                        cmd.CommandType = CommandType.Text
                        ' Debug rows are written with IsDeleted = 1, RecordID 0 and no external
                        ' ID, which keeps them apart from real transactions.
                        cmd.CommandText = "INSERT INTO [dbo].[LuminateTransaction]([TransactionType],[Data],[IsDeleted],[RecordID],[UniversalVersion],[LocalVersion],[LuminateID],[IsEncrypted] ) VALUES (@TYPE,@DATA,@ISDELETED,@RECORDID,@UNIVERSALVERSION,@LOCALVERSION,@LUMINATEID,@ISENCRYPTED)"

                        cmd.Parameters.AddWithValue("@TYPE", transactionType)
                        ' If encryption returns Nothing, an empty string is stored so the Data
                        ' value is never NULL.
                        cmd.Parameters.AddWithValue("@DATA", IIf(xmlData IsNot Nothing, xmlData, String.Empty))
                        cmd.Parameters.AddWithValue("@ISDELETED", 1)
                        cmd.Parameters.AddWithValue("@RECORDID", 0)
                        cmd.Parameters.AddWithValue("@UNIVERSALVERSION", universalVersion)
                        cmd.Parameters.AddWithValue("@LOCALVERSION", localVersion)
                        cmd.Parameters.AddWithValue("@LUMINATEID", DBNull.Value)
                        cmd.Parameters.AddWithValue("@ISENCRYPTED", 1)

                        cmd.ExecuteNonQuery()
                    End Using
                End Using
            End If
        End Sub

        ''' <summary>
        ''' This is the plain-string twin of the generic EncryptDataColumn. It encrypts the given
        ''' text as is, with no serialization step.
        ''' </summary>
        Private Function EncryptDataColumn(ByVal data As String) As String
            Dim Encryption As New EltelixEncryption.RELOEncryption
            Dim key = Encryption.GetEncryptionKey(Me.REContext)
            Return EncryptString(data, key)
        End Function

        ''' <summary>
        ''' Delete logs which are not required
        ''' </summary>
        Private Sub DeleteDebugTransaction()
            ' Removes up to 1000 rows whose type contains DEBUG and whose DownloadDate is more
            ' than 30 days old. Rows with a NULL DownloadDate never match the date comparison. Any
            ' exception is caught here, so a failed purge never stops the debug save that
            ' triggered it.
            Try
                Dim sqlQuery As String = " DELETE FROM LuminateTransaction WHERE id IN (SELECT top 1000 id FROM LuminateTransaction (nolock) where TransactionType like '%DEBUG%'and DownloadDate< DATEADD(day, -30, GETDATE()));  "
                Using cn As SqlConnection = Me.REContext.GetDatabaseConnection()
                    Using cmd As SqlCommand = cn.CreateCommand
                        cmd.CommandType = CommandType.Text
                        cmd.CommandText = sqlQuery
                        cmd.ExecuteNonQuery()
                    End Using
                End Using
            Catch ex As Exception
                Dim exMsg = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' Uses the same context-derived key as the encryption helpers, so only data encrypted by
        ''' this context's key round-trips.
        ''' </summary>
        Protected Function DecryptString(data As String) As String
            Dim Encryption As New EltelixEncryption.RELOEncryption
            Dim key As String = Encryption.GetEncryptionKey(Me.REContext)
            Return Common.DecryptString(data, key)
        End Function

        ''' <summary>
        ''' Decrypts the two API credential fields in place and clears IsEncrypted. Calling it again
        ''' on the same object therefore does nothing instead of decrypting twice.
        ''' </summary>
        Protected Sub DecryptOptions(ByRef options As Options)
            If options IsNot Nothing AndAlso options.IsEncrypted Then
                options.ConvioAPIKey = DecryptString(options.ConvioAPIKey)
                options.ConvioAPIPassword = DecryptString(options.ConvioAPIPassword)
                options.IsEncrypted = False
            End If
        End Sub

        ''' <summary>
        ''' Maps the gift's PaymentMethod value to an integer code. Any method or card name not
        ''' listed yields 0.
        ''' </summary>
        Protected Function GetRePaymentType(ByVal trans As GiftTransaction) As Integer
            Dim gType As Integer = CType(trans.Gift.PaymentMethod, Integer)
            Dim reType As Integer = 0
            Select Case gType
                Case 0
                    ' Spaces are removed and the text is upper-cased before matching. For example,
                    ' "Visa (Mobile Pay)" becomes "VISA(MOBILEPAY)" and maps to 28, and "American
                    ' Express" maps to 3. CreditType must not be Nothing for card payments, or
                    ' this line throws.
                    Select Case trans.Gift.CreditType.Replace(" ", "").ToUpper
                        Case "VISA"
                            reType = 1
                        Case "MASTERCARD"
                            reType = 2
                        Case "AMERICANEXPRESS"
                            reType = 3
                        Case "DISCOVER"
                            reType = 4
                        Case "DINERSCLUB"
                            reType = 5
                        Case "APPLEPAY"
                            reType = 14
                        Case "VISACHECKOUT"
                            reType = 15
                        Case "MASTERPASS"
                            reType = 16
                        Case "PAYPAL"
                            reType = 17
                        Case "AMAZON"
                            reType = 18
                        Case "VISAELECTRON"
                            reType = 19
                        Case "SWITCH"
                            reType = 20
                        Case "SOLO"
                            reType = 21
                        Case "MAESTRO"
                            reType = 22
                        Case "LASER"
                            reType = 23
                        Case "JCB"
                            reType = 24
                        Case "ENROUTE"
                            reType = 25
                        Case "CARTEBLANCHE"
                            reType = 26
                        Case "UNKNOWN"
                            reType = 27
                        'Payment methods of other type mobile pay
                        Case "VISA(MOBILEPAY)"
                            reType = 28
                        Case "MASTERCARD(MOBILEPAY)"
                            reType = 29
                        Case "DISCOVER(MOBILEPAY)"
                            reType = 30
                        Case "AMERICANEXPRESS(MOBILEPAY)"
                            reType = 31
                        Case "DINERSCLUB(MOBILEPAY)"
                            reType = 32
                        Case "VISAELECTRON(MOBILEPAY)"
                            reType = 33
                        Case "SWITCH(MOBILEPAY)"
                            reType = 34
                        Case "SOLO(MOBILEPAY)"
                            reType = 35
                        Case "MAESTRO(MOBILEPAY)"
                            reType = 36
                        Case "LASER(MOBILEPAY)"
                            reType = 37
                        Case "JCB(MOBILEPAY)"
                            reType = 38
                        Case "ENROUTE(MOBILEPAY)"
                            reType = 39
                        Case "CARTEBLANCHE(MOBILEPAY)"
                            reType = 40
                        Case "UNKNOWN(MOBILEPAY)"
                            reType = 41
                        'Payment methods of other type 'Secure checkout'
                        Case "VISA(SECURECHECKOUT)"
                            reType = 42
                        Case "MASTERCARD(SECURECHECKOUT)"
                            reType = 43
                        Case "DISCOVER(SECURECHECKOUT)"
                            reType = 44
                        Case "AMERICANEXPRESS(SECURECHECKOUT)"
                            reType = 45
                        Case "APPLEPAY(SECURECHECKOUT)"
                            reType = 46
                        Case "VISACHECKOUT(SECURECHECKOUT)"
                            reType = 47
                        Case "MASTERPASS(SECURECHECKOUT)"
                            reType = 48
                        Case "PAYPAL(SECURECHECKOUT)"
                            reType = 49
                        Case "AMAZON(SECURECHECKOUT)"
                            reType = 50
                        Case "DINERSCLUB(SECURECHECKOUT)"
                            reType = 51
                        Case "UNKNOWN(SECURECHECKOUT)"
                            reType = 52
                        Case "VISAELECTRON(SECURECHECKOUT)"
                            reType = 53
                        Case "SWITCH(SECURECHECKOUT)"
                            reType = 54
                        Case "SOLO(SECURECHECKOUT)"
                            reType = 55
                        Case "MAESTRO(SECURECHECKOUT)"
                            reType = 56
                        Case "LASER(SECURECHECKOUT)"
                            reType = 57
                        Case "JCB(SECURECHECKOUT)"
                            reType = 58
                        Case "ENROUTE(SECURECHECKOUT)"
                            reType = 59
                        Case "CARTEBLANCHE(SECURECHECKOUT)"
                            reType = 60
                    End Select
                ' For method 2 the code depends on the direct-debit settlement status: Settled
                ' gives 7, and any other status gives 8.
                Case 2
                    If trans.Gift.DirectDebit.ACHSettled = GiftInformation.DirectDebitInformation.SettledStatus.Settled Then
                        reType = 7
                    Else
                        reType = 8
                    End If
                Case 6
                    reType = 13
                Case 3
                    reType = 10
                Case 4
                    reType = 12
                Case 5
                    reType = 11
            End Select
            Return reType
        End Function

        ''' <summary>
        ''' Sets ReadyState on every row that matches the gift ID, the external ID and the fixed
        ''' type literal in the SQL. Zero, one or several rows may be updated.
        ''' </summary>
        Protected Sub UpdateTransaction(ByVal transactionType As String, ByVal trans As LOCalendarEventRegistrationTransaction, readyState As Integer, ByVal localVersion As Integer)
            Using cn As SqlConnection = Me.REContext.GetDatabaseConnection
                Using cmd As SqlCommand = cn.CreateCommand
                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "Update [dbo].[LuminateTransaction] set ReadyState = @READYSTATE where luminategiftid = @LUMINATEGIFTID and TransactionType = '9DC7AD6E-BDAD-4704-A719-4610D665B33A' and luminateid = @LUMINATEID"
                    cmd.Parameters.AddWithValue("@READYSTATE", readyState)
                    cmd.Parameters.AddWithValue("@LUMINATEGIFTID", trans.ConvioTransactionID)
                    cmd.Parameters.AddWithValue("@TRANSACTIONTYPE", transactionType)
                    cmd.Parameters.AddWithValue("@LUMINATEID", trans.LuminateID)
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        End Sub

        ''' <summary>
        ''' Deserialization of Json data
        ''' </summary>
        ''' <param name="jsonValue">Json text holding the survey fields</param>
        ''' <returns>Survey data value</returns>
        Public Function GetSurveyData(ByVal jsonValue As String, ByVal trans As GiftTransaction) As GiftInformation.SurveyDataInformation()
            ' Every early exit returns an empty array, never Nothing, for blank JSON, failed
            ' deserialization or a missing gf list.
            Dim surveyData = New List(Of GiftInformation.SurveyDataInformation)

            If String.IsNullOrWhiteSpace(jsonValue) Then Return surveyData.ToArray()
            Dim dataField As ServiceBus.Data = ServiceBus.Data.DeserializeJson(jsonValue)
            If dataField Is Nothing OrElse dataField.gf Is Nothing Then Return surveyData.ToArray()

            For Each item In dataField.gf.Where(Function(x) x IsNot Nothing AndAlso x.Fields IsNot Nothing)
                Dim name As String = String.Empty
                Dim surveyQuestion As String = String.Empty
                Dim surveyAnswer As String = String.Empty
                ' Names are matched case-insensitively. If a name occurs twice in one item, the
                ' later value overwrites the earlier one.
                For Each field In item.Fields.Where(Function(x) Not String.IsNullOrWhiteSpace(x.Name))
                    Select Case field.Name.ToUpper()
                        Case "NAME"
                            name = field.Value
                        Case "SURVEYQUESTION"
                            surveyQuestion = field.Value
                        Case "SURVEYANSWER"
                            surveyAnswer = field.Value
                    End Select
                Next

                ' An entry is kept only when both question and answer are non-blank; the name may
                ' be empty.
                If Not String.IsNullOrWhiteSpace(surveyQuestion) And Not String.IsNullOrWhiteSpace(surveyAnswer) Then
                    surveyData.Add(New GiftInformation.SurveyDataInformation With {.Name = name, .SurveyQuestion = surveyQuestion, .SurveyAnswer = surveyAnswer})
                End If
            Next
            Return surveyData.ToArray()
        End Function

        ''' <summary>
        ''' Both lists must be non-null. The field and attribute objects are changed in place, so
        ''' the caller sees the cleaned values.
        ''' </summary>
        Protected Sub RemoveInvalidCharacters(ByRef fields As List(Of DTO.RE.LO.Field), ByRef attributes As List(Of DTO.RE.Attribute))
            For Each f In fields
                f.Value = ReplaceInvisibleCharacters(f.Value)
            Next
            For Each a In attributes
                a.Value = ReplaceInvisibleCharacters(a.Value)
            Next
        End Sub

        ''' <summary>
        ''' Hands the context and the user credentials to a TransactionCleanup helper, which removes
        ''' duplicate gift rows.
        ''' </summary>
        Protected Sub DataCleanup()
            Dim cleaner = New TransactionCleanup(Me.REContext, _credentials.UserCredentials)
            cleaner.DeleteDuplicateTeamRaiserGifts()
        End Sub

        ''' <summary>
        ''' Removes character codes 0 through 31, which include tab, CR and LF. For example, "A"
        ''' &amp; vbTab &amp; "B" &amp; vbCrLf becomes "AB". Nothing and empty strings are returned
        ''' unchanged.
        ''' </summary>
        Private Function ReplaceInvisibleCharacters(value As String) As String
            If Not String.IsNullOrEmpty(value) Then
                For charCode = 0 To 31
                    If InStr(value, Chr(charCode)) > 0 Then
                        value = Replace(value, Chr(charCode), String.Empty)
                    End If
                Next
            End If

            Return value
        End Function

        ''' <summary>
        ''' A Nothing value yields Nothing. Otherwise the output is a single-line XML string that
        ''' includes its declaration, with the given namespace as the default.
        ''' </summary>
        Friend Function Serialize(Of T)(ByVal value As T) As String
            Dim result As String
            If value Is Nothing Then
                result = Nothing
            Else
                Dim serializer As New XmlSerializer(GetType(T), "urn:eltelix.RE7.XDATA")
                Dim settings As New XmlWriterSettings()
                ' A StringWriter always produces UTF-16 text, so the declaration written into the
                ' XML reflects that and not a byte encoding.
                settings.Encoding = New UnicodeEncoding(False, False)
                settings.Indent = False
                settings.OmitXmlDeclaration = False
                Using stringWriter As New StringWriter()
                    Using writer As XmlWriter = XmlWriter.Create(stringWriter, settings)
                        serializer.Serialize(writer, value)
                    End Using
                    ' The inner writer is disposed before ToString, so all its buffered output is
                    ' flushed into the string by then.
                    result = stringWriter.ToString()
                End Using
            End If
            Return result
        End Function

    End Class

End Namespace
