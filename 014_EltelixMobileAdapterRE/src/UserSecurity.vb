' Works out what the current user may see or change by reading the supervisor flag, the user's
' security groups and per-group rights rows from the database. Each permission check tries
' IsSupervisor first, so a supervisor is granted without any group lookups. Most checks also
' require a parent permission, such as record access, then constituent view, then note or action
' view, and then call GetRightsForUser for one setting across all the user's groups. Every answer
' except CanViewQuery is cached on the instance on first use, so later calls reuse it even if they
' pass a different context. Only the group list is loaded under the semaphore.
Option Strict On
Option Explicit On

Imports Eltelix.Mobile.Adapter.Common
Imports System.Data.SqlClient
Imports System.Threading

Friend NotInheritable Class UserSecurity

    ''' <summary>
    ''' Bit flags tested against a group's RIGHTS value, where a right is held only when all its
    ''' bits are set.
    ''' </summary>
    Private Const ViewRights As Integer = 1
    Private Const AddRights As Integer = 2
    Private Const EditRights As Integer = 4
    Private Const DeleteRights As Integer = 8
    ''' <summary>
    ''' Union of the four bits above. Because it is the default for a missing row, a group with no
    ''' row for a setting grants every right, since (15 And 4) = 4.
    ''' </summary>
    Private Const AllRights As Integer = 15

#Region "Fields"
    
    ''' <summary>
    ''' One permit, guarding only the loading of _securityGroups and none of the other caches.
    ''' </summary>
    Private _semaphore As New Semaphore(1, 1)
    ''' <summary>
    ''' An empty list means not yet loaded, as the SecurityGroups property checks.
    ''' </summary>
    Private _securityGroups As New List(Of Integer)

    ''' <summary>
    ''' Each nullable stays Nothing until its property first computes it, and after that it keeps
    ''' the answer for the life of the instance.
    ''' </summary>
    Private _canAccessRecords As Boolean?
    Private _canAddConstituentActions As Boolean?
    ''' <summary>
    ''' Keyed by the action type text exactly as passed, using the default case-sensitive comparer,
    ''' so "Call" and "call" are cached separately. Supervisor answers are never stored here.
    ''' </summary>
    Private _editActionTypes As Dictionary(Of String, Boolean) = New Dictionary(Of String, Boolean)
    Private _canEditConstituentActions As Boolean?
    Private _canAddConstituentNotes As Boolean?
    Private _canEditConstituentNotes As Boolean?
    Private _canViewConstituentActions As Boolean?
    Private _canViewConstituents As Boolean?
    Private _canViewConstituentAddresses As Boolean?
    Private _canViewConstituentAttributes As Boolean?
    Private _canViewConstituentNotes As Boolean?
    Private _canViewConstituentPhones As Boolean?
    Private _canViewGifts As Boolean?
    Private _canViewQueries As Boolean?
    Private _canViewRelationships_AssignedSolicitors As Boolean?
    Private _canViewRelationships_Education As Boolean?
    Private _canViewRelationships_Individuals As Boolean?
    Private _canViewRelationships_Funds As Boolean?
    Private _canViewRelationships_Organizations As Boolean?
    Private _hasFeatureAccessRestrictions As Boolean?
    Private _isSupervisor As Boolean?

#End Region
    
#Region "SQL"
    
    ''' <summary>
    ''' IsSupervisor treats a value of -1 as supervisor.
    ''' </summary>
    Private Const UserIsSupervisorSql As String = "select HASSUPERVISORRIGHTS from dbo.USERS where USER_ID = @USERID"
    Private Const SecurityGroupSql As String = "select SECURITYGROUP_ID from dbo.SECURITYUSER where USERS_ID = @USERID"
    ''' <summary>
    ''' GetRightsForUser passes TYPE 1 and CanEditActionType passes TYPE 456 with a negated action
    ''' type id as SETTING_ID.
    ''' </summary>
    Private Const SecurityRightsForGroupSql As String = "select RIGHTS from dbo.SECURITYSECTOR where (SECURITYGROUP_ID = @GROUPID) and (TYPE = @TYPE) and (SETTING_ID = @SETTINGID)"
    ''' <summary>
    ''' Yields -1 when the query is open to other users or was added by this user, and 0 otherwise.
    ''' </summary>
    Private Const CanViewQuerySql As String = "select case when OTHERSEXECUTE = -1 then -1 when ADDEDBYID = @USERID then -1 else 0 end from dbo.QUERIES2 where QUERIESID = @QUERYID"
    Private Const HasFeatureAccessRestrictionsSql As String = "select count(*) from dbo.SECURITYREPORT where (USERS_ID = @USERID) and (FEATURETYPE = 15)"
    ''' <summary>
    ''' Finds the code table entry whose long description equals the action type text.
    ''' CanEditActionType negates the id it returns to form a setting id.
    ''' </summary>
    Private Const GetActionTypeIdSql As String = "select TABLEENTRIES.TABLEENTRIESID from dbo.TABLEENTRIES where (CODETABLESID = 4) and (LONGDESCRIPTION = @ACTIONTYPE)"

