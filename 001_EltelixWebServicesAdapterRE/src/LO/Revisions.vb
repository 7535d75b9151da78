' Brings a customer database's integration schema up to a fixed revision level and, for databases
' starting at a low enough level, encrypts stored transaction data in place. RunRevisions reads
' the last applied revision from a shared cache or from saved application settings. When it is
' below HIGHEST_REVISION_NUMBER, it takes a per-DSN lock, asks GetRevision for every ID from 1 up
' to that constant, and runs each returned script on one connection. EncryptDataColumn then stages
' encrypted values through ProcessUpdatesInBatches and ProcessUpdates. Finally the reached
' revision is written to both the cache and the settings.
Imports Eltelix.PIA.RE7.REQUEXAPI
Imports Eltelix.PIA.RE7.BBREAPI
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.WebServices.Common
Imports Eltelix.WebServices.Common.Caching
Imports Eltelix.WebServices.DTO
Imports Eltelix.WebServices.DTO.User
Imports Eltelix.WebServices.Adapter.Common
Imports Eltelix.WebServices.Adapter.RE.EltelixEncryption
Imports System.Data.SqlClient
Imports Eltelix.Encryption

Namespace LO
   ''' <summary>
   ''' Holds only shared members behind a private constructor, so callers use the class directly.
   ''' The one piece of mutable state is the locks dictionary, which every thread in the process
   ''' shares.
   ''' </summary>
   Public NotInheritable Class Revisions

      ''' <summary>
      ''' Acts both as the last ID the loop in RunRevisions asks for and as the fully upgraded
      ''' marker. A cached or stored revision at or above it makes RunRevisions return without
      ''' locking or opening a connection. GetRevision matches it as its own Case ahead of Case Is
      ''' &gt;= 156, so any new Case above 155 has to sit before that branch, because Select Case
      ''' takes the first branch that matches.
      ''' </summary>
      Public Const HIGHEST_REVISION_NUMBER As Integer = 155

      ''' <summary>
      ''' Maps a DSN string to the object RunRevisions locks on. GetLock fills it lazily and nothing
      ''' removes entries, so it grows by one entry for each distinct DSN the process sees. All
      ''' access goes through GetLock, which locks the dictionary itself.
      ''' </summary>
      Private Shared locks As New Dictionary(Of String, Object)

      ''' <summary>
      ''' Private so that no instance can be created; MyBase.New only runs the Object constructor.
      ''' </summary>
      Private Sub New()
         MyBase.New()
      End Sub

      ''' <summary>
      ''' One lock object per key, created on first request and kept for the life of the process;
      ''' entries are never removed. The check, the add and the read all run inside SyncLock, so
      ''' two threads never add the same key, which would make Dictionary.Add throw.
      ''' </summary>
      Private Shared Function GetLock(key As String) As Object
         SyncLock locks
            If Not locks.ContainsKey(key) Then
               locks.Add(key, New Object())
            End If
            Return locks(key)
         End SyncLock
      End Function

      ''' <summary>
      ''' Upgrades the database behind context to HIGHEST_REVISION_NUMBER using double-checked
      ''' locking. An unlocked cache read skips all work once that level is reached. A second read
      ''' under the per-DSN lock catches a run that another thread finished in the meantime. If a
      ''' FailOnError script or the encryption step throws, the call ends with ExpectedException
      ''' before the cache or settings are updated, so the next call starts again from revision 1.
      ''' </summary>
      Friend Shared Sub RunRevisions(context As REContext, credentials As UserCredentials)
         ' The cache key is per database number, so DatabaseNumber 7 gives
         ' "RevisionNumber.REINI_7". The lock below is per DSN instead, so two credentials that
         ' share a DSN but differ in number wait on one lock yet keep separate cache entries.
         Dim key As String = "RevisionNumber.REINI_" & credentials.DatabaseNumber
         ' This is the unlocked fast-path read. A result of 0 is treated below as nothing cached
         ' yet, and any value below the constant enters the locked path.
         Dim revision As Integer = Caching.Cache.Get(Of Integer)(key)
         If revision < HIGHEST_REVISION_NUMBER Then ' If it is at the highest level, don't lock
            ' GetLock hands back the same object for the same DSN string, so concurrent callers
            ' for one database wait here while one thread runs the scripts. Callers for other DSNs
            ' are not blocked.
            SyncLock GetLock(context.GetDsn())
               ' Re-read under the lock. A thread that waited here may find that the thread ahead
               ' of it has already cached the final revision; the ElseIf branch then returns
               ' without running anything.
               revision = [Caching].Cache.Get(Of Integer)(key)
               ' Zero means the cache has nothing for this key, so the stored revision is fetched
               ' from the application settings. A nonzero cached value below the constant skips
               ' this lookup and goes straight to the scripts.
               If revision = 0 Then
                  Using settings As New WebServicesSettings(context.SessionContext)
                     ' Reads the revision saved for the RELO application by an earlier run. The
                     ' settings object is disposed before any script runs.
                     revision = settings.Applications(Application.RELO).Revision
                  End Using
                  ' The database is already upgraded in storage. Seeding the cache lets later
                  ' calls take the unlocked fast path, and the method returns without opening a
                  ' connection.
                  If revision >= HIGHEST_REVISION_NUMBER Then
                     Caching.Cache.Add(key, revision, True)
                     Return
                  End If
               ElseIf revision >= HIGHEST_REVISION_NUMBER Then
                  Return
               End If

               ' Decided from the starting revision before any script runs, because the loop below
               ' overwrites revision. For example, a starting revision of 0 or 140 sets it True,
               ' while 141 through 154 leave it False, so those databases skip EncryptDataColumn
               ' on this path.
               Dim mustEncrypt As Boolean = False
               If revision <= 140 Then
                  mustEncrypt = True
               End If

               ' One connection carries every script, each sent as its own batch on the same
               ' session. The Using closes it only after the optional encryption step.
               Using Connection As SqlConnection = context.GetDatabaseConnection
                  ' The loop always starts at 1, not after the stored revision, so every script
                  ' runs again on each upgrade pass. That is why many scripts check for an
                  ' existing object first, use ALTER, or carry FailOnError False so that errors
                  ' such as an object already existing are swallowed.
                  For revisionId As Integer = 1 To HIGHEST_REVISION_NUMBER
                     ' GetRevision returns Nothing for IDs with no script, for example 4, 12 and
                     ' 111 to 129. Those IDs are skipped and leave revision unchanged.
                     Dim rev As Revision = GetRevision(revisionId)
                     If rev IsNot Nothing Then
                        Using Command As SqlCommand = Connection.CreateCommand
                           Command.CommandType = CommandType.Text
                           Command.CommandText = rev.Command
                           ' Allows each script up to 300 seconds; the SqlCommand default would be
                           ' 30.
                           Command.CommandTimeout = 300

                           ' revision tracks the last ID that either ran or had its failure
                           ' tolerated. ID 155 has FailOnError False, so a loop that finishes
                           ' always leaves revision at 155.
                           Try
                              ' Run the command
                              Command.ExecuteNonQuery()

                              ' It is assumed that this revision ID has been run and is successful
                              revision = revisionId
                           Catch ex As Exception
                              ' A FailOnError False script counts as applied even when it throws.
                              ' This is how repeated CREATE and ADD statements get past their
                              ' already-exists errors on later passes. For example, on a second
                              ' pass revision 6 fails to create its existing trigger, the error is
                              ' dropped, and revision becomes 6.
                              If Not rev.FailOnError Then
                                 revision = revisionId
                              Else
                                 ' A failing FailOnError script stops the loop, and later IDs are
                                 ' not run. The exception leaves the SyncLock before the cache and
                                 ' settings updates, so no progress is recorded and the next call
                                 ' retries from 1. The message carries the ID and the SQL error
                                 ' text.
                                 Throw New ExpectedException("Error running database revision " & revisionId & ". " & ex.Message, ex)
                              End If
                           End Try
                        End Using
                     End If
                  Next

                  ' Runs only after every script. By then revision 110 has added the IsEncrypted
                  ' column that EncryptDataColumn filters on, and revision 155 has deleted
                  ' transaction rows that are flagged deleted or already processed, so fewer rows
                  ' remain to encrypt.
                  If mustEncrypt Then
                     Dim additionalRevision = New Revisions.Revision(145, "initialize", False)
                     Try
                        ' Any exception from encryption is rewrapped as ExpectedException, like a
                        ' script failure, and leaves before the cache and settings updates. The
                        ' next call therefore reruns every script and then the encryption, which
                        ' skips rows already set to IsEncrypted = 1.
                        EncryptDataColumn(context, Connection)
                     Catch ex As Exception
                        ' By this point revision holds the last script ID the loop reached, so
                        ' that is the number the message reports.
                        Throw New ExpectedException("Error running VB.NET revision " & revision & ". " & ex.Message, ex)
                     End Try
                  End If
               End Using

               ' Update the cache and database with the latest revision number
               Caching.Cache.Add(key, revision, True)
               ' Saving to the settings as well as the cache means a restarted process, whose
               ' cache starts empty, reads 155 in the settings lookup above and returns without
               ' rerunning the scripts.
               Using settings As New WebServicesSettings(context.SessionContext)
                  settings.Applications(Application.RELO).Revision = revision
                  settings.Save()
               End Using
            End SyncLock
         End If
      End Sub

        ''' <summary>
        ''' Cases: Table has some number of rows. Perform a top 30000 with data showing as encrypted = 0
        ''' 1 - 0 Rows (SUCCESS)
        ''' => Return Success w/o changes to state as all rows have been encrypted
        ''' 2 - X Rows (SUCCESS)
        ''' => Return Success with state change that all rows recently retrieved should be encrypted = 1
        ''' 3 - Y Rows (ERROR) (Subsetof 2)
        ''' => Return Failure and all of changes to state in 2 are made.
        ''' </summary>
        ''' <param name="context"></param>
        ''' <param name="connection"></param>
        Private Shared Sub EncryptDataColumn(context As REContext, connection As SqlConnection)
            ' The key is fetched once per call and reused for every row, so all rows encrypted in
            ' one run share it.
            Dim encryption As New EltelixEncryption.RELOEncryption
            Dim encryptionKey As String = encryption.GetEncryptionKey(context)
            ' Each pass selects at most 30000 rows still marked unencrypted. ProcessUpdates sets
            ' IsEncrypted = 1 on every row it writes, so the same query returns the next set of
            ' rows on the following pass. The (nolock) hint reads without taking shared locks.
            Dim originalSqlQuery = "SELECT top 30000 ID, DATA FROM dbo.LuminateTransaction (nolock) where isencrypted = 0 "
            Dim temp As Int32 = 0
            ' Loop flag, cleared only by a pass that produces no updates.
            Dim ShouldContinue As Boolean = True
            ' The reads and writes open a connection of their own rather than using the one passed
            ' in. The reader, the bulk copy and the temp table all live on this one session.
            Using connection2 As SqlConnection = context.GetDatabaseConnection
                ' Repeats until a pass yields nothing to write. For example, 65000 unencrypted
                ' rows are handled in passes of 30000, 30000 and 5000; a fourth pass then finds
                ' none, which ends the loop.
                Do
                    Dim sqlQuery As String = String.Format("{0} ", originalSqlQuery)
                    Using cmd As New SqlCommand(sqlQuery, connection2)

                        ' Every row of the pass is read and encrypted into memory before any write
                        ' starts.
                        Using dr As SqlDataReader = cmd.ExecuteReader()
                            Dim updates As New List(Of Tuple(Of Int32, String))
                            While dr.Read()
                                Dim recordId As Int32 = dr.GetInt32(0)
                                Dim originalStr As String = dr.GetString(1)

                                ' An empty DATA value is neither encrypted nor queued, so that row
                                ' keeps IsEncrypted = 0 and is fetched again by every later pass.
                                ' If a whole pass holds only such rows, updates stays empty and
                                ' the loop ends.
                                If String.IsNullOrEmpty(originalStr) Then
                                    Continue While
                                End If

                                ' The encrypted text is paired with the row ID, so the later
                                ' UPDATE can match it back to its row by ID.
                                Dim encryptedStr As String = EncryptString(originalStr, encryptionKey)

                                updates.Add(New Tuple(Of Int32, String)(recordId, encryptedStr))
                            End While
                            ' The reader must be closed before ProcessUpdatesInBatches issues
                            ' commands on connection2. A connection without multiple active result
                            ' sets cannot run another command while a reader is open on it.
                            dr.Close()
                            ' A pass with no rows to encrypt ends the loop. Otherwise every
                            ' collected row is written before the next SELECT runs, so the next
                            ' pass no longer sees these rows.
                            If updates.Any() = False Then
                                ShouldContinue = False
                            Else
                                ProcessUpdatesInBatches(updates, connection2)
                            End If
                            ' Gather both key and encrypted datum, limit per round trip to 2000 records
                            temp = temp + updates.Count
                        End Using
                    End Using
                Loop While (ShouldContinue)

            End Using

        End Sub

        ''' <summary>
        ''' Splits one pass of up to 30000 updates into slices of at most 2000 and hands each to
        ''' ProcessUpdates in order on the same connection. Each slice creates, fills, applies and
        ''' drops its own temp table.
        ''' </summary>
        Private Shared Sub ProcessUpdatesInBatches(updates As List(Of Tuple(Of Int32, String)), conn As SqlConnection)
            Const batchSize As Integer = 2000

            Dim totalUpdates As Integer = updates.Count
            Dim processed As Integer = 0

            ' For example, 4500 updates become slices of 2000, 2000 and 500, with processed moving
            ' 0, 2000, 4000, 4500. An empty list never enters the loop.
            While processed < totalUpdates
                Dim currentBatch = updates.Skip(processed).Take(batchSize).ToList()
                ProcessUpdates(currentBatch, conn)
                processed += currentBatch.Count
            End While
        End Sub

        ''' <summary>
        ''' Applies one slice by staging each ID and its encrypted text in a local temp table, then
        ''' joining it to LuminateTransaction in one set-based UPDATE that also sets IsEncrypted =
        ''' 1. All four steps must share conn, because a #table is visible only to the session that
        ''' created it.
        ''' </summary>
        Private Shared Sub ProcessUpdates(updates As List(Of Tuple(Of Int32, String)), conn As SqlConnection)
            ' Create temp table
            Dim createTempTableQuery As String = "CREATE TABLE #TempUpdates (ID INT, EncryptedData NVARCHAR(MAX));"
            ' Created fresh for each slice. CREATE TABLE throws if #TempUpdates already exists on
            ' this session, which is why the drop at the end of each call is needed before the
            ' next slice.
            Using createTempCmd As New SqlCommand(createTempTableQuery, conn)
                createTempCmd.ExecuteNonQuery()
            End Using

            ' Bulk insert updates into temp table
            Dim dt As New DataTable()
            ' The column order and types match #TempUpdates, so SqlBulkCopy's default ordinal
            ' mapping lines up ID with ID and the text with EncryptedData.
            dt.Columns.Add("ID", GetType(Int32))
            dt.Columns.Add("EncryptedData", GetType(String))

            For Each update In updates
                dt.Rows.Add(update.Item1, update.Item2)
            Next

            ' Sends every row of the slice in one streamed operation rather than one INSERT per
            ' row. A destination name starting with # resolves to this session's temp table.
            Using bulkCopy As New SqlBulkCopy(conn)
                bulkCopy.DestinationTableName = "#TempUpdates"
                bulkCopy.WriteToServer(dt)
            End Using

            ' Update LuminateTransaction table
            Dim updateQuery As String = "UPDATE lt SET lt.DATA = temp.EncryptedData, lt.IsEncrypted = 1 FROM dbo.LuminateTransaction lt INNER JOIN #TempUpdates temp ON lt.ID = temp.ID;"
            ' Rows outside the slice are untouched. A slice entry whose ID no longer exists in
            ' LuminateTransaction matches nothing and changes nothing.
            Using updateCmd As New SqlCommand(updateQuery, conn)
                updateCmd.ExecuteNonQuery()
            End Using

            ' Drop temp table
            Dim dropTempTableQuery As String = "DROP TABLE #TempUpdates;"
            ' Dropping here, rather than waiting for the connection to close, frees the name for
            ' the next ProcessUpdates call on the same session.
            Using dropTempCmd As New SqlCommand(dropTempTableQuery, conn)
                dropTempCmd.ExecuteNonQuery()
            End Using
        End Sub


        ''' <summary>
        ''' One migration step: the ID recorded when it applies, the SQL text RunRevisions sends,
        ''' and whether an error from that text aborts the run (True) or is swallowed and counted as
        ''' applied (False).
        ''' </summary>
        Public Class Revision
            Public Property ID As Integer
            Public Property FailOnError As Boolean
            Public Property Command As String

            ''' <summary>
            ''' The argument order is ID, command, failOnError, which differs from the order of the
            ''' properties above.
            ''' </summary>
            Public Sub New(ID As Integer, command As String, failOnError As Boolean)
                Me.ID = ID
                Me.FailOnError = failOnError
                Me.Command = command
            End Sub
        End Class

      ''' <summary>
      ''' Maps a revision ID to its script. RunRevisions calls it for 1 through
      ''' HIGHEST_REVISION_NUMBER in order, so a script can rely on objects created by lower IDs
      ''' earlier in the same pass. Unused IDs return Nothing, either from an explicit Case or by
      ''' falling through to Case Else.
      ''' </summary>
      Public Shared Function GetRevision(revisionId As Integer) As Revision
         Select Case revisionId
            ' Guarded by a sysobjects lookup, so repeated passes do nothing. Rows cascade away
            ' when their AttributeTypes row is deleted.
            Case 1
               Return New Revision(revisionId, "IF NOT EXISTS(select * from dbo.sysobjects where id = object_id(N'[dbo].[LuminateAttributeType]') and OBJECTPROPERTY(id, N'IsUserTable') = 1) CREATE TABLE [dbo].[LuminateAttributeType]([ID] [uniqueidentifier] NOT NULL DEFAULT newid() PRIMARY KEY,[AttributeTypesID] [int] NOT NULL FOREIGN KEY REFERENCES AttributeTypes(AttributeTypesId) ON DELETE CASCADE)", True)
            ' Creates the per-record tracking table the triggers below write to. Those triggers
            ' set Dirty to 1, raise REVersion, and reset DateSent and DateConfirmed to null
            ' whenever the record changes again.
            Case 2
               Return New Revision(revisionId, "if not exists(select * from dbo.sysobjects where id = object_id(N'[dbo].[LuminateRecord]') and OBJECTPROPERTY(id, N'IsUserTable') = 1) create table [dbo].[LuminateRecord]([RecordID] [int] NOT NULL PRIMARY KEY,[Dirty] [bit] NOT NULL DEFAULT 0,[Action] [int] NOT NULL DEFAULT 0,[DateModified] [datetime] NOT NULL,[REVersion] [int] NOT NULL DEFAULT 0,[LOVersion] [int] NOT NULL DEFAULT 0,[DateSent] [datetime],[DateConfirmed] [datetime],[LuminateID] nvarchar(10))", True)
            ' Seeds one row with Dirty 0 for each RECORDS row, but only while LuminateRecord is
            ' empty. Once the table holds any row, later passes never reseed it.
            Case 3
               Return New Revision(revisionId, "if not exists(select top 1 RecordID from dbo.LuminateRecord) insert into dbo.LuminateRecord(RecordID, Dirty, DateModified) select ID, 0, DATE_LAST_CHANGED from dbo.RECORDS", True)
            ' Returning Nothing makes RunRevisions skip this ID without updating revision; the
            ' same applies to every other Case that returns Nothing.
            Case 4
               ' Removed
               Return Nothing
            ' Creates the transaction table used by the encryption step and by many later scripts.
            ' Data is xml NOT NULL, and IsDeleted, IsDirty and the two version columns default to
            ' 0.
            Case 5
               Return New Revision(revisionId, "IF NOT EXISTS(select * from dbo.sysobjects where id = object_id(N'[dbo].[LuminateTransaction]') and OBJECTPROPERTY(id, N'IsUserTable') = 1) CREATE TABLE [dbo].[LuminateTransaction]([ID] [int] IDENTITY(1,1) NOT NULL, [TransactionType] [nvarchar](100) NOT NULL, [Data] [xml] NOT NULL, [DownloadDate] [datetime] NOT NULL DEFAULT (getdate()), [ProcessedDate] [datetime], [ProcessedUserID] [int], [IsDeleted] [bit] NOT NULL DEFAULT ((0)), [IsDirty] [bit] NOT NULL DEFAULT ((0)), [DirtyUserID] [int], [CheckedOutDate] [datetime], [CheckedOutUserID] [int], [RecordID] [int], [ProfileInfoProcessed] [bit] NOT NULL DEFAULT ((0)), [BatchHeaderID] [int], [UniversalVersion] [int] NOT NULL DEFAULT 0, [LocalVersion] [int] NOT NULL DEFAULT 0)", True)
            ' An unguarded CREATE TRIGGER with FailOnError False. The first pass creates it, and
            ' every later pass fails with an existing-object error that RunRevisions swallows. New
            ' RECORDS rows get a tracking row with Dirty 1 and Action 1.
            Case 6
               Return New Revision(revisionId, "create trigger [dbo].[TR_RECORDS_LUMINATE_INSERT] on [dbo].[RECORDS] after insert as begin set nocount on insert into dbo.LuminateRecord(RecordID, Dirty, Action, DateModified) select ID, 1, 1, DATE_LAST_CHANGED from inserted end", False)
            ' Action becomes 2 only when the row was clean, so an Action set by an earlier unsent
            ' change is kept. For example, a row inserted with Action 1 and then edited before
            ' being sent stays at 1. The second statement marks the spouse's row through
            ' SPOUSE_ID.
            Case 7
               Return New Revision(revisionId, "create trigger [dbo].[TR_RECORDS_LUMINATE_UPDATE] on [dbo].[RECORDS] after update as begin set nocount on 
-- Mark the primary record as dirty 
update dbo.LuminateRecord set Dirty = 1 , Action = (case when LuminateRecord.Dirty = 0 then 2 else LuminateRecord.Action end) , DateModified = RECORDS.DATE_LAST_CHANGED , REVersion = REVersion + 1, DateSent = null , DateConfirmed = null from inserted inner join dbo.RECORDS on RECORDS.ID = inserted.ID inner join dbo.LuminateRecord on LuminateRecord.RecordID = RECORDS.ID; 

-- Mark the spouse's record as dirty 
update dbo.LuminateRecord set Dirty = 1 , Action = (case when LuminateRecord.Dirty = 0 then 2 else LuminateRecord.Action end) , DateModified = RECORDS.DATE_LAST_CHANGED , REVersion = REVersion + 1, DateSent = null , DateConfirmed = null from inserted inner join dbo.RECORDS on RECORDS.ID = inserted.SPOUSE_ID inner join dbo.LuminateRecord on LuminateRecord.RecordID = RECORDS.ID; 
end", False)
            ' A deleted RECORDS row sets Action 3 on its tracking row, but only where
            ' IS_CONSTITUENT is -1. Other deletions leave the tracking row as it was.
            Case 8
               Return New Revision(revisionId, "create trigger [dbo].[TR_RECORDS_LUMINATE_DELETE] on [dbo].[RECORDS] after delete as begin set nocount on update dbo.LuminateRecord set Dirty = 1, Action = 3, DateModified = GETDATE(), REVersion = REVersion + 1, DateSent = null, DateConfirmed = null from dbo.LuminateRecord inner join deleted on deleted.ID = LuminateRecord.RecordID where deleted.IS_CONSTITUENT = -1 
end", False)
            ' Adds the code table entry once, checked by its description. Its SEQUENCE is one past
            ' the highest existing value for that code table, or 0 when none exist; with sequences
            ' 0 to 4 present it inserts 5.
            Case 9
               Return New Revision(revisionId, "if not exists (select TABLEENTRIESID from dbo.TABLEENTRIES where CODETABLESID=5052 and LONGDESCRIPTION='Luminate ID') begin declare @SEQUENCE int; set @SEQUENCE = coalesce((select top 1 SEQUENCE + 1 from DBO.TABLEENTRIES where CODETABLESID = 5052 order by SEQUENCE desc),0); insert into DBO.TABLEENTRIES (LONGDESCRIPTION,ADDEDBYID,LASTCHANGEDBYID,CODETABLESID,SYSTEMENTRY,SEQUENCE) values ('Luminate ID', 1, 1, 5052, -1, @SEQUENCE); end", True)
            ' Adds LuminateID only when the table exists and has no column of that name, so it can
            ' repeat safely. FailOnError True makes any real failure stop the run.
            Case 10
               Return New Revision(revisionId, "if exists(select * from dbo.sysobjects where id = object_id(N'[dbo].[LuminateTransaction]') and OBJECTPROPERTY(id, N'IsUserTable') = 1 and id not in (select id from dbo.syscolumns where name = 'LuminateID')) alter table dbo.LuminateTransaction add LuminateID nvarchar(10)", True)
            ' A guarded create. Mapping rows disappear with their TableEntries row through the
            ' cascading foreign key.
            Case 11
               Return New Revision(revisionId, "if not exists(select * from dbo.sysobjects where id = object_id(N'[dbo].[LuminatePhoneTypeMapping]') and objectproperty(id, N'IsUserTable') = 1)     create table [dbo].[LuminatePhoneTypeMapping](         [ID] uniqueidentifier not null default newid() primary key,         [TableEntriesId] int not null foreign key references TableEntries(TableEntriesId) on delete cascade,         [UniversalName] nvarchar(25) not null     )", True)
            Case 12
               ' Removed
               Return Nothing
            ' Same shape as revision 11, for a second mapping table.
            Case 13
               Return New Revision(revisionId, "if not exists(select * from dbo.sysobjects where id = object_id(N'[dbo].[LuminateEmailTypeMapping]') and objectproperty(id, N'IsUserTable') = 1)     create table [dbo].[LuminateEmailTypeMapping](         [ID] uniqueidentifier not null default newid() primary key,         [TableEntriesId] int not null foreign key references TableEntries(TableEntriesId) on delete cascade,         [UniversalName] nvarchar(25) not null     )", True)
            ' Marks the constituent dirty when either the new or the old image of a row is a type
            ' 1 primary or spouse relationship, so clearing that status is caught as well as
            ' setting it.
            Case 14
               Return New Revision(revisionId, "create trigger [dbo].[TR_CONSTIT_RELATIONSHIPS_LUMINATE_UPSERT] on [dbo].[CONSTIT_RELATIONSHIPS] after insert, update as begin set nocount on 
-- Spouse or Primary Business relationships 
update dbo.LuminateRecord set Dirty = 1, Action = (case when Dirty = 0 then 2 else Action end), DateModified = GETDATE(), REVersion = REVersion + 1, DateSent = null, DateConfirmed = null 
where RecordID in (select inserted.CONSTIT_ID from inserted left join deleted on deleted.ID = inserted.ID where inserted.RELATIONSHIP_TYPE = 1 and (inserted.IS_PRIMARY = -1 or inserted.IS_SPOUSE = -1) or (deleted.RELATIONSHIP_TYPE = 1 and (deleted.IS_PRIMARY = -1 or deleted.IS_SPOUSE = -1)))
end", False)
            ' The delete counterpart of revision 14, keyed on the removed rows' CONSTIT_ID.
            Case 15
               Return New Revision(revisionId, "create trigger [dbo].[TR_CONSTIT_RELATIONSHIPS_LUMINATE_DELETE] on [dbo].[CONSTIT_RELATIONSHIPS] after delete as begin set nocount on 
-- Spouse or Primary Business relationships 
update dbo.LuminateRecord set Dirty = 1, Action = (case when Dirty = 0 then 2 else Action end), DateModified = GETDATE(), REVersion = REVersion + 1, DateSent = null, DateConfirmed = null 
where RecordID in (select CONSTIT_ID from deleted where RELATIONSHIP_TYPE = 1 and (IS_PRIMARY = -1 or IS_SPOUSE = -1))
end", False)
            Case 16
               ' Removed
               Return Nothing
            ' Creates the procedure, which acts only when the record has a tracking row whose
            ' LuminateID is still null. It sets the ID, then updates the existing alias or inserts
            ' one with the next SEQUENCE. IDs 36, 72, 74, 75, 76 and 79 alter its body, and on
            ' later passes this CREATE fails and is swallowed.
            Case 17
               Return New Revision(revisionId, "create procedure dbo.USP_LUMINATE_SETLUMINATEID 
   @RECORDID int, @LUMINATEID nvarchar(10) 
as begin 
   if @RECORDID > 0 and exists(select RecordID from dbo.LuminateRecord where RecordID=@RECORDID) and (select top 1 LuminateID from dbo.LuminateRecord where RecordID=@RECORDID) is null 
   begin 
       update dbo.LuminateRecord set LuminateID=@LUMINATEID where RecordID=@RECORDID;
       
       declare @ALIASTYPE int; 
       set @ALIASTYPE = (select top 1 TABLEENTRIESID from dbo.TABLEENTRIES where CODETABLESID=5052 and SYSTEMENTRY=-1 and LONGDESCRIPTION='Luminate ID'); 
       declare @ALIASID int; 
       set @ALIASID = (select top 1 ID from dbo.CONSTITUENT where RECORDS_ID=@RECORDID and ALIAS_NAME=-1 AND ALIAS_TYPE=@ALIASTYPE); 
       declare @SEQUENCE int; 
       set @SEQUENCE = coalesce((select top 1 SEQUENCE + 1 from dbo.CONSTITUENT where RECORDS_ID=@RECORDID and ALIAS_NAME=-1 AND ALIAS_TYPE=@ALIASTYPE order by SEQUENCE desc),1); 
       
       if @ALIASID is null 
           insert into dbo.CONSTITUENT(KEY_INDICATOR,KEY_NAME,FIRST_NAME,MIDDLE_NAME,ALIAS_NAME,ALIAS_TYPE,SEQUENCE,RECORDS_ID,SPOUSENAME,SPOUSE_ID) 
           select KEY_INDICATOR, @LUMINATEID, FIRST_NAME, MIDDLE_NAME, -1, @ALIASTYPE, @SEQUENCE, @RECORDID, 0, null 
           from dbo.RECORDS where ID=@RECORDID; 
       else 
           update dbo.CONSTITUENT set KEY_NAME=@LUMINATEID where ID=@ALIASID; 
   end 
end", False)
            ' A plain ADD with no guard; FailOnError False lets repeat passes get past the
            ' duplicate-column error.
            Case 18
               Return New Revision(revisionId, "alter table dbo.LuminateTransaction add LuminateGiftID nvarchar(10), LuminateLinkedRecurringGiftID nvarchar(10)", False)
            ' Redefines the trigger from revision 14 without the RELATIONSHIP_TYPE filter, so any
            ' primary or spouse relationship, old or new, marks the constituent. The ALTER can
            ' repeat on every pass because revision 14 runs first in the same loop.
            Case 19
               Return New Revision(revisionId, "alter trigger [dbo].[TR_CONSTIT_RELATIONSHIPS_LUMINATE_UPSERT] on [dbo].[CONSTIT_RELATIONSHIPS] after insert, update as begin set nocount on 
   -- Spouse or Primary Business relationships 
   update dbo.LuminateRecord 
   set 
       Dirty = 1
       , Action = (case when Dirty = 0 then 2 else Action end)
       , DateModified = GETDATE()
       , REVersion = REVersion + 1
       , DateSent = null
       , DateConfirmed = null 
   where RecordID in (
       select inserted.CONSTIT_ID 
       from inserted 
       left join deleted on deleted.ID = inserted.ID 
       where inserted.IS_PRIMARY = -1 or inserted.IS_SPOUSE = -1 
       or deleted.IS_PRIMARY = -1 or deleted.IS_SPOUSE = -1
   ) 
end", True)
            ' Applies the same change to the delete trigger from revision 15.
            Case 20
               Return New Revision(revisionId, "alter trigger [dbo].[TR_CONSTIT_RELATIONSHIPS_LUMINATE_DELETE] on [dbo].[CONSTIT_RELATIONSHIPS] after delete as begin set nocount on 
   -- Spouse or Primary Business relationships 
   update dbo.LuminateRecord 
   set 
       Dirty = 1
       , Action = (case when Dirty = 0 then 2 else Action end)
       , DateModified = GETDATE()
       , REVersion = REVersion + 1
       , DateSent = null
       , DateConfirmed = null 
   where RecordID in (
       select CONSTIT_ID from deleted 
       where IS_PRIMARY = -1 or IS_SPOUSE = -1
   ) 
end", True)
            Case 21
               ' Removed
               Return Nothing
            ' Marks the tracking row for the address's CONSTIT_ID dirty, stamping it with the
            ' address row's DATE_LAST_CHANGED. The reason is in the script's own comment.
            Case 22
               Return New Revision(revisionId, "create trigger dbo.TR_CONSTIT_ADDRESS_LUMINATE_UPDATE on dbo.CONSTIT_ADDRESS after update as begin set nocount on 
   -- This trigger is necessary because modifying a constituent's non-constit primary business's address via frm_IndToOrg2 does not update dbo.Records. 
   update dbo.LuminateRecord 
   set 
       Dirty = 1
       , Action = (case when Dirty = 0 then 2 else Action end)
       , DateModified = inserted.DATE_LAST_CHANGED
       , REVersion = REVersion + 1
       , DateSent = null
       , DateConfirmed = null 
   from inserted 
   inner join dbo.LuminateRecord on LuminateRecord.RecordID = inserted.CONSTIT_ID 
end", False)
            ' Same effect as revision 6, written as an ALTER so it succeeds on every pass.
            Case 23
               Return New Revision(revisionId, "alter trigger [dbo].[TR_RECORDS_LUMINATE_INSERT] on [dbo].[RECORDS] after insert as begin set nocount on 
   insert into dbo.LuminateRecord(RecordID, Dirty, Action, DateModified) 
   select ID, 1, 1, DATE_LAST_CHANGED 
   from inserted 
end", True)
            ' Changes the second statement of the update trigger. Instead of following the changed
            ' row's SPOUSE_ID, it marks every constituent whose primary or spouse relationship
            ' names the changed record as RELATION_ID; for example, one changed record referenced
            ' that way by three constituents marks all three dirty.
            Case 24
               Return New Revision(revisionId, "alter trigger [dbo].[TR_RECORDS_LUMINATE_UPDATE] on [dbo].[RECORDS] 
after update as begin set nocount on 
   -- Mark the primary record as dirty 
   update dbo.LuminateRecord 
   set 
      Dirty = 1 
      , Action = (case when LuminateRecord.Dirty = 0 then 2 else LuminateRecord.Action end) 
      , DateModified = RECORDS.DATE_LAST_CHANGED 
      , REVersion = REVersion + 1
      , DateSent = null 
      , DateConfirmed = null 
   from inserted 
   inner join dbo.RECORDS on RECORDS.ID = inserted.ID 
   inner join dbo.LuminateRecord on LuminateRecord.RecordID = RECORDS.ID; 

   -- If a spouse or primary business was updated, mark its related records as dirty 
   update dbo.LuminateRecord 
   set 
      Dirty = 1 
      , Action = (case when LuminateRecord.Dirty = 0 then 2 else LuminateRecord.Action end) 
      , DateModified = inserted.DATE_LAST_CHANGED 
      , REVersion = REVersion + 1
      , DateSent = null 
      , DateConfirmed = null 
   from inserted 
   inner join dbo.CONSTIT_RELATIONSHIPS CR on CR.RELATION_ID = inserted.ID 
   inner join dbo.LuminateRecord on LuminateRecord.RecordID = CR.CONSTIT_ID 
   where CR.IS_PRIMARY = -1 or CR.IS_SPOUSE = -1 
end", True)
            Case 25
               ' Removed
               Return Nothing
            ' Same pattern as revision 18: an unguarded ADD, tolerated on repeat passes.
            Case 26
               Return New Revision(revisionId, "alter table dbo.LuminateTransaction add OriginalLuminateID nvarchar(10)", False)
            Case 27
               ' Removed
               Return Nothing
            ' Narrows LuminateID to nvarchar(10) only where syscolumns reports length -1, which is
            ' how max-length columns appear, so a column already at nvarchar(10) is left alone.
            ' Revisions 29 to 32 do the same for the transaction table's ID columns.
            Case 28
               Return New Revision(revisionId, "if exists(select * from dbo.syscolumns where name = 'LuminateID' and length = -1 and id = object_id(N'[dbo].[LuminateRecord]') and OBJECTPROPERTY(id, N'IsUserTable') = 1)    alter table dbo.LuminateRecord alter column LuminateID nvarchar(10);", False)
            Case 29
               Return New Revision(revisionId, "if exists(select * from dbo.syscolumns where name = 'LuminateID' and length = -1 and id = object_id(N'[dbo].[LuminateTransaction]') and OBJECTPROPERTY(id, N'IsUserTable') = 1)   alter table dbo.LuminateTransaction alter column LuminateID nvarchar(10);", False)
            Case 30
               Return New Revision(revisionId, "if exists(select * from dbo.syscolumns where name = 'OriginalLuminateID' and length = -1 and id = object_id(N'[dbo].[LuminateTransaction]') and OBJECTPROPERTY(id, N'IsUserTable') = 1)   alter table dbo.LuminateTransaction alter column OriginalLuminateID nvarchar(10);", False)
            Case 31
               Return New Revision(revisionId, "if exists(select * from dbo.syscolumns where name = 'LuminateGiftID' and length = -1 and id = object_id(N'[dbo].[LuminateTransaction]') and OBJECTPROPERTY(id, N'IsUserTable') = 1)   alter table dbo.LuminateTransaction alter column LuminateGiftID nvarchar(10);", False)
            Case 32
               Return New Revision(revisionId, "if exists(select * from dbo.syscolumns where name = 'LuminateLinkedRecurringGiftID' and length = -1 and id = object_id(N'[dbo].[LuminateTransaction]') and OBJECTPROPERTY(id, N'IsUserTable') = 1)   alter table dbo.LuminateTransaction alter column LuminateLinkedRecurringGiftID nvarchar(10);", False)
            Case 33, 34
               ' Removed
               Return Nothing
            ' Adds three NOT NULL columns with DEFAULT 0, so existing rows are filled with 0 as
            ' the columns are added.
            Case 35
               Return New Revision(revisionId, "alter table dbo.LuminateTransaction add OriginalRecordID int not null default 0, OriginalUniversalVersion int not null default 0, OriginalLocalVersion int not null default 0", False)
            ' The procedure now creates or updates the tracking row and always overwrites
            ' LuminateID. SEQUENCE is computed before the old aliases are deleted, so the
            ' replacement continues the numbering: aliases at 1 and 2 are removed and the new one
            ' gets 3. A null @LUMINATEID deletes the aliases and inserts none.
            Case 36
               Return New Revision(revisionId, "alter procedure dbo.USP_LUMINATE_SETLUMINATEID 
   @RECORDID int, @LUMINATEID nvarchar(10) 
as begin 
   if @RECORDID > 0
   begin 
       if exists(select RecordID from dbo.LuminateRecord where RecordID=@RECORDID)
           update dbo.LuminateRecord set LuminateID=@LUMINATEID where RecordID=@RECORDID;
       else
           insert into dbo.LuminateRecord(RecordID, Dirty, Action, DateModified, LuminateID)
           values(@RECORDID, 0, 0, getdate(), @LUMINATEID);
       
       declare @ALIASTYPE int; 
       set @ALIASTYPE = (select top 1 TABLEENTRIESID from dbo.TABLEENTRIES where CODETABLESID=5052 and SYSTEMENTRY=-1 and LONGDESCRIPTION='Luminate ID'); 
       declare @SEQUENCE int; 
       set @SEQUENCE = coalesce((select top 1 SEQUENCE + 1 from dbo.CONSTITUENT where RECORDS_ID=@RECORDID and ALIAS_NAME=-1 AND ALIAS_TYPE=@ALIASTYPE order by SEQUENCE desc),1); 
       
       -- Clear out any existing Luminate ID aliases. There may be multiple if constituents have been merged. Or if @LUMINATEID is null then the intention is to delete the alias.
       delete from dbo.CONSTITUENT where RECORDS_ID=@RECORDID and ALIAS_NAME=-1 AND ALIAS_TYPE=@ALIASTYPE;
       
       if @LUMINATEID is not null 
       begin 
           insert into dbo.CONSTITUENT(KEY_INDICATOR,KEY_NAME,FIRST_NAME,MIDDLE_NAME,ALIAS_NAME,ALIAS_TYPE,SEQUENCE,RECORDS_ID,SPOUSENAME,SPOUSE_ID) 
           select KEY_INDICATOR, @LUMINATEID, FIRST_NAME, MIDDLE_NAME, -1, @ALIASTYPE, @SEQUENCE, @RECORDID, 0, null 
           from dbo.RECORDS where ID=@RECORDID; 
       end 
   end 
end", True)
            ' A clustered index guarded by its name in sysindexes and placed on the INDEX
            ' filegroup. Revisions 38 to 49 add nonclustered indexes and statistics with the same
            ' name guard, all with FailOnError True.
            Case 37
               Return New Revision(revisionId, "if not exists (select id from dbo.sysindexes where name like 'I_LuminateTransaction_1')BEGIN CREATE CLUSTERED INDEX [I_LuminateTransaction_1] ON [dbo].[LuminateTransaction] ([TransactionType] Asc, [IsDeleted] ASC, [ProcessedDate] ASC, [RecordID] ASC, [LuminateID] ASC, [LuminateGiftID] ASC)WITH (SORT_IN_TEMPDB = OFF, IGNORE_DUP_KEY = OFF, DROP_EXISTING = OFF, ONLINE = OFF) ON [INDEX]END", True)
            ' The INCLUDE list names columns added by revisions 5, 10, 18, 26 and 35, so it
            ' depends on those having run earlier in the same pass. A missing column fails this
            ' script, and with FailOnError True that stops the run.
            Case 38
               Return New Revision(revisionId, "if not exists (select id from dbo.sysindexes where name like 'I_LuminateTransaction_2')BEGIN CREATE NONCLUSTERED INDEX [I_LuminateTransaction_2] ON [dbo].[LuminateTransaction] ([ProcessedDate] Asc, [IsDeleted] ASC, [LuminateGiftID] ASC) INCLUDE ([ID], [TransactionType], [Data], [DownloadDate], [ProcessedUserID], [IsDirty], [DirtyUserID], [CheckedOutDate], [CheckedOutUserID], [RecordID], [ProfileInfoProcessed], [BatchHeaderID], [UniversalVersion], [LocalVersion], [LuminateID], [LuminateLinkedRecurringGiftID], [OriginalLuminateID], [OriginalRecordID], [OriginalUniversalVersion], [OriginalLocalVersion])WITH (SORT_IN_TEMPDB = OFF, IGNORE_DUP_KEY = OFF, DROP_EXISTING = OFF, ONLINE = OFF) ON [INDEX]End", True)
            Case 39
               Return New Revision(revisionId, "if not exists (select id from dbo.sysindexes where name like 'I_LuminateTransaction_3')BEGIN CREATE NONCLUSTERED INDEX [I_LuminateTransaction_3] ON [dbo].[LuminateTransaction]([IsDeleted] ASC,[TransactionType] ASC,[ProcessedDate] ASC,[LuminateID] ASC)INCLUDE([ID])WITH (SORT_IN_TEMPDB = OFF, IGNORE_DUP_KEY = OFF, DROP_EXISTING = OFF, ONLINE = OFF) ON [INDEX]End", True)
            Case 40
               Return New Revision(revisionId, "if not exists (select id from dbo.sysindexes where name like 'STAT_LuminateTransaction_1')BEGIN CREATE STATISTICS [STAT_LuminateTransaction_1] ON [dbo].[LuminateTransaction] ([TransactionType], [IsDeleted])End", True)
            Case 41
               Return New Revision(revisionId, "if not exists (select id from dbo.sysindexes where name like 'STAT_LuminateTransaction_2')BEGIN CREATE STATISTICS [STAT_LuminateTransaction_2] ON [dbo].[LuminateTransaction] ([TransactionType], [ProcessedDate], [IsDeleted], [RecordID], [LuminateID])End", True)
            Case 42
               Return New Revision(revisionId, "if not exists (select id from dbo.sysindexes where name like 'STAT_LuminateTransaction_3')BEGIN CREATE STATISTICS [STAT_LuminateTransaction_3] ON [dbo].[LuminateTransaction] ([IsDeleted], [ProcessedDate], [RecordID])End", True)
            Case 43
               Return New Revision(revisionId, "if not exists (select id from dbo.sysindexes where name like 'STAT_LuminateTransaction_4')BEGIN CREATE STATISTICS [STAT_LuminateTransaction_4] ON [dbo].[LuminateTransaction] ([IsDeleted], [ProcessedDate], [TransactionType])End", True)
            Case 44
               Return New Revision(revisionId, "if not exists (select id from dbo.sysindexes where name like 'STAT_LuminateTransaction_5')BEGIN CREATE STATISTICS [STAT_LuminateTransaction_5] ON [dbo].[LuminateTransaction] ([IsDeleted], [ProcessedDate], [LuminateGiftID])End", True)
            Case 45
               Return New Revision(revisionId, "if not exists (select id from dbo.sysindexes where name like 'STAT_LuminateTransaction_6')BEGIN CREATE STATISTICS [STAT_LuminateTransaction_6] ON [dbo].[LuminateTransaction] ([TransactionType], [LuminateID], [IsDeleted], [ProcessedDate])End", True)
            Case 46
               Return New Revision(revisionId, "if not exists (select id from dbo.sysindexes where name like 'STAT_LuminateTransaction_7')BEGIN CREATE STATISTICS [STAT_LuminateTransaction_7] ON [dbo].[LuminateTransaction] ([RecordID], [TransactionType], [IsDeleted])End", True)
            Case 47
               Return New Revision(revisionId, "if not exists (select id from dbo.sysindexes where name like 'STAT_LuminateTransaction_8')BEGIN CREATE STATISTICS [STAT_LuminateTransaction_8] ON [dbo].[LuminateTransaction] ([LuminateID], [RecordID], [TransactionType], [IsDeleted])End", True)
            Case 48
               Return New Revision(revisionId, "if not exists (select id from dbo.sysindexes where name like 'STAT_LuminateTransaction_9')BEGIN CREATE STATISTICS [STAT_LuminateTransaction_9] ON [dbo].[LuminateTransaction] ([LuminateGiftID], [IsDeleted])End", True)
            Case 49
               Return New Revision(revisionId, "if not exists (select id from dbo.sysindexes where name like 'STAT_LuminateTransaction_10')BEGIN CREATE STATISTICS [STAT_LuminateTransaction_10] ON [dbo].[LuminateTransaction] ([LuminateID], [IsDeleted], [ProcessedDate])End", True)
            ' A text replacement inside the stored options stream. It can repeat safely: after the
            ' first pass no 'PluginOptions' remains, and 'Options' on its own does not match the
            ' search string.
            Case 50
               Return New Revision(revisionId, "update dbo.TXTBLOCK set TXT = REPLACE(cast(TXT as varchar(max)), 'PluginOptions', 'Options') where TXTSTREAMID = (select id from dbo.TXTSTREAM where TXTSTREAM.NAME = 'LuminateOnline:Options')", True)
            ' Joins the inserted gifts back to GIFT by CONSTIT_ID, so the donor's tracking row is
            ' marked dirty and takes a DATECHANGED from that donor's gift rows. Like the other
            ' CREATE TRIGGER scripts, it is unguarded with FailOnError False.
            Case 51
               Return New Revision(revisionId, " create trigger [dbo].[TR_GIFT_LUMINATE_INSERT] on [dbo].[GIFT] " &
                               " after insert as " &
                               " BEGIN " &
                               "   set nocount on " &
                               "   update dbo.LuminateRecord set " &
                               "       Dirty = 1 " &
                               "       , Action = (CASE WHEN LuminateRecord.Dirty = 0 THEN 2 ELSE LuminateRecord.Action END) " &
                               "       , datemodified = gift.datechanged " &
                               "       , REVersion = REVersion + 1" &
                               "       , DateSent = null " &
                               "       , DateConfirmed = null " &
                               "   from inserted " &
                               "   inner join dbo.GIFT on GIFT.CONSTIT_ID = inserted.CONSTIT_ID " &
                               "   inner join dbo.LuminateRecord on LuminateRecord.RecordID = GIFT.CONSTIT_ID; " &
                               " END", False)
            Case 52
               ' The update counterpart of revision 51, with the same join through
               ' GIFT.CONSTIT_ID.
               Return New Revision(revisionId, " create trigger [dbo].[TR_GIFT_LUMINATE_UPDATE] on [dbo].[GIFT] " &
                               " after update as " &
                               " BEGIN " &
                               "   set nocount on " &
                               "   update dbo.LuminateRecord " &
                               "   set " &
                               "       Dirty = 1 " &
                               "       , Action = (CASE WHEN LuminateRecord.Dirty = 0 THEN 2 ELSE LuminateRecord.Action END) " &
                               "       , DateModified = GIFT.DATECHANGED " &
                               "       , REVersion = REVersion + 1" &
                               "       , DateSent = null " &
                               "       , DateConfirmed = null " &
                               "   from inserted " &
                               "   inner join dbo.GIFT on GIFT.CONSTIT_ID = inserted.CONSTIT_ID " &
                               "   inner join dbo.LuminateRecord on LuminateRecord.RecordID = GIFT.CONSTIT_ID; " &
                               " END", False)
            ' The delete counterpart of revision 51. It matches on the deleted rows' constit_ID
            ' and stamps GETDATE() as DateModified.
            Case 53
               Return New Revision(revisionId, " create trigger [dbo].[TR_GIFT_LUMINATE_DELETE] on [dbo].[GIFT] " &
                               " after delete as " &
                               " BEGIN " &
                               "   set nocount on " &
                               "   update dbo.LuminateRecord " &
                               "       set " &
                               "       Dirty = 1" &
                               "       , Action = (CASE WHEN LuminateRecord.Dirty = 0 THEN 2 ELSE LuminateRecord.Action END) " &
                               "       , DateModified = GETDATE()" &
                               "       , REVersion = REVersion + 1" &
                               "       , DateSent = null" &
                               "       , DateConfirmed = null " &
                               "   from dbo.LuminateRecord " &
                               "   inner join deleted on deleted.constit_ID = LuminateRecord.RecordID " &
                               " END", False)
            Case 54
               Return New Revision(revisionId, "alter table dbo.LuminateTransaction " &
                            "add LuminateRegistrationID nvarchar(10)", False)
            ' Two statements in one batch: the column is added, then an unnamed default of 0 is
            ' attached. A default added to an existing nullable column applies only to later
            ' inserts, so rows already present keep null. Revision 56 follows the same pattern.
            Case 55
               Return New Revision(revisionId, "	ALTER TABLE dbo.LuminateTransaction add InteractionID int 	" &
                                               "ALTER TABLE dbo.LuminateTransaction ADD  DEFAULT (0) FOR [InteractionID]  ", False)
            Case 56
               Return New Revision(revisionId, " ALTER TABLE dbo.LuminateTransaction add ReadyState int 	  " &
                                               "ALTER TABLE dbo.LuminateTransaction ADD  DEFAULT (0) FOR [ReadyState] ", False)
            ' Creates the event attendee table with no existence check and relies on FailOnError
            ' False on later passes. Every column except ID, TransactionType and Data is nullable.
            Case 57
               Return New Revision(revisionId, "CREATE TABLE [dbo].[LuminateEventAttendee]( " & vbCrLf &
                                               "	[ID] [int] IDENTITY(1,1) NOT NULL, " & vbCrLf &
                                               "	[TransactionType] [nvarchar](100) NOT NULL, " & vbCrLf &
                                               "	[Data] [xml] NOT NULL, " & vbCrLf &
                                               "	[DownloadDate] [datetime]  NULL, " & vbCrLf &
                                               "	[ProcessedDate] [datetime] NULL, " & vbCrLf &
                                               "	[ProcessedUserID] [int] NULL, " & vbCrLf &
                                               "   [IsDeleted] [bit]  NULL, " & vbCrLf &
                                               "	[IsDirty] [bit]  NULL, " & vbCrLf &
                                               "	[DirtyUserID] [int] NULL, " & vbCrLf &
                                               "	[RecordID] [int] NULL, " & vbCrLf &
                                               "	[LuminateID] [nvarchar](10) NULL, " & vbCrLf &
                                               "	[REEVENTID] [int] NULL, " & vbCrLf &
                                               "	[InteractionID] [int] NULL, " & vbCrLf &
                                               "	[LuminateGiftID] [nvarchar](10) NULL, " & vbCrLf &
                                               "	[SurveyData] [varchar](4000) NULL, " & vbCrLf &
                                               "	[RelatedEventAttendees] [nvarchar](800) NULL, " & vbCrLf &
                                               "	[tickettype] [varchar](100) NULL, " & vbCrLf &
                                               "	[amounttotal] [varchar](10) NULL, " & vbCrLf &
                                               "	[counttype] [varchar](10) NULL, " & vbCrLf &
                                               "	[LuminateAttendeeID] [int] NULL	" & vbCrLf &
                                               ")  ", False)
            ' Builds the function through sp_executesql because CREATE FUNCTION must be the only
            ' statement in its batch; this lets it sit inside the existence check. Quotes inside
            ' the N'' literal are doubled. For example, fn_Split(',', '3,7,9') returns rows '3',
            ' '7' and '9', and a list with no delimiter comes back as one row.
            Case 58
               Return New Revision(revisionId, "if  not exists(select 1 from sysobjects where name='fn_Split' ) " & vbCrLf &
                                               "begin " & vbCrLf &
                                               " execute dbo.sp_executesql @statement = N'CREATE FUNCTION [dbo].[fn_Split] " & vbCrLf &
                                               "( @p_delimiter AS char(1) ,@p_list      AS varchar(max) ) " & vbCrLf &
                                               "RETURNS @list TABLE " & vbCrLf &
                                               "( [item] varchar(255) ) " & vbCrLf &
                                               "AS " & vbCrLf &
                                               "BEGIN " & vbCrLf &
                                               "	WHILE charindex(@p_delimiter,@p_list) <> 0 " & vbCrLf &
                                               "	BEGIN " & vbCrLf &
                                               "		INSERT 	@list([item]) " & vbCrLf &
                                               "		SELECT " & vbCrLf &
                                               "			SUBSTRING(@p_list,1,CHARINDEX(@p_delimiter,@p_list)-1); " & vbCrLf &
                                               "		SELECT " & vbCrLf &
                                               "			@p_list = SUBSTRING(@p_list,CHARINDEX(@p_delimiter,@p_list)+1,LEN(@p_list)); " & vbCrLf &
                                               "	END " & vbCrLf &
                                               "	INSERT " & vbCrLf &
                                               "		@list([item]) " & vbCrLf &
                                               "	SELECT " & vbCrLf &
                                               "		@p_list; " & vbCrLf &
                                               "	RETURN; " & vbCrLf &
                                               "END '" & vbCrLf &
                                               " end  ", True)
            ' Counts the attendee IDs listed in one event interaction's RelatedEventAttendees that
            ' have no row yet for that event and interaction. For example, the list '3,7,9' with
            ' attendee 7 already stored returns 2. It depends on fn_Split from revision 58.
            Case 59
               Return New Revision(revisionId, "if not exists(select 1 from sysobjects where name='usp_get_attendee_arrival' and ObjectProperty(id,'IsProcedure')=1) " & vbCrLf &
                                               "begin " & vbCrLf &
                                               " execute dbo.sp_executesql @statement = N'CREATE PROCEDURE [dbo].[usp_get_attendee_arrival] " & vbCrLf &
                                               "( " &
                                               " @eventid				int" &
                                               ", @interactionid			int )" & vbCrLf &
                                               "AS " & vbCrLf &
                                               "BEGIN " & vbCrLf &
                                               "   declare @eventattendees nvarchar(800) " & vbCrLf &
                                               "	declare @howmany int " & vbCrLf &
                                               "		set @eventattendees = " & vbCrLf &
                                               "	( select top 1 RelatedEventAttendees " & vbCrLf &
                                               "	  from LuminateEventAttendee (nolock) " & vbCrLf &
                                               "	  where REEVENTID = @eventid " & vbCrLf &
                                               "      and InteractionID = @interactionid ) " & vbCrLf &
                                               "	declare @attendees table ( attendee_id int ) " & vbCrLf &
                                               "	declare @usedattendees table( usedattendee_id int ) " & vbCrLf &
                                               "	insert into @attendees( attendee_id ) select item from fn_split( '','', @eventattendees) " & vbCrLf &
                                               "	insert into @usedattendees " & vbCrLf &
                                               "	select LuminateAttendeeID from LuminateEventAttendee (nolock) " & vbCrLf &
                                               "	where REEVENTID = @eventid and InteractionID = @interactionid " & vbCrLf &
                                               "	set @howmany = ( SELECT COUNT(*) FROM @attendees where attendee_id " & vbCrLf &
                                               "	not in (SELECT usedattendee_id FROM @usedattendees) ) " & vbCrLf &
                                               "    select @howmany " & vbCrLf &
                                               "END' " & vbCrLf &
                                               "end ", True)
            ' Attaches an unnamed default to the nullable DownloadDate. A column can hold only one
            ' default, so later passes fail here and the error is swallowed.
            Case 60
               Return New Revision(revisionId, "	ALTER TABLE [dbo].[LuminateEventAttendee] ADD  DEFAULT (getdate()) FOR [DownloadDate] 	 ", False)
            ' Guarded by the index name in sys.indexes and built on the PRIMARY filegroup.
            ' Revisions 62 and 63 repeat the pattern for REEVENTID and LUMINATEATTENDEEID.
            Case 61
               Return New Revision(revisionId, "IF NOT EXISTS (SELECT * FROM sys.indexes WHERE object_id = OBJECT_ID(N'[dbo].[LUMINATEEVENTATTENDEE]') AND name = N'IDX_ROLOTrans_LuminateID') " & vbCrLf &
                                               "CREATE NONCLUSTERED INDEX [IDX_ROLOTrans_LuminateID] ON [dbo].[LUMINATEEVENTATTENDEE] ( [LuminateID] ASC ) WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, SORT_IN_TEMPDB = OFF, IGNORE_DUP_KEY = OFF, DROP_EXISTING = OFF, ONLINE = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] ", False)
            Case 62
               Return New Revision(revisionId, "IF NOT EXISTS (SELECT * FROM sys.indexes WHERE object_id = OBJECT_ID(N'[dbo].[LUMINATEEVENTATTENDEE]') AND name = N'IDX_ROLOTrans_REEVENTID') " & vbCrLf &
                                               "CREATE NONCLUSTERED INDEX [IDX_ROLOTrans_REEVENTID] ON [dbo].[LUMINATEEVENTATTENDEE] " & vbCrLf &
                                               "( [REEVENTID] ASC ) " & vbCrLf &
                                               "WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, SORT_IN_TEMPDB = OFF, IGNORE_DUP_KEY = OFF, DROP_EXISTING = OFF, ONLINE = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] ", False)
            Case 63
               Return New Revision(revisionId, "IF NOT EXISTS (SELECT * FROM sys.indexes WHERE object_id = OBJECT_ID(N'[dbo].[LUMINATEEVENTATTENDEE]') AND name = N'IDX_ROLOTrans_LUMINATEATTENDEEID') " & vbCrLf &
                                               "CREATE NONCLUSTERED INDEX [IDX_ROLOTrans_LUMINATEATTENDEEID] ON [dbo].[LUMINATEEVENTATTENDEE] " & vbCrLf &
                                               "( [LUMINATEATTENDEEID] ASC ) " & vbCrLf &
                                               "WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, SORT_IN_TEMPDB = OFF, IGNORE_DUP_KEY = OFF, DROP_EXISTING = OFF, ONLINE = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] ", False)
            Case 64
               Return New Revision(revisionId, "alter table dbo.LuminateEventAttendee add [receiptamount] [varchar](10) NULL", False)
            Case 65
               Return New Revision(revisionId, "alter table dbo.LuminateTransaction add [eventid] int NULL", False)
            Case 66
               Return New Revision(revisionId, "IF NOT EXISTS (SELECT * FROM sys.indexes WHERE object_id = OBJECT_ID(N'[dbo].[LUMINATETRANSACTION]') AND name = N'IDX_ROLOTrans_LUMINATEEVENTID') " & vbCrLf &
                                               "CREATE NONCLUSTERED INDEX [IDX_ROLOTrans_LUMINATEEVENTID] ON [dbo].[LUMINATETRANSACTION] " & vbCrLf &
                                               "( [EVENTID] ASC ) " & vbCrLf &
                                               "WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, SORT_IN_TEMPDB = OFF, IGNORE_DUP_KEY = OFF, DROP_EXISTING = OFF, ONLINE = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] ", False)

            ' A variant of revision 59 that takes the attendee list directly. It counts against
            ' rows stored with exactly that list and the given LuminateID; for example, '3,7' with
            ' a stored row for 3 returns 1.
            Case 67
               Return New Revision(revisionId, "if not exists(select 1 from sysobjects where name='usp_get_attendee_arrival_by_attendees' and ObjectProperty(id,'IsProcedure')=1) " & vbCrLf &
                                               "begin " & vbCrLf &
                                               " execute dbo.sp_executesql @statement = N'CREATE PROCEDURE [dbo].[usp_get_attendee_arrival_by_attendees] " & vbCrLf &
                                               "( " &
                                               " @eventid				int" &
                                               ", @eventattendees			varchar(1000)" &
                                               ", @luminateid int )" & vbCrLf &
                                               "AS " & vbCrLf &
                                               "BEGIN " & vbCrLf &
                                               "	declare @attendees table ( attendee_id int ) " & vbCrLf &
                                               "	declare @howmany int " & vbCrLf &
                                               "	declare @usedattendees table( usedattendee_id int ) " & vbCrLf &
                                               "	insert into @attendees( attendee_id ) select item from fn_split( '','', @eventattendees) " & vbCrLf &
                                               "	insert into @usedattendees " & vbCrLf &
                                               "	select LuminateAttendeeID from LuminateEventAttendee (nolock) " & vbCrLf &
                                               "	where REEVENTID = @eventid and RelatedEventAttendees = @eventattendees " & vbCrLf &
                                               "  and luminateid  = @luminateid " & vbCrLf &
                                               "	set @howmany = ( SELECT COUNT(*) FROM @attendees where attendee_id " & vbCrLf &
                                               "	not in (SELECT usedattendee_id FROM @usedattendees) ) " & vbCrLf &
                                               "    select @howmany " & vbCrLf &
                                               "END' " & vbCrLf &
                                               "end ", True)
            Case 68
               Return New Revision(revisionId, "IF NOT EXISTS (SELECT * FROM sys.indexes WHERE object_id = OBJECT_ID(N'[dbo].[LUMINATEEVENTATTENDEE]') AND name = N'IDX_ROLOTrans_RELATEDEVENTATTENDEE') " & vbCrLf &
                                               "CREATE NONCLUSTERED INDEX [IDX_ROLOTrans_RELATEDEVENTATTENDEE] ON [dbo].[LUMINATEEVENTATTENDEE] " & vbCrLf &
                                               "( [RelatedEventAttendees] ASC ) " & vbCrLf &
                                               "WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, SORT_IN_TEMPDB = OFF, IGNORE_DUP_KEY = OFF, DROP_EXISTING = OFF, ONLINE = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] ", False)
            Case 69
               Return New Revision(revisionId, "alter table dbo.LuminateEventAttendee add [unitidentifier] [varchar](60) NULL", False)
            ' COL_LENGTH returns null when the column does not exist, so this script and revision
            ' 71 add their columns only once.
            Case 70
               Return New Revision(revisionId, "IF COL_LENGTH('dbo.LuminateRecord', 'ui') IS NULL 
                    BEGIN 
                    -- Column not Exists
                    alter table 
                      dbo.LuminateRecord 
                    add 
                      [ui] [nvarchar](200) NULL END", False)
            Case 71
               Return New Revision(revisionId, "IF COL_LENGTH('dbo.LuminateRecord', 'up') IS NULL 
                    BEGIN
                    -- Column Not Exists
                    alter table 
                      dbo.LuminateRecord
                    add
                    [up] [nvarchar](200) NULL End", False)
            ' Adds optional @ui and @up. isnull keeps the stored values whenever a caller passes
            ' null for either. They are written only when the tracking row already exists; the
            ' insert branch stores LuminateID alone.
            Case 72
               Return New Revision(revisionId, "alter procedure dbo.USP_LUMINATE_SETLUMINATEID 
   @RECORDID int, @LUMINATEID nvarchar(10), 
 @ui nvarchar(100) = null, @up nvarchar(100) = null   
as begin 
   if @RECORDID > 0
   begin 
       if exists(select RecordID from dbo.LuminateRecord (nolock) where RecordID=@RECORDID)
           update dbo.LuminateRecord set LuminateID=@LUMINATEID ,ui=isnull(@ui,ui), up=isnull(@up,up) where RecordID=@RECORDID;
       else
           insert into dbo.LuminateRecord(RecordID, Dirty, Action, DateModified, LuminateID)
           values(@RECORDID, 0, 0, getdate(), @LUMINATEID);
       
       declare @ALIASTYPE int; 
       set @ALIASTYPE = (select top 1 TABLEENTRIESID from dbo.TABLEENTRIES (nolock) where CODETABLESID=5052 and SYSTEMENTRY=-1 and LONGDESCRIPTION='Luminate ID'); 
       declare @SEQUENCE int; 
       set @SEQUENCE = coalesce((select top 1 SEQUENCE + 1 from dbo.CONSTITUENT (nolock) where RECORDS_ID=@RECORDID and ALIAS_NAME=-1 AND ALIAS_TYPE=@ALIASTYPE order by SEQUENCE desc),1); 
       
       -- Clear out any existing Luminate ID aliases. There may be multiple if constituents have been merged. Or if @LUMINATEID is null then the intention is to delete the alias.
       delete from dbo.CONSTITUENT where RECORDS_ID=@RECORDID and ALIAS_NAME=-1 AND ALIAS_TYPE=@ALIASTYPE;
       
       if @LUMINATEID is not null 
       begin 
           insert into dbo.CONSTITUENT(KEY_INDICATOR,KEY_NAME,FIRST_NAME,MIDDLE_NAME,ALIAS_NAME,ALIAS_TYPE,SEQUENCE,RECORDS_ID,SPOUSENAME,SPOUSE_ID) 
           select KEY_INDICATOR, @LUMINATEID, FIRST_NAME, MIDDLE_NAME, -1, @ALIASTYPE, @SEQUENCE, @RECORDID, 0, null 
           from dbo.RECORDS (nolock) where ID=@RECORDID; 
       end 
   end 
end", True)
            ' Adds a second code table entry the same way as revision 9, with the next SEQUENCE
            ' for that code table.
            Case 73
               Return New Revision(revisionId, "if not exists (select TABLEENTRIESID from dbo.TABLEENTRIES where CODETABLESID=5052 and LONGDESCRIPTION='Luminate Username') begin declare @SEQUENCE int; set @SEQUENCE = coalesce((select top 1 SEQUENCE + 1 from DBO.TABLEENTRIES where CODETABLESID = 5052 order by SEQUENCE desc),0); insert into DBO.TABLEENTRIES (LONGDESCRIPTION,ADDEDBYID,LASTCHANGEDBYID,CODETABLESID,SYSTEMENTRY,SEQUENCE) values ('Luminate Username', 1, 1, 5052, -1, @SEQUENCE); end", True)
            ' Adds a second alias built from @ui, written only when both @ui and @LUMINATEID are
            ' present. Its type is looked up by the description 'Username'; revision 76 changes
            ' the lookup to 'Luminate Username', the entry added by revision 73.
            Case 74
               Return New Revision(revisionId, "alter procedure dbo.USP_LUMINATE_SETLUMINATEID 
   @RECORDID int, @LUMINATEID nvarchar(10), 
 @ui nvarchar(100) = null, @up nvarchar(100) = null   
as begin 
   if @RECORDID > 0
   begin 
       if exists(select RecordID from dbo.LuminateRecord (nolock) where RecordID=@RECORDID)
           update dbo.LuminateRecord set LuminateID=@LUMINATEID ,ui=isnull(@ui,ui), up=isnull(@up,up) where RecordID=@RECORDID;
       else
           insert into dbo.LuminateRecord(RecordID, Dirty, Action, DateModified, LuminateID)
           values(@RECORDID, 0, 0, getdate(), @LUMINATEID);
       
       declare @ALIASTYPE int; 
       set @ALIASTYPE = (select top 1 TABLEENTRIESID from dbo.TABLEENTRIES (nolock) where CODETABLESID=5052 and SYSTEMENTRY=-1 and LONGDESCRIPTION='Luminate ID'); 
       declare @SEQUENCE int; 
       set @SEQUENCE = coalesce((select top 1 SEQUENCE + 1 from dbo.CONSTITUENT (nolock) where RECORDS_ID=@RECORDID and ALIAS_NAME=-1 AND ALIAS_TYPE=@ALIASTYPE order by SEQUENCE desc),1); 
       
       -- Clear out any existing Luminate ID aliases. There may be multiple if constituents have been merged. Or if @LUMINATEID is null then the intention is to delete the alias.
       delete from dbo.CONSTITUENT where RECORDS_ID=@RECORDID and ALIAS_NAME=-1 AND ALIAS_TYPE=@ALIASTYPE;
       
       if @LUMINATEID is not null 
       begin 
           insert into dbo.CONSTITUENT(KEY_INDICATOR,KEY_NAME,FIRST_NAME,MIDDLE_NAME,ALIAS_NAME,ALIAS_TYPE,SEQUENCE,RECORDS_ID,SPOUSENAME,SPOUSE_ID) 
           select KEY_INDICATOR, @LUMINATEID, FIRST_NAME, MIDDLE_NAME, -1, @ALIASTYPE, @SEQUENCE, @RECORDID, 0, null 
           from dbo.RECORDS (nolock) where ID=@RECORDID; 
       end 
       set @ALIASTYPE = (select top 1 TABLEENTRIESID from dbo.TABLEENTRIES (nolock) where CODETABLESID=5052 and SYSTEMENTRY=-1 and LONGDESCRIPTION='Username'); 
       set @SEQUENCE = coalesce((select top 1 SEQUENCE + 1 from dbo.CONSTITUENT (nolock) where RECORDS_ID=@RECORDID and ALIAS_NAME=-1 AND ALIAS_TYPE=@ALIASTYPE order by SEQUENCE desc),1); 
       
       -- Clear out any existing Username aliases. There may be multiple if constituents have been merged. Or if @LUMINATEID is null then the intention is to delete the alias.
       delete from dbo.CONSTITUENT where RECORDS_ID=@RECORDID and ALIAS_NAME=-1 AND ALIAS_TYPE=@ALIASTYPE;
       
       if @UI is not null and @LUMINATEID is not null 
       begin 
           insert into dbo.CONSTITUENT(KEY_INDICATOR,KEY_NAME,FIRST_NAME,MIDDLE_NAME,ALIAS_NAME,ALIAS_TYPE,SEQUENCE,RECORDS_ID,SPOUSENAME,SPOUSE_ID) 
           select KEY_INDICATOR, @UI, FIRST_NAME, MIDDLE_NAME, -1, @ALIASTYPE, @SEQUENCE, @RECORDID, 0, null 
           from dbo.RECORDS (nolock) where ID=@RECORDID; 
       end 
   end 
end", True)
            ' Same as revision 74, but the username insert also requires non-null @ALIASTYPE and
            ' @SEQUENCE, so no alias is written when no matching code entry exists.
            Case 75
               Return New Revision(revisionId, "alter procedure dbo.USP_LUMINATE_SETLUMINATEID 
   @RECORDID int, @LUMINATEID nvarchar(10), 
 @ui nvarchar(100) = null, @up nvarchar(100) = null   
as begin 
   if @RECORDID > 0
   begin 
       if exists(select RecordID from dbo.LuminateRecord (nolock) where RecordID=@RECORDID)
           update dbo.LuminateRecord set LuminateID=@LUMINATEID ,ui=isnull(@ui,ui), up=isnull(@up,up) where RecordID=@RECORDID;
       else
           insert into dbo.LuminateRecord(RecordID, Dirty, Action, DateModified, LuminateID)
           values(@RECORDID, 0, 0, getdate(), @LUMINATEID);
       
       declare @ALIASTYPE int; 
       set @ALIASTYPE = (select top 1 TABLEENTRIESID from dbo.TABLEENTRIES (nolock) where CODETABLESID=5052 and SYSTEMENTRY=-1 and LONGDESCRIPTION='Luminate ID'); 
       declare @SEQUENCE int; 
       set @SEQUENCE = coalesce((select top 1 SEQUENCE + 1 from dbo.CONSTITUENT (nolock) where RECORDS_ID=@RECORDID and ALIAS_NAME=-1 AND ALIAS_TYPE=@ALIASTYPE order by SEQUENCE desc),1); 
       
       -- Clear out any existing Luminate ID aliases. There may be multiple if constituents have been merged. Or if @LUMINATEID is null then the intention is to delete the alias.
       delete from dbo.CONSTITUENT where RECORDS_ID=@RECORDID and ALIAS_NAME=-1 AND ALIAS_TYPE=@ALIASTYPE;
       
       if @LUMINATEID is not null 
       begin 
           insert into dbo.CONSTITUENT(KEY_INDICATOR,KEY_NAME,FIRST_NAME,MIDDLE_NAME,ALIAS_NAME,ALIAS_TYPE,SEQUENCE,RECORDS_ID,SPOUSENAME,SPOUSE_ID) 
           select KEY_INDICATOR, @LUMINATEID, FIRST_NAME, MIDDLE_NAME, -1, @ALIASTYPE, @SEQUENCE, @RECORDID, 0, null 
           from dbo.RECORDS (nolock) where ID=@RECORDID; 
       end 
       set @ALIASTYPE = (select top 1 TABLEENTRIESID from dbo.TABLEENTRIES (nolock) where CODETABLESID=5052 and SYSTEMENTRY=-1 and LONGDESCRIPTION='Username'); 
       set @SEQUENCE = coalesce((select top 1 SEQUENCE + 1 from dbo.CONSTITUENT (nolock) where RECORDS_ID=@RECORDID and ALIAS_NAME=-1 AND ALIAS_TYPE=@ALIASTYPE order by SEQUENCE desc),1); 
       
       -- Clear out any existing Username aliases. There may be multiple if constituents have been merged. Or if @LUMINATEID is null then the intention is to delete the alias.
       delete from dbo.CONSTITUENT where RECORDS_ID=@RECORDID and ALIAS_NAME=-1 AND ALIAS_TYPE=@ALIASTYPE;
       
       if @UI is not null and @LUMINATEID is not null and @ALIASTYPE is not null and @SEQUENCE is not null
       begin 
           insert into dbo.CONSTITUENT(KEY_INDICATOR,KEY_NAME,FIRST_NAME,MIDDLE_NAME,ALIAS_NAME,ALIAS_TYPE,SEQUENCE,RECORDS_ID,SPOUSENAME,SPOUSE_ID) 
           select KEY_INDICATOR, @UI, FIRST_NAME, MIDDLE_NAME, -1, @ALIASTYPE, @SEQUENCE, @RECORDID, 0, null 
           from dbo.RECORDS (nolock) where ID=@RECORDID; 
       end 
   end 
end", True)
            ' Uses separate variables for the username alias and moves its delete inside the IF.
            ' Existing username aliases are therefore kept, not cleared, when @ui or @LUMINATEID
            ' is null.
            Case 76
               Return New Revision(revisionId, "alter procedure dbo.USP_LUMINATE_SETLUMINATEID 
   @RECORDID int, @LUMINATEID nvarchar(10), 
 @ui nvarchar(100) = null, @up nvarchar(100) = null   
as begin 
   if @RECORDID > 0
   begin 
       if exists(select RecordID from dbo.LuminateRecord (nolock) where RecordID=@RECORDID)
           update dbo.LuminateRecord set LuminateID=@LUMINATEID ,ui=isnull(@ui,ui), up=isnull(@up,up) where RecordID=@RECORDID;
       else
           insert into dbo.LuminateRecord(RecordID, Dirty, Action, DateModified, LuminateID)
           values(@RECORDID, 0, 0, getdate(), @LUMINATEID);
       
       declare @ALIASTYPE int; 
       set @ALIASTYPE = (select top 1 TABLEENTRIESID from dbo.TABLEENTRIES (nolock) where CODETABLESID=5052 and SYSTEMENTRY=-1 and LONGDESCRIPTION='Luminate ID'); 
       declare @SEQUENCE int; 
       set @SEQUENCE = coalesce((select top 1 SEQUENCE + 1 from dbo.CONSTITUENT (nolock) where RECORDS_ID=@RECORDID and ALIAS_NAME=-1 AND ALIAS_TYPE=@ALIASTYPE order by SEQUENCE desc),1); 
       
       -- Clear out any existing Luminate ID aliases. There may be multiple if constituents have been merged. Or if @LUMINATEID is null then the intention is to delete the alias.
       delete from dbo.CONSTITUENT where RECORDS_ID=@RECORDID and ALIAS_NAME=-1 AND ALIAS_TYPE=@ALIASTYPE;
       
       if @LUMINATEID is not null 
       begin 
           insert into dbo.CONSTITUENT(KEY_INDICATOR,KEY_NAME,FIRST_NAME,MIDDLE_NAME,ALIAS_NAME,ALIAS_TYPE,SEQUENCE,RECORDS_ID,SPOUSENAME,SPOUSE_ID) 
           select KEY_INDICATOR, @LUMINATEID, FIRST_NAME, MIDDLE_NAME, -1, @ALIASTYPE, @SEQUENCE, @RECORDID, 0, null 
           from dbo.RECORDS (nolock) where ID=@RECORDID; 
       end 
       declare @ALIASTYPE2 int; 
       set @ALIASTYPE2 = (select top 1 TABLEENTRIESID from dbo.TABLEENTRIES (nolock) where CODETABLESID=5052 and SYSTEMENTRY=-1 and LONGDESCRIPTION='Luminate Username'); 
       declare @SEQUENCE2 int; 
       set @SEQUENCE2 = coalesce((select top 1 SEQUENCE + 1 from dbo.CONSTITUENT (nolock) where RECORDS_ID=@RECORDID and ALIAS_NAME=-1 AND ALIAS_TYPE=@ALIASTYPE2 order by SEQUENCE desc),1); 
       
       -- Clear out any existing Username aliases. There may be multiple if constituents have been merged. Or if @LUMINATEID is null then the intention is to delete the alias.
       
       if @UI is not null and @LUMINATEID is not null 
       begin 
           delete from dbo.CONSTITUENT where RECORDS_ID=@RECORDID and ALIAS_NAME=-1 AND ALIAS_TYPE=@ALIASTYPE2;
           insert into dbo.CONSTITUENT(KEY_INDICATOR,KEY_NAME,FIRST_NAME,MIDDLE_NAME,ALIAS_NAME,ALIAS_TYPE,SEQUENCE,RECORDS_ID,SPOUSENAME,SPOUSE_ID) 
           select KEY_INDICATOR, @UI, FIRST_NAME, MIDDLE_NAME, -1, @ALIASTYPE2, @SEQUENCE2, @RECORDID, 0, null 
           from dbo.RECORDS (nolock) where ID=@RECORDID; 
       end 
   end 
end", True)
            ' Given two positive record IDs, the procedure reads the source record's LuminateID
            ' and ui. It deletes aliases of both kinds on the destination whose KEY_NAME equals
            ' those values, and does nothing when either ID is 0 or negative.
            Case 77
               Return New Revision(revisionId, "if not exists(select 1 from sysobjects where name='USP_LUMINATE_CLEAR_ALIAS' and ObjectProperty(id,'IsProcedure')=1) " & vbCrLf &
                                               "begin " & vbCrLf &
                                               " execute dbo.sp_executesql @statement = N'CREATE procedure dbo.USP_LUMINATE_CLEAR_ALIAS " & vbCrLf &
                                               "( " &
                                               "  @SOURCEID int, @DESTINATIONID int )" & vbCrLf &
                                               "     " & vbCrLf &
                                               "as begin " & vbCrLf &
                                               "   if @SOURCEID > 0  and @DESTINATIONID > 0 " & vbCrLf &
                                               "   begin " & vbCrLf &
                                               " " & vbCrLf &
                                               "	   declare @luminateid int " & vbCrLf &
                                               "	   declare @username varchar(200) " & vbCrLf &
                                               "	   set @luminateid =  (    select top 1 LuminateID from luminaterecord (nolock) where RecordID = @SOURCEID ) " & vbCrLf &
                                               " " & vbCrLf &
                                               "	   set @username =  (    select top 1 ui from luminaterecord (nolock) where RecordID = @SOURCEID ) " & vbCrLf &
                                               "	 " & vbCrLf &
                                               "       declare @ALIASTYPE int; " & vbCrLf &
                                               "       set @ALIASTYPE = (select top 1 TABLEENTRIESID from dbo.TABLEENTRIES (nolock) where CODETABLESID=5052 and SYSTEMENTRY=-1 and " & vbCrLf &
                                               "       LONGDESCRIPTION=''Luminate ID'');    " & vbCrLf &
                                               "        " & vbCrLf &
                                               "       declare @ALIASTYPE2 int;    " & vbCrLf &
                                               "        " & vbCrLf &
                                               "       set @ALIASTYPE2 = (select top 1 TABLEENTRIESID from dbo.TABLEENTRIES (nolock) where CODETABLESID=5052 and SYSTEMENTRY=-1  " & vbCrLf &
                                               "       and LONGDESCRIPTION=''Luminate Username'');    " & vbCrLf &
                                               "              " & vbCrLf &
                                               "       -- Clear out any existing Luminate ID aliases. There may be multiple if constituents have been merged. Or if @LUMINATEID is null then the intention is to delete the alias.   " & vbCrLf &
                                               "       delete from dbo.CONSTITUENT where RECORDS_ID=@DESTINATIONID and ALIAS_NAME=-1 AND ALIAS_TYPE=@ALIASTYPE and KEY_NAME = @luminateid ;   " & vbCrLf &
                                               "       delete from dbo.CONSTITUENT where RECORDS_ID=@DESTINATIONID and ALIAS_NAME=-1 AND ALIAS_TYPE=@ALIASTYPE2 and KEY_NAME = @username ;  " & vbCrLf &
                                               "END " & vbCrLf &
                                               "END' " & vbCrLf &
                                               "end ", True)
            ' Adds the attribute type once, checked by its description. Revisions 79 and 80 write
            ' history attributes of this type.
            Case 78
               Return New Revision(revisionId, "if not exists(select top 1 attributetypesid from dbo.attributetypes where description = 'Luminate Username Update') insert into dbo.attributetypes(RECORDTYPE, DESCRIPTION, TYPEOFDATA) select 1, 'Luminate Username Update', 1 ", True)
            ' Adds @oldusername. When it is given and the attribute type from revision 78 exists,
            ' a constituent attribute is written with text such as 'olduser changed on ' followed
            ' by today's date in style 101, mm/dd/yyyy, cut to 250 characters.
            Case 79
               Return New Revision(revisionId, "alter procedure dbo.USP_LUMINATE_SETLUMINATEID 
   @RECORDID int, @LUMINATEID nvarchar(10), 
 @ui nvarchar(100) = null, @up nvarchar(100) = null , @oldusername nvarchar(100) = null      
as begin 
   if @RECORDID > 0
   begin 
       if exists(select RecordID from dbo.LuminateRecord (nolock) where RecordID=@RECORDID)
           update dbo.LuminateRecord set LuminateID=@LUMINATEID ,ui=isnull(@ui,ui), up=isnull(@up,up) where RecordID=@RECORDID;
       else
           insert into dbo.LuminateRecord(RecordID, Dirty, Action, DateModified, LuminateID)
           values(@RECORDID, 0, 0, getdate(), @LUMINATEID);
       
       declare @ALIASTYPE int; 
       set @ALIASTYPE = (select top 1 TABLEENTRIESID from dbo.TABLEENTRIES (nolock) where CODETABLESID=5052 and SYSTEMENTRY=-1 and LONGDESCRIPTION='Luminate ID'); 
       declare @SEQUENCE int; 
       set @SEQUENCE = coalesce((select top 1 SEQUENCE + 1 from dbo.CONSTITUENT (nolock) where RECORDS_ID=@RECORDID and ALIAS_NAME=-1 AND ALIAS_TYPE=@ALIASTYPE order by SEQUENCE desc),1); 
       
       -- Clear out any existing Luminate ID aliases. There may be multiple if constituents have been merged. Or if @LUMINATEID is null then the intention is to delete the alias.
       delete from dbo.CONSTITUENT where RECORDS_ID=@RECORDID and ALIAS_NAME=-1 AND ALIAS_TYPE=@ALIASTYPE;
       
       if @LUMINATEID is not null 
       begin 
           insert into dbo.CONSTITUENT(KEY_INDICATOR,KEY_NAME,FIRST_NAME,MIDDLE_NAME,ALIAS_NAME,ALIAS_TYPE,SEQUENCE,RECORDS_ID,SPOUSENAME,SPOUSE_ID) 
           select KEY_INDICATOR, @LUMINATEID, FIRST_NAME, MIDDLE_NAME, -1, @ALIASTYPE, @SEQUENCE, @RECORDID, 0, null 
           from dbo.RECORDS (nolock) where ID=@RECORDID; 
       end 
       declare @ALIASTYPE2 int; 
       set @ALIASTYPE2 = (select top 1 TABLEENTRIESID from dbo.TABLEENTRIES (nolock) where CODETABLESID=5052 and SYSTEMENTRY=-1 and LONGDESCRIPTION='Luminate Username'); 
       declare @SEQUENCE2 int; 
       set @SEQUENCE2 = coalesce((select top 1 SEQUENCE + 1 from dbo.CONSTITUENT (nolock) where RECORDS_ID=@RECORDID and ALIAS_NAME=-1 AND ALIAS_TYPE=@ALIASTYPE2 order by SEQUENCE desc),1); 
       
       -- Clear out any existing Username aliases. There may be multiple if constituents have been merged. Or if @LUMINATEID is null then the intention is to delete the alias.
       
       if @UI is not null and @LUMINATEID is not null 
       begin 
           delete from dbo.CONSTITUENT where RECORDS_ID=@RECORDID and ALIAS_NAME=-1 AND ALIAS_TYPE=@ALIASTYPE2;
           insert into dbo.CONSTITUENT(KEY_INDICATOR,KEY_NAME,FIRST_NAME,MIDDLE_NAME,ALIAS_NAME,ALIAS_TYPE,SEQUENCE,RECORDS_ID,SPOUSENAME,SPOUSE_ID) 
           select KEY_INDICATOR, @UI, FIRST_NAME, MIDDLE_NAME, -1, @ALIASTYPE2, @SEQUENCE2, @RECORDID, 0, null 
           from dbo.RECORDS (nolock) where ID=@RECORDID; 
       end 
       declare @attributeid int 
       set @attributeid = (  select attributetypesid from attributetypes (nolock) where description = 'Luminate Username Update' ) 
       if @oldusername is not null and @attributeid > 0 
       begin 
         insert into constituentattributes ( attributetypesid, text, attributedate, parentid )
         select @attributeid, left( @oldusername + ' changed on ' + convert( varchar, getdate(), 101 ), 250) , getdate(), @recordid
 end 
   end 
end", True)
            ' Alters the procedure from revision 77, adding @ORIGINALUSERNAME and the same kind of
            ' history attribute, attached to the destination record. This body runs directly
            ' rather than inside sp_executesql, so its quotes are single.
            Case 80
               Return New Revision(revisionId, " ALTER procedure dbo.USP_LUMINATE_CLEAR_ALIAS " & vbCrLf &
                                               "( " &
                                               "  @SOURCEID int, @DESTINATIONID int , @ORIGINALUSERNAME as varchar(200) = null )" & vbCrLf &
                                               "     " & vbCrLf &
                                               "as begin " & vbCrLf &
                                               "   if @SOURCEID > 0  and @DESTINATIONID > 0 " & vbCrLf &
                                               "   begin " & vbCrLf &
                                               " " & vbCrLf &
                                               "	   declare @luminateid int " & vbCrLf &
                                               "	   declare @username varchar(200) " & vbCrLf &
                                               "	   set @luminateid =  (    select top 1 LuminateID from luminaterecord (nolock) where RecordID = @SOURCEID ) " & vbCrLf &
                                               " " & vbCrLf &
                                               "	   set @username =  (    select top 1 ui from luminaterecord (nolock) where RecordID = @SOURCEID ) " & vbCrLf &
                                               "	 " & vbCrLf &
                                               "       declare @ALIASTYPE int; " & vbCrLf &
                                               "       set @ALIASTYPE = (select top 1 TABLEENTRIESID from dbo.TABLEENTRIES (nolock) where CODETABLESID=5052 and SYSTEMENTRY=-1 and " & vbCrLf &
                                               "       LONGDESCRIPTION='Luminate ID');    " & vbCrLf &
                                               "        " & vbCrLf &
                                               "       declare @ALIASTYPE2 int;    " & vbCrLf &
                                               "        " & vbCrLf &
                                               "       set @ALIASTYPE2 = (select top 1 TABLEENTRIESID from dbo.TABLEENTRIES (nolock) where CODETABLESID=5052 and SYSTEMENTRY=-1  " & vbCrLf &
                                               "       and LONGDESCRIPTION='Luminate Username');    " & vbCrLf &
                                               "              " & vbCrLf &
                                               "       -- Clear out any existing Luminate ID aliases. There may be multiple if constituents have been merged. Or if @LUMINATEID is null then the intention is to delete the alias.   " & vbCrLf &
                                               "       delete from dbo.CONSTITUENT where RECORDS_ID=@DESTINATIONID and ALIAS_NAME=-1 AND ALIAS_TYPE=@ALIASTYPE and KEY_NAME = @luminateid ;   " & vbCrLf &
                                               "       delete from dbo.CONSTITUENT where RECORDS_ID=@DESTINATIONID and ALIAS_NAME=-1 AND ALIAS_TYPE=@ALIASTYPE2 and KEY_NAME = @username ;  " & vbCrLf &
                                               "       declare @attributeid int   " & vbCrLf &
                                               " set @attributeid = ( select attributetypesid from attributetypes (nolock) where description = 'Luminate Username Update' )  " & vbCrLf &
                                               " if @ORIGINALUSERNAME is not null and @attributeid > 0 " & vbCrLf &
                                               " begin" & vbCrLf &
                                               "   insert into constituentattributes ( attributetypesid, text, attributedate, parentid )  " & vbCrLf &
                                               "   select @attributeid, left( @ORIGINALUSERNAME + ' changed on ' + convert( varchar, getdate(), 101 ), 250) , getdate(), @DESTINATIONID  " & vbCrLf &
                                               "   end " & vbCrLf &
                                               "END " & vbCrLf &
                                               "END ", True)
            Case 81
               Return New Revision(revisionId, "IF NOT EXISTS (SELECT * FROM sys.indexes WHERE object_id = OBJECT_ID(N'[dbo].[LUMINATETRANSACTION]') AND name = N'IDX_LUMINATETRANSACTION_DATECONFIRMED') " & vbCrLf &
                                               "CREATE NONCLUSTERED INDEX [IDX_LUMINATETRANSACTION_DATECONFIRMED] ON [dbo].[LUMINATETRANSACTION] ( DATECONFIRMED) ", False)
            ' From here through revision 99, each pair adds an unguarded column and then a
            ' name-guarded index on it, all with FailOnError False.
            Case 82
               Return New Revision(revisionId, "alter table dbo.LuminateTransaction " &
                                               "add GiftDate DateTime", False)
            Case 83
               Return New Revision(revisionId, "IF NOT EXISTS (SELECT * FROM sys.indexes WHERE object_id = OBJECT_ID(N'[dbo].[LUMINATETRANSACTION]') AND name = N'IDX_LUMINATETRANSACTION_GIFTDATE') " & vbCrLf &
                                               "CREATE NONCLUSTERED INDEX [IDX_LUMINATETRANSACTION_GIFTDATE] ON [dbo].[LUMINATETRANSACTION] ( GIFTDATE ) ", False)
            Case 84
               Return New Revision(revisionId, "alter table dbo.LuminateTransaction add [reid] int NULL", False)
            Case 85
               Return New Revision(revisionId, "IF NOT EXISTS (SELECT * FROM sys.indexes WHERE object_id = OBJECT_ID(N'[dbo].[LUMINATETRANSACTION]') AND name = N'IDX_ROLOTrans_LUMINATEREID') " & vbCrLf &
                                               "CREATE NONCLUSTERED INDEX [IDX_ROLOTrans_LUMINATEREID] ON [dbo].[LUMINATETRANSACTION] " & vbCrLf &
                                               "( [REID] ASC ) " & vbCrLf &
                                               "WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, SORT_IN_TEMPDB = OFF, IGNORE_DUP_KEY = OFF, DROP_EXISTING = OFF, ONLINE = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] ", False)
            Case 86
               Return New Revision(revisionId, "alter table dbo.LuminateTransaction add [appealid] int NULL", False)
            Case 87
               Return New Revision(revisionId, "IF NOT EXISTS (SELECT * FROM sys.indexes WHERE object_id = OBJECT_ID(N'[dbo].[LUMINATETRANSACTION]') AND name = N'IDX_ROLOTrans_APPEALID') " & vbCrLf &
                                               "CREATE NONCLUSTERED INDEX [IDX_ROLOTrans_APPEALID] ON [dbo].[LUMINATETRANSACTION] " & vbCrLf &
                                               "( [appealid] ASC ) " & vbCrLf &
                                               "WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, SORT_IN_TEMPDB = OFF, IGNORE_DUP_KEY = OFF, DROP_EXISTING = OFF, ONLINE = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] ", False)

            Case 88
               Return New Revision(revisionId, "alter table dbo.LuminateTransaction add [fid1] int NULL", False)
            Case 89
               Return New Revision(revisionId, "IF NOT EXISTS (SELECT * FROM sys.indexes WHERE object_id = OBJECT_ID(N'[dbo].[LUMINATETRANSACTION]') AND name = N'IDX_ROLOTrans_FID1') " & vbCrLf &
                                               "CREATE NONCLUSTERED INDEX [IDX_ROLOTrans_FID1] ON [dbo].[LUMINATETRANSACTION] " & vbCrLf &
                                               "( [fid1] ASC ) " & vbCrLf &
                                               "WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, SORT_IN_TEMPDB = OFF, IGNORE_DUP_KEY = OFF, DROP_EXISTING = OFF, ONLINE = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] ", False)
            Case 90
               Return New Revision(revisionId, "alter table dbo.LuminateTransaction add [TYPE] int NULL", False)
            Case 91
               Return New Revision(revisionId, "IF NOT EXISTS (SELECT * FROM sys.indexes WHERE object_id = OBJECT_ID(N'[dbo].[LUMINATETRANSACTION]') AND name = N'IDX_ROLOTrans_TYPE') " & vbCrLf &
                                               "CREATE NONCLUSTERED INDEX [IDX_ROLOTrans_TYPE] ON [dbo].[LUMINATETRANSACTION] " & vbCrLf &
                                               "( [TYPE] ASC ) " & vbCrLf &
                                               "WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, SORT_IN_TEMPDB = OFF, IGNORE_DUP_KEY = OFF, DROP_EXISTING = OFF, ONLINE = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] ", False)
            Case 92
               Return New Revision(revisionId, "alter table dbo.LuminateTransaction add [online] int NULL", False)
            Case 93
               Return New Revision(revisionId, "IF NOT EXISTS (SELECT * FROM sys.indexes WHERE object_id = OBJECT_ID(N'[dbo].[LUMINATETRANSACTION]') AND name = N'IDX_ROLOTrans_ONLINE') " & vbCrLf &
                                               "CREATE NONCLUSTERED INDEX [IDX_ROLOTrans_ONLINE] ON [dbo].[LUMINATETRANSACTION] " & vbCrLf &
                                               "( [ONLINE] ASC ) " & vbCrLf &
                                               "WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, SORT_IN_TEMPDB = OFF, IGNORE_DUP_KEY = OFF, DROP_EXISTING = OFF, ONLINE = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] ", False)
            Case 94
               Return New Revision(revisionId, "alter table dbo.LuminateTransaction add [fid2] int NULL", False)
            Case 95
               Return New Revision(revisionId, "IF NOT EXISTS (SELECT * FROM sys.indexes WHERE object_id = OBJECT_ID(N'[dbo].[LUMINATETRANSACTION]') AND name = N'IDX_ROLOTrans_fid2') " & vbCrLf &
                                               "CREATE NONCLUSTERED INDEX [IDX_ROLOTrans_fid2] ON [dbo].[LUMINATETRANSACTION] " & vbCrLf &
                                               "( [fid2] ASC ) " & vbCrLf &
                                               "WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, SORT_IN_TEMPDB = OFF, IGNORE_DUP_KEY = OFF, DROP_EXISTING = OFF, ONLINE = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] ", False)
            ' Repeats the column and index of revisions 92 and 93. The ADD fails on the existing
            ' column and is swallowed, and the guard finds IDX_ROLOTrans_ONLINE already present,
            ' so the pair changes nothing.
            Case 96
               Return New Revision(revisionId, "alter table dbo.LuminateTransaction add [online] int NULL", False)
            Case 97
               Return New Revision(revisionId, "IF NOT EXISTS (SELECT * FROM sys.indexes WHERE object_id = OBJECT_ID(N'[dbo].[LUMINATETRANSACTION]') AND name = N'IDX_ROLOTrans_ONLINE') " & vbCrLf &
                                               "CREATE NONCLUSTERED INDEX [IDX_ROLOTrans_ONLINE] ON [dbo].[LUMINATETRANSACTION] " & vbCrLf &
                                               "( [ONLINE] ASC ) " & vbCrLf &
                                               "WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, SORT_IN_TEMPDB = OFF, IGNORE_DUP_KEY = OFF, DROP_EXISTING = OFF, ONLINE = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] ", False)
            Case 98
               Return New Revision(revisionId, "alter table dbo.LuminateTransaction add [tribute] int NULL", False)
            Case 99
               Return New Revision(revisionId, "IF NOT EXISTS (SELECT * FROM sys.indexes WHERE object_id = OBJECT_ID(N'[dbo].[LUMINATETRANSACTION]') AND name = N'IDX_ROLOTrans_TRIBUTE') " & vbCrLf &
                                               "CREATE NONCLUSTERED INDEX [IDX_ROLOTrans_TRIBUTE] ON [dbo].[LUMINATETRANSACTION] " & vbCrLf &
                                               "( [TRIBUTE] ASC ) " & vbCrLf &
                                               "WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, SORT_IN_TEMPDB = OFF, IGNORE_DUP_KEY = OFF, DROP_EXISTING = OFF, ONLINE = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] ", False)
            ' Creates the log table only when it does not exist. Revisions 101 and 102 add
            ' name-guarded indexes on Type and DateModified.
            Case 100
               Return New Revision(revisionId, "if not exists(select * from dbo.sysobjects where id = object_id(N'[dbo].[LuminateLog]') and OBJECTPROPERTY(id, N'IsUserTable') = 1) " &
                                               " create table [dbo].[LuminateLog](" &
                                               " [ID] [int] IDENTITY(1,1) NOT NULL, " &
                                               " [DateModified] [datetime] NOT NULL, " &
                                               " [Message]varchar(MAX), " &
                                               " [Type] int NULL " &
                                               ")", False)
            Case 101
               Return New Revision(revisionId, "IF NOT EXISTS (SELECT * FROM sys.indexes WHERE object_id = OBJECT_ID(N'[dbo].[LuminateLog]') AND name = N'IDX_LOG_TYPE') " & vbCrLf &
                                               "CREATE NONCLUSTERED INDEX [IDX_LOG_TYPE] ON [dbo].[LuminateLog] " & vbCrLf &
                                               "( [Type] ASC ) " & vbCrLf &
                                               "WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, SORT_IN_TEMPDB = OFF, IGNORE_DUP_KEY = OFF, DROP_EXISTING = OFF, ONLINE = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] ", False)
            Case 102
               Return New Revision(revisionId, "IF NOT EXISTS (SELECT * FROM sys.indexes WHERE object_id = OBJECT_ID(N'[dbo].[LuminateLog]') AND name = N'IDX_LOG_MODIFIED') " & vbCrLf &
                                               "CREATE NONCLUSTERED INDEX [IDX_LOG_MODIFIED] ON [dbo].[LuminateLog] " & vbCrLf &
                                               "( [DateModified] ASC ) " & vbCrLf &
                                               "WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, SORT_IN_TEMPDB = OFF, IGNORE_DUP_KEY = OFF, DROP_EXISTING = OFF, ONLINE = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] ", False)
            ' Widens SurveyData from varchar(4000) to varchar(MAX). Running it again on a column
            ' that is already MAX leaves it unchanged.
            Case 103
               Return New Revision(revisionId, "alter table dbo.LuminateEventAttendee alter column SurveyData varchar(MAX)", False)
            ' Clears type on unprocessed, undeleted transaction rows whose type is 7 through 12. A
            ' later pass touches only rows that have gained such a type since.
            Case 104
               Return New Revision(revisionId, "update dbo.LuminateTransaction  set type = null where type in (7,8,9,10,11,12)and IsDeleted = 0 and ProcessedDate is null", False)
            ' NOT NULL with DEFAULT 0, so every existing row receives 0 when the column is added.
            Case 105
               Return New Revision(revisionId, "alter table dbo.LuminateTransaction add [IsOnlyPasswordDirty] bit NOT NULL DEFAULT 0", False)
            Case 106
               Return New Revision(revisionId, "IF NOT EXISTS (SELECT * FROM sys.indexes WHERE object_id = OBJECT_ID(N'[dbo].[LuminateRecord]') AND name = N'IDX_LuminateRecord_LuminateID') " & vbCrLf &
                                               "CREATE NONCLUSTERED INDEX [IDX_LuminateRecord_LuminateID] ON [dbo].[LuminateRecord] ([LuminateID]) INCLUDE ([RecordID])", False)
            ' The update trigger now also sets LuminateID to null whenever the changed record's
            ' KEY_INDICATOR is not 'I'. The relationship statement matches revision 24.
            Case 107
               Return New Revision(revisionId, "alter trigger [dbo].[TR_RECORDS_LUMINATE_UPDATE] on [dbo].[RECORDS] 
after update as begin set nocount on 
   -- Mark the primary record as dirty 
   update dbo.LuminateRecord 
   set 
      Dirty = 1 
      , Action = (case when LuminateRecord.Dirty = 0 then 2 else LuminateRecord.Action end) 
      , DateModified = RECORDS.DATE_LAST_CHANGED 
      , REVersion = REVersion + 1
      , DateSent = null 
      , DateConfirmed = null 
      ,LuminateID=(case when RECORDS.KEY_INDICATOR = 'I' then LuminateID else null end) -- remove LO id when converting to org 
   from inserted 
   inner join dbo.RECORDS on RECORDS.ID = inserted.ID 
   inner join dbo.LuminateRecord on LuminateRecord.RecordID = RECORDS.ID; 

   -- If a spouse or primary business was updated, mark its related records as dirty 
   update dbo.LuminateRecord 
   set 
      Dirty = 1 
      , Action = (case when LuminateRecord.Dirty = 0 then 2 else LuminateRecord.Action end) 
      , DateModified = inserted.DATE_LAST_CHANGED 
      , REVersion = REVersion + 1
      , DateSent = null 
      , DateConfirmed = null 
   from inserted 
   inner join dbo.CONSTIT_RELATIONSHIPS CR on CR.RELATION_ID = inserted.ID 
   inner join dbo.LuminateRecord on LuminateRecord.RecordID = CR.CONSTIT_ID 
   where CR.IS_PRIMARY = -1 or CR.IS_SPOUSE = -1 
end", True)
            Case 108
               Return New Revision(revisionId, "IF NOT EXISTS (SELECT * FROM sys.indexes WHERE object_id = OBJECT_ID(N'[dbo].[LUMINATETRANSACTION]') AND name = N'IDX_LUMINATETRANSACTION_DownloadDate') CREATE NONCLUSTERED INDEX [IDX_LUMINATETRANSACTION_DownloadDate] ON [dbo].[LuminateTransaction](	[DownloadDate] ASC )INCLUDE([TransactionType]) WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, SORT_IN_TEMPDB = OFF, DROP_EXISTING = OFF,  ONLINE = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON, FILLFACTOR = 90) ON [INDEX]", False)
            ' Filters the relationship statement: a constituent with an unprocessed, undeleted
            ' transaction of one fixed TransactionType and a non-null RecordID is not marked dirty
            ' through the relation. The primary-record statement is the same as in revision 107.
            Case 109
               Return New Revision(revisionId, "alter trigger [dbo].[TR_RECORDS_LUMINATE_UPDATE] on [dbo].[RECORDS] 
after update as begin set nocount on 
   -- Mark the primary record as dirty 
   update dbo.LuminateRecord 
   set 
      Dirty = 1 
      , Action = (case when LuminateRecord.Dirty = 0 then 2 else LuminateRecord.Action end) 
      , DateModified = RECORDS.DATE_LAST_CHANGED 
      , REVersion = REVersion + 1
      , DateSent = null 
      , DateConfirmed = null 
      ,LuminateID=(case when RECORDS.KEY_INDICATOR = 'I' then LuminateID else null end) -- remove LO id when converting to org 
   from inserted 
   inner join dbo.RECORDS on RECORDS.ID = inserted.ID 
   inner join dbo.LuminateRecord on LuminateRecord.RecordID = RECORDS.ID; 

   -- If a spouse or primary business was updated, mark its related records as dirty 
   update dbo.LuminateRecord 
   set 
      Dirty = 1 
      , Action = (case when LuminateRecord.Dirty = 0 then 2 else LuminateRecord.Action end) 
      , DateModified = inserted.DATE_LAST_CHANGED 
      , REVersion = REVersion + 1
      , DateSent = null 
      , DateConfirmed = null 
   from inserted 
   inner join dbo.CONSTIT_RELATIONSHIPS CR on CR.RELATION_ID = inserted.ID 
   inner join dbo.LuminateRecord on LuminateRecord.RecordID = CR.CONSTIT_ID 
   where (CR.IS_PRIMARY = -1 or CR.IS_SPOUSE = -1)
   and CR.CONSTIT_ID not in ( select LT.RecordID from LuminateTransaction LT where TransactionType='DCEAFCC7-0290-488e-A194-953DE66D6AAB' and  ProcessedDate is null and IsDeleted=0 and LT.RecordID is not null ) 
end", True)
            ' Adds the IsEncrypted flag with default 0, so every existing row starts out
            ' unencrypted and is picked up by EncryptDataColumn's query.
            Case 110
               Return New Revision(revisionId, "alter table dbo.LuminateTransaction add [IsEncrypted] bit NOT NULL DEFAULT 0", False)
            ' IDs 111 to 129 have no Case and fall through to Case Else. Revisions 130, 135 and
            ' 140 each add one nullable column.
            Case 130
               Return New Revision(revisionId, "ALTER TABLE dbo.LuminateTransaction ADD [DuplicatesFound]  bit NULL DEFAULT 0", False)
            Case 135
               Return New Revision(revisionId, "ALTER TABLE dbo.LuminateTransaction ADD [MatchID]  INT  NULL DEFAULT 0", False)
            Case 140
               Return New Revision(revisionId, "ALTER TABLE dbo.LuminateTransaction ADD [ConstituentIDs]  varchar(8000)  NULL", False)
            ' The whole body sits inside a check on GENERAL_INFORMATION_CM.CurrentDBVersion, so a
            ' database at 52 or above skips it on every pass. Each existence test adds only what
            ' is missing, which lets the script run again after a partial pass.
            Case 150
               ' Column adds and trigger changes go through execute() so that each runs as its own
               ' batch. ALTER TRIGGER must start a batch, and statements that name
               ' BIRTH_DATE_SEARCH compile only once that column exists. sp_refreshview runs only
               ' when RECORDS gained a column. Constraints are added WITH NOCHECK, so existing
               ' rows are not checked against them.
               Return New Revision(revisionId, "-- Only apply this migration prior to patch 34
                        if exists (select 1 from dbo.GENERAL_INFORMATION_CM where CurrentDBVersion < 52)
                        begin
	                        declare @refreshSpouseView bit = 0;
	                        if not exists(select 1 from sys.columns where name = 'BIRTH_DATE_SEARCH' AND object_id = Object_ID('dbo.RECORDS'))
	                        begin
		                        execute('alter table [dbo].[RECORDS] add [BIRTH_DATE_SEARCH] varchar(8) null;');
		                        set @refreshSpouseView = 1;
	                        end

	                        if not exists(select 1 from sys.columns where name = 'BIRTH_DATE_ENCRYPTED' AND object_id = Object_ID('dbo.RECORDS'))
	                        begin
		                        execute('alter table [dbo].[RECORDS] add [BIRTH_DATE_ENCRYPTED] varchar(50) null;');
		                        set @refreshSpouseView = 1;
	                        end

	                        if @refreshSpouseView = 1
		                        exec sp_refreshview 'dbo.QSpouse';

	                        declare @updateIntLogTriggers bit = 0;
	                        if not exists(select 1 from sys.columns where name = 'BIRTH_DATE_SEARCH' AND object_id = Object_ID('dbo.RECORDS_INTLOG'))
	                        begin
		                        execute('alter table [dbo].[RECORDS_INTLOG] add [BIRTH_DATE_SEARCH] varchar(8) null;');
		                        set @updateIntLogTriggers = 1;
	                        end

	                        if not exists(select 1 from sys.columns where name = 'BIRTH_DATE_ENCRYPTED' AND object_id = Object_ID('dbo.RECORDS_INTLOG'))
	                        begin
		                        execute('alter table [dbo].[RECORDS_INTLOG] add [BIRTH_DATE_ENCRYPTED] varchar(50) null;');
		                        set @updateIntLogTriggers = 1;
	                        end

	                        if @updateIntLogTriggers = 1
	                        begin
		                        execute(N'alter trigger [dbo].[TR_RECORDS_2] on [dbo].[RECORDS]
	                        after insert
	                        as
	                        begin
	                          set nocount on

	                          declare @sID varchar(255)
	                          set @sID=cast(@@IDENTITY as varchar(255))
	                          exec dbo.SetGlobal ''gblInsertedID'',@sID
                          
	                          insert into constituent(first_name,key_indicator,key_name,middle_name,records_id,sequence,alias_name)
		                         select 
		                        first_name,key_indicator,
		                        (CASE 
			                        WHEN (inserted.Key_Indicator=''I'' and inserted.Key_Position>0) THEN
				                        RIGHT(inserted.Last_Name,len(inserted.Last_Name)-inserted.Key_Position)
			                        WHEN (inserted.Key_Indicator=''O'' and inserted.Key_Position>0) THEN
				                        RIGHT(inserted.Org_Name,len(inserted.Org_Name)-inserted.Key_Position)
			                        WHEN (inserted.Key_Indicator=''I'' and inserted.Key_Position<=0) THEN
				                        inserted.Last_Name
			                        WHEN (inserted.Key_Indicator=''O'' and inserted.Key_Position<=0) THEN
				                        inserted.Org_Name
			                        ELSE
				                        ''''
			                        END),
		                        middle_name, id, 0,0
		                          from
		                        inserted

	                           insert into constituent(first_name,key_indicator,key_name,middle_name,records_id,sequence,SPOUSENAME,alias_name,SPOUSE_ID)
		                         select RECORDS.first_name,''I'',RECORDS.last_name,RECORDS.middle_name,inserted.id,0,-1,0,inserted.spouse_id
		                         from inserted
		                         join RECORDS on inserted.spouse_id=RECORDS.ID

		                        INSERT INTO Records_IntLog (ADDED_BY,BIRTHPLACE,BIRTH_DATE,BIRTH_DATE_ENCRYPTED,BIRTH_DATE_SEARCH,CONSTITUENT_ID,DATE_ADDED,DATE_LAST_CHANGED,DECEASED_DATE,EMPLOYEES,ETHNICITY,FIRST_NAME,FISCAL_YEAR_STARTS,IS_HONORMEMORIAL,ID,IMPORT_ID,INCOME,INCOME_LEVEL,INDUSTRY,KEY_INDICATOR,KEY_POSITION,LAST_CHANGED_BY,LAST_NAME,MAIDEN_NAME,MARITAL_STATUS,MATCHING_FACTOR,MATCHING_GIFT_FLAG,MAX_MATCH_ANNUAL,MAX_MATCH_PER_GIFT,MAX_MATCH_TOTAL,MIDDLE_NAME,MIN_MATCH_ANNUAL,MIN_MATCH_PER_GIFT,MIN_MATCH_TOTAL,NICKNAME,ORG_ID,ORG_NAME,PARENT_CORP,PRIMARY_ADDRESSEE_ID,PRIMARY_SALUTATION_ID,RECEIPT_TYPE,RELIGION,RO_LINK_ID,SEX,SOCIAL_SECURITY_NO,SOLICITOR_FLAG,SPOUSE_ID,SUBSIDIARIES,SUFFIX_1,SUFFIX_2,TARGET,TITLE_1,TITLE_2,ACADEMY_ID,IS_CONSTITUENT,FULL_NAME,SYNCHRONIZE_FULLNAME,INACTIVE,NO_VALID_ADDRESSES,ANONYMOUS,PRIMARY_SALUTATION,PRIMARY_ADDRESSEE,PRIMARY_ADDRESSEE_EDIT,PRIMARY_SALUTATION_EDIT,AnnotationAutoDisplay,PARENT_CORP_ID,DECEASED,SOLICITOR_INACTIVE,ConstituentPaysTax,DeclarationMade,ConfirmationSent,ConfirmationReturned,TaxNotes,NO_EMAIL,DeclarationEnds,DeclarationStarts,TAX_PAYER_STATUS,DeclarationIndicator,ACADEMY_DATE_LAST_CHANGED,ACADEMY_LAST_CHANGED_BY,INTEGRATION_ID,INTEGRATION_DATE_LAST_CHANGED,AP7VENDORSID,INTEGRATION_HASH,DECLARATIONSOURCE,UserID,Action,ChangeDate)
		                        SELECT ADDED_BY,BIRTHPLACE,BIRTH_DATE,BIRTH_DATE_ENCRYPTED,BIRTH_DATE_SEARCH,CONSTITUENT_ID,DATE_ADDED,DATE_LAST_CHANGED,DECEASED_DATE,EMPLOYEES,ETHNICITY,FIRST_NAME,FISCAL_YEAR_STARTS,IS_HONORMEMORIAL,ID,IMPORT_ID,INCOME,INCOME_LEVEL,INDUSTRY,KEY_INDICATOR,KEY_POSITION,LAST_CHANGED_BY,LAST_NAME,MAIDEN_NAME,MARITAL_STATUS,MATCHING_FACTOR,MATCHING_GIFT_FLAG,MAX_MATCH_ANNUAL,MAX_MATCH_PER_GIFT,MAX_MATCH_TOTAL,MIDDLE_NAME,MIN_MATCH_ANNUAL,MIN_MATCH_PER_GIFT,MIN_MATCH_TOTAL,NICKNAME,ORG_ID,ORG_NAME,PARENT_CORP,PRIMARY_ADDRESSEE_ID,PRIMARY_SALUTATION_ID,RECEIPT_TYPE,RELIGION,RO_LINK_ID,SEX,SOCIAL_SECURITY_NO,SOLICITOR_FLAG,SPOUSE_ID,SUBSIDIARIES,SUFFIX_1,SUFFIX_2,TARGET,TITLE_1,TITLE_2,ACADEMY_ID,IS_CONSTITUENT,FULL_NAME,SYNCHRONIZE_FULLNAME,INACTIVE,NO_VALID_ADDRESSES,ANONYMOUS,PRIMARY_SALUTATION,PRIMARY_ADDRESSEE,PRIMARY_ADDRESSEE_EDIT,PRIMARY_SALUTATION_EDIT,AnnotationAutoDisplay,PARENT_CORP_ID,DECEASED,SOLICITOR_INACTIVE,ConstituentPaysTax,DeclarationMade,ConfirmationSent,ConfirmationReturned,TaxNotes,NO_EMAIL,DeclarationEnds,DeclarationStarts,TAX_PAYER_STATUS,DeclarationIndicator,ACADEMY_DATE_LAST_CHANGED,ACADEMY_LAST_CHANGED_BY,INTEGRATION_ID,INTEGRATION_DATE_LAST_CHANGED,AP7VENDORSID,INTEGRATION_HASH,DECLARATIONSOURCE,(select user_id from lockconnections where lockconnectionsid = (select max(lockconnectionsid) from lockconnections where spid = @@SPID)),1,GETDATE()
		                        FROM INSERTED WHERE Integration_ID > 0
	                        end');

		                        execute(N'alter trigger [dbo].[TR_RECORDS_6] on [dbo].[RECORDS]
	                        after delete 
	                        as
	                        begin
	                          set nocount on

		                        delete from constituent where
		                        spouse_id in (select id from deleted where spouse_id is not null)
		                        and SPOUSENAME = -1

		                        INSERT INTO Records_IntLog (ADDED_BY,BIRTHPLACE,BIRTH_DATE,BIRTH_DATE_ENCRYPTED,BIRTH_DATE_SEARCH,CONSTITUENT_ID,DATE_ADDED,DATE_LAST_CHANGED,DECEASED_DATE,EMPLOYEES,ETHNICITY,FIRST_NAME,FISCAL_YEAR_STARTS,IS_HONORMEMORIAL,ID,IMPORT_ID,INCOME,INCOME_LEVEL,INDUSTRY,KEY_INDICATOR,KEY_POSITION,LAST_CHANGED_BY,LAST_NAME,MAIDEN_NAME,MARITAL_STATUS,MATCHING_FACTOR,MATCHING_GIFT_FLAG,MAX_MATCH_ANNUAL,MAX_MATCH_PER_GIFT,MAX_MATCH_TOTAL,MIDDLE_NAME,MIN_MATCH_ANNUAL,MIN_MATCH_PER_GIFT,MIN_MATCH_TOTAL,NICKNAME,ORG_ID,ORG_NAME,PARENT_CORP,PRIMARY_ADDRESSEE_ID,PRIMARY_SALUTATION_ID,RECEIPT_TYPE,RELIGION,RO_LINK_ID,SEX,SOCIAL_SECURITY_NO,SOLICITOR_FLAG,SPOUSE_ID,SUBSIDIARIES,SUFFIX_1,SUFFIX_2,TARGET,TITLE_1,TITLE_2,ACADEMY_ID,IS_CONSTITUENT,FULL_NAME,SYNCHRONIZE_FULLNAME,INACTIVE,NO_VALID_ADDRESSES,ANONYMOUS,PRIMARY_SALUTATION,PRIMARY_ADDRESSEE,PRIMARY_ADDRESSEE_EDIT,PRIMARY_SALUTATION_EDIT,AnnotationAutoDisplay,PARENT_CORP_ID,DECEASED,SOLICITOR_INACTIVE,ConstituentPaysTax,DeclarationMade,ConfirmationSent,ConfirmationReturned,TaxNotes,NO_EMAIL,DeclarationEnds,DeclarationStarts,TAX_PAYER_STATUS,DeclarationIndicator,ACADEMY_DATE_LAST_CHANGED,ACADEMY_LAST_CHANGED_BY,INTEGRATION_ID,INTEGRATION_DATE_LAST_CHANGED,AP7VENDORSID,INTEGRATION_HASH,DECLARATIONSOURCE,UserID,Action,ChangeDate)
		                        SELECT ADDED_BY,BIRTHPLACE,BIRTH_DATE,BIRTH_DATE_ENCRYPTED,BIRTH_DATE_SEARCH,CONSTITUENT_ID,DATE_ADDED,DATE_LAST_CHANGED,DECEASED_DATE,EMPLOYEES,ETHNICITY,FIRST_NAME,FISCAL_YEAR_STARTS,IS_HONORMEMORIAL,ID,IMPORT_ID,INCOME,INCOME_LEVEL,INDUSTRY,KEY_INDICATOR,KEY_POSITION,LAST_CHANGED_BY,LAST_NAME,MAIDEN_NAME,MARITAL_STATUS,MATCHING_FACTOR,MATCHING_GIFT_FLAG,MAX_MATCH_ANNUAL,MAX_MATCH_PER_GIFT,MAX_MATCH_TOTAL,MIDDLE_NAME,MIN_MATCH_ANNUAL,MIN_MATCH_PER_GIFT,MIN_MATCH_TOTAL,NICKNAME,ORG_ID,ORG_NAME,PARENT_CORP,PRIMARY_ADDRESSEE_ID,PRIMARY_SALUTATION_ID,RECEIPT_TYPE,RELIGION,RO_LINK_ID,SEX,SOCIAL_SECURITY_NO,SOLICITOR_FLAG,SPOUSE_ID,SUBSIDIARIES,SUFFIX_1,SUFFIX_2,TARGET,TITLE_1,TITLE_2,ACADEMY_ID,IS_CONSTITUENT,FULL_NAME,SYNCHRONIZE_FULLNAME,INACTIVE,NO_VALID_ADDRESSES,ANONYMOUS,PRIMARY_SALUTATION,PRIMARY_ADDRESSEE,PRIMARY_ADDRESSEE_EDIT,PRIMARY_SALUTATION_EDIT,AnnotationAutoDisplay,PARENT_CORP_ID,DECEASED,SOLICITOR_INACTIVE,ConstituentPaysTax,DeclarationMade,ConfirmationSent,ConfirmationReturned,TaxNotes,NO_EMAIL,DeclarationEnds,DeclarationStarts,TAX_PAYER_STATUS,DeclarationIndicator,ACADEMY_DATE_LAST_CHANGED,ACADEMY_LAST_CHANGED_BY,INTEGRATION_ID,INTEGRATION_DATE_LAST_CHANGED,AP7VENDORSID,INTEGRATION_HASH,DECLARATIONSOURCE,(select user_id from lockconnections where lockconnectionsid = (select max(lockconnectionsid) from lockconnections where spid = @@SPID)),3,GETDATE()
		                        FROM DELETED WHERE Integration_ID > 0

	                        end');

		                        execute(N'alter trigger [dbo].[TR_RECORDS_INTEGRATION_U] ON [dbo].[RECORDS]
	                        for update
	                        as
	                        begin
	                         SET NOCOUNT ON
                         
	                         declare @name varchar(50)
                         
	                         IF UPDATE(Last_Name) OR UPDATE(First_Name) OR UPDATE(Middle_Name) OR UPDATE(NickName) OR UPDATE(Title_1) OR UPDATE(Title_2) OR UPDATE(Suffix_1) OR UPDATE(Suffix_2) OR UPDATE(Sex) OR UPDATE(Birth_Date) OR UPDATE(Ethnicity) OR UPDATE(Religion) OR UPDATE(Social_Security_NO) OR UPDATE(Marital_Status) OR UPDATE(Maiden_Name) OR UPDATE(Deceased) OR UPDATE(Org_Name) OR UPDATE (Is_Constituent)
		                        BEGIN
		                        --Protect from case where there is more than 1 entry in LockConnections with this SPID
		                        SELECT @name = Name FROM Users INNER JOIN LockConnections ON Users.User_ID = LockConnections.User_ID 
		                           WHERE LockConnections.LockConnectionsID = (SELECT MAX(LockConnectionsID) FROM LockConnections WHERE SPID = @@SPID)
                           
		                        IF ISNULL(@name,'''') != ''Synchronization User''
			                         UPDATE Records
			                         SET Integration_Date_Last_Changed = GETDATE()
			                         FROM Records INNER JOIN INSERTED
			                         ON Records.ID = INSERTED.ID
			                         WHERE RECORDS.Integration_ID IS NOT NULL

		                        INSERT INTO Records_IntLog (ADDED_BY,BIRTHPLACE,BIRTH_DATE,BIRTH_DATE_ENCRYPTED,BIRTH_DATE_SEARCH,CONSTITUENT_ID,DATE_ADDED,DATE_LAST_CHANGED,DECEASED_DATE,EMPLOYEES,ETHNICITY,FIRST_NAME,FISCAL_YEAR_STARTS,IS_HONORMEMORIAL,ID,IMPORT_ID,INCOME,INCOME_LEVEL,INDUSTRY,KEY_INDICATOR,KEY_POSITION,LAST_CHANGED_BY,LAST_NAME,MAIDEN_NAME,MARITAL_STATUS,MATCHING_FACTOR,MATCHING_GIFT_FLAG,MAX_MATCH_ANNUAL,MAX_MATCH_PER_GIFT,MAX_MATCH_TOTAL,MIDDLE_NAME,MIN_MATCH_ANNUAL,MIN_MATCH_PER_GIFT,MIN_MATCH_TOTAL,NICKNAME,ORG_ID,ORG_NAME,PARENT_CORP,PRIMARY_ADDRESSEE_ID,PRIMARY_SALUTATION_ID,RECEIPT_TYPE,RELIGION,RO_LINK_ID,SEX,SOCIAL_SECURITY_NO,SOLICITOR_FLAG,SPOUSE_ID,SUBSIDIARIES,SUFFIX_1,SUFFIX_2,TARGET,TITLE_1,TITLE_2,ACADEMY_ID,IS_CONSTITUENT,FULL_NAME,SYNCHRONIZE_FULLNAME,INACTIVE,NO_VALID_ADDRESSES,ANONYMOUS,PRIMARY_SALUTATION,PRIMARY_ADDRESSEE,PRIMARY_ADDRESSEE_EDIT,PRIMARY_SALUTATION_EDIT,AnnotationAutoDisplay,PARENT_CORP_ID,DECEASED,SOLICITOR_INACTIVE,ConstituentPaysTax,DeclarationMade,ConfirmationSent,ConfirmationReturned,TaxNotes,NO_EMAIL,DeclarationEnds,DeclarationStarts,TAX_PAYER_STATUS,DeclarationIndicator,ACADEMY_DATE_LAST_CHANGED,ACADEMY_LAST_CHANGED_BY,INTEGRATION_ID,INTEGRATION_DATE_LAST_CHANGED,AP7VENDORSID,INTEGRATION_HASH,DECLARATIONSOURCE,UserID,Action,ChangeDate)
		                        SELECT ADDED_BY,BIRTHPLACE,BIRTH_DATE,BIRTH_DATE_ENCRYPTED,BIRTH_DATE_SEARCH,CONSTITUENT_ID,DATE_ADDED,DATE_LAST_CHANGED,DECEASED_DATE,EMPLOYEES,ETHNICITY,FIRST_NAME,FISCAL_YEAR_STARTS,IS_HONORMEMORIAL,ID,IMPORT_ID,INCOME,INCOME_LEVEL,INDUSTRY,KEY_INDICATOR,KEY_POSITION,LAST_CHANGED_BY,LAST_NAME,MAIDEN_NAME,MARITAL_STATUS,MATCHING_FACTOR,MATCHING_GIFT_FLAG,MAX_MATCH_ANNUAL,MAX_MATCH_PER_GIFT,MAX_MATCH_TOTAL,MIDDLE_NAME,MIN_MATCH_ANNUAL,MIN_MATCH_PER_GIFT,MIN_MATCH_TOTAL,NICKNAME,ORG_ID,ORG_NAME,PARENT_CORP,PRIMARY_ADDRESSEE_ID,PRIMARY_SALUTATION_ID,RECEIPT_TYPE,RELIGION,RO_LINK_ID,SEX,SOCIAL_SECURITY_NO,SOLICITOR_FLAG,SPOUSE_ID,SUBSIDIARIES,SUFFIX_1,SUFFIX_2,TARGET,TITLE_1,TITLE_2,ACADEMY_ID,IS_CONSTITUENT,FULL_NAME,SYNCHRONIZE_FULLNAME,INACTIVE,NO_VALID_ADDRESSES,ANONYMOUS,PRIMARY_SALUTATION,PRIMARY_ADDRESSEE,PRIMARY_ADDRESSEE_EDIT,PRIMARY_SALUTATION_EDIT,AnnotationAutoDisplay,PARENT_CORP_ID,DECEASED,SOLICITOR_INACTIVE,ConstituentPaysTax,DeclarationMade,ConfirmationSent,ConfirmationReturned,TaxNotes,NO_EMAIL,DeclarationEnds,DeclarationStarts,TAX_PAYER_STATUS,DeclarationIndicator,ACADEMY_DATE_LAST_CHANGED,ACADEMY_LAST_CHANGED_BY,INTEGRATION_ID,INTEGRATION_DATE_LAST_CHANGED,AP7VENDORSID,INTEGRATION_HASH,DECLARATIONSOURCE,(select user_id from lockconnections where lockconnectionsid = (select max(lockconnectionsid) from lockconnections where spid = @@SPID)),2,GETDATE()
		                        FROM DELETED WHERE Integration_ID > 0

		                        END
	                        end');
	                        end

	                        if not exists(select 1 from sys.check_constraints where name = 'CK_RECORDS_BIRTH_DATE_SEARCH' AND parent_object_id = Object_ID(N'dbo.RECORDS'))
		                        execute(N'ALTER TABLE [dbo].[RECORDS] WITH NOCHECK ADD CONSTRAINT CK_RECORDS_BIRTH_DATE_SEARCH 
	                        CHECK (len(BIRTH_DATE_SEARCH) < 8 or BIRTH_DATE_SEARCH like ''%00'' or BIRTH_DATE_SEARCH like ''0000%'');');

	                        if not exists(select 1 from sys.check_constraints where name = 'CK_RECORDS_BIRTH_DATE_XOR' AND parent_object_id = Object_ID(N'dbo.RECORDS'))
		                        execute(N'ALTER TABLE [dbo].[RECORDS] WITH NOCHECK ADD CONSTRAINT CK_RECORDS_BIRTH_DATE_XOR 
	                        CHECK ((BIRTH_DATE_SEARCH is null and BIRTH_DATE_ENCRYPTED is null) or (BIRTH_DATE_SEARCH is not null and BIRTH_DATE_ENCRYPTED is not null));');

	                        if not exists(select 1 from sys.triggers where name = 'TR_RECORDS_BIRTH_DATE' AND parent_id = Object_ID(N'dbo.RECORDS'))
	                        begin
		                        execute(N'CREATE trigger [dbo].[TR_RECORDS_BIRTH_DATE] on [dbo].[RECORDS] FOR UPDATE AS
		                        begin
			                        set nocount on

			                        if UPDATE(BIRTH_DATE) and not UPDATE(BIRTH_DATE_SEARCH) and not UPDATE(BIRTH_DATE_ENCRYPTED)
				                        UPDATE dbo.RECORDS SET 
					                        BIRTH_DATE_SEARCH = null,
					                        BIRTH_DATE_ENCRYPTED = null
				                        FROM RECORDS t1
				                        Inner join inserted t2
				                        on t1.ID = t2.ID;	
		                        end');
	                        
		                        ALTER TABLE [dbo].[RECORDS] ENABLE TRIGGER [TR_RECORDS_BIRTH_DATE];
	                        end
                        end", False)
            ' The final script is matched through the constant rather than a literal. Whenever the
            ' stored revision is below the constant, RunRevisions restarts at 1, so this purge of
            ' deleted or processed rows runs on every such pass before encryption. FailOnError
            ' False lets the loop finish even if it fails.
            Case HIGHEST_REVISION_NUMBER
               Return New Revision(revisionId, "DELETE FROM dbo.LuminateTransaction WHERE (IsDeleted <> 0 Or ProcessedDate Is Not NULL)", False)
            ' Listed after the constant's Case, so 155 never reaches it. RunRevisions never asks
            ' for IDs this high while HIGHEST_REVISION_NUMBER is 155.
            Case Is >= 156
               ' Unknown Revision
               Return Nothing
            ' Catches every unlisted ID below the constant, such as 111 to 129, 131 to 134 and 151
            ' to 154, and also 0 and negative values. RunRevisions skips each of them.
            Case Else
               ' No more revisions
               Return Nothing
         End Select
      End Function
   End Class
End Namespace
