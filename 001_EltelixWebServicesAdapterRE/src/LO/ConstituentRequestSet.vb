' Turns one inbound batch of keyed constituent fields and attributes into a ConstituentTransaction
' and decides whether it differs from the stored CRecord, its spouse CRecord and its primary
' COrganization2. SetRecordDetails drives the flow. It resolves the record id from the fields or
' dbo.LuminateRecord, loads the COM records and pads missing home address keys. It then runs
' FieldIsDirty and AttributeIsDirty over every entry; both compare the data and fill the
' transaction. Dirty transactions are saved and may be queued on a per-DSN AutomaticProcessor,
' while clean ones only raise LOVersion. CompleteBulkProcessing later starts that processor's
' worker thread, which applies each queued transaction in its own session transaction.
Imports System.Collections.Concurrent
Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports System.Threading

Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.ConstitData
Imports Eltelix.PIA.RE7.RELibA
Imports Eltelix.PIA.RE7.RELibB
Imports Eltelix.WebServices.DTO
Imports Eltelix.WebServices.DTO.RE.LO
Imports Eltelix.WebServices.Adapter.Common
Imports Eltelix.WebServices.Adapter.RE.LO.Data

Namespace LO

    ''' <summary>
    ''' Uses the inherited REContext, PluginOptions, _credentials, SaveTransaction and
    ''' ConvertDatabaseValue throughout. An instance itself holds only the cached review settings,
    ''' so each SetRecordDetails call builds its own transaction and COM objects and releases those
    ''' objects before its database writes.
    ''' </summary>
    Friend Class ConstituentRequestSet
        Inherits ConstituentRequest

#Region " Constants "

        ''' <summary>
        ''' Incoming keys, after ToUpper, that FieldIsDirty sends to HandlePhoneEmailField with the
        ''' email mappings instead of the per-field Select Case; a key in neither array falls
        ''' through to that Select Case.
        ''' </summary>
        Private ReadOnly EmailTypes As String() = {"EMAIL", "SECONDARYEMAIL"}
        ''' <summary>
        ''' Keys sent to HandlePhoneEmailField with the phone mappings; this array is checked after
        ''' EmailTypes, so a key listed in both would be handled as email.
        ''' </summary>
        Private ReadOnly PhoneTypes As String() = {"WORKPHONE", "MOBILEPHONE", "HOMEPHONE", "HOMEFAX"}

#Region " RE Field Keys "
        ''' <summary>
        ''' Universal ID - should be a application independent ID - called a ConvioID for legacy purposes
        ''' </summary>
        Public Const UniversalId As String = "UNIVERSALID"
        ''' <summary>
        ''' Legacy Convio ID field. For documentation purposes only
        ''' </summary>
        Public Const ConvioId As String = "CONVIOID"
        ''' <summary>
        ''' Every key constant is matched against field.Key.ToUpper in SetRecordDetails,
        ''' FieldIsDirty and InsertMissingAddressFields, so these values must stay upper case or a
        ''' field will fall through every Case and be ignored.
        ''' </summary>
        Public Const Salutation As String = "SALUTATION"
        Public Const SalutationCasual As String = "SALUTATIONCASUAL"
        Public Const SalutationFormal As String = "SALUTATIONFORMAL"
        Public Const FirstName As String = "FIRSTNAME"
        Public Const MiddleName As String = "MIDDLENAME"
        Public Const LastName As String = "LASTNAME"
        Public Const MaidenName As String = "MAIDENNAME"
        Public Const Nickname As String = "NICKNAME"
        Public Const Suffix As String = "SUFFIX"
        Public Const ProfessionalSuffix As String = "PROFESSIONALSUFFIX"
        Public Const BirthDate As String = "BIRTHDATE"
        Public Const Gender As String = "GENDER"
        Public Const MaritalStatus As String = "MARITALSTATUS"
        Public Const Deceased As String = "DECEASED"
        Public Const Ethnicity As String = "ETHNICITY"
        Public Const Religion As String = "RELIGION"
        Public Const EmailOptOut As String = "EMAILOPTOUT"
        Public Const EmailStatus As String = "EMAILSTATUS"

        ''' <summary>
        ''' Employer keys are compared against the primary business COrganization2 rather than the
        ''' constituent record, and its three street lines are split out of one stored full address
        ''' block.
        ''' </summary>
        Public Const WorkTitle As String = "WORKTITLE"
        Public Const Occupation As String = "OCCUPATION"
        Public Const Employer As String = "EMPLOYER"
        Public Const EmployerStreet1 As String = "EMPLOYERSTREET1"
        Public Const EmployerStreet2 As String = "EMPLOYERSTREET2"
        Public Const EmployerStreet3 As String = "EMPLOYERSTREET3"
        Public Const EmployerCity As String = "EMPLOYERCITY"
        Public Const EmployerState As String = "EMPLOYERSTATE"
        Public Const EmployerPostalCode As String = "EMPLOYERPOSTALCODE"
        Public Const EmployerCountry As String = "EMPLOYERCOUNTRY"

        ''' <summary>
        ''' Home keys describe the CRecord's preferred address; the eight street, city, state,
        ''' postal code, country and county keys are padded in by InsertMissingAddressFields when
        ''' the inbound list lacks them.
        ''' </summary>
        Public Const ImportId As String = "IMPORTID"
        Public Const HomeCity As String = "HOMECITY"
        Public Const HomeState As String = "HOMESTATE"
        Public Const HomePostalCode As String = "HOMEPOSTALCODE"
        Public Const HomeCountry As String = "HOMECOUNTRY"
        Public Const HomeStreet1 As String = "HOMESTREET1"
        Public Const HomeStreet2 As String = "HOMESTREET2"
        Public Const HomeStreet3 As String = "HOMESTREET3"
        Public Const HomeCounty As String = "HOMECOUNTY"
        Public Const HomeAddressImportId As String = "HOMEADDRESSIMPORTID"
        Public Const PostalMailOptOut As String = "POSTALMAILOPTOUT"

        ''' <summary>
        ''' Spouse keys are compared against the separate spouse CRecord loaded from the
        ''' constituent's SPOUSE_ID, and the resulting values are later examined by
        ''' CheckIfSpouseDeleted.
        ''' </summary>
        Public Const SpouseTitle As String = "SPOUSETITLE"
        Public Const SpouseFirstName As String = "SPOUSEFIRSTNAME"
        Public Const SpouseMiddleName As String = "SPOUSEMIDDLENAME"
        Public Const SpouseLastName As String = "SPOUSELASTNAME"
        Public Const SpouseSuffix As String = "SPOUSESUFFIX"
        Public Const SpouseGender As String = "SPOUSEGENDER"
        Public Const SpouseImportId As String = "SPOUSEIMPORTID"

        ''' <summary>
        ''' Read only in the first pass of SetRecordDetails; empty values are skipped there, leaving
        ''' the transaction's credential fields at their defaults.
        ''' </summary>
        Public Const OnlineUserName As String = "ONLINEUSERNAME"
        Public Const OnlineEncryptedPassword As String = "ONLINEENCRYPTEDPASSWORD"

#End Region

#End Region

        ''' <summary>
        ''' Cached copy of PluginOptions.ManualReviewSettings, filled on the first read of
        ''' ConstitManualReviewSettings that finds a context and kept for the life of the instance.
        ''' </summary>
        Private _manualReviewSettings As ManualReviewSettings

        ''' <summary>
        ''' Gets the constituent manual review settings when connecting to the convio site.
        ''' </summary>
        Friend ReadOnly Property ConstitManualReviewSettings As ManualReviewSettings
            Get
                ' Only caches once a context exists: while REContext is Nothing the property
                ' returns Nothing and tries again on the next read. Once cached, later changes to
                ' PluginOptions are not seen by this instance.
                If _manualReviewSettings Is Nothing AndAlso Not MyBase.REContext Is Nothing Then
                    _manualReviewSettings = MyBase.PluginOptions.ManualReviewSettings
                End If

                Return _manualReviewSettings
            End Get
        End Property

#Region " Constructor "

        ''' <summary>
        ''' Only forwards the credentials to ConstituentRequest; no database or COM work happens
        ''' until SetRecordDetails is called.
        ''' </summary>
        Public Sub New _
            (
            ByVal credentials As DTO.UserCredentials
            )

            MyBase.New(credentials)

        End Sub

#End Region

#Region " Event Handlers "

#End Region