#End Region
    
#Region "Properties"

    ''' <summary>
    ''' Group ids the user belongs to, loaded once. The count is checked again after taking the
    ''' semaphore so that a thread that waited does not query the groups again. The list is
    ''' filled apart and stored whole, so a thread past the first check never reads a list that
    ''' is still being filled. An empty list counts as not loaded, so a user in no group runs the
    ''' query on every call.
    ''' </summary>
    Private ReadOnly Property SecurityGroups(ByVal context As REContext) As List(Of Integer)
        Get
            If _securityGroups.Count = 0 Then
                _semaphore.WaitOne()
                ' The query runs while the permit is held, so other threads block here until it
                ' finishes. If it throws, Finally releases the permit and the list stays empty, so
                ' the next call retries.
                Try
                    If _securityGroups.Count = 0 Then
                        Dim groups As New List(Of Integer)
                        Using connection As SqlConnection = context.GetDatabaseConnection()
                            Using command As SqlCommand =  connection.CreateCommand()
                                command.CommandType = CommandType.Text
                                command.CommandText = UserSecurity.SecurityGroupSql
                                command.Parameters.AddWithValue("@USERID",  context.UserId)
                                Using reader As  SqlDataReader = command.ExecuteReader()
                                    While reader.Read()
                                        groups.Add(reader.GetInt32(0))
                                    End While
                                End Using
                            End Using
                        End Using
                        _securityGroups = groups
                    End If
                Finally
                    _semaphore.Release()
                End Try
            End If
            Return _securityGroups
        End Get
    End Property
    
    Private ReadOnly Property CanAccessRecords(ByVal context As REContext) As Boolean
        Get
            If Not (_canAccessRecords.HasValue) Then
                ' Setting 1 is the base gate for the constituent, gift and action checks below.
                _canAccessRecords = (Me.IsSupervisor(context) OrElse Me.GetRightsForUser(context, 1, ViewRights, AllRights))
            End If
            Return _canAccessRecords.Value
        End Get
    End Property
    
    Public ReadOnly Property CanAddConstituentActions(ByVal context As REContext) As Boolean
        Get
            If Not (_canAddConstituentActions.HasValue) Then
                ' Adding actions needs action view plus the AddRights bit on setting 55. A user
                ' without action view is refused even if some group grants the add bit.
                _canAddConstituentActions = (Me.IsSupervisor(context) OrElse ((Me.CanViewConstituentActions(context) AndAlso Me.GetRightsForUser(context, 55, AddRights, AllRights))))
            End If
            Return _canAddConstituentActions.Value
        End Get
    End Property

    Public ReadOnly Property CanEditActionType(ByVal context As REContext, ByVal type As String) As Boolean
        Get
            ' Supervisors return before the per-type cache is touched, so nothing is stored for
            ' them.
            If Me.IsSupervisor(context) Then
                Return True
            End If
            If Not Me._editActionTypes.ContainsKey(type) Then
                ' Starts from the general edit-actions right. The per-type rows below can only
                ' turn a True into False, never grant.
                Dim canEdit As Boolean = Me.CanEditConstituentActions(context)
                If canEdit Then
                    Using conn As SqlConnection = context.GetDatabaseConnection()
                        Dim actionType As Integer
                        Using command As SqlCommand = conn.CreateCommand()
                            command.CommandType = CommandType.Text
                            command.CommandText = GetActionTypeIdSql
                            command.Parameters.AddWithValue("@ACTIONTYPE", type)
                            ' ExecuteScalar returns Nothing when no entry has this description,
                            ' giving 0, which later denies edit.
                            Dim obj As Object = command.ExecuteScalar()
                            If obj IsNot Nothing Then
                                actionType = Convert.ToInt32(obj)
                            Else
                                actionType = 0
                            End If
                        End Using
                        If actionType > 0 Then
                            ' SecurityGroups may open a second connection from the context while
                            ' conn is still open.
                            For Each groupid As Integer In Me.SecurityGroups(context)
                                ' A default of 0 means a group with no row for this type puts no
                                ' limit on it.
                                Dim settingId As Integer = Me.GetSecuritySettingForGroup(conn, groupid, 456, -actionType, 0)
                                ' Here any one restricting group denies, unlike GetRightsForUser
                                ' where any one granting group allows. For example, with type id 7
                                ' the setting is -7. If group A has no row it returns 0 and is
                                ' skipped. If group B stores 1, then (1 And 4) = 0, which is not
                                ' 4, so edit is refused. A stored 5 gives (5 And 4) = 4 and keeps
                                ' edit.
                                If settingId <> 0 AndAlso (settingId And EditRights) <> EditRights Then
                                    canEdit = False
                                    Exit For
                                End If
                            Next
                        Else
                            canEdit = False
                        End If
                    End Using
                End If
                ' False results are cached too, so a refused type is not queried again on this
                ' instance.
                Me._editActionTypes.Add(type, canEdit)
            End If
            Return Me._editActionTypes(type)
        End Get
    End Property

    Public ReadOnly Property CanEditConstituentActions(ByVal context As REContext) As Boolean
        Get
            If Not (_canEditConstituentActions.HasValue) Then
                ' Same chain as adding actions, but testing the EditRights bit on setting 55.
                _canEditConstituentActions = (Me.IsSupervisor(context) OrElse ((Me.CanViewConstituentActions(context) AndAlso Me.GetRightsForUser(context, 55, EditRights, AllRights))))
            End If
            Return _canEditConstituentActions.Value
        End Get
    End Property
    
    Public ReadOnly Property CanAddConstituentNotes(ByVal context As REContext) As Boolean
        Get
            If Not (_canAddConstituentNotes.HasValue) Then
                ' Note add and edit depend on note view, which itself needs constituent view, so
                ' denying constituent view denies both.
                _canAddConstituentNotes = (Me.IsSupervisor(context) OrElse ((Me.CanViewConstituentNotes(context) AndAlso Me.GetRightsForUser(context, 40, AddRights, AllRights))))
            End If
            Return _canAddConstituentNotes.Value
        End Get
    End Property
    
    Public ReadOnly Property CanEditConstituentNotes(ByVal context As REContext) As Boolean
        Get
            If Not (_canEditConstituentNotes.HasValue) Then
                _canEditConstituentNotes = (Me.IsSupervisor(context) OrElse ((Me.CanViewConstituentNotes(context) AndAlso Me.GetRightsForUser(context, 40, EditRights, AllRights))))
            End If
            Return _canEditConstituentNotes.Value
        End Get
    End Property
    
    Public ReadOnly Property CanViewConstituentActions(ByVal context As REContext) As Boolean
        Get
            If Not (_canViewConstituentActions.HasValue) Then
                ' Action view needs record access and the view bit on both setting 20 and setting
                ' 55. Each GetRightsForUser call can be satisfied by a different group.
                _canViewConstituentActions = (Me.IsSupervisor(context) OrElse ((Me.CanAccessRecords(context) AndAlso Me.GetRightsForUser(context, 20, ViewRights, AllRights) AndAlso Me.GetRightsForUser(context, 55, ViewRights, AllRights))))
            End If
            Return _canViewConstituentActions.Value
        End Get
    End Property

    Public ReadOnly Property CanViewConstituents(ByVal context As REContext) As Boolean
        Get
            If Not (_canViewConstituents.HasValue) Then
                ' Constituent view is the gate for the address, attribute, note, phone and
                ' relationship checks below.
                _canViewConstituents = (Me.IsSupervisor(context) OrElse ((Me.CanAccessRecords(context) AndAlso Me.GetRightsForUser(context, 18, ViewRights, AllRights))))
            End If
            Return _canViewConstituents.Value
        End Get
    End Property
    
    Public ReadOnly Property CanViewConstituentAddresses(ByVal context As REContext) As Boolean
        Get
            If Not (_canViewConstituentAddresses.HasValue) Then
                ' Like the other checks under constituent view, this adds a single extra setting,
                ' here 32, tested for the view bit.
                _canViewConstituentAddresses = (Me.IsSupervisor(context) OrElse ((Me.CanViewConstituents(context) AndAlso Me.GetRightsForUser(context, 32, ViewRights, AllRights))))
            End If
            Return _canViewConstituentAddresses.Value
        End Get
    End Property
    
    Public ReadOnly Property CanViewConstituentAttributes(ByVal context As REContext) As Boolean
        Get
            If Not (_canViewConstituentAttributes.HasValue) Then
                _canViewConstituentAttributes = (Me.IsSupervisor(context) OrElse ((Me.CanViewConstituents(context) AndAlso Me.GetRightsForUser(context, 42, ViewRights, AllRights))))
            End If
            Return _canViewConstituentAttributes.Value
        End Get
    End Property
    
    Public ReadOnly Property CanViewConstituentNotes(ByVal context As REContext) As Boolean
        Get
            If Not (_canViewConstituentNotes.HasValue) Then
                _canViewConstituentNotes = (Me.IsSupervisor(context) OrElse ((Me.CanViewConstituents(context) AndAlso Me.GetRightsForUser(context, 40, ViewRights, AllRights))))
            End If
            Return _canViewConstituentNotes.Value
        End Get
    End Property
    
    Public ReadOnly Property CanViewConstituentPhones(ByVal context As REContext) As Boolean
        Get
            If Not (_canViewConstituentPhones.HasValue) Then
                _canViewConstituentPhones = (Me.IsSupervisor(context) OrElse ((Me.CanViewConstituents(context) AndAlso Me.GetRightsForUser(context, 372, ViewRights, AllRights))))
            End If
            Return _canViewConstituentPhones.Value
        End Get
    End Property
    
    Public ReadOnly Property CanViewGifts(ByVal context As REContext) As Boolean
        Get
            If Not (_canViewGifts.HasValue) Then
                ' Gift view hangs off record access directly, not off constituent view.
                _canViewGifts = (Me.IsSupervisor(context) OrElse ((Me.CanAccessRecords(context) AndAlso Me.GetRightsForUser(context, 19, ViewRights, AllRights))))
            End If
            Return _canViewGifts.Value
        End Get
    End Property
    
    Public ReadOnly Property CanViewQueries(ByVal context As REContext) As Boolean
        Get
            If Not (_canViewQueries.HasValue) Then
                ' Query view skips the record access gate and checks setting 4 alone.
                _canViewQueries = (Me.IsSupervisor(context) OrElse Me.GetRightsForUser(context, 4, ViewRights, AllRights))
            End If
            Return _canViewQueries.Value
        End Get
    End Property
    
    ''' <summary>
    ''' Not cached. Each call for a non-supervisor with query view runs one database query.
    ''' </summary>
    Public ReadOnly Property CanViewQuery(ByVal queryId As Integer, ByVal context As REContext) As Boolean
        Get
            If Me.IsSupervisor(context) Then
                Return True
            End If
            If Not Me.CanViewQueries(context) Then
                Return False
            End If
            Using connection As SqlConnection = context.GetDatabaseConnection()
                Using command As SqlCommand = connection.CreateCommand()
                    command.CommandType = CommandType.Text
                    command.CommandText = CanViewQuerySql
                    command.Parameters.AddWithValue("@USERID", context.UserId)
                    command.Parameters.AddWithValue("@QUERYID", queryId)
                    ' When no query row matches, ExecuteScalar returns Nothing, Convert.ToInt16
                    ' turns that into 0, and the result is False.
                    Return (Convert.ToInt16(command.ExecuteScalar()) = -1)
                End Using
            End Using
        End Get
    End Property
    
    Public ReadOnly Property CanViewRelationships_AssignedSolicitors(ByVal context As REContext) As Boolean
        Get
            If Not (_canViewRelationships_AssignedSolicitors.HasValue) Then
                ' Each relationship check follows the same pattern: constituent view plus the view
                ' bit on its own setting id.
                _canViewRelationships_AssignedSolicitors = (Me.IsSupervisor(context) OrElse ((Me.CanViewConstituents(context) AndAlso Me.GetRightsForUser(context, 38, ViewRights, AllRights))))
            End If
            Return _canViewRelationships_AssignedSolicitors.Value
        End Get
    End Property
    
    Public ReadOnly Property CanViewRelationships_Education(ByVal context As REContext) As Boolean
        Get
            If Not (_canViewRelationships_Education.HasValue) Then
                _canViewRelationships_Education = (Me.IsSupervisor(context) OrElse ((Me.CanViewConstituents(context) AndAlso Me.GetRightsForUser(context, 37, ViewRights, AllRights))))
            End If
            Return _canViewRelationships_Education.Value
        End Get
    End Property
    
    Public ReadOnly Property CanViewRelationships_Individuals(ByVal context As REContext) As Boolean
        Get
            If Not (_canViewRelationships_Individuals.HasValue) Then
                _canViewRelationships_Individuals = (Me.IsSupervisor(context) OrElse ((Me.CanViewConstituents(context) AndAlso Me.GetRightsForUser(context, 34, ViewRights, AllRights))))
            End If
            Return _canViewRelationships_Individuals.Value
        End Get
    End Property
    
    Public ReadOnly Property CanViewRelationships_Funds(ByVal context As REContext) As Boolean
        Get
            If Not (_canViewRelationships_Funds.HasValue) Then
                _canViewRelationships_Funds = (Me.IsSupervisor(context) OrElse ((Me.CanViewConstituents(context) AndAlso Me.GetRightsForUser(context, 400, ViewRights, AllRights))))
            End If
            Return _canViewRelationships_Funds.Value
        End Get
    End Property

    Public ReadOnly Property CanViewRelationships_Organizations(ByVal context As REContext) As Boolean
        Get
            If Not (_canViewRelationships_Organizations.HasValue) Then
                _canViewRelationships_Organizations = (Me.IsSupervisor(context) OrElse ((Me.CanViewConstituents(context) AndAlso Me.GetRightsForUser(context, 35, ViewRights, AllRights))))
            End If
            Return _canViewRelationships_Organizations.Value
        End Get
    End Property
    
    Public ReadOnly Property HasFeatureAccessRestrictions(ByVal context As REContext) As Boolean
        Get
            If Not (_hasFeatureAccessRestrictions.HasValue) Then
                ' Supervisors are reported as unrestricted without querying report security.
                If Me.IsSupervisor(context) Then
                    _hasFeatureAccessRestrictions = False
                Else
                    Using connection As SqlConnection = context.GetDatabaseConnection()
                        Using command As SqlCommand = connection.CreateCommand()
                            command.CommandType = CommandType.Text
                            command.CommandText = HasFeatureAccessRestrictionsSql
                            command.Parameters.AddWithValue("@USERID", context.UserId)
                            ' Any matching row, even one, counts as a restriction.
                            _hasFeatureAccessRestrictions = (Convert.ToInt32(command.ExecuteScalar()) > 0)
                        End Using
                    End Using
                End If
            End If
            Return _hasFeatureAccessRestrictions.Value
        End Get
    End Property
    
    Public ReadOnly Property IsSupervisor(ByVal context As REContext) As Boolean
        Get
            If Not (_isSupervisor.HasValue) Then
                Using connection As SqlConnection = context.GetDatabaseConnection()
                    Using command As SqlCommand = connection.CreateCommand()
                        command.CommandType = CommandType.Text
                        command.CommandText = UserIsSupervisorSql
                        command.Parameters.AddWithValue("@USERID", context.UserId)
                        ' With no matching user row, ExecuteScalar returns Nothing, which converts
                        ' to 0 and caches False.
                        _isSupervisor = (Convert.ToInt32(command.ExecuteScalar()) = -1)
                    End Using
                End Using
            End If
            Return _isSupervisor.Value
        End Get
    End Property
    
