' Exposes the mobile web-service operations as shared functions that route each call to a request
' object for actions, code tables, constituents, individuals, gifts, queries or users. Nearly
' every method follows one sequence: it wraps the caller's credentials in a ContextCredentials
' tagged with the mobile caller context, builds the matching request object from that context,
' makes one call inside a Using block and returns that call's result. No state is kept between
' calls, so each call stands on its own and no call order is required. The exceptions are the
' lock-cleanup routine, which takes only a database number and swallows its errors, and the query
' listing, which trims its own result to the limit.
Option Strict On

Imports Eltelix.WebServices.Adapter.Common
Imports Eltelix.WebServices.DTO
Imports Eltelix.WebServices.DTO.RE
Imports Eltelix.PIA.RE7.BBREAPI
Imports Eltelix.PIA.RE7.BBInterfaces

Namespace Mobile

    ''' <summary>
    ''' Holds only Shared members and cannot be inherited, so callers reach every operation through
    ''' the type name and never need an instance.
    ''' </summary>
    Public NotInheritable Class MobileFacade

        ''' <summary>
        ''' The private constructor stops outside code from creating instances of a class that holds
        ''' no instance state.
        ''' </summary>
        Private Sub New()
        End Sub

#Region "ActionRequest"

        ''' <summary>
        ''' Retrieves the constituent actions.
        ''' </summary>
        Public Shared Function GetConstituentActions(credentials As UserCredentials, constituentId As Integer, favoritesOnly As Boolean, limit As Integer) As List(Of Action)
            ' Each call gets a new context and request object, so nothing carries over between
            ' calls and concurrent calls share no request object.
            Dim Request As ActionRequest
            Dim RequestContext As ContextCredentials
            ' Every method here passes CallerContext.MobileContext, so the request classes always
            ' see these calls as mobile calls, whatever the credentials hold.
            RequestContext = New ContextCredentials(credentials, CallerContext.MobileContext)
            Request = New ActionRequest(RequestContext)
            Using Request
                ' Returning inside Using still disposes the request. The result is computed first
                ' and Dispose runs before control goes back to the caller, so the returned list
                ' must not depend on the request staying open.
                Return Request.GetConstituentActions(constituentId, favoritesOnly, limit)
            End Using
        End Function

        ''' <summary>
        ''' Gets constituent's nearby actions for the mobile webservices.
        ''' </summary>
        Public Shared Function GetNearbyConstituentActions(credentials As UserCredentials, futureActions As Boolean, limit As Integer) As List(Of Action)
            Dim Request As ActionRequest
            Dim RequestContext As ContextCredentials
            RequestContext = New ContextCredentials(credentials, CallerContext.MobileContext)
            Request = New ActionRequest(RequestContext)
            Using Request
                ' Unlike the other action queries, this call takes no constituent id. Which
                ' actions count as nearby is decided inside ActionRequest from the flag, the limit
                ' and the request context.
                Return Request.GetNearbyConstituentActions(futureActions, limit)
            End Using
        End Function

        ''' <summary>
        ''' Sets a constituent action.
        ''' </summary>
        Public Shared Function SetConstituentAction(credentials As UserCredentials, actionId As Integer, constituentId As Integer, category As String, type As String, solicitor As String, complete As Boolean, [date] As Date, note As String) As ServiceCallResponse
            Dim Request As ActionRequest
            Dim RequestContext As ContextCredentials
            RequestContext = New ContextCredentials(credentials, CallerContext.MobileContext)
            Request = New ActionRequest(RequestContext)
            Using Request
                ' Copies the flat service parameters onto a new Action DTO so ActionRequest gets a
                ' single object. The id is passed through unchanged, and whether it names an
                ' existing action is left to ActionRequest.
                Dim act As New Action
                act.ActionID = actionId
                act.ConstituentID = constituentId
                act.Category = category
                act.Type = type
                ' The single solicitor string is assigned as is to the Solicitors property, so a
                ' caller wanting several solicitors must format them in that one string.
                act.Solicitors = solicitor
                act.Complete = complete
                act.Date = [date]
                act.Note = note
                Return Request.SetConstituentAction(act)
            End Using
        End Function

        ''' <summary>
        ''' Removes a solicitor from an action.
        ''' </summary>
        Public Shared Function RemoveActionSolicitor(credentials As UserCredentials, solicitorId As Integer, actionId As Integer) As ServiceCallResponse
            Dim Request As ActionRequest
            Dim RequestContext As ContextCredentials
            RequestContext = New ContextCredentials(credentials, CallerContext.MobileContext)
            Request = New ActionRequest(RequestContext)
            Using Request
                ' The solicitor id comes before the action id in both signatures. Both are
                ' Integer, so swapping them would still compile but would target the wrong
                ' records.
                Return Request.RemoveActionSolicitor(solicitorId, actionId)
            End Using
        End Function

        ''' <summary>
        ''' Takes no credentials and builds no request object; it goes straight to REContext with
        ''' the database number it is given.
        ''' </summary>
        Public Shared Sub CleanLockConnections(databaseNumber As Integer)
            ' Any exception from the cleanup is caught and dropped, so callers cannot tell whether
            ' the cleanup succeeded.
            Try
                REContext.CleanLockConnections(databaseNumber)
            Catch
                'Do not bubble exception up.
            End Try
        End Sub

