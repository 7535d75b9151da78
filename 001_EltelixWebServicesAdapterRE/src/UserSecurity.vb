Imports System.Data.SqlClient
Imports System.Threading

'''<summary>User security</summary>
Friend NotInheritable Class UserSecurity
	''' <summary>
	''' Rights are bit flags combined with And. Every answer is cached on this instance after
	''' its first query, and later calls ignore the context they pass. One instance must
	''' therefore serve a single user.
	''' </summary>
	Private Const ViewRights As Integer = 1
	Private Const AddRights As Integer = 2
	Private Const EditRights As Integer = 4
	Private Const DeleteRights As Integer = 8
	''' <summary>
	''' 1 + 2 + 4 + 8 = 15. This is the default when a group has no row for a setting, so an
	''' absent setting grants every right.
	''' </summary>
	Private Const AllRights As Integer = 15
	''' <summary>
	''' This semaphore serves as a lock around loading the group list. The list is only read,
	''' never cleared.
	''' </summary>
	Private _semaphore As New Semaphore(1, 1)
	''' <summary>
	''' An empty list means "not loaded". For a user in no group it stays empty, so every call
	''' queries again and every GetRightsForUser returns False.
	''' </summary>
	Private _securityGroups As New List(Of Integer)
	Private _canAccessRecords As Boolean?
	Private _canAddConstituentActions As Boolean?
	''' <summary>
	''' The key is the action type description exactly as passed. The default comparer is
	''' case-sensitive, so differently cased names are cached separately.
	''' </summary>
	Private _editActionTypes As New Dictionary(Of String, Boolean)
	Private _canEditConstituentActions As Boolean?
	Private _canAddConstituentNotes As Boolean?
	Private _canEditConstituentNotes As Boolean?
	Private _canViewConstituentActions As Boolean?
	Private _canViewConstituents As Boolean?
	Private _canAddConstituents As Boolean?
	Private _canViewConstituentAddresses As Boolean?
	Private _canViewConstituentAttributes As Boolean?
	Private _canViewConstituentNotes As Boolean?
	Private _canViewConstituentPhones As Boolean?
	Private _canViewConstituentSolicitors As Boolean?
	Private _canViewGifts As Boolean?
	Private _canViewQueries As Boolean?
	Private _canViewRelationships_AssignedSolicitors As Boolean?
	Private _canViewRelationships_Education As Boolean?
	Private _canViewRelationships_Individuals As Boolean?
	Private _canViewRelationships_Funds As Boolean?
	Private _canViewRelationships_Organizations As Boolean?
	Private _canViewEvents As Boolean?
	Private _canViewEventPrices As Boolean?
	Private _canViewParticipants As Boolean?
	Private _canAddParticipants As Boolean?
	Private _canEditParticipants As Boolean?
	Private _canViewParticipantGeneralInfo As Boolean?
	Private _canViewParticipantRegistrations As Boolean?
	Private _canViewParticipantAttributes As Boolean?
	Private _canEditParticipantRegistrations As Boolean?
	Private _hasFeatureAccessRestrictions As Boolean?
	Private _isSupervisor As Boolean?
	''' <summary>
	''' A value of -1 means supervisor. A user with no row gives Nothing, which converts to 0,
	''' so that user is not a supervisor.
	''' </summary>
	Private Const UserIsSupervisorSql As String =
"select HASSUPERVISORRIGHTS from dbo.USERS where USER_ID = @USERID"
	Private Const SecurityGroupSql As String =
"select SECURITYGROUP_ID from dbo.SECURITYUSER where USERS_ID = @USERID"
	Private Const SecurityRightsForGroupSql As String =
"select RIGHTS from dbo.SECURITYSECTOR where (SECURITYGROUP_ID = @GROUPID) and (TYPE = @TYPE) and (SETTING_ID = @SETTINGID)"
	''' <summary>
	''' This returns -1 when others may execute the query or the user added it. Any other case
	''' returns 0.
	''' </summary>
	Private Const CanViewQuerySql As String =
"select case when OTHERSEXECUTE = -1 then -1 when ADDEDBYID = @USERID then -1 else 0 end from dbo.QUERIES2 where QUERIESID = @QUERYID"
	Private Const HasFeatureAccessRestrictionsSql As String =
"select count(*) from dbo.SECURITYREPORT where (USERS_ID = @USERID) and (FEATURETYPE = 15)"
	Private Const GetActionTypeIdSql As String =