#End Region
    
#Region "Private Methods"
    
    ''' <summary>
    ''' Opens one connection and reuses it for every group's rights query. Returns True at the first
    ''' group whose value holds all requested bits. With no groups, the loop does not run and the
    ''' answer is False.
    ''' </summary>
    Private Function GetRightsForUser(ByVal context As REContext, ByVal settingId As Integer, ByVal rights As Integer, ByVal defaultValue As Integer) As Boolean
        Using connection As SqlConnection = context.GetDatabaseConnection()
            For Each groupid As Integer In Me.SecurityGroups(context)
                ' For example, asking for EditRights (4): a group storing 3 gives (3 And 4) = 0
                ' and the loop moves on, while a group storing 5 gives 4 and the method returns
                ' True. A group with no row gets defaultValue.
                If (Me.GetSecuritySettingForGroup(connection, groupid, 1, settingId, defaultValue) And rights) = rights Then
                    Return True
                End If
            Next
        End Using
        Return False
    End Function

    ''' <summary>
    ''' Returns the stored RIGHTS value for one group, type and setting, or defaultValue when no
    ''' row matches or RIGHTS is NULL. Runs on the caller's connection.
    ''' </summary>
    Private Function GetSecuritySettingForGroup(ByVal conn As SqlConnection, ByVal groupId As Integer, ByVal type As Integer, ByVal settingId As Integer, ByVal defaultValue As Integer) As Integer
        ' Only the command is disposed here; the connection belongs to the caller and stays open.
        Using command As SqlCommand = conn.CreateCommand()
            command.CommandType = CommandType.Text
            command.CommandText = SecurityRightsForGroupSql
            command.Parameters.AddWithValue("@GROUPID", groupId)
            command.Parameters.AddWithValue("@TYPE", type)
            command.Parameters.AddWithValue("@SETTINGID", settingId)
            Dim obj As Object = command.ExecuteScalar()
            If obj Is Nothing OrElse IsDBNull(obj) Then
                Return defaultValue
            End If
            Return Convert.ToInt32(obj)
        End Using
    End Function

#End Region

End Class