#End Region ' ActionRequest

#Region "CommonRequest"

        ''' <summary>
        ''' Gets the requested static code table entries.
        ''' </summary>
        Public Shared Function GetStaticCodeTableEntries(credentials As UserCredentials, tableNumber As Integer) As String()
            Dim Request As CommonRequest
            Dim RequestContext As ContextCredentials
            RequestContext = New ContextCredentials(credentials, CallerContext.MobileContext)
            Request = New CommonRequest(RequestContext)
            Using Request
                ' CType from Integer to an enum does not check that the value is a defined member,
                ' so any integer reaches CommonRequest unchanged and range checking is left to it.
                Return Request.GetStaticCodeTableEntries(CType(tableNumber, EStaticTableNumbers))
            End Using
        End Function

        ''' <summary>
        ''' Gets the sorted entries for a code table.  Custom code table names must be left-padded with spaces to 40 characters in length.
        ''' </summary>
        Public Shared Function GetCodeTableEntries(credentials As UserCredentials, tableNumber As Integer) As String()
            Dim Request As CommonRequest
            Dim RequestContext As ContextCredentials
            RequestContext = New ContextCredentials(credentials, CallerContext.MobileContext)
            Request = New CommonRequest(RequestContext)
            Using Request
                ' Uses ECodeTableNumbers rather than the static-table enum, so the same number can
                ' name different tables in this method and in GetStaticCodeTableEntries.
                Return Request.GetCodeTableEntries(CType(tableNumber, ECodeTableNumbers))
            End Using
        End Function

        ''' <summary>
        ''' Gets the number format info for the database.
        ''' </summary>
        Public Shared Function GetNumberFormatInfo(credentials As UserCredentials) As NumberFormatInfo
            Dim Request As CommonRequest
            Dim RequestContext As ContextCredentials
            RequestContext = New ContextCredentials(credentials, CallerContext.MobileContext)
            Request = New CommonRequest(RequestContext)
            Using Request
                ' Takes no arguments beyond the credentials; the format data comes from whatever
                ' database the request context connects to.
                Return Request.GetNumberFormatInfo()
            End Using
        End Function

#End Region

#Region "ConstituentRequest"

        ''' <summary>
        ''' Gets the constituent attributes.
        ''' </summary>
        Public Shared Function GetConstituentAttributes(credentials As UserCredentials, constituentId As Integer, favoritesOnly As Boolean, limit As Integer) As List(Of ConstituentAttribute)
            Dim Request As ConstituentRequest
            Dim RequestContext As ContextCredentials
            RequestContext = New ContextCredentials(credentials, CallerContext.MobileContext)
            Request = New ConstituentRequest(RequestContext)
            Using Request
                Return Request.GetConstituentAttributes(constituentId, favoritesOnly, limit)
            End Using
        End Function

        ''' <summary>
        ''' Gets constituent codes for the mobile webservices.
        ''' </summary>
        Public Shared Function GetConstituentCodes(credentials As UserCredentials, constituentId As Integer, favoritesOnly As Boolean, limit As Integer) As List(Of ConstituentCode)
            Dim Request As ConstituentRequest
            Dim RequestContext As ContextCredentials
            RequestContext = New ContextCredentials(credentials, CallerContext.MobileContext)
            Request = New ConstituentRequest(RequestContext)
            Using Request
                ' The fourth argument is fixed at False, so mobile callers cannot change it. Its
                ' meaning is defined by ConstituentRequest.
                Return Request.GetConstituentCodes(constituentId, favoritesOnly, limit, _
                                                   False)
            End Using
        End Function

        ''' <summary>
        ''' Gets constituent email address for the mobile webservices.
        ''' </summary>
        Public Shared Function GetConstituentEmailAddresses(credentials As UserCredentials, constituentId As Integer, favoritesOnly As Boolean, limit As Integer) As List(Of ConstituentEmailAddress)
            Dim Request As ConstituentRequest
            Dim RequestContext As ContextCredentials
            RequestContext = New ContextCredentials(credentials, CallerContext.MobileContext)
            Request = New ConstituentRequest(RequestContext)
            Using Request
                ' Passes the same fixed False as GetConstituentCodes, so email results are shaped
                ' the same way for every mobile call.
                Return Request.GetConstituentEmailAddresses(constituentId, favoritesOnly, limit, _
                                                            False)
            End Using
        End Function

        ''' <summary>
        ''' Gets constituent notes for the mobile webservices.
        ''' </summary>
        Public Shared Function GetConstituentNotes(credentials As UserCredentials, constituentId As Integer, favoritesOnly As Boolean, limit As Integer) As List(Of Note)
            Dim Request As ConstituentRequest
            Dim RequestContext As ContextCredentials
            RequestContext = New ContextCredentials(credentials, CallerContext.MobileContext)
            Request = New ConstituentRequest(RequestContext)
            Using Request
                ' This overload takes only three arguments, unlike the codes, email and phone
                ' calls, which add the fixed False flag.
                Return Request.GetConstituentNotes(constituentId, favoritesOnly, limit)
            End Using
        End Function

        ''' <summary>
        ''' Gets constituent phone numbers for the mobile webservices.
        ''' </summary>
        Public Shared Function GetConstituentPhoneNumbers(credentials As UserCredentials, constituentId As Integer, favoritesOnly As Boolean, limit As Integer) As List(Of ConstituentPhoneNumber)
            Dim Request As ConstituentRequest
            Dim RequestContext As ContextCredentials
            RequestContext = New ContextCredentials(credentials, CallerContext.MobileContext)
            Request = New ConstituentRequest(RequestContext)
            Using Request
                ' Also passes the fixed False flag, matching the code and email lookups.
                Return Request.GetConstituentPhoneNumbers(constituentId, favoritesOnly, limit, _
                                                          False)
            End Using
        End Function

        ''' <summary>
        ''' Gets constituent relationships for the mobile webservices.
        ''' </summary>
        Public Shared Function GetConstituentRelationship(credentials As UserCredentials, constituentId As Integer, favoritesOnly As Boolean, limit As Integer) As List(Of ConstituentRelationship)
            Dim Request As ConstituentRequest
            Dim RequestContext As ContextCredentials
            RequestContext = New ContextCredentials(credentials, CallerContext.MobileContext)
            Request = New ConstituentRequest(RequestContext)
            Using Request
                ' The method name is singular, but it passes the limit through and returns a list
                ' of relationships.
                Return Request.GetConstituentRelationship(constituentId, favoritesOnly, limit)
            End Using
        End Function

        ''' <summary>
        ''' Gets constituent solicitors for the mobile webservices.
        ''' </summary>
        Public Shared Function GetConstituentSolicitors(credentials As UserCredentials, constituentId As Integer, favoritesOnly As Boolean, limit As Integer) As List(Of Solicitor)
            Dim Request As ConstituentRequest
            Dim RequestContext As ContextCredentials
            RequestContext = New ContextCredentials(credentials, CallerContext.MobileContext)
            Request = New ConstituentRequest(RequestContext)
            Using Request
                ' Passes the id, flag and limit through unchanged; any filtering by favorites and
                ' any trimming to the limit happen inside ConstituentRequest.
                Return Request.GetConstituentSolicitors(constituentId, favoritesOnly, limit)
            End Using
        End Function

        ''' <summary>
        ''' Gets the recent constituent notes.
        ''' </summary>
        Public Shared Function GetRecentConstituentNotes(credentials As UserCredentials, limit As Integer) As List(Of Note)
            Dim Request As ConstituentRequest
            Dim RequestContext As ContextCredentials
            RequestContext = New ContextCredentials(credentials, CallerContext.MobileContext)
            Request = New ConstituentRequest(RequestContext)
            Using Request
                ' No constituent id is given, so which notes count as recent is decided inside
                ' ConstituentRequest from the limit and the request context.
                Return Request.GetRecentConstituentNotes(limit)
            End Using
        End Function

        ''' <summary>
        ''' Sets a constituent as favorite.
        ''' </summary>
        Public Shared Function SetConstituentAsFavorite(credentials As UserCredentials, constituentId As Integer, favorite As Boolean) As ServiceCallResponse
            Dim Request As ConstituentRequest
            Dim RequestContext As ContextCredentials
            RequestContext = New ContextCredentials(credentials, CallerContext.MobileContext)
            Request = New ConstituentRequest(RequestContext)
            Using Request
                ' The same entry point both sets and clears the favorite mark: True marks the
                ' constituent as a favorite and False removes the mark.
                Return Request.SetConstituentAsFavorite(constituentId, favorite)
            End Using
        End Function

        ''' <summary>
        ''' Adds a constituent note.
        ''' </summary>
        Public Shared Function SetConstituentNote(credentials As UserCredentials, noteImportId As String, constituentId As Integer, type As String, title As String, [date] As Date, description As String, note As String) As ServiceCallResponse
            Dim Request As ConstituentRequest
            Dim RequestContext As ContextCredentials
            RequestContext = New ContextCredentials(credentials, CallerContext.MobileContext)
            Request = New ConstituentRequest(RequestContext)
            Using Request
                ' Builds a Note DTO from the flat parameters. The note is keyed by a string import
                ' id rather than a numeric id, while the constituent is still named by its integer
                ' id.
                Dim gftNote As New Note
                gftNote.ImportID = noteImportId
                gftNote.ConstituentID = constituentId
                gftNote.Type = type
                gftNote.Title = title
                gftNote.Date = [date]
                gftNote.Description = description
                gftNote.Note = note
                Return Request.SetConstituentNote(gftNote)
            End Using
        End Function

#End Region

#Region "IndividualRequest"

        ''' <summary>
        ''' Gets the individual details.
        ''' </summary>
        Public Shared Function GetIndividualDetails(credentials As UserCredentials, individualId As Integer, favoritesOnly As Boolean, limit As Integer) As List(Of DTO.RE.Mobile.IndividualDetails)
            Dim Request As IndividualRequest
            Dim RequestContext As ContextCredentials
            RequestContext = New ContextCredentials(credentials, CallerContext.MobileContext)
            Request = New IndividualRequest(RequestContext)
            Using Request
                ' The individual id is passed through with the flag and limit, and the result is a
                ' list even though one id is given.
                Return Request.GetIndividualDetails(individualId, favoritesOnly, limit)
            End Using
        End Function

        ''' <summary>
        ''' Gets the individual profile.
        ''' </summary>
        Public Shared Function GetIndividualProfile(credentials As UserCredentials, individualId As Integer, favoritesOnly As Boolean, limit As Integer) As List(Of DTO.RE.Mobile.IndividualProfile)
            Dim Request As IndividualRequest
            Dim RequestContext As ContextCredentials
            RequestContext = New ContextCredentials(credentials, CallerContext.MobileContext)
            Request = New IndividualRequest(RequestContext)
            Using Request
                ' Calls the same request class as GetIndividualDetails but returns profile DTOs
                ' from the mobile DTO namespace.
                Return Request.GetIndividualProfile(individualId, favoritesOnly, limit)
            End Using
        End Function

        ''' <summary>
        ''' Gets the individual relationship details.
        ''' </summary>
        Public Shared Function GetIndividualRelationshipDetails(credentials As UserCredentials, individualId As Integer, relationshipId As Integer, favoritesOnly As Boolean, limit As Integer) As List(Of DTO.RE.Mobile.IndividualDetails)
            Dim Request As IndividualRequest
            Dim RequestContext As ContextCredentials
            RequestContext = New ContextCredentials(credentials, CallerContext.MobileContext)
            Request = New IndividualRequest(RequestContext)
            Using Request
                ' Takes a relationship id as well as the individual id and returns the same
                ' IndividualDetails type as GetIndividualDetails, so both can feed the same client
                ' view.
                Return Request.GetIndividualRelationshipDetails(individualId, relationshipId, favoritesOnly, _
                                                                limit)
            End Using
        End Function

        ''' <summary>
        ''' Gets the matching individuals based on name provided
        ''' </summary>
        Public Shared Function GetIndividuals(credentials As UserCredentials, name As String, queryId As Integer, favoritesOnly As Boolean, limit As Integer) As List(Of DTO.RE.Mobile.Individual)
            Dim Request As IndividualRequest
            Dim RequestContext As ContextCredentials
            RequestContext = New ContextCredentials(credentials, CallerContext.MobileContext)
            Request = New IndividualRequest(RequestContext)
            Using Request
                ' Both the name and the query id go to IndividualRequest; how they combine to
                ' select matches is decided there.
                Return Request.GetIndividuals(name, queryId, favoritesOnly, limit)
            End Using
        End Function

#End Region ' IndividualRequest

#Region "GiftRequest"

        ''' <summary>
        ''' Gets the giving summary for a constituent.
        ''' </summary>
        Public Shared Function GetGivingSummary(credentials As UserCredentials,
                                                constituentId As Integer,
                                                favoritesOnly As Boolean,
                                                limit As Integer) As List(Of GivingSummary)

            ' Declaring the context with New in one statement has the same effect as the two-step
            ' setup in the other methods.
            Dim RequestContext As New ContextCredentials(credentials, CallerContext.MobileContext)

            ' Declaring the request in the Using statement limits its scope to the block, so it
            ' cannot be touched after it is disposed.
            Using Request As New GiftRequest(RequestContext)
                Return Request.GetGivingSummary(constituentId, favoritesOnly, limit)
            End Using

        End Function

        ''' <summary>
        ''' Gets the recent gifts.
        ''' </summary>
        Public Shared Function GetRecentGifts(credentials As UserCredentials,
                                              constituentId As Integer,
                                              favoritesOnly As Boolean,
                                              limit As Integer) As List(Of Gift)

            Dim RequestContext As New ContextCredentials(credentials, CallerContext.MobileContext)

            Using Request As New GiftRequest(RequestContext)
                ' Gift results are filtered and trimmed inside GiftRequest, as the giving summary
                ' is.
                Return Request.GetRecentGifts(constituentId, favoritesOnly, limit)
            End Using

        End Function

        ''' <summary>
        ''' Gets the YTD giving for the mobile implementation.
        ''' </summary>
        Public Shared Function GetYtdGiving(credentials As UserCredentials) As Double
            Dim Request As GiftRequest
            Dim RequestContext As ContextCredentials
            RequestContext = New ContextCredentials(credentials, CallerContext.MobileContext)
            Request = New GiftRequest(RequestContext)
            Using Request
                ' Only the credentials are given; the year-to-date total is worked out inside
                ' GiftRequest from the request context and returned as a Double.
                Return Request.GetYtdGiving()
            End Using
        End Function