#Region " Methods "

        Dim _isEncrypted As Boolean = False

        ''' <summary>
        ''' Builds a ConstituentTransaction from the inbound fields and attributes and decides
        ''' whether it differs from what the database holds. It then saves it, possibly queueing it
        ''' for automatic processing, or hands off a mismatched link, or rejects it, or only
        ''' advances LOVersion. Every path writes a LuminateLog line through UpdateIncomingRecord
        ''' except the early exit for empty input and the exit for mismatched links.
        ''' </summary>
        Friend Sub SetRecordDetails _
            (
                ByVal fields As List(Of DTO.RE.LO.Field),
                ByVal attributes As List(Of DTO.RE.Attribute),
                ByVal universalVersion As Integer,
                ByVal localVersion As Integer
            )

            ' Stays 0 unless a UNIVERSALID arrives or the LuminateID lookup below finds a row;
            ' every later branch treats a value of 0 or less as no linked record.
            Dim recordID As Integer
            Dim msg As String = ""

            ' A local version of 0 with a positive universal version marks an inbound rejection.
            ' The debug entry gets an REJ: prefix here, and after the transaction is built the
            ' same test logs the rejection and exits without saving.
            If localVersion = 0 And universalVersion > 0 Then
                msg = "REJ:"
            End If

            ' The debug copy is written before the empty-input check, so even a call with no
            ' fields leaves a trace.
            SaveDebugTransaction(msg & "DEBUG CONSTITUENT - Inbound", fields, attributes, universalVersion, localVersion)
            CleanupTransactions()
            ' Without fields or a context nothing further happens: no transaction is built, no COM
            ' object is loaded and nothing is logged to LuminateLog.
            If fields Is Nothing OrElse fields.Count = 0 OrElse REContext Is Nothing Then Exit Sub

            ' Create a new transaction object, and timestamp it
            Dim trans As ConstituentTransaction
            ' The new transaction comes back with every nested data object already allocated, so
            ' the code below can assign into Biographical, Spouse, Address and business members
            ' without null checks.
            trans = CreateNewConstituentTransaction()
            trans.Version.UniversalVersion = universalVersion
            trans.Version.LocalVersion = localVersion

            ' dirtyTransaction is sticky. Once any field, attribute or credential check reports a
            ' change it stays True, except that the version check further down can clear it.
            Dim dirtyTransaction As Boolean = False
            ' Set only when the credentials changed and nothing else did; it is passed to
            ' SaveTransaction so that transaction is marked to bypass manual review.
            Dim BypassManualReview As Boolean = False

            ' Holds the first change found, formatted as " [key: K, value: V]", and later has a
            ' credential note appended when the credentials differ.
            Dim reason As String = ""

            Dim recordCRecord As CRecord = Nothing
            Dim spouseCRecord As CRecord = Nothing
            Dim primaryBusServer As COrganization2 = Nothing
            Dim recordLuminateID As String = Nothing

            ' Receive the stored ui and up columns of the link row. They stay empty when there is
            ' no link row, which IsDirtyUsernameOrPassword treats as no stored credentials.
            Dim username As String = String.Empty
            Dim password As String = String.Empty

            ' The first pass pulls only the identity and credential keys. Every key, these
            ' included, is visited again by FieldIsDirty in the second pass, where these four fall
            ' through without effect.
            For Each f As DTO.RE.LO.Field In fields
                Select Case f.Key.ToUpper
                    Case UniversalId
                        ' A blank UNIVERSALID is skipped rather than converted, leaving recordID
                        ' at 0 so the LuminateID lookup below is tried.
                        If String.IsNullOrEmpty(f.Value) Then Continue For
                        ' The parsed id is also stored on the transaction as System_ID, so the
                        ' saved data carries the record key.
                        recordID = Me.ConvertDatabaseValue(Of Integer)(f.Value)
                        trans.RERecordID = recordID
                        trans.Data.Biographical.System_ID = New Data.FieldData() With {.Value = recordID}
                    ' CONVIOID is copied even when empty, so trans.LuminateID can be an empty
                    ' string; the later link comparison and the rejection message use it as it
                    ' stands.
                    Case ConvioId ' convio ID
                        recordLuminateID = f.Value
                        trans.LuminateID = recordLuminateID
                    Case OnlineUserName
                        If String.IsNullOrEmpty(f.Value) Then Continue For
                        trans.OnlineUsername = f.Value
                    Case OnlineEncryptedPassword
                        If String.IsNullOrEmpty(f.Value) Then Continue For
                        trans.OnlineEncryptedPassword = f.Value
                End Select
            Next

            If (recordID <= 0) Then
                ' Each query opens its own connection through REContext.GetDatabaseConnection and
                ' disposes it at the end of its Using block.
                Using conn As SqlConnection = REContext.GetDatabaseConnection
                    Using command = conn.CreateCommand
                        command.CommandType = CommandType.Text
                        ' top 1 returns a single RecordID even if several link rows share this
                        ' LuminateID. The (nolock) hint reads without waiting on other writers'
                        ' locks.
                        command.CommandText = "select top 1 RecordID from dbo.LuminateRecord (nolock) where LuminateID=@LUMINATEID"
                        ' When no ID arrived, DBNull is sent instead of Nothing.
                        command.Parameters.AddWithValue("@LUMINATEID", If(CObj(recordLuminateID), DBNull.Value))

                        recordID = ConvertDatabaseValue(Of Integer)(command.ExecuteScalar)
                    End Using
                End Using
            End If

            Dim recordLuminateID_LU As Integer = 0
            Dim ulMatchedRecordID As Integer = 0

            ' Only a positive id leads to the link check and the loading of stored records.
            ' Otherwise recordCRecord, spouseCRecord and primaryBusServer stay Nothing, and every
            ' field is compared as if new.
            If (recordID > 0) Then

                Dim recordIsLinked As Boolean = False

                Using conn As SqlConnection = REContext.GetDatabaseConnection
                    Using command = conn.CreateCommand
                        command.CommandType = CommandType.Text
                        ' Reads the link row's matched id, the stored ui and up credentials and
                        ' the LuminateID. A NULL LuminateID comes back as 0, so the test below can
                        ' spot a row that is not yet linked.
                        command.CommandText = "select top 1 RecordID, ui, up, ISNULL(LuminateID,0) AS LuminateID from dbo.LuminateRecord (nolock) where RecordID=@RECORDID"
                        command.Parameters.AddWithValue("@RECORDID", recordID)

                        Using reader = command.ExecuteReader()
                            If (reader.Read) Then
                                ' When no link row exists these stay at their defaults: empty
                                ' credentials and both ids 0, so no link is completed below.
                                ulMatchedRecordID = ConvertDatabaseValue(Of Integer)(reader.GetValue(0))
                                username = ConvertDatabaseValue(Of String)(reader.GetValue(1))
                                password = ConvertDatabaseValue(Of String)(reader.GetValue(2))
                                recordLuminateID_LU = ConvertDatabaseValue(Of Integer)(reader.GetValue(3))
                            End If
                        End Using


                        ' A link row that exists but has no LuminateID yet is completed with the
                        ' incoming ID through USP_LUMINATE_SETLUMINATEID.
                        If (ulMatchedRecordID > 0 And recordLuminateID_LU = 0) Then

                            ' The same command object is reused for the stored procedure, so its
                            ' timeout, type, text and parameters are all reset before it runs; the
                            ' timeout is 120 seconds.
                            command.CommandTimeout = 120
                            command.CommandType = CommandType.StoredProcedure
                            command.CommandText = "dbo.USP_LUMINATE_SETLUMINATEID"
                            command.Parameters.Clear()
                            command.Parameters.AddWithValue("@RECORDID", recordID)
                            ' An empty incoming ID is written as DBNull rather than as an empty
                            ' string.
                            command.Parameters.AddWithValue("@LUMINATEID", IIf(String.IsNullOrEmpty(recordLuminateID), DBNull.Value, recordLuminateID))
                            command.ExecuteNonQuery()

                        End If


                    End Using
                End Using

                ' Pull the existing constituent record so we can compare. If it's not there, we're done
                Try
                    ' Loading can fail, for example when the id no longer has a record. The Catch
                    ' releases the half-initialised COM object and leaves recordCRecord as
                    ' Nothing, which sends this constituent down the automatch path below.
                    recordCRecord = New CRecord()
                    recordCRecord.Init(REContext.SessionContext)
                    recordCRecord.Load(recordID, True)

                Catch ex As Exception
                    If recordCRecord IsNot Nothing Then
                        recordCRecord.CloseDown()
                        ReleaseComObject(recordCRecord)
                        recordCRecord = Nothing
                    End If

                End Try

                ' If we've got an existing constituent record, look for the primary business and spouse records
                If (recordCRecord IsNot Nothing) Then
                    ' First, get the existing primary business record (if it exists)
                    Try
                        ' A failure here is not fatal: primaryBusServer ends as Nothing, and the
                        ' employer and work keys are then compared as if no business existed.
                        primaryBusServer = GetPrimaryBusiness(recordCRecord, REContext.SessionContext)
                    Catch ex As Exception
                        If (primaryBusServer IsNot Nothing) Then
                            primaryBusServer.CloseDown()
                            ReleaseComObject(primaryBusServer)
                            primaryBusServer = Nothing
                        End If

                    End Try

                    ' Next, get the existing spouse record (if it exists)
                    Dim spouseServerKey As Integer = ConvertDatabaseValue(Of Integer)(recordCRecord(ERECORDSFields.RECORDS_fld_SPOUSE_ID))
                    ' The spouse is loaded only when the constituent carries a positive SPOUSE_ID;
                    ' a failed load is treated the same as having no spouse.
                    If (spouseServerKey > 0) Then
                        Try
                            spouseCRecord = New CRecord()
                            spouseCRecord.Init(REContext.SessionContext)
                            spouseCRecord.Load(spouseServerKey, True)
                        Catch ex As Exception
                            If (spouseCRecord IsNot Nothing) Then
                                spouseCRecord.CloseDown()
                                ReleaseComObject(spouseCRecord)
                                spouseCRecord = Nothing
                            End If

                        End Try
                    End If

                End If

            End If


            'check for Insert "NEW ADDRESS"

            InsertMissingAddressFields(fields)

            ' Render all of the fields by key translating a DTO.RE.LO.Field into a LO.Data.FieldData object
            For Each f As DTO.RE.LO.Field In fields

                ' This runs after InsertMissingAddressFields has appended any absent home keys, so
                ' the loop also visits those blank entries. FieldIsDirty is called for every field
                ' even after a change is found, because it also copies each value into trans.Data;
                ' stopping early would leave the transaction incomplete.
                Dim thisDirty As Boolean = FieldIsDirty(f, trans, recordCRecord, primaryBusServer, spouseCRecord)

                ' Equivalent to dirtyTransaction OrElse thisDirty. For example, per-field results
                ' False, True, False leave the flag False, True, True.
                dirtyTransaction = If(dirtyTransaction, True, thisDirty)
                ' Only the first change is recorded. Once reason is non-empty this never fires
                ' again, including in the attribute loop below.
                If (dirtyTransaction And reason.Length = 0) Then reason = " [key: " & f.Key & ", value:" & f.Value & "]"
            Next

            ' now collect the attributes
            Dim attributeList As New List(Of AttributeData)
            ' Attributes are optional; with Nothing, the transaction still gets an empty attribute
            ' array.
            If Not attributes Is Nothing Then
                For Each a As DTO.RE.Attribute In attributes
                    ' AttributeIsDirty appends to attributeList as it goes. The list ends up
                    ' holding each inbound attribute whose type already exists on the record, plus
                    ' each new non-empty one, in input order.
                    Dim thisDirty As Boolean = AttributeIsDirty(a, attributeList, recordCRecord)
                    dirtyTransaction = If(dirtyTransaction, True, thisDirty)

                    ' For attributes, the reason shows the numeric type id instead of a key name.
                    If (dirtyTransaction And reason.Length = 0) Then reason = " [key: " & Convert.ToString(a.AttributeTypeID) & ", value:" & a.Value & "]"
                Next
            End If
            trans.Data.Attributes = attributeList.ToArray

            ' All comparisons are finished by now, so the spouse, business and main COM objects
            ' are closed and released here, before any of the database writes below; nothing after
            ' this point reads them.
            If (spouseCRecord IsNot Nothing) Then
                spouseCRecord.CloseDown()
                ReleaseComObject(spouseCRecord)
                spouseCRecord = Nothing

            End If

            If (primaryBusServer IsNot Nothing) Then
                primaryBusServer.CloseDown()
                ReleaseComObject(primaryBusServer)
                primaryBusServer = Nothing

            End If

            If (recordCRecord IsNot Nothing) Then
                recordCRecord.CloseDown()
                ReleaseComObject(recordCRecord)
                recordCRecord = Nothing

            Else

                ' first time customer?
                Dim encryption As New Eltelix.WebServices.Adapter.RE.EltelixEncryption.RELOEncryption
                ' With no stored record to compare against, the constituent is searched for among
                ' existing records. The encryption key and database version read here are passed
                ' to AutoMatchSearch, whose results fill AutoMatchData: whether duplicates were
                ' found, the match id and the candidate ids.
                Dim key As String = encryption.GetEncryptionKey(Me.REContext)
                Dim dbVersion As Integer = encryption.GetDBVersion(Me.REContext)
                Dim search As New AutoMatchSearch(Me.REContext.SessionContext, key, dbVersion)
                search.Search(trans.Data, Nothing)
                trans.Data.AutoMatchData = New AutoMatchData()
                With trans.Data.AutoMatchData

                    .DuplicatesFound = search.HasDuplicates
                    .MatchID = search.AutoMatchConstituentID
                    ' ConstituentIDs stays unset when the search returns no id list, and the save
                    ' below passes that value through as it is.
                    If (search.ConstituentIDs IsNot Nothing) Then
                        .ConstituentIDs = search.ConstituentIDs.ToList
                    End If

                End With

                ' Custom work -- if they screendoor the entire spouse, we need to delete the spouse record
            End If

            ' These run on every path that gets this far, new or existing, before the rejection
            ' test. The delete flags and the joined address are therefore set even on transactions
            ' that end up rejected.
            CheckIfSpouseDeleted(trans)
            CheckIfPrimaryBusinessDeleted(trans)
            FixUpTransactionAddressFields(trans)

            ' Second half of the rejection test from the top. The built transaction is discarded
            ' and only a log line is written; no version update and no credential check or
            ' password update follow.
            If (localVersion = 0 And universalVersion > 0) Then
                msg = "LuminateID: " & recordLuminateID & " rejected no changes."
                UpdateIncomingRecord(msg, 1)
                Exit Sub
            End If

            ' Starts the one-line summary written at the end. The escaped slashes keep literal '/'
            ' separators whatever the current culture's date separator is.
            Dim quickerLog As String = $"{Date.Now.ToString("MM\/dd\/yy HH:mm")}: Constituent: LumID: {trans.LuminateID} "

            ' This function checks if there is a username or password different from what is in the
            ' current record. If so, then we will update the password, but we will not make the record
            ' as dirty. Return a string for the reason if this is a dirty record.
            Dim isDirty As Boolean = IsDirtyUsernameOrPassword(dirtyTransaction, username, password, recordID, trans)

            If (isDirty) Then reason &= " [username: " & trans.OnlineUsername & ", password:" & trans.OnlineEncryptedPassword & "]"

            ' For a credential-only change, the transaction becomes dirty so it is saved, and
            ' BypassManualReview tells SaveTransaction that nothing else needs review.
            If (isDirty = True AndAlso dirtyTransaction = False) Then BypassManualReview = True

            dirtyTransaction = If(isDirty, isDirty, dirtyTransaction)

            ' Linked records get two extra checks before saving: a stale-version check, and a
            ' link-consistency check that can divert the transaction entirely.
            If (recordID > 0) Then

                quickerLog &= " linked:" & recordID.ToString


                ' An incoming universal version lower than the stored REVersion is treated as
                ' already superseded. For example, UniversalVersion 4 against REVersion 6 turns a
                ' dirty transaction clean, so only LOVersion is advanced below; equal versions
                ' keep it dirty.
                If (dirtyTransaction AndAlso trans.Version.UniversalVersion < GetREVersion(recordID)) Then
                    dirtyTransaction = False
                End If

                Using conn As SqlClient.SqlConnection = REContext.GetDatabaseConnection
                    ' This connection serves only the link checks; the Using closes it before any
                    ' save.
                    Dim luminateId As Integer = GetLuminateID(recordID, conn)

                    'If this is a LuminateId in our table already (or doesn't exist anymore at all!) act quickly and remove from queue
                    If (luminateId > 0 AndAlso (Not String.Equals(trans.LuminateID, luminateId.ToString) OrElse GetAllRecordIDs(luminateId, conn).Count > 1)) OrElse Not DoesRecordExist(recordID, conn) Then
                        ' Reached when the record's stored LuminateID is positive and either
                        ' differs from the incoming one or maps to more than one record id, or
                        ' when the record no longer exists. The transaction is saved without
                        ' review or automatch data, and a LinkCleaner is built from both id pairs.
                        ' The method then exits without the LOVersion update or the log line.
                        SaveTransaction("DCEAFCC7-0290-488e-A194-953DE66D6AAB", trans, trans.RERecordID, trans.LuminateID, Nothing, Nothing, Nothing, False, Nothing, Nothing, Nothing, trans.Origin.TransactionDate.ToString("yyyy-MM-dd"), Nothing, Nothing, Nothing, Nothing, False, False, 0, False, False, Nothing, Nothing)
                        Dim cleaner = New LinkCleaner(recordID, luminateId, trans.RERecordID, Integer.Parse(trans.LuminateID), PluginOptions, REContext.GetDatabaseConnection)
                        Exit Sub
                    End If
                End Using

            End If

            ' Only a dirty transaction is saved. needsManualReview is True for a linked
            ' constituent when linked ones are not reviewed, and for an unlinked one when
            ' unmatched new ones are not reviewed. A True value is what sends the transaction to
            ' the automatic processor further down.
            If dirtyTransaction Then
                quickerLog &= " [dirty]"

                ' Save it
                ' Is this transaction going to require manual review?
                Dim needsManualReview As Boolean = (trans.Linked AndAlso Not ConstitManualReviewSettings.ReviewLinkedConstituents) OrElse
                                                   (Not trans.Linked AndAlso Not ConstitManualReviewSettings.ReviewUnmatchedNewConstituents)

                'If there was an exact match (AutoMatchID), the transaction doesn't need to be manually reviewed.
                If (trans.Data.AutoMatchData IsNot Nothing AndAlso trans.Data.AutoMatchData.MatchID <> 0) Then
                    needsManualReview = False
                End If

                ' These are the defaults passed to SaveTransaction when there is no automatch
                ' data. That is always so for a loaded record, because the search only runs when
                ' no stored record was loaded.
                Dim duplicatesFound = False
                Dim automatchID = ""
                Dim constituentIDs As New List(Of Integer)()

                If trans.Data.AutoMatchData IsNot Nothing Then
                    duplicatesFound = trans.Data.AutoMatchData?.DuplicatesFound
                    constituentIDs = trans.Data.AutoMatchData.ConstituentIDs
                End If


                If trans.Data.AutoMatchData IsNot Nothing AndAlso trans.Data.AutoMatchData.MatchID <> 0 Then _
                    automatchID = trans.Data.AutoMatchData?.MatchID.ToString()

                ' The returned server id identifies the saved transaction and becomes the key
                ' under which it is queued, so a later failure can be stamped back onto the same
                ' row.
                Dim serverID = SaveTransaction("DCEAFCC7-0290-488e-A194-953DE66D6AAB", trans, trans.RERecordID, trans.LuminateID, Nothing, Nothing, Nothing, needsManualReview,
                                               Nothing, Nothing, Nothing, trans.Origin.TransactionDate.ToString("yyyy-MM-dd"), Nothing, Nothing, Nothing, Nothing,
                                                False, False, 0, BypassManualReview, duplicatesFound, automatchID, constituentIDs)

                'If user has chosen not to review linked transactions, update username and password immediately.
                'Also do it to unmatched data if that option is selected.
                If needsManualReview Then
                    ' Queueing processes nothing yet: the transaction waits in the per-DSN
                    ' processor until CompleteBulkProcessing starts its worker thread.
                    AutomaticProcessor _
                        _
                        .GetAutomaticProcessor(REContext.GetDsn(), _credentials) _
                        _
                        .AddTransaction(serverID, trans)
                End If

            Else

                quickerLog &= " [no changes]"

                ' nothing changed so just update the LOVersion
                If (recordID > 0) Then
                    Using conn = REContext.GetDatabaseConnection
                        Using command = conn.CreateCommand
                            command.CommandType = CommandType.Text
                            command.CommandTimeout = 120
                            ' LOVersion only moves forward. With a stored 7, an incoming 5 leaves
                            ' 7 and an incoming 9 stores 9. Unlinked constituents, with recordID
                            ' 0, get no update.
                            command.CommandText = "update dbo.LuminateRecord set LOVersion = (case when @LOVERSION > LOVersion then @LOVERSION else LOVersion end) where RecordID = @RECORDID"
                            command.Parameters.AddWithValue("@LOVERSION", localVersion)
                            command.Parameters.AddWithValue("@RECORDID", recordID)
                            command.ExecuteNonQuery()

                        End Using
                    End Using
                End If

            End If

            ' Every path that reaches here, dirty or clean, logs one summary line as type 1.
            UpdateIncomingRecord(quickerLog, 1)

        End Sub

        ''' <summary>
        ''' Compares the stored ui and up values with the incoming online username and encrypted
        ''' password. Only the branches that return True make the transaction dirty. The first
        ''' branch instead writes the new password straight to LuminateRecord and reports no change,
        ''' so a password-only update on an otherwise clean linked record needs no saved
        ''' transaction.
        ''' </summary>
        Private Function IsDirtyUsernameOrPassword _
            (
                ByVal dirtyTransaction As Boolean,
                ByVal username As String,
                ByVal password As String,
                ByVal recordID As Integer,
                ByVal tran As ConstituentTransaction
            ) As Boolean

            ' Set defaults
            If (username Is Nothing) Then username = String.Empty
            ' From here on, Nothing and empty are treated alike, which also keeps the Equals calls
            ' below from running on Nothing.
            If (password Is Nothing) Then password = String.Empty

            ' If they are the same, do nothing
            Dim isDirty As Boolean

            ' Make sure the values are not Nothing and Set defaults 
            Dim strTransUsername = If(tran.OnlineUsername Is Nothing, String.Empty, tran.OnlineUsername)
            ' The incoming values get the same defaulting, so stored and incoming sides are
            ' compared on equal terms.
            Dim strTransPassword = If(tran.OnlineEncryptedPassword Is Nothing, String.Empty, tran.OnlineEncryptedPassword)

            'If the record was matched to our LU temp table, (has a recordid of 0)
            If (recordID > 0) And dirtyTransaction = False And
                (Not String.IsNullOrEmpty(username)) And
                (username.Equals(strTransUsername)) And
                (Not String.IsNullOrEmpty(password)) And
                (Not String.IsNullOrEmpty(strTransPassword)) And
                (Not password.Equals(strTransPassword)) Then
                ' Reached for a linked, otherwise clean record whose stored username matches and
                ' whose non-empty stored and incoming passwords differ. For example, stored
                ' ('a','x') against incoming ('a','y') sets up to 'y' and returns False. The
                ' non-short-circuit And works here only because the strings were defaulted above.
                UpdatePassword(recordID, strTransPassword)

                ' Custom work -- We have an update but there is a blank value for the password or account ID from Convio
                ' do not blank them out.
            ElseIf Not String.IsNullOrEmpty(username) And Not username.Equals(strTransUsername) Or
                   Not String.IsNullOrEmpty(password) And Not password.Equals(strTransPassword) Then

                ' VB's And binds tighter than Or, so this reads as (username set and different) Or
                ' (password set and different). Stored ('a','x') against incoming ('b','x') is
                ' dirty. So is a stored password against an empty incoming one, since '' differs
                ' from 'x'.
                isDirty = True


            ElseIf (String.IsNullOrEmpty(username) And String.IsNullOrEmpty(password)) And
                   (Not String.IsNullOrEmpty(strTransUsername) And Not String.IsNullOrEmpty(strTransPassword)) Then

                ' Nothing is stored yet but both incoming values are present, for example ('','')
                ' against ('a','y'), so the transaction is dirty and the credentials travel with
                ' the saved transaction. An incoming pair with either value empty does not reach
                ' this branch as dirty.
                isDirty = True

            ElseIf recordID > 0 And
                   Not String.IsNullOrEmpty(password) And
                   Not password.Equals(strTransPassword) Then

                UpdatePassword(recordID, strTransPassword)

            End If

            Return isDirty
        End Function

        ''' <summary>
        ''' Writes only the up column of the link row; callers pass the incoming value already
        ''' defaulted from Nothing to empty.
        ''' </summary>
        Private Sub UpdatePassword _
            (
                ByVal recordID As Integer,
                ByVal password As String
            )

            Using conn As SqlConnection = REContext.GetDatabaseConnection
                Using command = conn.CreateCommand
                    command.CommandType = CommandType.Text
                    command.CommandTimeout = 120


                    command.CommandText = "update dbo.LuminateRecord set UP = @UP where RecordID = @RECORDID"
                    command.Parameters.AddWithValue("@UP", password)
                    command.Parameters.AddWithValue("@RECORDID", recordID)
                    command.ExecuteNonQuery()

                End Using
            End Using

        End Sub

        ''' <summary>
        ''' Appends a message to LuminateLog under the given type and keeps that type's row count
        ''' bounded. The empty Catch swallows any exception raised inside the Try, including one
        ''' from a missing context, so logging cannot stop constituent processing.
        ''' </summary>
        Private Sub UpdateIncomingRecord _
            (
                ByVal message As String,
                ByVal type As Integer
            )

            Try

                ' The type is an Integer, so concatenating it into the SQL text adds only digits;
                ' the message itself goes through a parameter.
                Dim sqlInsert As String = "insert into LuminateLog( DateModified, Message, Type )" _
                           & "values( GetDate(), @MESSAGE, " & type.ToString & "  )"

                ' Trims in batches. Once a type holds more than 2000 rows, its 1000 lowest ids are
                ' deleted, so 2001 rows drop to 1001. Both statements run as one batch on the same
                ' command.
                Dim sqlLimit As String = "; declare @count int" _
                          & " set @count = ( select count(*) from luminatelog (nolock) where type = " & type.ToString & " )" _
                          & " if @count > 2000 BEGIN " _
                          & " DELETE FROM luminatelog WHERE id IN (SELECT top 1000 id FROM luminatelog (nolock) where type = " & type.ToString _
                          & "  ORDER BY id  )End"

                Using conn As SqlConnection = REContext.GetDatabaseConnection
                    Using command = conn.CreateCommand
                        command.CommandType = CommandType.Text
                        command.CommandText = sqlInsert & sqlLimit
                        ' A Nothing message is stored as an empty string.
                        command.Parameters.AddWithValue("@MESSAGE", If(message, String.Empty))
                        command.ExecuteNonQuery()
                    End Using
                End Using

            Catch ex As Exception

            End Try


        End Sub


        ''' <summary>
        ''' Maps one inbound field onto its slot in the transaction and reports whether it differs
        ''' from the stored data. Most keys follow one rule: with nothing to compare against, a
        ''' non-empty value is a change; otherwise the values are compared case-insensitively
        ''' through UCase. Keys that match no Case are ignored and return False. field.Value itself
        ''' is rewritten for dates and phones.
        ''' </summary>
        Private Function FieldIsDirty _
            (
                ByVal field As DTO.RE.LO.Field,
                ByRef transaction As ConstituentTransaction,
                ByRef record As CRecord,
                ByRef primaryBusiness As COrganization2,
                ByRef spouse As CRecord
            ) As Boolean

            ' A Nothing field or a blank key counts as unchanged and writes nothing.
            If field Is Nothing OrElse String.IsNullOrEmpty(field.Key) Then Return False

            Dim dirty As Boolean = False
            Dim key As String = field.Key.ToUpper

            ' Email and phone keys add to the shared Phones array and set dirty through the ByRef
            ' argument; the mapping list decides which stored type name is used for the
            ' comparison.
            If EmailTypes.Contains(key) Then
                HandlePhoneEmailField(field, record, transaction, dirty, EmailRequest.GetMappedEntries(REContext, _credentials.UserCredentials))

            ElseIf PhoneTypes.Contains(key) Then
                HandlePhoneEmailField(field, record, transaction, dirty, PhoneRequest.GetMappedEntries(REContext, _credentials.UserCredentials))

            Else
                ' all of the rest are handled by simple match/copy
                Dim thisField As New Data.FieldData() With {.Value = field.Value}
                ' VB's string = treats Nothing and an empty string as equal, so in every
                ' comparison below an empty incoming value matches a missing stored one. thisField
                ' is one FieldData assigned to whichever slot the Case chooses.
                Select Case key
                    Case Is = Salutation 'Primary Salutation
                        ' Title_1 is compared with the record's SALUTATION field; for example,
                        ' incoming 'dr' against stored 'Dr' is not a change.
                        If record Is Nothing Then
                            dirty = Not String.IsNullOrEmpty(field.Value)
                        Else
                            dirty = Not UCase(field.Value) = UCase(Me.ConvertDatabaseValue(Of String)(record(ERECORDSFields.RECORDS_fld_SALUTATION)))
                        End If
                        transaction.Data.Biographical.Title_1 = thisField

                    Case Is = SalutationCasual ' Casual Salutation
                        ' The casual salutation is compared with stored text only when the record
                        ' has a positive PRIMARY_SALUTATION_CODE or has it marked as modified.
                        ' Otherwise the stored value is treated as absent, and any non-empty
                        ' incoming value counts as a change.
                        If record Is Nothing OrElse (Me.ConvertDatabaseValue(Of Integer)(record(ERECORDSFields.RECORDS_fld_PRIMARY_SALUTATION_CODE)) <= 0 AndAlso Not Me.ConvertDatabaseValue(Of BBBoolean)(record(ERECORDSFields.RECORDS_fld_PRIMARY_SALUTATION_IS_MODIFIED)).Value) Then
                            'If there is no primary salutation on the existing record, then we can just overwrite any casual salutation value.
                            dirty = Not String.IsNullOrEmpty(field.Value)
                        Else
                            dirty = Not UCase(field.Value) = UCase(Me.ConvertDatabaseValue(Of String)(record(ERECORDSFields.RECORDS_fld_PRIMARY_CASUAL_SALUTATION)))
                        End If
                        transaction.Data.Addressee_Salutation.PrimarySalutation = thisField

                    Case Is = SalutationFormal
                        ' Same rule as the casual salutation, using the primary addressee code,
                        ' its modified flag and the stored formal salutation text.
                        If record Is Nothing OrElse (Me.ConvertDatabaseValue(Of Integer)(record(ERECORDSFields.RECORDS_fld_PRIMARY_ADDRESSEE_CODE)) <= 0 AndAlso Not Me.ConvertDatabaseValue(Of BBBoolean)(record(ERECORDSFields.RECORDS_fld_PRIMARY_ADDRESSEE_IS_MODIFIED)).Value) Then
                            'If there's no primary addressee on the existing record, then we can just overwrite any formal salutation value.
                            dirty = Not String.IsNullOrEmpty(field.Value)
                        Else
                            dirty = Not UCase(field.Value) = UCase(Me.ConvertDatabaseValue(Of String)(record(ERECORDSFields.RECORDS_fld_PRIMARY_FORMAL_SALUTATION)))
                        End If
                        transaction.Data.Addressee_Salutation.PrimaryAddressee = thisField

                    Case Is = FirstName
                        ' First name
                        If record Is Nothing Then
                            dirty = Not String.IsNullOrEmpty(field.Value)
                        Else
                            dirty = Not UCase(field.Value) = UCase(Me.ConvertDatabaseValue(Of String)(record(ERECORDSFields.RECORDS_fld_FIRST_NAME)))
                        End If
                        transaction.Data.Biographical.First_Name = thisField

                    Case Is = MiddleName
                        ' Middle name
                        If record Is Nothing Then
                            dirty = Not String.IsNullOrEmpty(field.Value)
                        Else
                            dirty = Not UCase(field.Value) = UCase(Me.ConvertDatabaseValue(Of String)(record(ERECORDSFields.RECORDS_fld_MIDDLE_NAME)))
                        End If
                        transaction.Data.Biographical.Middle_Name = thisField

                    Case Is = LastName
                        ' Last name
                        If record Is Nothing Then
                            dirty = Not String.IsNullOrEmpty(field.Value)
                        Else
                            dirty = Not UCase(field.Value) = UCase(Me.ConvertDatabaseValue(Of String)(record(ERECORDSFields.RECORDS_fld_LAST_NAME)))
                        End If
                        transaction.Data.Biographical.Last_Name = thisField

                    Case Is = MaidenName
                        ' Maiden name
                        If record Is Nothing Then
                            dirty = Not String.IsNullOrEmpty(field.Value)
                        Else
                            dirty = Not UCase(field.Value) = UCase(Me.ConvertDatabaseValue(Of String)(record(ERECORDSFields.RECORDS_fld_CONSTIT_MAIDEN_NAME)))
                        End If
                        transaction.Data.Biographical.Maiden_name = thisField

                    Case Is = Nickname
                        ' nickname
                        If record Is Nothing Then
                            dirty = Not String.IsNullOrEmpty(field.Value)
                        Else
                            dirty = Not UCase(field.Value) = UCase(Me.ConvertDatabaseValue(Of String)(record(ERECORDSFields.RECORDS_fld_NICKNAME)))
                        End If
                        transaction.Data.Biographical.Nickname = thisField

                    Case Is = Suffix ' suffix field
                        If record Is Nothing Then
                            dirty = Not String.IsNullOrEmpty(field.Value)
                        Else
                            dirty = Not UCase(field.Value) = UCase(Me.ConvertDatabaseValue(Of String)(record(ERECORDSFields.RECORDS_fld_SUFFIX)))
                        End If
                        transaction.Data.Biographical.Suffix_1 = thisField

                    Case Is = ProfessionalSuffix ' professional suffix field
                        If record Is Nothing Then
                            dirty = Not String.IsNullOrEmpty(field.Value)
                        Else
                            dirty = Not UCase(field.Value) = UCase(Me.ConvertDatabaseValue(Of String)(record(ERECORDSFields.RECORDS_fld_PROFESSIONAL_SUFFIX)))
                        End If
                        transaction.Data.Biographical.Suffix_2 = thisField

                    ' Birth dates are compared in the form FormatLuminateValue produces for both
                    ' sides, and the normalised incoming value is written back into field.Value.
                    ' An empty incoming date is never a change.
                    Case Is = BirthDate  ' RECORDS_fld_BirthDate_DATE
                        If String.IsNullOrEmpty(field.Value) = False Then
                            field.Value = FormatLuminateValue(Of DateTime)(field.Value)
                            ' A non-empty date with no stored record is always a change; otherwise
                            ' the two normalised strings must match.
                            dirty = record Is Nothing OrElse Not UCase(field.Value) = FormatLuminateValue(Of DateTime)(UCase(Me.ConvertDatabaseValue(Of String)(record(ERECORDSFields.RECORDS_fld_BirthDate_DATE))))
                            If (dirty) Then
                                transaction.Data.Biographical.Birth_date = FormatLuminateValue(Of DateTime)(field.Value)
                            Else
                                If record Is Nothing = False Then
                                    ' When unchanged, the transaction carries the stored date
                                    ' instead of the incoming text, converted to universal time
                                    ' and written in the 'u' pattern.
                                    transaction.Data.Biographical.Birth_date = Me.ConvertDatabaseValue(Of DateTime)(record(ERECORDSFields.RECORDS_fld_BirthDate_DATE)).ToUniversalTime.ToString("u")
                                End If
                            End If

                        Else
                            transaction.Data.Biographical.Birth_date = thisField

                        End If


                    ' Unlike most keys, an empty incoming gender on an existing record leaves
                    ' dirty False; the empty value is still assigned to the transaction.
                    Case Is = Gender  ' Gender
                        If record Is Nothing Then
                            dirty = Not String.IsNullOrEmpty(field.Value)
                        ElseIf Not String.IsNullOrEmpty(field.Value) Then
                            dirty = Not UCase(field.Value) = UCase(Me.ConvertDatabaseValue(Of String)(record(ERECORDSFields.RECORDS_fld_GENDER)))
                        End If
                        transaction.Data.Biographical.Gender = thisField


                    Case Is = MaritalStatus  ' Marital Status
                        If record Is Nothing Then
                            dirty = Not String.IsNullOrEmpty(field.Value)
                        Else
                            dirty = Not UCase(field.Value) = UCase(Me.ConvertDatabaseValue(Of String)(record(ERECORDSFields.RECORDS_fld_MARITAL_STATUS)))
                        End If
                        transaction.Data.Biographical.Marital_status = thisField


                    ' Deceased only takes values Boolean.TryParse accepts, such as 'True' or
                    ' 'false'. Anything else is ignored, leaving dirty False and the transaction's
                    ' Deceased unset.
                    Case Is = Deceased  ' Deceased
                        If record Is Nothing Then
                            Dim bDeceased As Boolean
                            ' For a new record only True counts as a change; False is assigned but
                            ' does not make the transaction dirty.
                            If Not String.IsNullOrEmpty(field.Value) AndAlso Boolean.TryParse(field.Value, bDeceased) Then
                                dirty = If(bDeceased, True, False)
                                transaction.Data.Biographical.Deceased = bDeceased.ToString
                            End If
                        Else
                            ' For an existing record, the parsed value is compared with the stored
                            ' deceased flag, so 'False' against a stored yes is a change.
                            Dim oBBBool As BBBoolean = Me.ConvertDatabaseValue(Of BBBoolean)(record(ERECORDSFields.RECORDS_fld_Deceased_yn))
                            Dim bDeceased As Boolean
                            If Not String.IsNullOrEmpty(field.Value) AndAlso Boolean.TryParse(field.Value, bDeceased) Then
                                dirty = Not (bDeceased = oBBBool.Value)
                                transaction.Data.Biographical.Deceased = bDeceased.ToString
                            End If
                        End If

                    Case Is = Ethnicity  ' Ethnicity
                        If record Is Nothing Then
                            dirty = Not String.IsNullOrEmpty(field.Value)
                        Else
                            dirty = Not UCase(field.Value) = UCase(Me.ConvertDatabaseValue(Of String)(record(ERECORDSFields.RECORDS_fld_ETHNICITY)))
                        End If
                        transaction.Data.Biographical.Ethnicity = thisField


                    Case Is = Religion  ' Religion
                        If record Is Nothing Then
                            dirty = Not String.IsNullOrEmpty(field.Value)
                        Else
                            dirty = Not UCase(field.Value) = UCase(Me.ConvertDatabaseValue(Of String)(record(ERECORDSFields.RECORDS_fld_RELIGION)))
                        End If
                        transaction.Data.Biographical.Religion = thisField

                        ' Custom work -- extra, extra
                    Case Is = WorkTitle  ' work title is the position on the primary business record
                        ' Work title, occupation and employer name are compared with the primary
                        ' business's position, profession and name; with no business loaded, any
                        ' non-empty value is a change.
                        If primaryBusiness Is Nothing Then
                            dirty = Not String.IsNullOrEmpty(field.Value)
                        Else
                            dirty = Not UCase(field.Value) = UCase(Me.ConvertDatabaseValue(Of String)(primaryBusiness(EORGANIZATION2FIELDS.ORGANIZATION2_fld_POSITION)))
                        End If
                        transaction.Data.Primary_Business_information.Position = thisField

                    Case Is = Occupation  ' This maps to profession of the primary business record
                        If primaryBusiness Is Nothing Then
                            dirty = Not String.IsNullOrEmpty(field.Value)
                        Else
                            dirty = Not UCase(field.Value) = UCase(Me.ConvertDatabaseValue(Of String)(primaryBusiness(EORGANIZATION2FIELDS.ORGANIZATION2_fld_PROFESSION)))
                        End If

                        transaction.Data.Primary_Business_information.Profession = thisField

                    Case Is = Employer  ' name
                        If primaryBusiness Is Nothing Then
                            dirty = Not String.IsNullOrEmpty(field.Value)
                        Else
                            dirty = Not UCase(field.Value) = UCase(Me.ConvertDatabaseValue(Of String)(primaryBusiness(EORGANIZATION2FIELDS.ORGANIZATION2_fld_NAME)))
                        End If
                        transaction.Data.Primary_Business_information.Org_Name = thisField

                    Case Is = EmployerStreet1
                        If primaryBusiness Is Nothing Then
                            dirty = Not String.IsNullOrEmpty(field.Value)
                        Else
                            ' The stored business address is one block split on CRLF;
                            ' EMPLOYERSTREET1 to 3 are compared with elements 0 to 2.
                            Dim addr As String = Me.ConvertDatabaseValue(Of String)(primaryBusiness(EORGANIZATION2FIELDS.ORGANIZATION2_fld_FULL_ADDRESS))
                            Dim addrElements() As String = Nothing
                            ParseAddress(addr, addrElements)

                            ' ParseAddress leaves addrElements as Nothing for an empty block,
                            ' which is why the empty case is tested first; here an empty stored
                            ' address makes any non-empty incoming line a change.
                            If String.IsNullOrEmpty(addr) Then
                                dirty = Not UCase(field.Value) = UCase(addr)
                            ElseIf addrElements.Length > 0 Then
                                ' Element 0 exists whenever the block is non-empty, since
                                ' splitting a non-empty string yields at least one element.
                                dirty = Not UCase(field.Value) = UCase(addrElements(0))
                            End If
                        End If
                        transaction.Data.Primary_Business_information.Address.Addrline1 = thisField

                    Case Is = EmployerStreet2
                        If primaryBusiness Is Nothing Then
                            dirty = Not String.IsNullOrEmpty(field.Value)
                        Else
                            Dim addr As String = Me.ConvertDatabaseValue(Of String)(primaryBusiness(EORGANIZATION2FIELDS.ORGANIZATION2_fld_FULL_ADDRESS))
                            Dim addrElements() As String = Nothing
                            ParseAddress(addr, addrElements)

                            If String.IsNullOrEmpty(addr) Then
                                dirty = Not UCase(field.Value) = UCase(addr)
                            ElseIf addrElements.Length > 1 Then
                                dirty = Not UCase(field.Value) = UCase(addrElements(1))
                            End If
                        End If
                        transaction.Data.Primary_Business_information.Address.Addrline2 = thisField

                    Case Is = EmployerStreet3
                        If primaryBusiness Is Nothing Then
                            dirty = Not String.IsNullOrEmpty(field.Value)
                        Else
                            Dim addr As String = Me.ConvertDatabaseValue(Of String)(primaryBusiness(EORGANIZATION2FIELDS.ORGANIZATION2_fld_FULL_ADDRESS))
                            Dim addrElements() As String = Nothing
                            ParseAddress(addr, addrElements)

                            If String.IsNullOrEmpty(addr) Then
                                dirty = Not UCase(field.Value) = UCase(addr)
                            ElseIf addrElements.Length > 2 Then
                                ' When the stored block has fewer lines than the requested index,
                                ' dirty stays False. For example, stored 'A' CRLF 'B' with
                                ' EMPLOYERSTREET3 'C' has length 2, fails Length > 2 and reports
                                ' no change.
                                dirty = Not UCase(field.Value) = UCase(addrElements(2))
                            End If
                        End If
                        transaction.Data.Primary_Business_information.Address.Addrline3 = thisField

                    Case Is = EmployerCity
                        If primaryBusiness Is Nothing Then
                            dirty = Not String.IsNullOrEmpty(field.Value)
                        Else
                            dirty = Not UCase(field.Value) = UCase(Me.ConvertDatabaseValue(Of String)(primaryBusiness(EORGANIZATION2FIELDS.ORGANIZATION2_fld_CITY)))
                        End If
                        transaction.Data.Primary_Business_information.Address.City = thisField

                    Case Is = EmployerState
                        If primaryBusiness Is Nothing Then
                            dirty = Not String.IsNullOrEmpty(field.Value)
                        Else
                            dirty = Not UCase(field.Value) = UCase(Me.ConvertDatabaseValue(Of String)(primaryBusiness(EORGANIZATION2FIELDS.ORGANIZATION2_fld_STATE)))
                        End If
                        transaction.Data.Primary_Business_information.Address.State = thisField

                    Case Is = EmployerPostalCode
                        If primaryBusiness Is Nothing Then
                            dirty = Not String.IsNullOrEmpty(field.Value)
                        Else
                            dirty = Not UCase(field.Value) = UCase(Me.ConvertDatabaseValue(Of String)(primaryBusiness(EORGANIZATION2FIELDS.ORGANIZATION2_fld_POST_CODE)))
                        End If
                        transaction.Data.Primary_Business_information.Address.ZIP = thisField

                    Case Is = EmployerCountry
                        If primaryBusiness Is Nothing Then
                            dirty = Not String.IsNullOrEmpty(field.Value)
                        Else
                            dirty = Not UCase(field.Value) = UCase(Me.ConvertDatabaseValue(Of String)(primaryBusiness(EORGANIZATION2FIELDS.ORGANIZATION2_fld_COUNTRY)))
                        End If
                        transaction.Data.Primary_Business_information.Address.CountryLongDescription = thisField

                        ' Custom work -- import ID is handled differently in the code
                    Case Is = ImportId  ' importID
                        ' Import ids here, for the home address and for the spouse are only copied
                        ' into the transaction and never make it dirty.
                        transaction.Data.Biographical.Import_ID = thisField

                        ' Custom work -- preferred address now
                    Case Is = HomeCity  ' HOME CITY
                        ' Home city, state, postal code and county are compared with the record's
                        ' preferred address. Because InsertMissingAddressFields pads absent home
                        ' keys with empty values, a stored city that the inbound data omits makes
                        ' the transaction dirty.
                        If record Is Nothing Then
                            dirty = Not String.IsNullOrEmpty(field.Value)
                        Else
                            dirty = Not UCase(field.Value) = UCase(Me.ConvertDatabaseValue(Of String)(record.PreferredAddress(ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_CITY)))
                        End If
                        transaction.Data.Address.Preferred_Address.City = thisField

                    Case Is = HomeState  ' Home State
                        If record Is Nothing Then
                            dirty = Not String.IsNullOrEmpty(field.Value)
                        Else
                            dirty = Not UCase(field.Value) = UCase(Me.ConvertDatabaseValue(Of String)(record.PreferredAddress(ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_STATE)))
                        End If
                        transaction.Data.Address.Preferred_Address.State = thisField


                    Case Is = HomePostalCode  ' postal code
                        If record Is Nothing Then
                            dirty = Not String.IsNullOrEmpty(field.Value)
                        Else
                            dirty = Not UCase(field.Value) = UCase(Me.ConvertDatabaseValue(Of String)(record.PreferredAddress(ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_ZIP)))
                        End If
                        transaction.Data.Address.Preferred_Address.ZIP = thisField

                    ' Country is the exception among home keys: an empty incoming country,
                    ' including a padded one, never marks an existing record dirty.
                    Case Is = HomeCountry  ' country
                        If record Is Nothing Then
                            dirty = Not String.IsNullOrEmpty(field.Value)
                        ElseIf Not String.IsNullOrEmpty(field.Value) Then
                            dirty = Not UCase(field.Value) = UCase(Me.ConvertDatabaseValue(Of String)(record.PreferredAddress(ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_COUNTRY)))
                        End If
                        transaction.Data.Address.Preferred_Address.CountryLongDescription = thisField


                    ' With no record, addr stays Nothing, so the street comparison reduces to
                    ' whether the incoming line is non-empty. The lines are split from the
                    ' preferred address's single ADDR block, in the same way as the employer
                    ' address.
                    Case Is = HomeStreet1
                        Dim addr As String = Nothing
                        Dim addrElements() As String = Nothing
                        If (Not record Is Nothing) Then
                            addr = Me.ConvertDatabaseValue(Of String)(record.PreferredAddress(ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_ADDR))
                            ParseAddress(addr, addrElements)
                        End If

                        If String.IsNullOrEmpty(addr) Then
                            dirty = Not UCase(field.Value) = UCase(addr)
                        ElseIf addrElements.Length > 0 Then
                            dirty = Not UCase(field.Value) = UCase(addrElements(0))
                        End If

                        transaction.Data.Address.Preferred_Address.Addrline1 = thisField

                    Case Is = HomeStreet2
                        Dim addr As String = Nothing
                        Dim addrElements() As String = Nothing
                        If (Not record Is Nothing) Then
                            addr = Me.ConvertDatabaseValue(Of String)(record.PreferredAddress(ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_ADDR))
                            ParseAddress(addr, addrElements)
                        End If

                        If String.IsNullOrEmpty(addr) Then
                            dirty = Not UCase(field.Value) = UCase(addr)
                        ElseIf addrElements.Length > 1 Then
                            dirty = Not UCase(field.Value) = UCase(addrElements(1))
                        End If

                        transaction.Data.Address.Preferred_Address.Addrline2 = thisField

                    Case Is = HomeStreet3
                        Dim addr As String = Nothing
                        Dim addrElements() As String = Nothing
                        If (Not record Is Nothing) Then
                            addr = Me.ConvertDatabaseValue(Of String)(record.PreferredAddress(ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_ADDR))
                            ParseAddress(addr, addrElements)
                        End If

                        If String.IsNullOrEmpty(addr) Then
                            dirty = Not UCase(field.Value) = UCase(addr)
                        ElseIf addrElements.Length > 2 Then
                            dirty = Not UCase(field.Value) = UCase(addrElements(2))
                        End If

                        transaction.Data.Address.Preferred_Address.Addrline3 = thisField


                    Case Is = HomeCounty
                        If record Is Nothing Then
                            dirty = Not String.IsNullOrEmpty(field.Value)
                        Else
                            dirty = Not UCase(field.Value) = UCase(Me.ConvertDatabaseValue(Of String)(record.PreferredAddress(ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_COUNTY)))

                        End If
                        transaction.Data.Address.Preferred_Address.County = thisField

                    Case Is = HomeAddressImportId
                        transaction.Data.Address.Preferred_Address.Import_ID = thisField

                    ' The incoming value is an opt-out, while the transaction field records
                    ' whether mail may be sent, so the parsed value is inverted: 'True' is stored
                    ' as 'False'. Unparsable values leave the field unset and dirty False.
                    Case Is = PostalMailOptOut
                        If record Is Nothing Then
                            Dim bVal As Boolean
                            ' For a new record, any parsable value, True or False, counts as a
                            ' change.
                            If Not String.IsNullOrEmpty(field.Value) AndAlso Boolean.TryParse(field.Value, bVal) Then
                                dirty = True
                                ' the inverse is required because Convio is tracking OptIN rather than optout. 
                                'the traditional field Send_Mail_To_this_address is mapped in the LuminateMapping to a new column in the table ADDRESSES
                                'See BBConstituent.Save in BBREAPI for the code which handles postalMailOptIn.
                                transaction.Data.Address.Preferred_Address.Send_mail_to_this_address = (Not bVal).ToString
                            End If
                        Else
                            ' For an existing record, the parsed value is checked against the
                            ' preferred address's DNMAIL_SALES flag.
                            Dim oBBBool As BBBoolean = Me.ConvertDatabaseValue(Of BBBoolean)(record.PreferredAddress(ECONSTIT_ADDRESSFields.CONSTIT_ADDRESS_fld_DNMAIL_SALES))
                            Dim bVal As Boolean
                            If Not String.IsNullOrEmpty(field.Value) AndAlso Boolean.TryParse(field.Value, bVal) Then
                                dirty = (bVal = oBBBool.Value)
                                ' the inverse is required because Convio is tracking OptIN rather than optout. 
                                'the traditional field Send_Mail_To_this_address is mapped in the LuminateMapping to a new column in the table ADDRESSES
                                'See BBConstituent.Save in BBREAPI for the code which handles postalMailOptIn.
                                transaction.Data.Address.Preferred_Address.Send_mail_to_this_address = (Not bVal).ToString
                            End If
                        End If

                        ' spouse work (acts on a different record)

                    Case Is = SpouseTitle
                        ' Spouse keys are compared with the spouse CRecord using the same record
                        ' fields as for the constituent; with no spouse record, any non-empty
                        ' value is a change.
                        If spouse Is Nothing Then
                            dirty = Not String.IsNullOrEmpty(field.Value)
                        Else
                            dirty = Not UCase(field.Value) = UCase(Me.ConvertDatabaseValue(Of String)(spouse(ERECORDSFields.RECORDS_fld_SALUTATION)))
                        End If
                        transaction.Data.Spouse.Biographical.Title_1 = thisField

                    Case Is = SpouseFirstName
                        If spouse Is Nothing Then
                            dirty = Not String.IsNullOrEmpty(field.Value)
                        Else
                            dirty = Not UCase(field.Value) = UCase(Me.ConvertDatabaseValue(Of String)(spouse(ERECORDSFields.RECORDS_fld_FIRST_NAME)))
                        End If
                        transaction.Data.Spouse.Biographical.First_Name = thisField

                    Case Is = SpouseMiddleName
                        If spouse Is Nothing Then
                            dirty = Not String.IsNullOrEmpty(field.Value)
                        Else
                            dirty = Not UCase(field.Value) = UCase(Me.ConvertDatabaseValue(Of String)(spouse(ERECORDSFields.RECORDS_fld_MIDDLE_NAME)))
                        End If
                        transaction.Data.Spouse.Biographical.Middle_Name = thisField

                    Case Is = SpouseLastName
                        If spouse Is Nothing Then
                            dirty = Not String.IsNullOrEmpty(field.Value)
                        Else
                            dirty = Not UCase(field.Value) = UCase(Me.ConvertDatabaseValue(Of String)(spouse(ERECORDSFields.RECORDS_fld_LAST_NAME)))
                        End If
                        transaction.Data.Spouse.Biographical.Last_Name = thisField

                    Case Is = SpouseSuffix
                        If spouse Is Nothing Then
                            dirty = Not String.IsNullOrEmpty(field.Value)
                        Else
                            dirty = Not UCase(field.Value) = UCase(Me.ConvertDatabaseValue(Of String)(spouse(ERECORDSFields.RECORDS_fld_SUFFIX)))
                        End If
                        transaction.Data.Spouse.Biographical.Suffix_1 = thisField

                    ' As with the constituent's gender, an empty incoming spouse gender never
                    ' marks an existing spouse dirty.
                    Case Is = SpouseGender
                        If spouse Is Nothing Then
                            dirty = Not String.IsNullOrEmpty(field.Value)
                        ElseIf Not String.IsNullOrEmpty(field.Value) Then
                            dirty = Not UCase(field.Value) = UCase(Me.ConvertDatabaseValue(Of String)(spouse(ERECORDSFields.RECORDS_fld_GENDER)))
                        End If
                        transaction.Data.Spouse.Biographical.Gender = thisField

                    Case Is = SpouseImportId
                        transaction.Data.Spouse.Biographical.Import_ID = thisField


                    ' The value is copied to Requests_no_email without inversion. For a new record
                    ' any parsable value is a change; for an existing one it is compared with
                    ' RequestsNoEmail_YN.
                    Case Is = EmailOptOut

                        If record Is Nothing Then
                            Dim bVal As Boolean
                            If Not String.IsNullOrEmpty(field.Value) AndAlso Boolean.TryParse(field.Value, bVal) Then
                                dirty = True
                                'the traditional field Requests_no_email is mapped in the LuminateMapping to a new column in the table CONSTIT.
                                'See BBConstituent.Save in BBREAPI for the code which handles RequestNoEmail.
                                transaction.Data.Biographical.Requests_no_email = (bVal).ToString
                            End If
                        Else
                            Dim oBBBool As BBBoolean = Me.ConvertDatabaseValue(Of BBBoolean)(record(ERECORDSFields.RECORDS_fld_RequestsNoEmail_YN))
                            Dim bVal As Boolean
                            If Not String.IsNullOrEmpty(field.Value) AndAlso Boolean.TryParse(field.Value, bVal) Then
                                dirty = Not (bVal = oBBBool.Value)
                                'the traditional field Requests_no_email is mapped in the LuminateMapping to a new column in the table CONSTIT.
                                'See BBConstituent.Save in BBREAPI for the code which handles RequestNoEmail.
                                transaction.Data.Biographical.Requests_no_email = bVal.ToString
                            End If
                        End If

                    ' Email status never affects dirty; a non-empty value is only recorded as the
                    ' original status on the preferred address.
                    Case Is = EmailStatus
                        If field.Value IsNot Nothing AndAlso field.Value <> "" Then
                            transaction.Data.Address.Preferred_Address.OriginalEmailStatus = field.Value
                        End If
                End Select

            End If

            Return dirty

        End Function

        ''' <summary>
        ''' Appends an entry with a Nothing value for each of the eight home address keys the
        ''' inbound list lacks, matching keys case-insensitively. FieldIsDirty then visits every
        ''' home key, so the preferred address slots are always assigned and an omitted key is
        ''' compared as empty with the stored value. The caller's list is extended in place; keys
        ''' already present, even with empty values, are left alone.
        ''' </summary>
        Private Sub InsertMissingAddressFields _
            (
                ByVal fields As List(Of DTO.RE.LO.Field)
            )

            Dim bHomeCity As Boolean
            Dim bHomeState As Boolean
            Dim bHomePostalCode As Boolean
            Dim bHomeCountry As Boolean
            Dim bHomeStreet1 As Boolean
            Dim bHomeStreet2 As Boolean
            Dim bHomeStreet3 As Boolean
            Dim bHomeCounty As Boolean

            ' Entries must have a non-Nothing key; the first loop of SetRecordDetails has already
            ' called ToUpper on each key before this runs.
            For Each field As DTO.RE.LO.Field In fields

                Select Case field.Key.ToUpper

                    Case HomeCity
                        bHomeCity = True

                    Case HomeState
                        bHomeState = True

                    Case HomePostalCode
                        bHomePostalCode = True

                    Case HomeCountry
                        bHomeCountry = True

                    Case HomeStreet1
                        bHomeStreet1 = True

                    Case HomeStreet2
                        bHomeStreet2 = True

                    Case HomeStreet3
                        bHomeStreet3 = True

                    Case HomeCounty
                        bHomeCounty = True

                End Select

            Next

            If bHomeCity = False Then
                fields.Add(New DTO.RE.LO.Field(HomeCity, Nothing))
            End If

            If bHomeState = False Then
                fields.Add(New DTO.RE.LO.Field(HomeState, Nothing))
            End If

            If bHomePostalCode = False Then
                fields.Add(New DTO.RE.LO.Field(HomePostalCode, Nothing))
            End If

            If bHomeCountry = False Then
                fields.Add(New DTO.RE.LO.Field(HomeCountry, Nothing))
            End If

            If bHomeStreet1 = False Then
                fields.Add(New DTO.RE.LO.Field(HomeStreet1, Nothing))
            End If

            If bHomeStreet2 = False Then
                fields.Add(New DTO.RE.LO.Field(HomeStreet2, Nothing))
            End If

            If bHomeStreet3 = False Then
                fields.Add(New DTO.RE.LO.Field(HomeStreet3, Nothing))
            End If

            If bHomeCounty = False Then
                fields.Add(New DTO.RE.LO.Field(HomeCounty, Nothing))
            End If

        End Sub

        ''' <summary>
        ''' Finds the first stored attribute of the same type on the record and compares values
        ''' according to the stored data type. Every matched attribute is added to attributeList
        ''' whether or not it changed. An unmatched attribute is added only when it has a value; an
        ''' unmatched empty one is dropped and reports no change. attribute.Value may be rewritten
        ''' before it is copied.
        ''' </summary>
        Private Function AttributeIsDirty _
            (
                ByVal attribute As DTO.RE.Attribute,
                ByRef attributeList As List(Of AttributeData),
                ByRef record As CRecord
            ) As Boolean

            ' Attributes with no positive type id are skipped entirely and never reach
            ' attributeList.
            If attribute Is Nothing OrElse attribute.AttributeTypeID <= 0 Then Return False
            Dim dirty As Boolean
            Dim found As Boolean
            Dim thisAttribute As AttributeData
            If (record IsNot Nothing AndAlso record.Attributes IsNot Nothing) Then
                Dim AttributeCount As Integer = record.Attributes.Count
                ' The record's Attributes collection is indexed from 1 to Count.
                For attrCnt As Integer = 1 To AttributeCount
                    Dim sServerAttribute As IBBAttribute = record.Attributes.Item(attrCnt)
                    If (Not sServerAttribute Is Nothing) Then
                        Dim sServerAttributeTypeID As Integer = Me.ConvertDatabaseValue(Of Integer)(sServerAttribute.Fields(EattributeFields.ATTRIBUTES_fld_TYPE))
                        If (sServerAttributeTypeID = attribute.AttributeTypeID) Then
                            found = True
                            ' Dates are normalised on both sides. When they match, the stored text
                            ' replaces the incoming one, so the transaction carries the stored
                            ' value.
                            If (sServerAttribute.AttributeDataType = bbAttributeTypes.bbAttributeTypeDate) Then
                                ' Format the optional LU date value for comparing to the DNN date value.
                                attribute.Value = FormatLuminateValue(Of DateTime)(attribute.Value)

                                dirty = Not UCase(attribute.Value) = UCase(FormatLuminateValue(Of DateTime)(Me.ConvertDatabaseValue(Of String)(sServerAttribute.Fields(EattributeFields.ATTRIBUTES_fld_VALUE))))
                                If Not dirty Then
                                    attribute.Value = Me.ConvertDatabaseValue(Of String)(sServerAttribute.Fields(EattributeFields.ATTRIBUTES_fld_VALUE))
                                End If
                            ElseIf (sServerAttribute.AttributeDataType = bbAttributeTypes.bbBoolean) Then
                                Dim oBBBool As BBBoolean = Me.ConvertDatabaseValue(Of BBBoolean)(sServerAttribute.Fields(EattributeFields.ATTRIBUTES_fld_VALUE))
                                Dim bValue As Boolean

                                ' An unparsable incoming boolean is not treated as a change, and
                                ' the stored value is copied into the attribute instead; a
                                ' parsable one is normalised to 'True' or 'False'.
                                If Boolean.TryParse(attribute.Value, bValue) Then
                                    dirty = Not (bValue = oBBBool.Value)
                                    attribute.Value = bValue.ToString
                                Else
                                    attribute.Value = oBBBool.Value.ToString
                                End If
                            ElseIf (sServerAttribute.AttributeDataType = bbAttributeTypes.bbMoney) Then
                                ' Numeric values are compared by amount to two decimals. For
                                ' example, incoming "12.5" against a stored 12.50 is not a change.
                                ' Other text is compared against the stored amount with two decimals.
                                Dim dValue As Double
                                Dim dStored As Double = Me.ConvertDatabaseValue(Of Double)(sServerAttribute.Fields(EattributeFields.ATTRIBUTES_fld_VALUE))
                                If Double.TryParse(attribute.Value, dValue) Then
                                    dirty = Not (Math.Round(dValue, 2) = Math.Round(dStored, 2))
                                Else
                                    dirty = Not (UCase(attribute.Value) = UCase(dStored.ToString("0.00")))
                                End If
                            Else
                                ' Every other data type falls back to a case-insensitive text
                                ' comparison.
                                dirty = Not UCase(attribute.Value) = UCase(Me.ConvertDatabaseValue(Of String)(sServerAttribute.Fields(EattributeFields.ATTRIBUTES_fld_VALUE)))
                            End If

                            thisAttribute = New AttributeData With {.AttributeTypeID = attribute.AttributeTypeID, .Value = New FieldData With {.Value = attribute.Value}}
                            attributeList.Add(thisAttribute)
                            ' Each attribute object fetched from the collection is released, on
                            ' both the matching and the non-matching path, before the loop moves
                            ' on or exits.
                            ReleaseComObject(sServerAttribute)
                            Exit For
                        End If
                        ReleaseComObject(sServerAttribute)
                    End If
                Next
            End If

            'If the attribute doesn't exist in RE yet, we need to add it to dirty attributes only if the attribute value is filled.
            If Not found AndAlso Not String.IsNullOrEmpty(attribute.Value) Then
                ' With no stored attribute of this type, a non-empty incoming value is always a
                ' change.
                dirty = True

                thisAttribute = New AttributeData With {.AttributeTypeID = attribute.AttributeTypeID, .Value = New FieldData With {.Value = attribute.Value}}
                attributeList.Add(thisAttribute)
            End If

            Return dirty

        End Function

        ''' <summary>
        ''' Raises DeleteSpouse when the spouse title, name and suffix fields in the transaction are
        ''' all empty and the gender is empty or 'Unknown'. For example, a spouse block that arrives
        ''' with only gender 'Unknown' raises it.
        ''' </summary>
        Private Sub CheckIfSpouseDeleted(ByRef trans As ConstituentTransaction)

            ' Custom work -- if they screendoor the entire spouse, we need to delete the spouse record
            If String.IsNullOrEmpty(trans.Data.Spouse.Biographical.Title_1) AndAlso
               String.IsNullOrEmpty(trans.Data.Spouse.Biographical.First_Name) AndAlso
               String.IsNullOrEmpty(trans.Data.Spouse.Biographical.Middle_Name) AndAlso
               String.IsNullOrEmpty(trans.Data.Spouse.Biographical.Last_Name) AndAlso
               String.IsNullOrEmpty(trans.Data.Spouse.Biographical.Suffix_1) AndAlso
               (String.IsNullOrEmpty(trans.Data.Spouse.Biographical.Gender) OrElse trans.Data.Spouse.Biographical.Gender = "Unknown") Then

                trans.DeleteSpouse = True

            End If
        End Sub

        ''' <summary>
        ''' Raises DeletePrimaryBusiness whenever the transaction's employer name is empty, whatever
        ''' the other employer fields hold.
        ''' </summary>
        Private Sub CheckIfPrimaryBusinessDeleted(ByRef trans As ConstituentTransaction)

            ' Custom work -- should the primary business record be deleted
            If String.IsNullOrEmpty(trans.Data.Primary_Business_information.Org_Name) Then

                trans.DeletePrimaryBusiness = True

            End If

        End Sub

        ''' <summary>
        ''' Joins the three preferred street lines into one block and skips empty lines, so no blank
        ''' lines appear: lines 'A', '' and 'C' become 'A', a line break, then 'C'. AppendLine
        ''' inserts Environment.NewLine, which on Windows is the CRLF that ParseAddress splits on.
        ''' </summary>
        Private Sub FixUpTransactionAddressFields(ByRef trans As ConstituentTransaction)
            Dim newAddr As New System.Text.StringBuilder
            If (Not String.IsNullOrEmpty(trans.Data.Address.Preferred_Address.Addrline1)) Then
                newAddr.Append(trans.Data.Address.Preferred_Address.Addrline1)
            End If
            If (Not String.IsNullOrEmpty(trans.Data.Address.Preferred_Address.Addrline2)) Then
                If (newAddr.Length > 0) Then
                    newAddr.AppendLine()
                End If
                newAddr.Append(trans.Data.Address.Preferred_Address.Addrline2)
            End If
            If (Not String.IsNullOrEmpty(trans.Data.Address.Preferred_Address.Addrline3)) Then
                If (newAddr.Length > 0) Then
                    newAddr.AppendLine()
                End If
                newAddr.Append(trans.Data.Address.Preferred_Address.Addrline3)
            End If
            ' The joined block is assigned even when empty, replacing any earlier Address value.
            trans.Data.Address.Preferred_Address.Address = newAddr.ToString
        End Sub

        ''' <summary>
        ''' Allocates the whole object graph that FieldIsDirty and the later steps write into. It
        ''' stamps the creation time and the executing assembly's version as the transaction origin.
        ''' </summary>
        Private Function CreateNewConstituentTransaction() As ConstituentTransaction

            Dim transaction = New Data.ConstituentTransaction() With {.Origin = New Data.OriginInformation}
            transaction.Origin.TransactionDate = DateTime.Now ' set a timestamp
            transaction.Origin.TransactionVersion = System.Reflection.Assembly.GetExecutingAssembly().GetName.Version.ToString()
            transaction.Version = New Data.VersionInformation
            transaction.Data = New Data.ConstitData
            transaction.Data.Biographical = New Data.BioData
            transaction.Data.Spouse = New Data.ConstitData
            transaction.Data.Spouse.Biographical = New Data.BioData
            transaction.Data.Address = New Data.MainAddressData
            transaction.Data.Address.Preferred_Address = New Data.AddressData
            transaction.Data.Addressee_Salutation = New Data.MainAddrSalData
            transaction.Data.Primary_Business_information = New Data.PrimaryBusinessData()
            transaction.Data.Primary_Business_information.Address = New Data.IndOrgAddressData

            Return transaction

        End Function

        ''' <summary>
        ''' Reads the REVersion of the record's link row; SetRecordDetails uses it to drop incoming
        ''' data older than what is stored.
        ''' </summary>
        Private Function GetREVersion(RecordID As Integer) As Integer
            Dim v_ As Integer

            Using conn As SqlConnection = REContext.GetDatabaseConnection
                Using command = conn.CreateCommand
                    command.CommandType = CommandType.Text
                    command.CommandText = "select top 1 REVersion from dbo.LuminateRecord (nolock) where RecordID = @RECORDID"
                    command.Parameters.AddWithValue("@RECORDID", RecordID)
                    v_ = ConvertDatabaseValue(Of Integer)(command.ExecuteScalar)
                End Using
            End Using

            Return v_
        End Function

