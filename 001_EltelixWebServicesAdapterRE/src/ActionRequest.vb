' Serves constituent action records to web service callers through a COM action API and direct
' SQL. The two read paths build SQL with a QueryObjects builder and cache the text per context and
' variant. They put a notes column in front of the builder's columns and map each row into an
' Action DTO by column position. The two write paths load or create a CAction, check add, edit and
' department rights, change fields, solicitors or notepads, then save. Outcomes are reported
' through a ServiceCallResponse rather than thrown. REContext, _credentials, the SQL cache and
' helpers such as ConvertDatabaseValue, PopulateListFromSql and ReleaseComObject come from
' RequestBase.
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.BBREAPI
Imports Eltelix.PIA.RE7.REQUEX
Imports Eltelix.PIA.RE7.RELibB
Imports Eltelix.WebServices.Adapter.Common
Imports Eltelix.WebServices.DTO
Imports Eltelix.WebServices.DTO.RE

Friend NotInheritable Class ActionRequest : Inherits RequestBase

#Region "Private Constants"

   ''' <summary>
   ''' Code-table text used as the notepad type for notes created by SetConstituentAction;
   ''' GetMobileNotepadType adds it to the action notepad code table when it is missing.
   ''' </summary>
   Private Const MobileNotepadType As String = "RE - Added via mobile app"
   ''' <summary>
   ''' Object name passed to NoRightsException when a rights check fails.
   ''' </summary>
   Private Const ObjectName As String = "Action"

   ' query to get 'Notes'
    Private Const LastNoteSubselect As String = "(select ActualNotes from dbo.ActionNotepad where NotesID = (select top 1 NotesID from dbo.ActionNotepad where (ParentId = ACTIONS.ID) order by cast(NotepadDate as int) desc))"

#End Region 'Private Constants

#Region "Public Constructors"

   ''' <summary>
   ''' Credentials go to RequestBase, which exposes them as _credentials;
   ''' GetNearbyConstituentActions uses that field to build a UserRequest.
   ''' </summary>
   Public Sub New(credentials As ContextCredentials)
      MyBase.New(credentials)
   End Sub

#End Region 'Public Constructors

#Region "Public Methods"

   ''' <summary>
   ''' Returns actions for the current user's favorites, for one constituent, or for all
   ''' constituents when constituentId is 0 and favoritesOnly is False. In every case departmental
   ''' fundraising actions are excluded and rows are sorted by constituent id.
   ''' </summary>
   Public Function GetConstituentActions(constituentId As Integer, favoritesOnly As Boolean, limit As Integer) As List(Of [Action])

      ' Zero is accepted and means no constituent filter; only negative ids are rejected.
      If (constituentId < 0) Then
         Throw New ArgumentException("Invalid ConstituentID argument: " & Convert.ToString(constituentId))
      End If

      If (limit < 0) Then
         Throw New ArgumentException("Invalid Limit argument: " & limit.ToString())
      End If

      ' Normalises the row cap, for example limit 0 becomes MaxNumberOfRecords, and a limit of
      ' MaxNumberOfRecords + 1 is also cut back to MaxNumberOfRecords.
      If (limit = 0) Or (limit > MaxNumberOfRecords) Then
         limit = MaxNumberOfRecords
      End If

      Dim result = New List(Of [Action])

      ' Without a context no query runs and the empty list is returned.
      If REContext IsNot Nothing Then

         ' The context's own cache key is the prefix, so SQL cached for one context is never
         ' reused by another; the suffix picks one of three variants.
         Dim cacheKey As String = REContext.GetCacheKey() & "GetConstituentActions" & ";"

         ' favoritesOnly takes priority, for example favoritesOnly True with constituentId 42
         ' ignores 42 and binds no @CONSTITUENTID parameter.
         Dim filterforSingleConstituent = Not favoritesOnly AndAlso constituentId > 0

         If (favoritesOnly) Then
            cacheKey = cacheKey & "FavoritesOnly"
         ElseIf filterforSingleConstituent Then
            cacheKey = cacheKey & "ByConstituentId"
         End If

         ' SQL is generated only on a cache miss; later calls with the same key reuse the stored
         ' text and only rebind parameters.
         Dim sqlStatement = GetCachedSqlStatement(cacheKey)

         If String.IsNullOrEmpty(sqlStatement) Then

            Using queryAPI As New QueryObjects(REContext, bbQueryTypes.bbQTypeAction)

               With queryAPI

                  ' The order of these fields fixes the reader indexes in the mapping below,
                  ' shifted by one because the notes subselect becomes column 0; reordering here
                  ' means updating those indexes.
                  Dim SelectFields = queryAPI.SqlStmt.SelectFields

                  SelectFields.add(EACTIONFields.eaActionsConstituentId, "", "")
                  SelectFields.add(EACTIONFields.eaActionsId, "", "")
                  SelectFields.add(EACTIONFields.eaActionsActionCategoryDescription, "", "")
                  SelectFields.add(EACTIONFields.eaActionsCompleted, "", "")
                  SelectFields.add(EACTIONFields.eaActionsActionDate, "", "")
                  SelectFields.add(EACTIONFields.eaActionsActionTypeDescription, "", "")
                  SelectFields.add(EACTIONFields.eaActionsSolicitorNames, "", "")
                  SelectFields.add(EACTIONFields.eaActionsActionDescription, "", "")

                  ' The select collection is released only after all fields are added, since it is
                  ' a COM object obtained from the query.
                  ReleaseComObject(SelectFields)

                  Dim FilterFields = queryAPI.SqlStmt.FilterFields

                  ' Excludes actions that are not attached to any constituent.
                  FilterFields.add(EACTIONFields.eaActionsConstituentId, bbSQLOperators.bbSQLOpIsNotNull)

                  ' Always filter for non-departmental fundraising
                  FilterFields.add(EACTIONFields.eaActionsDeptFundraisingFlag, bbSQLOperators.bbSQLOpEqual, , , , 0)

                  If (favoritesOnly) Then
                     ' Select my actions marked as favorites
                     FilterFields.add(EACTIONFields.eaActionsFavorite, bbSQLOperators.bbSQLOpEqual, , , , Eltelix.PIA.RE7.BBInterfaces.bbTF.bbTrue)

                  ElseIf filterforSingleConstituent Then
                     ' Select actions related to the speficied constituent
                     FilterFields.add(EACTIONFields.eaActionsConstituentId, bbSQLOperators.bbSQLOpEqual, , , , QueryObjects.QueryNumberPlaceHolder1)

                  End If

                  ReleaseComObject(FilterFields)

                  ' Sorts by constituent id ascending so a constituent's actions come back
                  ' together.
                  With .SqlStmt.SortFields
                     .add(EACTIONFields.eaActionsConstituentId, eSortOrder.eSortOrderAsc, 0)
                  End With

                  sqlStatement = queryAPI.GetSql()

               End With

               ' Prepends the latest-note subselect as the first output column. The subselect
               ' picks the ActionNotepad row with the highest NotepadDate, cast to int, for
               ' ACTIONS.ID. String.Replace changes every "SELECT " occurrence in the generated
               ' text.
               sqlStatement = sqlStatement.Replace("SELECT ", "SELECT " & LastNoteSubselect & ",")
               ' Turns the numeric placeholder into the named parameter @CONSTITUENTID, so the
               ' cached text stays valid for any constituent id bound later.
               sqlStatement = QueryObjects.ReplaceIntegerPlaceHolder(sqlStatement, "@CONSTITUENTID")

               ' Stored after all rewriting, so a cache hit yields SQL ready to execute.
               CacheSqlStatement(cacheKey, sqlStatement)

            End Using
         End If

         Using conn = REContext.GetDatabaseConnection()

            Using command = conn.CreateCommand()

               command.CommandType = CommandType.Text
               command.CommandText = sqlStatement

               ' Only the single-constituent variant contains @CONSTITUENTID, so the parameter is
               ' bound only in that case.
               If filterforSingleConstituent Then command.Parameters.AddWithValue("@CONSTITUENTID", constituentId)

               ' limit is passed along with a mapper that reads columns by position: 0 is the
               ' note, 1 to 7 follow the select order, and 8 holds the action description used as
               ' Name.
               PopulateListFromSql(conn, command, result, limit, Function(reader) New [Action] With {
                                      .Name = ConvertDatabaseValue(Of String)(reader.GetValue(8)),
                                      .ConstituentID = ConvertDatabaseValue(Of Integer?)(reader.GetValue(1)),
                                      .ActionID = ConvertDatabaseValue(Of Integer?)(reader.GetValue(2)),
                                      .Category = ConvertDatabaseValue(Of String)(reader.GetValue(3)),
                                      .Complete = ConvertDatabaseValue(Of Boolean)(reader.GetValue(4)),
                                      .Date = ConvertDatabaseValue(Of DateTime)(reader.GetValue(5)),
                                      .Type = ConvertDatabaseValue(Of String)(reader.GetValue(6)),
                                      .Solicitors = ConvertDatabaseValue(Of String)(reader.GetValue(7)),
                                      .Note = ConvertDatabaseValue(Of String)(reader.GetValue(0))
                               })
            End Using
         End Using
      End If

      Return result

   End Function

   ''' <summary>
   ''' Finds the constituent linked to the current user and returns that record's actions with notes
   ''' included. The Friend overload below does the querying.
   ''' </summary>
   Public Function GetNearbyConstituentActions(futureActions As Boolean, limit As Integer) As List(Of [Action])

      Dim constituentId As Integer

      Using defaultUser = New UserRequest(_credentials)

         ' constituentId starts at 0 and keeps that value unless this call sets it through its
         ' second argument.
         defaultUser.GetAdditionalUserInformation(String.Empty, constituentId)

      End Using

      ' For example, a linked id of 315 queries that record's actions, while 0 returns an empty
      ' list without touching the database.
      Return If(constituentId > 0, GetNearbyConstituentActions(constituentId, futureActions, True, limit), New List(Of [Action])())

   End Function

   ''' <summary>
   ''' Creates an action when ActionID is 0 and otherwise updates the existing one. Any exception
   ''' raised in the Try block becomes ReturnCode 0 with the exception message, and success sets
   ''' ReturnCode 1.
   ''' </summary>
   Public Function SetConstituentAction(action As [Action]) As ServiceCallResponse

      Dim result = New ServiceCallResponse()

      Dim apiAction As CAction = Nothing

      Try
         ' ActionID and ConstituentID are nullable here; a comparison with a null value yields
         ' Nothing, which If treats as False.
         If (action.ActionID < 0) Then
            Throw New ArgumentException("Invalid ActionID argument: " & Convert.ToString(action.ActionID))
         End If

         If (action.ConstituentID < 0) Then
            Throw New ArgumentException("Invalid ConstituentID argument: " & Convert.ToString(action.ConstituentID))
         End If

         ' New actions must bring a category and a date; updates skip these checks.
         If (action.ActionID = 0) Then

            If (String.IsNullOrEmpty(action.Category)) Then
               Throw New ArgumentException("Invalid/Missing Category argument.")
            End If

            ' Compares Date with its type's default value, which counts as missing.
            If (action.Date = Nothing) Then
               Throw New ArgumentException("Invalid/Missing Date argument.")
            End If
         End If

         ' Without a context nothing is changed and the response keeps its default values.
         If REContext IsNot Nothing Then

            ' Creating needs the add right and updating needs the edit right, checked before any
            ' COM object is created.
            If (action.ActionID = 0) Then
               If Not (REContext.Security.CanAddConstituentActions) Then
                  Throw New NoRightsException(RightsType.Add, ObjectName)
               End If
            Else
               If Not (REContext.Security.CanEditConstituentActions) Then
                  Throw New NoRightsException(RightsType.Update, ObjectName)
               End If
            End If

            Dim actionSolicitors = New List(Of Integer)()

            Dim actionNotepads As IBBNotepadsAPI

            ' Solicitors is read here as comma-separated solicitor ids, for example "12, 40"
            ' becomes 12 and 40. "12,x" or "12,," fails the whole call.
            If Not String.IsNullOrEmpty(action.Solicitors) Then

               Dim previous As Integer
               For Each solicitorText In action.Solicitors.Split(","c)
                  If Not Integer.TryParse(solicitorText.Trim(), previous) Then
                     Throw New ArgumentException("Invalid Solicitor Argument: " & action.Solicitors)
                  Else
                     actionSolicitors.Add(previous)
                  End If
               Next

            End If

            apiAction = New CAction()
            ' The API object is initialised with every bypass flag except security, so its own
            ' security checks still apply.
            apiAction.Init(GetBypassContext(BYPASS_FLAG.BYPASS_ALL - BYPASS_FLAG.BYPASS_SECURITY))

            ' A new action gets the constituent id and, when the current user is linked to a
            ' solicitor record, that solicitor is added automatically.
            If action.ActionID = 0 Then
               apiAction.Fields(EACTIONFields.eaActionConstituentId) = action.ConstituentID
               Dim userSolicitorId = GetUserSolicitorId()
               If userSolicitorId > 0 Then
                  ' Assign this solicitor to the action automatically
                  actionSolicitors.Add(userSolicitorId)
               End If
            Else
               ' An existing action is loaded first. If it carries a fundraising department, the
               ' user also needs the right for that department.
               apiAction.Load(action.ActionID.Value, False)
               Dim departmentalFundraising = Convert.ToString(apiAction.Fields(EACTIONFields.eaActionFundraisingDepartment))
               If Not String.IsNullOrEmpty(departmentalFundraising) Then
                  If Not REContext.Security(departmentalFundraising) Then
                     Throw New NoRightsException(RightsType.Update, ObjectName)
                  End If
               End If
            End If
            ' Category, type and date are written on both the create and update paths.
            apiAction.Fields(EACTIONFields.eaActionCategoryCode) = action.Category
            apiAction.Fields(EACTIONFields.eaActionTypeCode) = action.Type
            apiAction.Fields(EACTIONFields.eaActionDate) = action.Date

            ' If an already completed action is resent as complete, its original completed-on date
            ' is kept. Sending it as not complete clears both the flag and the date.
            If action.Complete Then   ' an action can only be set to complete, i.e. done
               If Not ConvertDatabaseValue(Of Boolean)(apiAction.Fields(EACTIONFields.eaActionCompleted)) Then
                  apiAction.Fields(EACTIONFields.eaActionCompleted) = Eltelix.PIA.RE7.BBInterfaces.bbTF.bbTrue
                  apiAction.Fields(EACTIONFields.eaActionCompletedOnDate) = Now.Date
               End If
            Else
               apiAction.Fields(EACTIONFields.eaActionCompleted) = Eltelix.PIA.RE7.BBInterfaces.bbTF.bbFalse
               apiAction.Fields(EACTIONFields.eaActionCompletedOnDate) = String.Empty
            End If

            ' An empty solicitor list leaves the action's existing solicitors untouched; a
            ' non-empty one replaces them all.
            If actionSolicitors.Count > 0 Then

               apiAction.Solicitors.RemoveAll()

               For Each solicitorId As Integer In actionSolicitors

                  Dim actionSolicitor As CActionSolicitor = apiAction.Solicitors.Add
                  actionSolicitor.Fields(EActionSolicitorFields.eaSolicitorSolicitorId) = solicitorId
               Next

            End If

            ' Notepads are reached through the IBBAction2 interface of the same COM object.
            actionNotepads = CType(apiAction, IBBAction2).Notepads

            ' An empty note removes a single notepad, or blanks the text of the last one when
            ' several exist, so notes can be cleared by sending nothing.
            If (String.IsNullOrEmpty(action.Note)) Then

               If (actionNotepads.Count() = 1) Then  ' there can only be one notepad record for actions
                  actionNotepads.Remove(actionNotepads.Item(1))

               ElseIf (actionNotepads.Count() >= 1) Then  ' if count is more than one, use the last element
                  Dim actionNotepad As IBBNotepad = actionNotepads.Item(actionNotepads.Count())
                  actionNotepad.Fields(ENotepadFields.eNotepadShortText) = String.Empty
                  actionNotepad.Fields(ENotepadFields.eNotepadLongText) = String.Empty

                  ReleaseComObject(actionNotepad)
               End If

            Else
               Dim actionNotepad As IBBNotepad

               ' With no notepad yet, one is created dated like the action and typed with the
               ' mobile notepad code; otherwise the last notepad is overwritten. Short and long
               ' text both receive the note.
               If (actionNotepads.Count() = 0) Then
                  actionNotepad = actionNotepads.Add()
                  actionNotepad.Fields(ENotepadFields.eNotepadPostDate) = apiAction.Fields(EACTIONFields.eaActionDate)
                  actionNotepad.Fields(ENotepadFields.eNotepadTableCode) = GetMobileNotepadType()
               Else
                  actionNotepad = actionNotepads.Item(actionNotepads.Count())
               End If

               actionNotepad.Fields(ENotepadFields.eNotepadShortText) = action.Note
               actionNotepad.Fields(ENotepadFields.eNotepadLongText) = action.Note
            End If

            ' The notepad collection is released before Save; the action itself stays live until
            ' the Finally block.
            ReleaseComObject(actionNotepads)

            apiAction.Save()

            result.ReturnCode = 1
            result.Message = String.Empty

         End If

      Catch ex As Exception

         ' Failures from validation, rights checks, parsing or the API all end here.
         result.Message = ex.Message
         result.ReturnCode = 0

      Finally

         ' Runs after success and failure alike, so the action is closed down and released exactly
         ' once per call.
         If apiAction IsNot Nothing Then

            apiAction.CloseDown()
            ReleaseComObject(apiAction)
            apiAction = Nothing
         End If

      End Try

      Return result

   End Function

   ''' <summary>
   ''' Removes a solicitor from an existing action after checking the edit right and any department
   ''' right, then saves. The result follows the same ReturnCode and Message convention as
   ''' SetConstituentAction.
   ''' </summary>
   Public Function RemoveActionSolicitor(solicitorId As Integer, actionId As Integer) As ServiceCallResponse

      Dim result = New ServiceCallResponse()

      Dim apiAction As CAction = Nothing

      Try
         If REContext IsNot Nothing Then

            ' Removing a solicitor updates the action.
            If Not (REContext.Security.CanEditConstituentActions) Then
               Throw New NoRightsException(RightsType.Update, ObjectName)
            End If

            apiAction = New CAction()
            apiAction.Init(GetBypassContext(BYPASS_FLAG.BYPASS_ALL - BYPASS_FLAG.BYPASS_SECURITY))
            apiAction.Load(actionId, False)
            Dim departmentalFundraising = Convert.ToString(apiAction.Fields(EACTIONFields.eaActionFundraisingDepartment))
            If Not String.IsNullOrEmpty(departmentalFundraising) AndAlso Not REContext.Security(departmentalFundraising) Then
               Throw New NoRightsException(RightsType.Update, ObjectName)
            End If

            Dim removed As Boolean = False
            ' Walks the 1-based collection backwards so removals do not shift unvisited items; for
            ' example, with 3 entries, removing index 2 leaves index 1 still to check. Every
            ' matching entry is removed.
            For index As Integer = apiAction.Solicitors.Count To 1 Step -1
               Dim actionSolicitor As CActionSolicitor = apiAction.Solicitors.Item(index)
               If ConvertDatabaseValue(Of Integer)(actionSolicitor.Fields(EActionSolicitorFields.eaSolicitorSolicitorId)) = solicitorId Then
                  apiAction.Solicitors.Remove(index)
                  removed = True
               End If
            Next
            ' When no entry matched, the call fails before Save, so the action is not changed.
            If Not removed Then
               Throw New ArgumentException("Invalid Solicitor Argument: " & Convert.ToString(solicitorId))
            End If

            apiAction.Save()

            result.ReturnCode = 1
            result.Message = String.Empty

         End If

      Catch ex As Exception

         result.Message = ex.Message
         result.ReturnCode = 0

      Finally

         If apiAction IsNot Nothing Then

            apiAction.CloseDown()
            ReleaseComObject(apiAction)
            apiAction = Nothing
         End If

      End Try

      Return result

   End Function

   ''' <summary>
   ''' Returns actions for one record in one of two windows, from now up to seven days ahead or
   ''' overdue and not completed, newest first. Every returned Action is flagged as MyAction.
   ''' </summary>
   Friend Function GetNearbyConstituentActions(recordId As Integer, futureActions As Boolean, includeNotes As Boolean, limit As Integer) As List(Of [Action])

      If (limit < 0) Then
         Throw New ArgumentException("Invalid Limit argument: " & limit.ToString())
      End If

      If (limit = 0) Or (limit > MaxNumberOfRecords) Then
         limit = MaxNumberOfRecords
      End If

      Dim result = New List(Of [Action])

      If REContext IsNot Nothing Then

         ' Four cache variants exist: with or without notes, times future or due and past due.
         Dim cacheKey As String = REContext.GetCacheKey() & "GetNearbyConstituentActions" & ";"

         If includeNotes Then
            cacheKey = cacheKey & "IncludeNotes" & ";"
         End If

         If (futureActions) Then
            cacheKey = cacheKey & "FutureActions"
         Else
            cacheKey = cacheKey & "DueAndPastDueActions"
         End If

         Dim sqlStatement As String = GetCachedSqlStatement(cacheKey)

         If String.IsNullOrEmpty(sqlStatement) Then

            Using queryAPI As New QueryObjects(REContext, bbQueryTypes.bbQTypeAction)

               With queryAPI

                  ' Column 0 is the note or a blank, so this field order maps to reader indexes 1
                  ' to 8 in the mapping below; here the description is index 2, unlike in
                  ' GetConstituentActions.
                  Dim SelectFields = queryAPI.SqlStmt.SelectFields

                  SelectFields.add(EACTIONFields.eaActionsConstituentId, "", "")
                  SelectFields.add(EACTIONFields.eaActionsActionDescription, "", "")
                  SelectFields.add(EACTIONFields.eaActionsId, "", "")
                  SelectFields.add(EACTIONFields.eaActionsActionCategoryDescription, "", "")
                  SelectFields.add(EACTIONFields.eaActionsCompleted, "", "")
                  SelectFields.add(EACTIONFields.eaActionsActionDate, "", "")
                  SelectFields.add(EACTIONFields.eaActionsActionTypeDescription, "", "")
                  SelectFields.add(EACTIONFields.eaActionsSolicitorNames, "", "")

                  ReleaseComObject(SelectFields)

                  Dim FilterFields = queryAPI.SqlStmt.FilterFields
                  FilterFields.add(EACTIONFields.eaActionsConstituentId, bbSQLOperators.bbSQLOpIsNotNull)
                  FilterFields.add(EACTIONFields.eaActionsDeptFundraisingFlag, bbSQLOperators.bbSQLOpEqual, , , , 0)
                  ' The record filter is always applied, so @CONSTITUENTID is bound on every call.
                  FilterFields.add(EACTIONFields.eaActionsRecordId, bbSQLOperators.bbSQLOpEqual, , , , QueryObjects.QueryNumberPlaceHolder1)

                  If futureActions Then
                     ' this returns actions from now through the next seven days
                     FilterFields.add(EACTIONFields.eaActionsActionDate, bbSQLOperators.bbSQLOpGreaterEqual, , True, False, QueryObjects.QueryStringPlaceHolder1)
                     FilterFields.add(EACTIONFields.eaActionsActionDate, bbSQLOperators.bbSQLOpSmaller, , False, True, QueryObjects.QueryStringPlaceHolder2)
                  Else
                     ' this returns overdue actions from before today
                     FilterFields.add(EACTIONFields.eaActionsActionDate, bbSQLOperators.bbSQLOpSmaller, , , , QueryObjects.QueryStringPlaceHolder1)
                     FilterFields.add(EACTIONFields.eaActionsCompleted, bbSQLOperators.bbSQLOpEqual, , , , Eltelix.PIA.RE7.BBInterfaces.bbTF.bbFalse)

                  End If

                  ReleaseComObject(FilterFields)

                  With .SqlStmt.SortFields
                     ' Newest action date first.
                     .add(EACTIONFields.eaActionsActionDate, eSortOrder.eSortOrderDesc, 0)
                  End With

                  sqlStatement = queryAPI.GetSql()

               End With

               ' Without notes an empty string literal takes column 0, so the reader indexes stay
               ' the same for both variants.
               If includeNotes Then
                  sqlStatement = sqlStatement.Replace("SELECT ", "SELECT " & LastNoteSubselect & ",")
               Else
                  sqlStatement = sqlStatement.Replace("SELECT ", "SELECT '',")
               End If

               sqlStatement = QueryObjects.ReplaceIntegerPlaceHolder(sqlStatement, "@CONSTITUENTID")
               ' Turns the date placeholders into @NOW and @WEEKAHEAD, bound when the command is
               ' built.
               sqlStatement = QueryObjects.ReplaceStringPlaceHolders(sqlStatement, "@NOW", "@WEEKAHEAD", False)

               CacheSqlStatement(cacheKey, sqlStatement)

            End Using
         End If

         Using conn = REContext.GetDatabaseConnection()

            Using command = conn.CreateCommand()

               command.CommandType = CommandType.Text
               command.CommandText = sqlStatement
               command.Parameters.AddWithValue("@CONSTITUENTID", recordId)
               ' One captured instant feeds both bounds, for example a call at 10:00 on a Monday
               ' gives a window ending at 10:00 the next Monday.
               Dim queryTime As DateTime = DateTime.Now
               command.Parameters.AddWithValue("@NOW", queryTime)
               command.Parameters.AddWithValue("@WEEKAHEAD", queryTime.AddDays(7))

               PopulateListFromSql(conn, command, result, limit, Function(reader) New [Action] With {
                                      .ConstituentID = ConvertDatabaseValue(Of Integer?)(reader.GetValue(1)),
                                      .Name = ConvertDatabaseValue(Of String)(reader.GetValue(2)),
                                      .ActionID = ConvertDatabaseValue(Of Integer?)(reader.GetValue(3)),
                                      .Category = ConvertDatabaseValue(Of String)(reader.GetValue(4)),
                                      .Complete = ConvertDatabaseValue(Of Boolean)(reader.GetValue(5)),
                                      .Date = ConvertDatabaseValue(Of DateTime)(reader.GetValue(6)),
                                      .Type = ConvertDatabaseValue(Of String)(reader.GetValue(7)),
                                      .Solicitors = ConvertDatabaseValue(Of String)(reader.GetValue(8)),
                                      .MyAction = True,
                                      .Note = ConvertDatabaseValue(Of String)(reader.GetValue(0))
                               })
            End Using
         End Using
      End If

      Return result

   End Function