#End Region

#Region "QueryRequest"

        ''' <summary>
        ''' Retrieves a list of queries for mobile. 
        ''' </summary>
        ''' <param name="credentials">Contains fields needed to successfully authenticate against the API.</param>
        ''' <param name="limit">Number of queries to return.</param>
        Public Shared Function GetMobileQueries(credentials As UserCredentials, limit As Integer) As List(Of Query)

            Dim Request As QueryRequest
            Dim RequestContext As ContextCredentials

            RequestContext = New ContextCredentials(credentials, CallerContext.MobileContext)
            Request = New QueryRequest(RequestContext)

            Using Request
                ' Mobile only queries on "Constituent" tables.
                Dim queries As List(Of Query) = Request.GetQueries("Mobile", CType(0, bbQueryTypes))
                ' This is the only method in the class that trims to the limit itself. A limit of
                ' zero or less returns every query, and a Nothing list passes through untouched.
                ' For example, with 25 queries, a limit of 10 keeps the first 10, a limit of 30
                ' keeps all 25, and a limit of 0 also keeps all 25.
                If limit > 0 AndAlso queries IsNot Nothing AndAlso queries.Count > limit Then
                    ' GetRange copies the first limit entries into a new list in their original
                    ' order, so the order set by QueryRequest is kept.
                    queries = queries.GetRange(0, limit)
                End If
                ' Returned inside the Using block, so the request is disposed after the list is
                ' chosen; the list itself is not tied to the request.
                Return queries
            End Using
        End Function

#End Region

#Region "UserRequest"

        ''' <summary>
        ''' Authenticates the user against the webservice.  An exception 
        ''' is thrown if the user cannot be logged in with the specified 
        ''' credentials.
        ''' </summary>
        Public Shared Sub AuthenticateUser(credentials As UserCredentials)
            Dim Request As UserRequest
            Dim RequestContext As ContextCredentials
            RequestContext = New ContextCredentials(credentials, CallerContext.MobileContext)
            Request = New UserRequest(RequestContext)
            Using Request
                ' Failed authentication surfaces as an exception from AuthenticateUser, which goes
                ' straight to the caller; Using still disposes the request while the exception
                ' unwinds.
                Request.AuthenticateUser()
            End Using
        End Sub

        ''' <summary>
        ''' Gets details about the user.
        ''' </summary>
        Public Shared Function GetUserDetails(credentials As UserCredentials) As User
            Dim Request As UserRequest
            Dim RequestContext As ContextCredentials
            RequestContext = New ContextCredentials(credentials, CallerContext.MobileContext)
            Request = New UserRequest(RequestContext)
            Using Request
                ' The user details come from the request built on the given credentials, and no
                ' separate AuthenticateUser call is made first.
                Return Request.GetUserDetails()
            End Using
        End Function

#End Region


    End Class
End Namespace