#End Region


#Region " Custom Work "

        ''' <summary>
        ''' Formats a number by the phone format configured for the given type name. An empty number
        ''' or type returns the input unchanged. Numbers of the work-extension type are lowercased
        ''' after formatting.
        ''' </summary>
        Private Function FormatPhone(phoneNumber As String, phoneType As String) As String
            If Not String.IsNullOrEmpty(phoneNumber) AndAlso Not String.IsNullOrEmpty(phoneType) Then
                Dim phoneTypeInfo As EST_PhoneType
                Dim phoneFormatType As EST_PhoneFormat
                CodeTablesServer.GetPhoneTypeAndFormat(phoneType, phoneTypeInfo, phoneFormatType)

                phoneNumber = FieldFormatter.FormatPhone(phoneNumber, phoneFormatType)

                If phoneTypeInfo = EST_PhoneType.ST_PHONE_WORKTELEXTENSION Then phoneNumber = phoneNumber.ToLower
            End If
            Return phoneNumber
        End Function

        ''' <summary>
        ''' Handles one email or phone field. It finds the mapping whose UniversalFieldName equals
        ''' the key, formats the value for that mapped type, compares it with the preferred
        ''' address's stored entry of that type and appends it to the transaction's Phones array. A
        ''' key with no mapping is ignored and leaves dirty untouched.
        ''' </summary>
        Private Sub HandlePhoneEmailField(field As DTO.RE.LO.Field, ByRef record As CRecord, ByRef transaction As ConstituentTransaction, ByRef dirty As Boolean, mappings As List(Of DTO.RE.LO.TableEntryMapping))

            ' The match uses field.Key as it arrived, not the upper-cased form FieldIsDirty routed
            ' on.
            Dim matchedPhoneType = mappings.FirstOrDefault(Function(x) x.UniversalFieldName = field.Key)

            If matchedPhoneType IsNot Nothing Then

                'Format phone number.
                field.Value = FormatPhone(field.Value, matchedPhoneType.Name)

                If record Is Nothing Then
                    dirty = Not String.IsNullOrEmpty(field.Value)
                Else
                    ' The stored number is reformatted using its own stored type before the
                    ' case-insensitive comparison, so both sides pass through FormatPhone. With no
                    ' stored entry of that type, any non-empty value is a change.
                    Dim phone = ConstituentProcessor.GetConstituentPhoneByType(record.PreferredAddress, matchedPhoneType.Name, False, field.Value, 0)

                    If phone IsNot Nothing Then
                        dirty = UCase(field.Value) <> UCase(FormatPhone(Me.ConvertDatabaseValue(Of String)(phone(ECONSTIT_ADDRESS_PHONEFields.CONSTIT_ADDRESS_PHONES_fld_NUM)), Me.ConvertDatabaseValue(Of String)(phone(ECONSTIT_ADDRESS_PHONEFields.CONSTIT_ADDRESS_PHONES_fld_PHONETYPE))))
                    Else
                        dirty = Not String.IsNullOrEmpty(field.Value)
                    End If
                End If

                Dim phones As List(Of PhoneData)

                ' Phones is an array, so it is copied into a list, extended and turned back into a
                ' new array. Entries from earlier fields of the same record are kept, in field
                ' order.
                If transaction.Data.Address.Preferred_Address.Phones Is Nothing Then
                    phones = New List(Of PhoneData)
                Else
                    phones = New List(Of PhoneData)(transaction.Data.Address.Preferred_Address.Phones)
                End If

                phones.Add(New PhoneData With {.Phone_type = matchedPhoneType.Name, .Phone_number = field.Value})

                transaction.Data.Address.Preferred_Address.Phones = phones.ToArray()

                If field.Key = "Email" Then
                    transaction.Data.Address.Preferred_Address.OriginalEmailAddress = field.Value
                End If

            End If

        End Sub

        ''' <summary>
        ''' Looks through the organisations under the record's TOP_ORG_KEY with the primary-business
        ''' filter and loads a fresh COrganization2 for the first one flagged IS_PRIMARY. Returns
        ''' Nothing when the record is Nothing or no primary is flagged. The caller owns the
        ''' returned object and must close and release it, as SetRecordDetails does.
        ''' </summary>
        Friend Shared Function GetPrimaryBusiness(ByVal record As CRecord, ByVal sessionContext As IBBSessionContext) As COrganization2

            Dim ret_val As COrganization2 = Nothing
            If (Not record Is Nothing) Then
                Dim recordLoaded As Boolean
                Dim orgs As COrganizations2 = Nothing
                Dim primaryBusinessServerKey As Integer
                Dim primaryBusServer As COrganization2

                orgs = New COrganizations2
                orgs.Init(sessionContext, Utility.ConvertDatabaseValue(Of Integer)(record(ERECORDSFields.RECORDS_fld_TOP_ORG_KEY)), TopViewFilter_Organization2.tvf_Org2_PrimaryBusiness, Nothing, True)
                For Each primaryBusServer In orgs
                    If Utility.ConvertDatabaseValue(Of BBBoolean)(primaryBusServer(EORGANIZATION2FIELDS.ORGANIZATION2_fld_IS_PRIMARY)).Value = True Then
                        primaryBusinessServerKey = Utility.ConvertDatabaseValue(Of Integer)(primaryBusServer(EORGANIZATION2FIELDS.ORGANIZATION2_fld_ID))
                    End If
                    ' Each enumerated organisation is closed and released inside the loop,
                    ' including the primary one. That is why only its key is kept and the object
                    ' is reloaded afterwards.
                    primaryBusServer.CloseDown()
                    ComHelper.ReleaseComObject(primaryBusServer)

                    ' Stops at the first primary; later organisations are not examined.
                    If primaryBusinessServerKey > 0 Then
                        Exit For
                    End If
                Next
                orgs.CloseDown()
                ComHelper.ReleaseComObject(orgs)
                If primaryBusinessServerKey > 0 Then
                    ret_val = New COrganization2
                    ret_val.Init(sessionContext)
                    recordLoaded = ret_val.Load(primaryBusinessServerKey, False)
                End If
            End If

            Return ret_val
        End Function

        ''' <summary>
        ''' Splits a stored address block on CRLF using text comparison. For an empty or Nothing
        ''' block the output array is left as it was, so callers pass Nothing and test the block
        ''' before reading elements.
        ''' </summary>
        Private Sub ParseAddress _
