' Reads and writes constituent actions for the mobile adapter, turning RE query objects and COM
' business objects into Action DTOs and back. Each read builds its SQL once per variant with
' QueryObjects, prepends a latest-note subselect, swaps placeholders for named parameters and
' caches the text under a key made from the context cache key plus the variant. It then runs that
' text on a fresh connection and maps rows through PopulateListFromSql. The save path validates
' input, checks rights, creates or loads a CAction, rewrites its fields, solicitors and notepad,
' and saves it. It reports success or the exception message in a ServiceCallResponse, and it
' releases COM objects in a Finally block. Before a mobile notepad is added, its notepad type is
' created in the code table if it is missing.
Imports Eltelix.Mobile.Adapter.Common
Imports Eltelix.Mobile.Common
Imports Eltelix.Mobile.DTO
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.BBREAPI
Imports Eltelix.PIA.RE7.REQUEX
Imports System.Data.SqlClient


Friend NotInheritable Class ActionRequest
    Inherits RequestBase
    
    ''' <summary>
    ''' Notepad type description given to notepads created from the app; GetMobileNotepadType adds
    ''' it to the code table on first use.
    ''' </summary>
    Private Const MobileNotepadType As String = "RE - Added via mobile app"
    
    ''' <summary>
    ''' Object name passed to every NoRightsException raised here.
    ''' </summary>
    Private Const ObjectName As String = "Action"
    
    ''' <summary>
    ''' Correlated on ACTIONS.ID, so it only works inside generated SQL that names the actions table
    ''' ACTIONS. Top 1 ordered by NotepadDate cast to int returns one note at most, the
    ''' highest-dated one, and NULL when the action has no notepad.
    ''' </summary>
    Private Const LastNoteSubselect As String = "(select ActualNotes from dbo.ActionNotepad where NotesID = (select top 1 NotesID from dbo.ActionNotepad where (ParentId = ACTIONS.ID) order by cast(NotepadDate as int) desc))"
    
    Public Sub New(ByVal credentials As UserCredentials)
        MyBase.New(credentials)
    End Sub
    
    ''' <summary>
    ''' A constituentId of 0 returns actions for every constituent, and favoritesOnly overrides any
    ''' id. A limit of 0, or one above MaxNumberOfRecords, is clamped to that maximum; negative
    ''' values throw before any database work.
    ''' </summary>
    Public Function GetConstituentActions(ByVal constituentId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As List(Of Action)
        If (constituentId < 0) Then
            Throw New ArgumentException(("Invalid ConstituentID argument: " _
                            & Convert.ToString(constituentId)))
        End If
        If (limit < 0) Then
            Throw New ArgumentException(("Invalid Limit argument: " _
                            & limit.ToString))
        ElseIf ((limit = 0) _
                    Or (limit > MyBase.MaxNumberOfRecords)) Then
            limit = MyBase.MaxNumberOfRecords
        End If
        Dim result As New List(Of Action)
        ' With no RE context, the method returns an empty list.
        If (Not (MyBase.REContext) Is Nothing) Then
            Dim cacheKey As String = (MyBase.REContext.GetCacheKey() & "GetConstituentActions;")
            ' Favorites take precedence: favoritesOnly True with constituentId 42 filters on
            ' favorites alone and never binds 42.
            Dim byConstituentId As Boolean = ((favoritesOnly = False) _
                        AndAlso (constituentId > 0))
            ' The key suffix (none, FavoritesOnly or ByConstituentId) must match the filters built
            ' below, or one variant's cached SQL would be reused for another.
            If favoritesOnly Then
                cacheKey = (cacheKey & "FavoritesOnly")
            ElseIf byConstituentId Then
                cacheKey = (cacheKey & "ByConstituentId")
            End If
            Dim sqlStatement As String = MyBase.GetCachedSqlStatement(cacheKey)
            If String.IsNullOrEmpty(sqlStatement) Then
                Using query As New QueryObjects(MyBase.REContext, bbQueryTypes.bbQTYPE_SELECT)
                    With query
                        ' Select Fields
                        Dim selectFields As CSelectFields = .SqlStmt.SelectFields
                        ' After the note subselect is prepended, these columns land at reader
                        ' indices 1–9: ConstituentID 1, ID 2, Category 3, Completed 4, Date 5,
                        ' Type 6, SolicitorList 7, ConstituentName 8, KeyIndicator 9. Any
                        ' reordering here must be mirrored in the reader lambda.
                        selectFields.add(ActionQueryFields.ConstituentID, "", "")
                        selectFields.add(ActionQueryFields.ID, "", "")
                        selectFields.add(ActionQueryFields.Category, "", "")
                        selectFields.add(ActionQueryFields.Completed, "", "")
                        selectFields.add(ActionQueryFields.[Date], "", "")
                        selectFields.add(ActionQueryFields.Type, "", "")
                        selectFields.add(ActionQueryFields.SolicitorList, "", "")
                        selectFields.add(ActionQueryFields.ConstituentName, "", "")
                        selectFields.add(ActionQueryFields.ConstituentKeyIndicator, "", "")
                        MyBase.ReleaseComObject(selectFields)
                        ' Filter Fields
                        Dim filterFields As CFilterFields = .SqlStmt.FilterFields
                        ' Added in every variant, ahead of the variant-specific condition.
                        filterFields.add(ActionQueryFields.ConstituentID, bbSQLOperators.bbSQLO_GREATER_THAN, ESQLCompare.ESQLCompare_AND, False, False)
                        If favoritesOnly Then
                            filterFields.add(ActionQueryFields.IsFavorite, bbSQLOperators.bbSQLO_EQUAL, ESQLCompare.ESQLCompare_AND, False, False, bbTF.bbTF_TRUE)
                        ElseIf byConstituentId Then
                            ' The placeholder is renamed to ConstituentIdSqlParameter before
                            ' caching and is bound only in this variant.
                            filterFields.add(ActionQueryFields.ConstituentID, bbSQLOperators.bbSQLO_EQUAL, ESQLCompare.ESQLCompare_AND, False, False, QueryObjects.QueryNumberPlaceHolder1)
                        End If
                        MyBase.ReleaseComObject(filterFields)
                        ' Sort Fields
                        .SqlStmt.SortFields.add(ActionQueryFields.ConstituentID, 1, 0)
                        sqlStatement = .GetSql()
                    End With
                End Using
                ' Puts the note subselect in as the first column, which shifts every query-object
                ' column up by one so that the note is reader index 0.
                sqlStatement = sqlStatement.Replace("SELECT ", ("SELECT " & (LastNoteSubselect & ",")))
                ' The placeholder is replaced before caching, so a cached statement only needs
                ' parameter binding on later calls.
                sqlStatement = QueryObjects.ReplaceIntegerPlaceHolder(sqlStatement, ConstituentIdSqlParameter)
                MyBase.CacheSqlStatement(cacheKey, sqlStatement)
            End If
            Using connection As SqlConnection = MyBase.REContext.GetDatabaseConnection()
                Using command As SqlCommand = connection.CreateCommand()
                    command.CommandType = System.Data.CommandType.Text
                    command.CommandText = sqlStatement
                    ' The other two variants contain no placeholder, so the parameter is added
                    ' only here.
                    If byConstituentId Then
                        command.Parameters.AddWithValue(ConstituentIdSqlParameter, constituentId)
                    End If
                    ' The limit is handed to PopulateListFromSql together with a per-row mapper;
                    ' rows are appended to result.
                    Me.PopulateListFromSql(Of Action)(connection,
                        command,
                        result,
                        limit,
                        Function(reader As SqlDataReader)
                            ' The key indicator decides which id field receives the constituent
                            ' id. For example, an organization row with id 17 gets OrganizationID
                            ' 17 and IndividualID Nothing, while ConstituentID is 17 either way.
                            Dim keyIndicator As bbKeyIndicator = GetKeyIndicator(Me.ConvertDatabaseValue(Of String)(reader.GetValue(9)))
                            Dim recordConstituentId As Integer? = Me.ConvertDatabaseValue(Of Integer?)(reader.GetValue(1))
                            Return New Action With { _
                                .Name = Me.ConvertDatabaseValue(Of String)(reader.GetValue(8)), _
                                .ConstituentID = recordConstituentId, _
                                .IndividualID = If((keyIndicator <> bbKeyIndicator.bbKI_INDIVIDUAL), Nothing, recordConstituentId), _
                                .OrganizationID = If((keyIndicator <> bbKeyIndicator.bbKI_ORGANIZATION), Nothing, recordConstituentId), _
                                .ActionID = Me.ConvertDatabaseValue(Of Integer?)(reader.GetValue(2)), _
                                .Category = Me.ConvertDatabaseValue(Of String)(reader.GetValue(3)), _
                                .Complete = Me.ConvertDatabaseValue(Of Boolean)(reader.GetValue(4)), _
                                .[Date] = Me.ConvertDatabaseValue(Of Date)(reader.GetValue(5)), _
                                .Type = Me.ConvertDatabaseValue(Of String)(reader.GetValue(6)), _
                                .Solicitors = Me.ConvertDatabaseValue(Of String)(reader.GetValue(7)), _
                                .Note = Me.ConvertDatabaseValue(Of String)(reader.GetValue(0)) _
                            }
                        End Function)
                End Using
            End Using
        End If
        Return result
    End Function
    
    ''' <summary>
    ''' Resolves the current user and delegates with notes included; when no positive user id comes
    ''' back, it returns an empty list without querying actions.
    ''' </summary>
    Public Function GetNearbyConstituentActions(ByVal futureActions As Boolean, ByVal limit As Integer) As List(Of Action)
        Dim currentUserId As Integer
        Using userRequest As New UserRequest(_credentials)
            ' currentUserId starts at 0, so any outcome that leaves it there is treated as no user
            ' below.
            userRequest.GetAdditionalUserInformation(String.Empty, currentUserId)
        End Using
        If (currentUserId > 0) Then
            Return Me.GetNearbyConstituentActions(currentUserId, futureActions, True, limit)
        End If
        Return New List(Of Action)
    End Function
    
    ''' <summary>
    ''' An ActionID of 0 creates an action and a positive one edits it. Every exception, including
    ''' rights failures, is turned into ReturnCode 0 with its message, and a save gives ReturnCode
    ''' 1. Without an RE context the response is returned as constructed.
    ''' </summary>
    Public Function SetConstituentAction(ByVal action As Action) As ServiceCallResponse
        Dim result As ServiceCallResponse = New ServiceCallResponse()
        
        Dim objAction As CAction = Nothing
        Try
            ' Validate arguments
            If (action.ActionID < 0) Then
                Throw New ArgumentException(("Invalid ActionID argument: " _
                                & Convert.ToString(action.ActionID)))
            End If
            If (action.ConstituentID < 0) Then
                Throw New ArgumentException(("Invalid ConstituentID argument: " _
                                & Convert.ToString(action.ConstituentID)))
            End If
            ' Only new actions must carry a Category and a Date.
            If (action.ActionID = 0) Then
                If String.IsNullOrEmpty(action.Category) Then
                    Throw New ArgumentException("Invalid/Missing Category argument.")
                ElseIf (action.Date = Nothing) Then
                    Throw New ArgumentException("Invalid/Missing Date argument.")
                End If
            End If
            ' Adding and editing are checked against separate rights; edits get a second, per-type
            ' check after loading.
            If (Not (MyBase.REContext) Is Nothing) Then
                ' Enforce Security
                If (action.ActionID = 0) Then
                    If Not MyBase.REContext.Security.CanAddConstituentActions Then
                        Throw New NoRightsException(RightsType.Add, ObjectName)
                    End If
                ElseIf Not MyBase.REContext.Security.CanEditConstituentActions Then
                    Throw New NoRightsException(RightsType.Edit, ObjectName)
                End If
                ' Parse Solicitors
                Dim solicitors As New List(Of Integer)
                ' Solicitors arrive as comma-separated ids, so "12, 34" becomes [12, 34]. Any
                ' entry that fails to parse aborts the whole save, including an empty one as in
                ' "12,".
                If Not String.IsNullOrEmpty(action.Solicitors) Then
                    Dim solicitorNames As String() = action.Solicitors.Split(","c)
                    Dim solicitorName As String
                    Dim solicitorId As Integer
                    For Each solicitorName In solicitorNames
                        If Not Integer.TryParse(solicitorName.Trim, solicitorId) Then
                            Throw New ArgumentException(("Invalid Solicitor Argument: " _
                                            & action.Solicitors))
                        End If
                        solicitors.Add(solicitorId)
                    Next
                End If
                ' Create or Load Action
                objAction = New CActionClass()
                ' Initialised with a bypass context that combines the held-item and history flags.
                objAction.Init(Me.GetBypassContext(BYPASS_FLAG.BYPASS_CANCHANGE_HELD_ITEM Or BYPASS_FLAG.BYPASS_HISTORY))
                ' A new action gets the constituent set, and the user's own solicitor record is
                ' appended when one exists, with no duplicate check against the parsed ids.
                If (action.ActionID = 0) Then
                    objAction.Fields(EACTIONFields.EACTIONFields_CONSTITUENTID) = action.ConstituentID
                    Dim solicitorId As Integer = GetUserSolicitorId()
                    If (solicitorId > 0) Then
                        solicitors.Add(solicitorId)
                    End If
                Else
                    ' The per-type right is checked against the stored type, before the incoming
                    ' Type overwrites it.
                    objAction.Load(action.ActionID.Value, False)
                    Dim type As String = Convert.ToString(objAction.Fields(EACTIONFields.EACTIONFields_ACTION))
                    If (Not String.IsNullOrEmpty(type) _
                                AndAlso Not MyBase.REContext.Security(type)) Then
                        Throw New NoRightsException(RightsType.Edit, ObjectName)
                    End If
                End If
                ' Action
                objAction.Fields(EACTIONFields.EACTIONFields_ACTION_CATEGORY) = action.Category
                objAction.Fields(EACTIONFields.EACTIONFields_ACTION) = action.Type
                objAction.Fields(EACTIONFields.EACTIONFields_DATE) = action.Date
                ' The completion date is stamped only on a change from incomplete to complete, so
                ' re-saving a completed action keeps its original date. Unchecking clears both the
                ' flag and the date.
                If action.Complete Then
                    If Not Me.ConvertDatabaseValue(Of Boolean)(objAction.Fields(EACTIONFields.EACTIONFields_ACTION_COMPLETED)) Then
                        objAction.Fields(EACTIONFields.EACTIONFields_ACTION_COMPLETED) = bbTF.bbTF_TRUE
                        objAction.Fields(EACTIONFields.EACTIONFields_COMPLETED_DATE) = Now.Date
                    End If
                Else
                    objAction.Fields(EACTIONFields.EACTIONFields_ACTION_COMPLETED) = bbTF.bbTF_FALSE
                    objAction.Fields(EACTIONFields.EACTIONFields_COMPLETED_DATE) = String.Empty
                End If
                ' Solicitors
                If (solicitors.Count > 0) Then
                    objAction.Solicitors.RemoveAll()
                    Dim solicitorId As Integer
                    For Each solicitorId In solicitors
                        ' Add returns the new child row, whose constituent id is set in the same
                        ' statement.
                        objAction.Solicitors.Add().Fields(EActionSolicitorFields.EActionSolicitorFields_CONSTITUENTID) = solicitorId
                    Next
                End If
                ' Notes
                Dim notepads As IBBNotepadsAPI = CType(objAction, IBBAction2).Notepads
                ' An empty note removes a lone notepad. With several, only the last one (1-based
                ' index Count) is blanked rather than removed.
                If String.IsNullOrEmpty(action.Note) Then
                    If (notepads.Count = 1) Then
                        notepads.Remove(notepads.Item(1))
                    ElseIf (notepads.Count >= 1) Then
                        Dim notepad As IBBNotepad = notepads.Item(notepads.Count)
                        notepad.Fields(ENotepadFields.ENotepadFields_NOTES) = String.Empty
                        notepad.Fields(ENotepadFields.ENotepadFields_ACTUAL_NOTES) = String.Empty
                        MyBase.ReleaseComObject(notepad)
                    End If
                Else
                    Dim notepad As IBBNotepad
                    ' With no notepad, one is created with the action's date and the mobile
                    ' notepad type; otherwise the last notepad is overwritten. Both note fields
                    ' receive the same text.
                    If (notepads.Count = 0) Then
                        notepad = notepads.Add()
                        notepad.Fields(ENotepadFields.ENotepadFields_NOTEPAD_DATE) = objAction.Fields(EACTIONFields.EACTIONFields_DATE)
                        notepad.Fields(ENotepadFields.ENotepadFields_NOTEPAD_TYPE) = Me.GetMobileNotepadType()
                    Else
                        notepad = notepads.Item(notepads.Count)
                    End If
                    notepad.Fields(ENotepadFields.ENotepadFields_NOTES) = action.Note
                    notepad.Fields(ENotepadFields.ENotepadFields_ACTUAL_NOTES) = action.Note
                    MyBase.ReleaseComObject(notepad)
                End If
                ' The notepads collection is released before Save; objAction itself is released in
                ' Finally.
                MyBase.ReleaseComObject(notepads)
                ' Save
                objAction.Save()
                result.ReturnCode = 1
                result.Message = String.Empty
            End If
        Catch ex As Exception
            result.Message = ex.Message
            result.ReturnCode = 0
        Finally
            ' Runs on success and failure alike, so the COM action is always closed down and
            ' released once it has been created.
            If Not (objAction) Is Nothing Then
                objAction.CloseDown()
                MyBase.ReleaseComObject(objAction)
                objAction = Nothing
            End If
        End Try
        Return result
    End Function
    
    ''' <summary>
    ''' Returns ReturnCode 0 with the method name as its message, without touching the database.
    ''' </summary>
    Public Function RemoveActionSolicitor(ByVal solicitorId As Integer, ByVal actionId As Integer) As ServiceCallResponse
        Dim result As New ServiceCallResponse
        result.ReturnCode = 0
        result.Message = "RemoveActionSolicitor"
        Return result
    End Function
    
    ''' <summary>
    ''' recordId is matched against SolicitorID, not a constituent. Future mode keeps dates from now
    ''' through seven days ahead; otherwise it keeps actions dated up to now that are not completed.
    ''' Limit handling is the same as in GetConstituentActions.
    ''' </summary>
    Friend Function GetNearbyConstituentActions(ByVal recordId As Integer, ByVal futureActions As Boolean, ByVal includeNotes As Boolean, ByVal limit As Integer) As List(Of Action)
        If (limit < 0) Then
            Throw New ArgumentException(("Invalid Limit argument: " _
                            & limit.ToString))
        ElseIf ((limit = 0) _
                    Or (limit > MyBase.MaxNumberOfRecords)) Then
            limit = MyBase.MaxNumberOfRecords
        End If
        Dim result As New List(Of Action)
        If (Not (MyBase.REContext) Is Nothing) Then
            ' Four cache variants exist, formed from notes on or off and future or due/past-due;
            ' each must match the filters and the SELECT rewrite below.
            Dim cacheKey As String = (MyBase.REContext.GetCacheKey() & "GetNearbyConstituentActions;")
            If includeNotes Then
                cacheKey = (cacheKey & "IncludeNotes;")
            End If
            If futureActions Then
                cacheKey = (cacheKey & "FutureActions")
            Else
                cacheKey = (cacheKey & "DueAndPastDueActions")
            End If
            Dim sqlStatement As String = MyBase.GetCachedSqlStatement(cacheKey)
            If String.IsNullOrEmpty(sqlStatement) Then
                Using query As New QueryObjects(MyBase.REContext, bbQueryTypes.bbQTYPE_SELECT)
                    With query
                        ' Select Fields
                        Dim selectFields As CSelectFields = .SqlStmt.SelectFields
                        ' This order differs from GetConstituentActions: after the leading note
                        ' column, ConstituentName is index 2 and ID is index 3, and the lambda
                        ' reads accordingly.
                        selectFields.add(ActionQueryFields.ConstituentID, "", "")
                        selectFields.add(ActionQueryFields.ConstituentName, "", "")
                        selectFields.add(ActionQueryFields.ID, "", "")
                        selectFields.add(ActionQueryFields.Category, "", "")
                        selectFields.add(ActionQueryFields.Completed, "", "")
                        selectFields.add(ActionQueryFields.[Date], "", "")
                        selectFields.add(ActionQueryFields.Type, "", "")
                        selectFields.add(ActionQueryFields.SolicitorList, "", "")
                        selectFields.add(ActionQueryFields.ConstituentKeyIndicator, "", "")
                        MyBase.ReleaseComObject(selectFields)
                        ' Filter Fields
                        Dim filterFields As CFilterFields = .SqlStmt.FilterFields
                        filterFields.add(ActionQueryFields.ConstituentID, bbSQLOperators.bbSQLO_GREATER_THAN, ESQLCompare.ESQLCompare_AND, False, False)
                        ' The number placeholder becomes ConstituentIdSqlParameter below, although
                        ' it carries the solicitor id.
                        filterFields.add(ActionQueryFields.SolicitorID, bbSQLOperators.bbSQLO_EQUAL, ESQLCompare.ESQLCompare_AND, False, False, QueryObjects.QueryNumberPlaceHolder1)
                        If futureActions Then
                            filterFields.add(ActionQueryFields.[Date], bbSQLOperators.bbSQLO_GREATER_THAN_OR_EQUAL_TO, ESQLCompare.ESQLCompare_AND, True, False, QueryObjects.QueryStringPlaceHolder1)
                            filterFields.add(ActionQueryFields.[Date], bbSQLOperators.bbSQLO_LESS_THAN_OR_EQUAL_TO, ESQLCompare.ESQLCompare_AND, False, True, QueryObjects.QueryStringPlaceHolder2)
                        Else
                            filterFields.add(ActionQueryFields.[Date], bbSQLOperators.bbSQLO_LESS_THAN_OR_EQUAL_TO, ESQLCompare.ESQLCompare_AND, False, False, QueryObjects.QueryStringPlaceHolder1)
                            filterFields.add(ActionQueryFields.Completed, bbSQLOperators.bbSQLO_EQUAL, ESQLCompare.ESQLCompare_AND, False, False, bbTF.bbTF_FALSE)
                        End If
                        MyBase.ReleaseComObject(filterFields)
                        ' Sort Fields
                        .SqlStmt.SortFields.add(ActionQueryFields.[Date], 2, 0)
                        sqlStatement = .GetSql()
                    End With
                End Using
                If includeNotes Then
                    sqlStatement = sqlStatement.Replace("SELECT ", ("SELECT " & (LastNoteSubselect & ",")))
                Else
                    ' Without notes, a literal empty-string column keeps every index the same as
                    ' in the with-notes variant.
                    sqlStatement = sqlStatement.Replace("SELECT ", "SELECT '',")
                End If
                sqlStatement = QueryObjects.ReplaceIntegerPlaceHolder(sqlStatement, ConstituentIdSqlParameter)
                ' String placeholders 1 and 2 become @NOW and @WEEKAHEAD, both bound on each
                ' execution.
                sqlStatement = QueryObjects.ReplaceStringPlaceHolders(sqlStatement, "@NOW", "@WEEKAHEAD", False)
                MyBase.CacheSqlStatement(cacheKey, sqlStatement)
            End If
            Using connection As SqlConnection = MyBase.REContext.GetDatabaseConnection()
                Using command As SqlCommand = connection.CreateCommand()
                    command.CommandType = System.Data.CommandType.Text
                    command.CommandText = sqlStatement
                    command.Parameters.AddWithValue(ConstituentIdSqlParameter, recordId)
                    ' One timestamp feeds both bounds. A query at 10:00 on a Monday covers up to
                    ' 10:00 the next Monday, and the due/past-due variant only uses the first
                    ' placeholder.
                    Dim queryTime As Date = Date.Now
                    command.Parameters.AddWithValue("@NOW", queryTime)
                    command.Parameters.AddWithValue("@WEEKAHEAD", queryTime.AddDays(7))
                    Me.PopulateListFromSql(Of Action)(connection,
                        command,
                        result,
                        limit,
                        Function(reader As SqlDataReader)
                            Dim keyIndicator As bbKeyIndicator = GetKeyIndicator(Me.ConvertDatabaseValue(Of String)(reader.GetValue(9)))
                            Dim constituentId As Integer? = Me.ConvertDatabaseValue(Of Integer?)(reader.GetValue(1))
                            Return New Action With { _
                                .ConstituentID = constituentId, _
                                .IndividualID = If((keyIndicator <> bbKeyIndicator.bbKI_INDIVIDUAL), Nothing, constituentId), _
                                .OrganizationID = If((keyIndicator <> bbKeyIndicator.bbKI_ORGANIZATION), Nothing, constituentId), _
                                .Name = Me.ConvertDatabaseValue(Of String)(reader.GetValue(2)), _
                                .ActionID = Me.ConvertDatabaseValue(Of Integer?)(reader.GetValue(3)), _
                                .Category = Me.ConvertDatabaseValue(Of String)(reader.GetValue(4)), _
                                .Complete = Me.ConvertDatabaseValue(Of Boolean)(reader.GetValue(5)), _
                                .[Date] = Me.ConvertDatabaseValue(Of Date)(reader.GetValue(6)), _
                                .Type = Me.ConvertDatabaseValue(Of String)(reader.GetValue(7)), _
                                .Solicitors = Me.ConvertDatabaseValue(Of String)(reader.GetValue(8)), _
                                .MyAction = True, _
                                .Note = Me.ConvertDatabaseValue(Of String)(reader.GetValue(0)) _
                            }
                        End Function)
                End Using
            End Using
        End If
        Return result
    End Function
    
    ''' <summary>
    ''' Returns the id of the constituent linked to the current user when that record has
    ''' SOLICITOR_FLAG equal to -1. With no context or no such record, it returns 0, which the
    ''' caller treats as none.
    ''' </summary>
    Private Function GetUserSolicitorId() As Integer
        If (Not (Me.REContext) Is Nothing) Then
            Using connection As SqlConnection = Me.REContext.GetDatabaseConnection()
                Using command As SqlCommand = connection.CreateCommand()
                    command.CommandType = System.Data.CommandType.Text
                    command.CommandText = "select RECORDS.ID from dbo.USERS inner join dbo.RECORDS on RECORDS.ID = USERS.CONSTITUENTID where USERS.USER_ID = @USERID and RECORDS.SOLICITOR_FLAG = -1"
                    command.Parameters.AddWithValue("@USERID", Me.REContext.UserId)
                    ' ExecuteScalar yields the first column of the first row; a result without a
                    ' value falls through to 0.
                    Dim result As Integer? = Me.ConvertDatabaseValue(Of Integer?)(command.ExecuteScalar())
                    If result.HasValue Then
                        Return result.Value
                    End If
                End Using
            End Using
        End If
        Return 0
    End Function
    
    ''' <summary>
    ''' Ensures the mobile notepad type exists in the notepad-type code table before a notepad uses
    ''' it, and returns the constant description in every case.
    ''' </summary>
    Private Function GetMobileNotepadType() As String
        If (CodeTablesServer.GetTableEntryID(MobileNotepadType, ECodeTableNumbers.ECodeTableNumbers_NOTEPAD_TYPE, False) = 0) Then
            Dim tableEntry As CTableEntry = New CTableEntryClass()
            ' Security is bypassed, so the entry is created whatever the current user's rights.
            CType(tableEntry, IBBTopObject).Init(Me.GetBypassContext(BYPASS_FLAG.BYPASS_SECURITY))
            tableEntry.Fields(ETableEntryFields.ETableEntryFields_TABLE_NUMBER) = ECodeTableNumbers.ECodeTableNumbers_NOTEPAD_TYPE
            tableEntry.Fields(ETableEntryFields.ETableEntryFields_SHORT_DESCRIPTION) = MobileNotepadType
            tableEntry.Fields(ETableEntryFields.ETableEntryFields_GLOBAL_CHANGE) = Eltelix.PIA.RE7.BBInterfaces.bbTF.bbTF_TRUE
            ' Save, then CloseDown, then release, mirroring how the action object is disposed.
            tableEntry.Save()
            tableEntry.CloseDown()
            MyBase.ReleaseComObject(tableEntry)
            tableEntry = Nothing
        End If
        Return MobileNotepadType
    End Function
End Class