#End Region 'Public Methods

#Region "Private Methods"

   ''' <summary>
   ''' Returns the RECORDS id of the constituent linked to the current user when that record's
   ''' solicitor flag is -1. The result stays 0 unless the query yields a value.
   ''' </summary>
   Private Function GetUserSolicitorId() As Integer

      Dim result As Integer

      If REContext IsNot Nothing Then

         Using conn = REContext.GetDatabaseConnection()

            Using command = conn.CreateCommand()

               command.CommandType = CommandType.Text
               command.CommandText = "select RECORDS.ID from dbo.USERS inner join dbo.RECORDS on RECORDS.ID = USERS.CONSTITUENTID where USERS.USER_ID = @USERID and RECORDS.SOLICITOR_FLAG = -1"
               command.Parameters.AddWithValue("@USERID", REContext.UserId)

               Dim solicitorId = ConvertDatabaseValue(Of Integer?)(command.ExecuteScalar())

               If solicitorId.HasValue Then
                  result = solicitorId.Value
               End If

            End Using
         End Using
      End If

      Return result

   End Function

   ''' <summary>
   ''' Makes sure the mobile notepad type exists in the action notepad code table, treating an entry
   ''' id of 0 as absent. If absent, it adds the entry as user-defined, then returns the type text.
   ''' </summary>
   Private Function GetMobileNotepadType() As String

      If CodeTablesServer.GetTableEntryID(MobileNotepadType, ECodeTableNumbers.etaActionNotepadTable, False) = 0 Then

         Dim tableStore As CTableEntry = New CTableEntry()

         Try
            ' The new table entry is initialised with every bypass flag except the database
            ' context reset.
            CType(tableStore, IBBTopObject).Init(GetBypassContext(BYPASS_FLAG.BYPASS_ALL - BYPASS_FLAG.BYPASS_DB_CONTEXT_RESET))
            tableStore.Fields(ETableEntryFields.eTableEntryCategory) = ECodeTableNumbers.etaActionNotepadTable
            tableStore.Fields(ETableEntryFields.eTableEntryTableEntry) = MobileNotepadType
            tableStore.Fields(ETableEntryFields.eTableEntryUserDefined) = Eltelix.PIA.RE7.BBInterfaces.bbTF.bbTrue
            tableStore.Save()
         Finally
            ' Runs even if Save throws, and the exception then reaches the Catch in
            ' SetConstituentAction.
            tableStore.CloseDown()
            ReleaseComObject(tableStore)
            tableStore = Nothing
         End Try

      End If

      Return MobileNotepadType

   End Function

#End Region 'Private Methods

End Class