(
    ByVal addressBlock As String,
    ByRef AddressElements As String()
)

            If (Not String.IsNullOrEmpty(addressBlock)) Then _
    AddressElements = Split(addressBlock, vbCrLf, , Microsoft.VisualBasic.CompareMethod.Text)

        End Sub

        ''' <summary>
        ''' Starts the automatic processor for this DSN on its own thread and returns at once.
        ''' Nothing starts when no transaction was queued or when that processor has already started
        ''' its thread.
        ''' </summary>
        Friend Sub CompleteBulkProcessing()
            AutomaticProcessor _
                _
                .GetAutomaticProcessor(REContext.GetDsn(), _credentials) _
                _
                .AutomaticallyProcessTransactions()
        End Sub

        ''' <summary>
        ''' One processor per DSN collects saved transactions to be applied without manual review,
        ''' then works through them once on a background thread with its own context. After that run
        ''' it retires and removes itself from the shared registry, so a later call gets a new
        ''' processor.
        ''' </summary>
        Private Class AutomaticProcessor

#Region " Private Variables "

            ''' <summary>
            ''' Queue of server transaction id and transaction pairs; it also serves as the lock
            ''' object for the retirement handshake with AddTransaction.
            ''' </summary>
            Private _transactions As ConcurrentQueue(Of KeyValuePair(Of Integer, ConstituentTransaction)) =
                           New ConcurrentQueue(Of KeyValuePair(Of Integer, ConstituentTransaction))()

            ''' <summary>
            ''' Record ids returned by the manual review query; replaced when the worker thread
            ''' starts, and queued transactions for those records are not applied.
            ''' </summary>
            Private _exclusionList As HashSet(Of Integer) = New HashSet(Of Integer)()

            Private _dsn As String
            Private _context As REContext
            Private _options As Options
            Private _thread As Thread
            ''' <summary>
            ''' Set under the queue lock when the worker is finishing; from then on AddTransaction
            ''' forwards to whichever processor is registered for the DSN.
            ''' </summary>
            Private _retired As Boolean
            Private _constituentProcessor As ConstituentProcessor
            Private _credentials As ContextCredentials

            ''' <summary>
            ''' Shared registry holding one live processor per DSN string.
            ''' </summary>
            Private Shared _automaticProcessors As ConcurrentDictionary(Of String, AutomaticProcessor) =
                                       New ConcurrentDictionary(Of String, AutomaticProcessor)()