"select TABLEENTRIES.TABLEENTRIESID from dbo.TABLEENTRIES where (CODETABLESID = 4) and (LONGDESCRIPTION = @ACTIONTYPE)"

	Private ReadOnly Property SecurityGroups(context As REContext) As List(Of Integer)
		Get
			' This first check skips the semaphore once the list is loaded.
			If _securityGroups.Count = 0 Then
				_semaphore.WaitOne()
				Try
					' This check is repeated after the wait so that a thread which queued behind
					' the loader does not query the groups a second time.
					If _securityGroups.Count = 0 Then
						' Filled apart and stored whole, so a thread past the first check never
						' reads a list that is still being filled.
						Dim groups As New List(Of Integer)
						Using conn = context.GetDatabaseConnection()
							Using comm = conn.CreateCommand()
								comm.CommandType = Data.CommandType.Text
								comm.CommandText = SecurityGroupSql
								comm.Parameters.AddWithValue("@USERID", context.UserId)
								Using reader = comm.ExecuteReader()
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

	Public Sub New()
	End Sub

	Private ReadOnly Property CanAccessRecords(context As REContext) As Boolean
		Get
			' Unlike the narrower properties, this one checks setting 1 directly rather than
			' through another property.
			If Not _canAccessRecords.HasValue Then _canAccessRecords = IsSupervisor(context) _
					OrElse GetRightsForUser(context, 1, ViewRights, AllRights)
			Return _canAccessRecords.Value
		End Get
	End Property

	'<summary>Returns true if the current user can add constituent actions</summary>
	Public ReadOnly Property CanAddConstituentActions(context As REContext) As Boolean
		Get
			' AndAlso binds tighter than OrElse, so this reads Supervisor OrElse (View AndAlso
			' Add). A supervisor skips every further query. The same shape recurs in the
			' properties below.
			If Not _canAddConstituentActions.HasValue Then _canAddConstituentActions = IsSupervisor(context) _
					OrElse CanViewConstituentActions(context) _
					AndAlso GetRightsForUser(context, 55, AddRights, AllRights)
			Return _canAddConstituentActions.Value
		End Get
	End Property

	'<summary>Returns true if the current user can edit actions of a given type</summary>
	Public ReadOnly Property CanEditActionType(context As REContext, type As String) As Boolean
		Get
			' Supervisors return before the cache is touched, so no entry is stored for them.
			If IsSupervisor(context) Then Return True
			If Not _editActionTypes.ContainsKey(type) Then
				' Without the general edit right, False is cached for this type without
				' looking up its id.
				Dim canEdit = CanEditConstituentActions(context)
				If canEdit Then
					Using conn = context.GetDatabaseConnection()
						Dim actionTypeId As Integer
						Using comm = conn.CreateCommand()
							comm.CommandType = Data.CommandType.Text
							comm.CommandText = GetActionTypeIdSql
							comm.Parameters.AddWithValue("@ACTIONTYPE", type)
							' ExecuteScalar gives the first matching entry's id, or Nothing
							' when no description matches. Nothing leaves the id at 0, which
							' denies below.
							Dim obj = comm.ExecuteScalar()
							If obj IsNot Nothing Then
								actionTypeId = Convert.ToInt32(obj)
							Else
								actionTypeId = 0
							End If
						End Using
						If actionTypeId > 0 Then
							'We need to check security settings by group now because these can be NULL. NULL means that
							'it is unspecified for a group, but is specified for one of the user's other groups. If it
							'is specified for a group and they would not be able to edit the action type in their
							'second group, then they cannot edit the action type at all.
							For Each securityGroup In SecurityGroups(context)
								' Action type settings are read with type 456 under the
								' negated type id. For example, id 12 is looked up as setting
								' -12. The default of 0 means the group has no row and does
								' not restrict.
								Dim accessRightsForGroup = GetSecuritySettingForGroup(conn, securityGroup, 456, -actionTypeId, 0)
								'We should return quickly if they do not have access to edit the action type in their
								'second group.
								If accessRightsForGroup <> 0 AndAlso (accessRightsForGroup And EditRights) <> EditRights Then
									' For example, a group value of 1 (view only) gives 1 And
									' 4 = 0, which is not 4. That one group denies the type
									' even if another group holds 15. This is the reverse of
									' GetRightsForUser, where a single granting group is
									' enough.
									canEdit = False
									Exit For
								End If
							Next
						Else
							' An unknown description cannot be edited. False is cached for it
							' like any other result.
							canEdit = False
						End If
					End Using
				End If
				' Both outcomes are cached for the life of the instance, so later changes to
				' the database's rights are not seen.
				_editActionTypes.Add(type, canEdit)
			End If
			Return _editActionTypes(type)
		End Get
	End Property

	'<summary>Returns true if the current user can edit constituent actions</summary>
	Public ReadOnly Property CanEditConstituentActions(context As REContext) As Boolean
		Get
			If Not _canEditConstituentActions.HasValue Then _canEditConstituentActions = IsSupervisor(context) _
					OrElse CanViewConstituentActions(context) _
					AndAlso GetRightsForUser(context, 55, EditRights, AllRights)
			Return _canEditConstituentActions.Value
		End Get
	End Property

	'<summary>Returns true if the current user can add constituent notes</summary>
	Public ReadOnly Property CanAddConstituentNotes(context As REContext) As Boolean
		Get
			If Not _canAddConstituentNotes.HasValue Then _canAddConstituentNotes = IsSupervisor(context) _
					OrElse CanViewConstituentNotes(context) _
					AndAlso GetRightsForUser(context, 40, AddRights, AllRights)
			Return _canAddConstituentNotes.Value
		End Get
	End Property

	'<summary>Returns true if the current user can edit constituent notes</summary>
	Public ReadOnly Property CanEditConstituentNotes(context As REContext) As Boolean
		Get
			If Not _canEditConstituentNotes.HasValue Then _canEditConstituentNotes = IsSupervisor(context) _
					OrElse CanViewConstituentNotes(context) _
					AndAlso GetRightsForUser(context, 40, EditRights, AllRights)
			Return _canEditConstituentNotes.Value
		End Get
	End Property

	'<summary>Returns true if the current user can view constituent actions</summary>
	Public ReadOnly Property CanViewConstituentActions(context As REContext) As Boolean
		Get
			' Settings 20 and 55 are checked separately, so the two rights may come from
			' different groups.
			If Not _canViewConstituentActions.HasValue Then _canViewConstituentActions = IsSupervisor(context) _
					OrElse CanAccessRecords(context) _
					AndAlso GetRightsForUser(context, 20, ViewRights, AllRights) _
					AndAlso GetRightsForUser(context, 55, ViewRights, AllRights)
			Return _canViewConstituentActions.Value
		End Get
	End Property

	'<summary>Returns true if the current user can view constituents</summary>
	Public ReadOnly Property CanViewConstituents(context As REContext) As Boolean
		Get
			If Not _canViewConstituents.HasValue Then _canViewConstituents = IsSupervisor(context) _
					OrElse CanAccessRecords(context) _
					AndAlso GetRightsForUser(context, 18, ViewRights, AllRights)
			Return _canViewConstituents.Value
		End Get
	End Property

	'<summary>Returns true if the current user can add constituents</summary>
	Public ReadOnly Property CanAddConstituents(context As REContext) As Boolean
		Get
			If Not _canAddConstituents.HasValue Then _canAddConstituents = IsSupervisor(context) _
					OrElse CanAccessRecords(context) _
					AndAlso GetRightsForUser(context, 29, AddRights, AllRights)
			Return _canAddConstituents.Value
		End Get
	End Property

	'<summary>Returns true if the current user can view constituent addresses</summary>
	Public ReadOnly Property CanViewConstituentAddresses(context As REContext) As Boolean
		Get
			If Not _canViewConstituentAddresses.HasValue Then _canViewConstituentAddresses = IsSupervisor(context) _
					OrElse CanViewConstituents(context) _
					AndAlso GetRightsForUser(context, 32, ViewRights, AllRights)
			Return _canViewConstituentAddresses.Value
		End Get
	End Property

	'<summary>Returns true if the current user can view constituent attributes</summary>
	Public ReadOnly Property CanViewConstituentAttributes(context As REContext) As Boolean
		Get
			If Not _canViewConstituentAttributes.HasValue Then _canViewConstituentAttributes = IsSupervisor(context) _
					OrElse CanViewConstituents(context) _
					AndAlso GetRightsForUser(context, 42, ViewRights, AllRights)
			Return _canViewConstituentAttributes.Value
		End Get
	End Property

	'<summary>Returns true if the current user can view constituent notes</summary>
	Public ReadOnly Property CanViewConstituentNotes(context As REContext) As Boolean
		Get
			If Not _canViewConstituentNotes.HasValue Then _canViewConstituentNotes = IsSupervisor(context) _
					OrElse CanViewConstituents(context) _
					AndAlso GetRightsForUser(context, 40, ViewRights, AllRights)
			Return _canViewConstituentNotes.Value
		End Get
	End Property

	'<summary>Returns true if the current user can view constituent phones</summary>
	Public ReadOnly Property CanViewConstituentPhones(context As REContext) As Boolean
		Get
			If Not _canViewConstituentPhones.HasValue Then _canViewConstituentPhones = IsSupervisor(context) _
					OrElse CanViewConstituents(context) _
					AndAlso GetRightsForUser(context, 372, ViewRights, AllRights)
			Return _canViewConstituentPhones.Value
		End Get
	End Property

	'<summary>Returns true if the current user can view constituent solicitors</summary>
	Public ReadOnly Property CanViewConstituentSolicitors(context As REContext) As Boolean
		Get
			If Not _canViewConstituentSolicitors.HasValue Then _canViewConstituentSolicitors = IsSupervisor(context) _
					OrElse CanViewConstituents(context) _
					AndAlso GetRightsForUser(context, 31, ViewRights, AllRights)
			Return _canViewConstituentSolicitors.Value
		End Get
	End Property

	'<summary>Returns true if the current user can view gifts</summary>
	Public ReadOnly Property CanViewGifts(context As REContext) As Boolean
		Get
			If Not _canViewGifts.HasValue Then _canViewGifts = IsSupervisor(context) _
					OrElse CanAccessRecords(context) _
					AndAlso GetRightsForUser(context, 19, ViewRights, AllRights)
			Return _canViewGifts.Value
		End Get
	End Property

	'<summary>Returns true if the current user can view queries</summary>
	Public ReadOnly Property CanViewQueries(context As REContext) As Boolean
		Get
			' Unlike the record properties, this one does not depend on CanAccessRecords.
			If Not _canViewQueries.HasValue Then _canViewQueries = IsSupervisor(context) _
					OrElse GetRightsForUser(context, 4, ViewRights, AllRights)
			Return _canViewQueries.Value
		End Get
	End Property

	'<summary>Returns true if the current user can view the given query</summary>
	Public ReadOnly Property CanViewQuery(queryId As Integer, context As REContext) As Boolean
		Get
			If IsSupervisor(context) Then Return True
			If Not CanViewQueries(context) Then Return False
			' This result is not cached, so each call runs one query. A missing query id gives
			' Nothing, which converts to 0, so the answer is False.
			Using conn = context.GetDatabaseConnection()
				Using comm = conn.CreateCommand()
					comm.CommandType = Data.CommandType.Text
					comm.CommandText = CanViewQuerySql
					comm.Parameters.AddWithValue("@USERID", context.UserId)
					comm.Parameters.AddWithValue("@QUERYID", queryId)
					Return Convert.ToInt16(comm.ExecuteScalar()) = -1
				End Using
			End Using
		End Get
	End Property

	'<summary>Returns true if the current user can view constituent assigned solicitors</summary>
	Public ReadOnly Property CanViewRelationships_AssignedSolicitors(context As REContext) As Boolean
		Get
			If Not _canViewRelationships_AssignedSolicitors.HasValue _
				Then _canViewRelationships_AssignedSolicitors _
					= IsSupervisor(context) OrElse CanViewConstituents(context) _
					AndAlso GetRightsForUser(context, 38, ViewRights, AllRights)
			Return _canViewRelationships_AssignedSolicitors.Value
		End Get
	End Property

	'<summary>Returns true if the current user can view constituent education records</summary>
	Public ReadOnly Property CanViewRelationships_Education(context As REContext) As Boolean
		Get
			If Not _canViewRelationships_Education.HasValue Then _canViewRelationships_Education = IsSupervisor(context) _
					OrElse CanViewConstituents(context) _
					AndAlso GetRightsForUser(context, 37, ViewRights, AllRights)
			Return _canViewRelationships_Education.Value
		End Get
	End Property

	'<summary>Returns true if the current user can view constituent individuals</summary>
	Public ReadOnly Property CanViewRelationships_Individuals(context As REContext) As Boolean
		Get
			If Not _canViewRelationships_Individuals.HasValue _
				Then _canViewRelationships_Individuals _
					= IsSupervisor(context) OrElse CanViewConstituents(context) _
					AndAlso GetRightsForUser(context, 34, ViewRights, AllRights)
			Return _canViewRelationships_Individuals.Value
		End Get
	End Property

	'<summary>Returns true if the current user can view constituent funds</summary>
	Public ReadOnly Property CanViewRelationships_Funds(context As REContext) As Boolean
		Get
			If Not _canViewRelationships_Funds.HasValue Then _canViewRelationships_Funds =
					IsSupervisor(context) OrElse CanViewConstituents(context) _
					AndAlso GetRightsForUser(context, 400, ViewRights, AllRights)
			Return _canViewRelationships_Funds.Value
		End Get
	End Property

	'<summary>Returns true if the current user can view constituent organizations</summary>
	Public ReadOnly Property CanViewRelationships_Organizations(context As REContext) As Boolean
		Get
			If Not _canViewRelationships_Organizations.HasValue _
				Then _canViewRelationships_Organizations _
					= IsSupervisor(context) OrElse CanViewConstituents(context) _
					AndAlso GetRightsForUser(context, 35, ViewRights, AllRights)
			Return _canViewRelationships_Organizations.Value
		End Get
	End Property

	'<summary>Returns true if the current user can view events</summary>
	Public ReadOnly Property CanViewEvents(context As REContext) As Boolean
		Get
			If Not _canViewEvents.HasValue Then _canViewEvents = IsSupervisor(context) _
					OrElse CanAccessRecords(context) AndAlso GetRightsForUser(context, 26, ViewRights, AllRights)
			Return _canViewEvents.Value
		End Get
	End Property

	'<summary>Returns true if the current user can view event prices</summary>
	Public ReadOnly Property CanViewEventPrices(context As REContext) As Boolean
		Get
			If Not _canViewEventPrices.HasValue Then _canViewEventPrices = IsSupervisor(context) _
					OrElse CanViewEvents(context) AndAlso GetRightsForUser(context, 66, ViewRights, AllRights)
			Return _canViewEventPrices.Value
		End Get
	End Property

	'<summary>Returns true if the current user can view participants</summary>
	Public ReadOnly Property CanViewParticipants(context As REContext) As Boolean
		Get
			If Not _canViewParticipants.HasValue Then _canViewParticipants = IsSupervisor(context) _
					OrElse CanAccessRecords(context) _
					AndAlso GetRightsForUser(context, 348, ViewRights, AllRights)
			Return _canViewParticipants.Value
		End Get
	End Property

	'<summary>Returns true if the current user can add participants</summary>
	Public ReadOnly Property CanAddParticipants(context As REContext) As Boolean
		Get
			If Not _canAddParticipants.HasValue Then _canAddParticipants = IsSupervisor(context) _
					OrElse CanViewParticipants(context) _
					AndAlso GetRightsForUser(context, 349, AddRights, AllRights)
			Return _canAddParticipants.Value
		End Get
	End Property

	'<summary>Returns true if the current user can edit participants</summary>
	Public ReadOnly Property CanEditParticipants(context As REContext) As Boolean
		Get
			' All three checks are made separately, so each right may be held in a different
			' group.
			If Not _canEditParticipants.HasValue Then _canEditParticipants = IsSupervisor(context) _
					OrElse CanViewParticipants(context) _
					AndAlso GetRightsForUser(context, 349, EditRights, AllRights) _
					AndAlso GetRightsForUser(context, 350, ViewRights, AllRights) _
					AndAlso GetRightsForUser(context, 350, EditRights, AllRights)
			Return _canEditParticipants.Value
		End Get
	End Property

	'<summary>Returns true if the current user can view participant general information</summary>
	Public ReadOnly Property CanViewParticipantGeneralInfo(context As REContext) As Boolean
		Get
			If Not _canViewParticipantGeneralInfo.HasValue Then _canViewParticipantGeneralInfo = IsSupervisor(
					context) OrElse CanViewParticipants(context) _
					AndAlso GetRightsForUser(context, 350, ViewRights, AllRights)
			Return _canViewParticipantGeneralInfo.Value
		End Get
	End Property

	'<summary>Returns true if the current user can view participant registrations</summary>
	Public ReadOnly Property CanViewParticipantRegistrations(context As REContext) As Boolean
		Get
			If Not _canViewParticipantRegistrations.HasValue Then _canViewParticipantRegistrations = IsSupervisor(
					context) OrElse CanViewParticipants(context) _
					AndAlso GetRightsForUser(context, 353, ViewRights, AllRights)
			Return _canViewParticipantRegistrations.Value
		End Get
	End Property

	'<summary>Returns true if the current user can view participant attributes</summary>
	Public ReadOnly Property CanViewParticipantAttributes(context As REContext) As Boolean
		Get
			If Not _canViewParticipantAttributes.HasValue Then _canViewParticipantAttributes = IsSupervisor(
					context) OrElse CanViewParticipants(context) _
					AndAlso GetRightsForUser(context, 356, ViewRights, AllRights)
			Return _canViewParticipantAttributes.Value
		End Get
	End Property

	'<summary>
	'Returns true if the current user can edit registration records.
	'CanViewParticipantRegistrations is checked first because it is faster to check than the security rights.
	'</summary>
	Public ReadOnly Property CanEditParticipantRegistrations(context As REContext) As Boolean
		Get
			If Not _canEditParticipantRegistrations.HasValue _
				Then _canEditParticipantRegistrations = IsSupervisor(context) _
					OrElse CanViewParticipantRegistrations(context) _
					AndAlso GetRightsForUser(context, 353, EditRights, AllRights)
			Return _canEditParticipantRegistrations.Value
		End Get
	End Property

	'<summary>Returns true if the current user has feature access level restrictions</summary>
	Public ReadOnly Property HasFeatureAccessRestrictions(context As REContext) As Boolean
		Get
			If Not _hasFeatureAccessRestrictions.HasValue Then
				If IsSupervisor(context) Then
					' Supervisors are reported as unrestricted without a query.
					_hasFeatureAccessRestrictions = False
				Else
					Using conn = context.GetDatabaseConnection()
						Using comm = conn.CreateCommand()
							comm.CommandType = Data.CommandType.Text
							comm.CommandText = HasFeatureAccessRestrictionsSql
							comm.Parameters.AddWithValue("@USERID", context.UserId)
							' Any matching row at all counts as a restriction.
							_hasFeatureAccessRestrictions = Convert.ToInt32(comm.ExecuteScalar()) > 0
						End Using
					End Using
				End If
			End If
			Return _hasFeatureAccessRestrictions.Value
		End Get
	End Property

	'<summary>Returns true if the current user is a supervisor</summary>
	Public ReadOnly Property IsSupervisor(context As REContext) As Boolean
		Get
			If Not _isSupervisor.HasValue Then
				Using conn = context.GetDatabaseConnection()
					Using comm = conn.CreateCommand()
						comm.CommandType = Data.CommandType.Text
						comm.CommandText = UserIsSupervisorSql
						comm.Parameters.AddWithValue("@USERID", context.UserId)
						_isSupervisor = Convert.ToInt32(comm.ExecuteScalar()) = -1
					End Using
				End Using
			End If
			Return _isSupervisor.Value
		End Get
	End Property

	'<summary>Returns true if the given user has the specified rights for a given setting</summary>
	Private Function GetRightsForUser(context As REContext, settingId As Integer, rights As Integer, defaultValue As Integer) As Boolean
		' One connection serves every group's lookup. If the group list is not cached yet, it
		' is loaded first on its own connection.
		Using conn = context.GetDatabaseConnection()
			For Each securityGroup In SecurityGroups(context)
				Dim accessRightsForGroup = GetSecuritySettingForGroup(conn, securityGroup, 1, settingId, defaultValue)
				' Every requested bit must be present within a single group. For example,
				' asking for 4 against a value of 5 gives 4, so the right is granted; against
				' a value of 3 it gives 0. When the user has no groups, the loop is skipped
				' and the result is False.
				If (accessRightsForGroup And rights) = rights Then Return True
			Next
		End Using
		Return False
	End Function

	'<summary>Gets and returns the security setting of the given type for a given group and setting, or returns
	'the default value if no such setting exists.</summary>
	Private Function GetSecuritySettingForGroup(conn As SqlConnection, groupId As Integer, type As Integer, settingId As Integer, defaultValue As Integer) As Integer
		Using comm = conn.CreateCommand()
			comm.CommandType = Data.CommandType.Text
			comm.CommandText = SecurityRightsForGroupSql
			comm.Parameters.AddWithValue("@GROUPID", groupId)
			comm.Parameters.AddWithValue("@TYPE", type)
			comm.Parameters.AddWithValue("@SETTINGID", settingId)
			Dim obj = comm.ExecuteScalar()
			' No matching row, or a NULL value, returns the default. Callers pass AllRights for general
			' settings and 0 for action types.
			If obj Is Nothing OrElse IsDBNull(obj) Then Return defaultValue
			Return Convert.ToInt32(obj)
		End Using
	End Function

End Class
