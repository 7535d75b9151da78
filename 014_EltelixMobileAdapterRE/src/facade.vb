''' <summary>
''' Exposes adapter operations as shared functions. Each takes the caller's credentials, builds the
''' matching request object (ActionRequest, CommonRequest, ConstituentRequest, GiftRequest,
''' QueryRequest or UserRequest), forwards the arguments and returns the result. Each request lives
''' for one call only: the Using block disposes it after the return value has been computed, so only
''' the returned DTOs outlive the call. CleanLockConnections is the exception: it calls a shared
''' REContext method without credentials and suppresses errors. Everywhere else, exceptions from the
''' request objects reach the caller unchanged. The class holds no state.
''' </summary>
Public NotInheritable Class Facade
    ''' <summary>
    ''' The private constructor keeps callers to the shared members.
    ''' </summary>
    Private Sub New()
    End Sub

#Region " ActionRequest "

    Public Shared Function GetConstituentActions(ByVal credentials As Eltelix.Mobile.DTO.UserCredentials, ByVal constituentId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As System.Collections.Generic.List(Of Eltelix.Mobile.DTO.Action)
        ' Return inside Using evaluates the call first and only then disposes the request. The
        ' same pattern holds for every method below.
        Using request = New ActionRequest(credentials)
            Return request.GetConstituentActions(constituentId, favoritesOnly, limit)
        End Using
    End Function

    ''' <summary>
    ''' Unlike GetConstituentActions, there is no constituent id here. Only futureActions and limit
    ''' are forwarded.
    ''' </summary>
    Public Shared Function GetNearbyConstituentActions(ByVal credentials As Eltelix.Mobile.DTO.UserCredentials, ByVal futureActions As Boolean, ByVal limit As Integer) As System.Collections.Generic.List(Of Eltelix.Mobile.DTO.Action)
        Using request = New ActionRequest(credentials)
            Return request.GetNearbyConstituentActions(futureActions, limit)
        End Using
    End Function

    ''' <summary>
    ''' Every action field arrives as a separate parameter, so callers need no DTO of their own.
    ''' [date] is bracketed because Date is a Visual Basic keyword.
    ''' </summary>
    Public Shared Function SetConstituentAction(ByVal credentials As Eltelix.Mobile.DTO.UserCredentials, ByVal actionId As Integer, ByVal constituentId As Integer, ByVal category As String, ByVal type As String, ByVal solicitor As String, ByVal complete As Boolean, ByVal [date] As System.DateTime, ByVal note As String) As Eltelix.Mobile.DTO.ServiceCallResponse
        Using request = New ActionRequest(credentials)
            ' The loose arguments are packed into an Action DTO, and the single solicitor string
            ' goes into the Solicitors property. actionId is passed through as given and is
            ' interpreted only by ActionRequest.SetConstituentAction.
            Dim caction = New Eltelix.Mobile.DTO.Action() With {.ActionID = actionId, .ConstituentID = constituentId, .Category = category, .Type = type, .Solicitors = solicitor, .Complete = complete, .[Date] = [date], .Note = note}
            Return request.SetConstituentAction(caction)
        End Using
    End Function

    Public Shared Function RemoveActionSolicitor(ByVal credentials As Eltelix.Mobile.DTO.UserCredentials, ByVal solicitorId As Integer, ByVal actionId As Integer) As Eltelix.Mobile.DTO.ServiceCallResponse
        Using request = New ActionRequest(credentials)
            ' Argument order matches the facade's: solicitor id first, then action id.
            Return request.RemoveActionSolicitor(solicitorId, actionId)
        End Using
    End Function

#End Region 'ActionRequest

#Region " CommonRequest "

    ''' <summary>
    ''' Clean the database number's lock connections.
    ''' </summary>
    ''' <param name="databaseNumber">The DatabaseNumber.</param>
    Public Shared Sub CleanLockConnections(ByVal databaseNumber As Integer)
        ' note that an exception MUST NOT be thrown and must be failed gracefully.
        Try
            ' The empty Catch swallows every exception type, so callers get no signal whether
            ' cleanup ran. No credentials or request object are involved.
            Adapter.RE.REContext.CleanLockConnections(databaseNumber)
        Catch
        End Try
    End Sub

    Public Shared Function GetStaticCodeTableEntries(ByVal credentials As Eltelix.Mobile.DTO.UserCredentials, ByVal tableNumber As Integer) As String()
        Using request = New CommonRequest(credentials)
            ' CType converts the integer to the enum without checking that it names a defined
            ' member. An unknown table number therefore reaches the code-tables server as is.
            Return request.GetStaticCodeTableEntries(CType(tableNumber, Eltelix.PIA.RE7.BBInterfaces.EStaticTableNumbers))
        End Using
    End Function

    Public Shared Function GetCodeTableEntries(ByVal credentials As Eltelix.Mobile.DTO.UserCredentials, ByVal tableNumber As Integer) As String()
        Using request = New CommonRequest(credentials)
            ' Same unchecked integer-to-enum conversion as above, here to the code-table enum.
            Return request.GetCodeTableEntries(CType(tableNumber, Eltelix.PIA.RE7.BBInterfaces.ECodeTableNumbers))
        End Using
    End Function

    Public Shared Function GetNumberFormatInfo(ByVal credentials As Eltelix.Mobile.DTO.UserCredentials) As Eltelix.Mobile.DTO.NumberFormatInfo
        Using request = New CommonRequest(credentials)
            ' The result may come from the cache keyed on the credentials' Key. It is Nothing when
            ' no cached value exists and no RE context is available.
            Return request.GetNumberFormatInfo()
        End Using
    End Function

#End Region 'CommonRequest

#Region " ConstituentRequest "

    Public Shared Function GetConstituentsByAlias(ByVal credentials As Eltelix.Mobile.DTO.UserCredentials, ByVal aliasName As String, ByVal aliasType As String, ByVal limit As Integer) As System.Collections.Generic.List(Of Eltelix.Mobile.DTO.IndividualProfile)
        Using request = New ConstituentRequest(credentials)
            ' The request method takes the alias type before the alias name, the reverse of this
            ' function's parameter order. Swapping them here keeps the two matched.
            Return request.GetConstituentsByAlias(aliasType, aliasName, limit)
        End Using
    End Function

    ' GetConstituents
    Public Shared Function GetConstituents(ByVal credentials As Eltelix.Mobile.DTO.UserCredentials, ByVal name As String, ByVal queryId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As System.Collections.Generic.List(Of Eltelix.Mobile.DTO.Constituent)
        Using request = New ConstituentRequest(credentials)
            ' name, queryId, favoritesOnly and limit pass through unchanged, and
            ' ConstituentRequest decides how they combine.
            Return request.GetConstituents(name, queryId, favoritesOnly, limit)
        End Using
    End Function

    ' GetConstituentAttributes
    Public Shared Function GetConstituentAttributes(ByVal credentials As Eltelix.Mobile.DTO.UserCredentials, ByVal constituentId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As System.Collections.Generic.List(Of Eltelix.Mobile.DTO.ConstituentAttribute)
        Using request = New ConstituentRequest(credentials)
            ' Each of these per-constituent reads passes constituentId, favoritesOnly and limit
            ' straight through, in that order.
            Return request.GetConstituentAttributes(constituentId, favoritesOnly, limit)
        End Using
    End Function

    ' GetConstituentCodes
    Public Shared Function GetConstituentCodes(ByVal credentials As Eltelix.Mobile.DTO.UserCredentials, ByVal constituentId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As System.Collections.Generic.List(Of Eltelix.Mobile.DTO.ConstituentCode)
        Using request = New ConstituentRequest(credentials)
            Return request.GetConstituentCodes(constituentId, favoritesOnly, limit)
        End Using
    End Function

    ' GetConstituentEmailAddresses
    Public Shared Function GetConstituentEmailAddresses(ByVal credentials As Eltelix.Mobile.DTO.UserCredentials, ByVal constituentId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As System.Collections.Generic.List(Of Eltelix.Mobile.DTO.ConstituentEmailAddress)
        Using request = New ConstituentRequest(credentials)
            Return request.GetConstituentEmailAddresses(constituentId, favoritesOnly, limit)
        End Using
    End Function

    ' GetConstituentNotes
    Public Shared Function GetConstituentNotes(ByVal credentials As Eltelix.Mobile.DTO.UserCredentials, ByVal constituentId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As System.Collections.Generic.List(Of Eltelix.Mobile.DTO.Note)
        Using request = New ConstituentRequest(credentials)
            ' These are per-constituent notes. GetRecentConstituentNotes below takes no
            ' constituent id.
            Return request.GetConstituentNotes(constituentId, favoritesOnly, limit)
        End Using
    End Function

    ' GetConstituentPhoneNumbers
    Public Shared Function GetConstituentPhoneNumbers(ByVal credentials As Eltelix.Mobile.DTO.UserCredentials, ByVal constituentId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As System.Collections.Generic.List(Of Eltelix.Mobile.DTO.ConstituentPhoneNumber)
        Using request = New ConstituentRequest(credentials)
            ' Passes False for the fourth argument, which this facade does not expose to callers.
            Return request.GetConstituentPhoneNumbers(constituentId, favoritesOnly, limit, False)
        End Using
    End Function

    ' GetConstituentRelationship
    Public Shared Function GetConstituentRelationship(ByVal credentials As Eltelix.Mobile.DTO.UserCredentials, ByVal constituentId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As System.Collections.Generic.List(Of Eltelix.Mobile.DTO.ConstituentRelationship)
        Using request = New ConstituentRequest(credentials)
            Return request.GetConstituentRelationship(constituentId, favoritesOnly, limit)
        End Using
    End Function
    ' GetConstituentSolicitors
    Public Shared Function GetConstituentSolicitors(ByVal credentials As Eltelix.Mobile.DTO.UserCredentials, ByVal constituentId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As System.Collections.Generic.List(Of Eltelix.Mobile.DTO.Solicitor)
        Using request = New ConstituentRequest(credentials)
            Return request.GetConstituentSolicitors(constituentId, favoritesOnly, limit)
        End Using
    End Function

    ' GetRecentConstituentNotes
    Public Shared Function GetRecentConstituentNotes(ByVal credentials As Eltelix.Mobile.DTO.UserCredentials, ByVal limit As Integer) As System.Collections.Generic.List(Of Eltelix.Mobile.DTO.Note)
        Using request = New ConstituentRequest(credentials)
            ' Only a limit is passed. No constituent or favorites filter is offered here.
            Return request.GetRecentConstituentNotes(limit)
        End Using
    End Function

    ' GetIndividualDetails
    Public Shared Function GetIndividualDetails(ByVal credentials As Eltelix.Mobile.DTO.UserCredentials, ByVal individualId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As System.Collections.Generic.List(Of Eltelix.Mobile.DTO.IndividualDetails)
        Using request = New ConstituentRequest(credentials)
            Return request.GetIndividualDetails(individualId, favoritesOnly, limit)
        End Using
    End Function

    ' GetIndividualProfile
    Public Shared Function GetIndividualProfile(ByVal credentials As Eltelix.Mobile.DTO.UserCredentials, ByVal individualId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As System.Collections.Generic.List(Of Eltelix.Mobile.DTO.IndividualProfile)
        Using request = New ConstituentRequest(credentials)
            ' Profile and details for an individual go to different request methods with the same
            ' three arguments.
            Return request.GetIndividualProfile(individualId, favoritesOnly, limit)
        End Using
    End Function

    ' GetIndividualRelationshipDetails
    Public Shared Function GetIndividualRelationshipDetails(ByVal credentials As Eltelix.Mobile.DTO.UserCredentials, ByVal individualId As Integer, ByVal relationshipId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As System.Collections.Generic.List(Of Eltelix.Mobile.DTO.IndividualDetails)
        Using request = New ConstituentRequest(credentials)
            ' Both the individual id and the relationship id are forwarded, in that order.
            Return request.GetIndividualRelationshipDetails(individualId, relationshipId, favoritesOnly, limit)
        End Using
    End Function

    ' GetIndividuals
    Public Shared Function GetIndividuals(ByVal credentials As Eltelix.Mobile.DTO.UserCredentials, ByVal name As String, ByVal queryId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As System.Collections.Generic.List(Of Eltelix.Mobile.DTO.Individual)
        Using request = New ConstituentRequest(credentials)
            ' Returns Individual DTOs, whereas GetConstituents with the same arguments returns
            ' Constituent DTOs.
            Return request.GetIndividuals(name, queryId, favoritesOnly, limit)
        End Using
    End Function

    ' GetOrganizationProfile
    Public Shared Function GetOrganizationProfile(ByVal credentials As Eltelix.Mobile.DTO.UserCredentials, ByVal organizationId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As System.Collections.Generic.List(Of Eltelix.Mobile.DTO.OrganizationProfile)
        Using request = New ConstituentRequest(credentials)
            ' Organization profile and details use separate request methods and DTO types from the
            ' individual ones above.
            Return request.GetOrganizationProfile(organizationId, favoritesOnly, limit)
        End Using
    End Function

    ' GetOrganizationDetails
    Public Shared Function GetOrganizationDetails(ByVal credentials As Eltelix.Mobile.DTO.UserCredentials, ByVal organizationId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As System.Collections.Generic.List(Of Eltelix.Mobile.DTO.OrganizationDetails)
        Using request = New ConstituentRequest(credentials)
            Return request.GetOrganizationDetails(organizationId, favoritesOnly, limit)
        End Using
    End Function

    Public Shared Function SetConstituentAsFavorite(ByVal credentials As Eltelix.Mobile.DTO.UserCredentials, ByVal constituentId As Integer, ByVal favorite As Boolean) As Eltelix.Mobile.DTO.ServiceCallResponse
        Using request = New Adapter.RE.ConstituentRequest(credentials)
            ' The outcome is reported through the ServiceCallResponse that the request builds.
            Return request.SetConstituentAsFavorite(constituentId, favorite)
        End Using
    End Function

    Public Shared Function SetConstituentNote(ByVal credentials As Eltelix.Mobile.DTO.UserCredentials, ByVal noteImportId As String, ByVal constituentId As Integer, ByVal type As String, ByVal title As String, ByVal [date] As System.DateTime, ByVal description As String, ByVal note As String) As Eltelix.Mobile.DTO.ServiceCallResponse
        Using request = New Adapter.RE.ConstituentRequest(credentials)
            ' The caller's string import id is copied into ImportID along with the other fields.
            ' The DTO is built inside the Using block, so it is handed to the live request.
            Dim cnote = New Eltelix.Mobile.DTO.Note() With {.ImportID = noteImportId, .ConstituentID = constituentId, .Type = type, .Title = title, .[Date] = [date], .Description = description, .Note = note}
            Return request.SetConstituentNote(cnote)
        End Using
    End Function

#End Region 'ConstituentRequest

#Region " GiftRequest "

    ''' <summary>
    ''' Returns a list even though one constituent is named, since that is the request's result
    ''' type. favoritesOnly and limit pass through.
    ''' </summary>
    Public Shared Function GetGivingSummary(ByVal credentials As Eltelix.Mobile.DTO.UserCredentials, ByVal constituentId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As System.Collections.Generic.List(Of Eltelix.Mobile.DTO.GivingSummary)
        Using request = New Adapter.RE.GiftRequest(credentials)
            Return request.GetGivingSummary(constituentId, favoritesOnly, limit)
        End Using
    End Function

    Public Shared Function GetRecentGifts(ByVal credentials As Eltelix.Mobile.DTO.UserCredentials, ByVal constituentId As Integer, ByVal numberOfMonths As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As System.Collections.Generic.List(Of Eltelix.Mobile.DTO.RecentGift)
        Using request = New Adapter.RE.GiftRequest(credentials)
            ' numberOfMonths is forwarded unchanged, and the request defines the window it
            ' describes.
            Return request.GetRecentGifts(constituentId, numberOfMonths, favoritesOnly, limit)
        End Using
    End Function

    Public Shared Function GetYtdGiving(ByVal credentials As Eltelix.Mobile.DTO.UserCredentials) As Double
        Using request = New Adapter.RE.GiftRequest(credentials)
            ' Takes only credentials, so the total is whatever GiftRequest computes for that
            ' user's context, returned as a Double.
            Return request.GetYtdGiving()
        End Using
    End Function

#End Region 'GiftRequest

#Region " QueryRequest "

    Public Shared Function GetMobileQueries(ByVal credentials As Eltelix.Mobile.DTO.UserCredentials, ByVal limit As Integer) As System.Collections.Generic.List(Of Eltelix.Mobile.DTO.Query)
        Using request = New Adapter.RE.QueryRequest(credentials)
            ' limit is the only filter passed to the query request.
            Return request.GetMobileQueries(limit)
        End Using
    End Function

#End Region 'QueryRequest

#Region " UserRequest "

    Public Shared Sub AuthenticateUser(ByVal credentials As Eltelix.Mobile.DTO.UserCredentials)
        Using request = New Adapter.RE.UserRequest(credentials)
            ' This Sub returns nothing, so the caller sees only whether AuthenticateUser completed
            ' or threw.
            request.AuthenticateUser()
        End Using
    End Sub

    Public Shared Function GetUserDetails(ByVal credentials As Eltelix.Mobile.DTO.UserCredentials) As Eltelix.Mobile.DTO.User
        Using request = New Adapter.RE.UserRequest(credentials)
            ' GetUserDetails is called without parentheses, which Visual Basic allows for a
            ' parameterless function or property. It runs inside the Using block like the others.
            Return request.GetUserDetails
        End Using
    End Function

#End Region 'UserRequest
End Class