#End Region

#Region " Constructor "

            ''' <summary>
            ''' Only stores the DSN and credentials; the context, options and constituent processor
            ''' are created on the worker thread.
            ''' </summary>
            Public Sub New(dsn As String, ByVal credentials As ContextCredentials)
                _dsn = dsn
                _credentials = credentials
            End Sub

#End Region

            Public Shared Function GetAutomaticProcessor(dsn As String, ByVal credentials As ContextCredentials) _
                As AutomaticProcessor

                ' A new AutomaticProcessor is constructed as the argument on every call. GetOrAdd
                ' returns the instance already stored for the DSN when there is one, and the extra
                ' object is discarded.
                Return _automaticProcessors.GetOrAdd(dsn, New AutomaticProcessor(dsn, credentials))
            End Function

            Public Sub AddTransaction(transactionID As Integer, trans As ConstituentTransaction)
                ' Either the pair is queued before retirement, and the worker's second drain still
                ' processes it, or the processor has retired and the pair goes to the processor
                ' now registered for the DSN. A new one is created there, because the retiring
                ' worker removed itself under this same lock.
                SyncLock _transactions
                    If Not _retired Then
                        _transactions.Enqueue(New KeyValuePair(Of Integer, ConstituentTransaction)(transactionID, trans))
                        Return
                    End If
                End SyncLock
                ' A retired processor hands new transactions to the one now registered for the DSN.
                GetAutomaticProcessor(_dsn, _credentials).AddTransaction(transactionID, trans)
            End Sub

            Public Sub AutomaticallyProcessTransactions()
                ' Starts at most one thread per processor.
                If _thread IsNot Nothing Then Return
                ' An empty queue starts no thread; a later CompleteBulkProcessing call, after
                ' transactions arrive, can start it.
                If _transactions.Count <= 0 Then Return
                _thread = New Thread(New ThreadStart(AddressOf AutomaticallyProcessTransactions_ThreadStart))
                ' The worker runs in a single-threaded apartment, and its context and processor
                ' objects are created on that thread.
                _thread.SetApartmentState(ApartmentState.STA)
                _thread.Name = "LO Automatic Processing for " & _dsn
                _thread.Start()
            End Sub

            ''' <summary>
            ''' Sets up a context, options, decryption, the constituent processor and the exclusion
            ''' list, then drains the queue. If setup or draining throws, every transaction still
            ''' queued is marked failed. It then retires, removes itself from the registry and
            ''' drains once more.
            ''' </summary>
            Private Sub AutomaticallyProcessTransactions_ThreadStart()
                Try
                    _context = New REContext(_credentials)
                    _options = Options.Load(_context.SessionContext)
                    Dim re As New EltelixEncryption.RELOEncryption
                    Dim key As String = re.GetEncryptionKey(_context)
                    ' Options are loaded for each run and decrypted in memory with the key read
                    ' from this context.
                    DecryptOptions(_options, key)

                    _constituentProcessor = New ConstituentProcessor(_context.SessionContext, key)
                    ' The exclusion list is computed once per run, before any transaction is
                    ' applied.
                    _exclusionList = GenerateExcludeQueryResults()
                    ProcessQueuedTransactions()

                Catch ex As Exception
                    ' Whatever is still queued after a failure is marked failed rather than
                    ' retried.
                    UpdateAllFailedTransactions()
                End Try

                Dim p As AutomaticProcessor = Nothing
                Dim removed As Boolean

                ' Retiring and removing happen together under the queue lock, so AddTransaction
                ' sees either a live, registered processor or a retired one that is no longer
                ' registered.
                SyncLock _transactions
                    _retired = True
                    removed = _automaticProcessors.TryRemove(_dsn, p)
                End SyncLock

                ' Transactions queued before retiring are still worked through here.
                Try
                    ' Picks up transactions added between the end of the first drain and
                    ' retirement.
                    ProcessQueuedTransactions()
                Catch ex As Exception
                    UpdateAllFailedTransactions()
                End Try

                If removed AndAlso Not p Is Nothing Then
                    p.Finalize()
                End If
            End Sub

            ''' <summary>
            ''' Drains until the queue is empty, including items added while draining; a failed
            ''' TryDequeue simply loops again.
            ''' </summary>
            Private Sub ProcessQueuedTransactions()
                While _transactions.Count > 0
                    Dim kvp As New KeyValuePair(Of Integer, ConstituentTransaction)()
                    If _transactions.TryDequeue(kvp) Then _
                    AutomaticallyProcessTransaction(kvp.Key, kvp.Value)
                End While
            End Sub

            ''' <summary>
            ''' Decrypts the API key and password with the supplied key and clears IsEncrypted, so
            ''' calling it again on the same Options object leaves them unchanged.
            ''' </summary>
            Protected Sub DecryptOptions(ByRef options As Options, encryptionKey As String)
                If options.IsEncrypted = True Then
                    Dim re As New EltelixEncryption.RELOEncryption

                    options.ConvioAPIKey = Common.DecryptString(options.ConvioAPIKey, encryptionKey)
                    options.ConvioAPIPassword = Common.DecryptString(options.ConvioAPIPassword, encryptionKey)
                    options.IsEncrypted = False
                End If

            End Sub


            ''' <summary>
            ''' Applies one transaction inside its own session transaction. Excluded records are
            ''' only marked failed and then committed. Any exception rolls back and marks the
            ''' transaction failed, so one bad transaction does not stop the rest of the queue.
            ''' </summary>
            Private Sub AutomaticallyProcessTransaction _
                (
                    transactionID As Integer,
                    trans As ConstituentTransaction
                )

                Dim process As Boolean = True
                _context.SessionContext.Transactor.BeginTrans(Nothing)
                Try
                    ' Excluded ids come from the manual review query. For example, if RERecordID
                    ' 42 is in that query's results, the transaction is marked failed instead of
                    ' applied.
                    If _exclusionList.Contains(trans.RERecordID) Then
                        UpdateFailedTransaction(transactionID)
                    Else
                        _constituentProcessor.ProcessTransaction(trans, Nothing)
                        _constituentProcessor.FinalizeTransaction()
                    End If

                Catch ex As Exception
                    ' The rollback happens before the failure stamp is written.
                    _context.SessionContext.Transactor.Rollback()
                    process = False
                    UpdateFailedTransaction(transactionID)
                End Try
                ' Commit runs whenever nothing threw, including on the excluded-record path.
                If process Then
                    _context.SessionContext.Transactor.Commit()
                End If
            End Sub

            ''' <summary>
            ''' Runs the configured manual review query and collects the first column of each row as
            ''' a record id. A query id of 0 or less yields an empty set, so nothing is excluded.
            ''' </summary>
            Private Function GenerateExcludeQueryResults() As HashSet(Of Integer)

                Dim exclusionList = New HashSet(Of Integer)()
                If _options.ManualReviewSettings.ManualReviewQueryID <= 0 Then
                    Return exclusionList
                End If

                Using connection As SqlConnection = _context.GetDatabaseConnection()
                    Using command = connection.CreateCommand()

                        command.CommandType = CommandType.Text
                        Using queryObjects = New QueryObjects(_context.SessionContext, bbQueryTypes.bbQueryTypeSQL)

                            queryObjects.LoadById(_options.ManualReviewSettings.ManualReviewQueryID)
                            ' The query's select list is cleared before its SQL is generated; the
                            ' reader below then takes column 0 of whatever GetSql produces as the
                            ' record id.
                            queryObjects.SqlStmt.SelectFields.Clear()
                            command.CommandText = queryObjects.GetSql()

                        End Using

                        Using sqlDataReader = command.ExecuteReader()
                            While sqlDataReader.Read()
                                exclusionList.Add(Utility.ConvertDatabaseValue(Of Integer)(sqlDataReader.GetValue(0)))
                            End While
                            sqlDataReader.Close()
                        End Using
                    End Using
                End Using

                Return exclusionList

            End Function

            ''' <summary>
            ''' Sets ProcessedDate and ProcessedUserID to NULL on the saved transaction row, leaving
            ''' it without a processed stamp.
            ''' </summary>
            Private Sub UpdateFailedTransaction(transactionID As Integer)
                Using connection = _context.GetDatabaseConnection()
                    Using command = connection.CreateCommand()

                        command.CommandType = CommandType.Text
                        command.CommandText =
                            "UPDATE [dbo].[LuminateTransaction] SET[ProcessedDate] = @PROCESSEDDATE,[ProcessedUserID] = @PROCESSEDUSERID WHERE ID = @TRANSACTIONID"
                        command.Parameters.AddWithValue(
                            "@PROCESSEDDATE", DBNull.Value)
                        command.Parameters.AddWithValue(
                            "@PROCESSEDUSERID", DBNull.Value)
                        command.Parameters.AddWithValue(
                            "@TRANSACTIONID", transactionID)
                        command.ExecuteNonQuery()

                    End Using
                End Using
            End Sub

            ''' <summary>
            ''' Marks every transaction still queued as failed, emptying the queue.
            ''' </summary>
            Private Sub UpdateAllFailedTransactions()
                While _transactions.Count > 0
                    Dim kvp As New KeyValuePair(Of Integer, ConstituentTransaction)()
                    If _transactions.TryDequeue(kvp) Then _
                UpdateFailedTransaction(kvp.Key)
                End While
            End Sub

        End Class

#End Region

    End Class

End Namespace
