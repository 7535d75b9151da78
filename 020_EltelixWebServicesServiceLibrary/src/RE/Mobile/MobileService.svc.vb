Imports System.ServiceModel
Imports Eltelix.WebServices.DTO
Imports Eltelix.WebServices.DTO.RE
Imports Eltelix.WebServices.DTO.RE.Mobile
Imports Eltelix.WebServices.Adapter.RE.Mobile

Namespace RE.Mobile

    ''' <summary>
    ''' Provides the implementation of <see cref="IMobileService"/> on <see cref="MobileFacade"/>,
    ''' in the shape of RPService: each operation hands ProcessRequest a new wrapper and a lambda
    ''' that fills it from one facade call.
    ''' </summary>
    <ServiceBehavior(AddressFilterMode:=AddressFilterMode.Any, Namespace:="http://eltelix.com/")>
    <ServiceModel.BindingNamespaceBehavior("http://eltelix.com/")>
    Public Class MobileService
        Inherits ServiceBase
        Implements IMobileService

        ''' <summary>
        ''' As in each operation here, the six caller arguments go to ProcessRequest unchanged, and
        ''' the lambda closes over the rest. constituentId, favoritesOnly and limit are forwarded in
        ''' that order, the same trio many reads below take.
        ''' </summary>
        <ServiceModel.STAOperationBehavior()>
        Public Function GetConstituentActions(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal constituentId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As ActionListWrapper Implements IMobileService.GetConstituentActions
            ' No filtering happens here; favoritesOnly and limit are left entirely to
            ' MobileFacade.
            Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New ActionListWrapper,
                Sub(creds, response) response.Actions = MobileFacade.GetConstituentActions(creds, constituentId, favoritesOnly, limit))
        End Function

        ''' <summary>
        ''' This takes no constituent or location arguments, so the facade works only from creds,
        ''' futureActions and limit.
        ''' </summary>
        <ServiceModel.STAOperationBehavior()>
        Public Function GetNearbyConstituentActions(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal futureActions As Boolean, ByVal limit As Integer) As ActionListWrapper Implements IMobileService.GetNearbyConstituentActions
            Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New ActionListWrapper,
                Sub(creds, response) response.Actions = MobileFacade.GetNearbyConstituentActions(creds, futureActions, limit))
        End Function

        ''' <summary>
        ''' date is bracketed because Date is a Visual Basic keyword. category, type and solicitor
        ''' are three Strings in a row, so a swap would compile silently; they must stay in the
        ''' facade's order.
        ''' </summary>
        <ServiceModel.STAOperationBehavior()>
        Public Function SetConstituentAction(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal actionId As Integer, ByVal constituentId As Integer, ByVal category As String, ByVal type As String, ByVal solicitor As String, ByVal complete As Boolean, ByVal [date] As Date, ByVal note As String) As ServiceCallResponseWrapper Implements IMobileService.SetConstituentAction
            ' actionId and constituentId are both forwarded. Response is replaced by the facade's
            ' result, discarding the one the new wrapper held.
            Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New ServiceCallResponseWrapper,
                Sub(creds, response) response.Response = MobileFacade.SetConstituentAction(creds, actionId, constituentId, category, type, solicitor, complete, [date], note))
        End Function

        ''' <summary>
        ''' This has the same signature and wrapper as GetStaticCodeTableEntries; only the facade
        ''' method called differs.
        ''' </summary>
        <ServiceModel.STAOperationBehavior()>
        Public Function GetCodeTableEntries(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal tableNumber As Integer) As TableEntryWrapper Implements IMobileService.GetCodeTableEntries
            Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New TableEntryWrapper,
                Sub(creds, response) response.TableEntries = MobileFacade.GetCodeTableEntries(creds, tableNumber))
        End Function

        ''' <summary>
        ''' The tableNumber is forwarded unchanged, and TableEntries is filled the same way as in
        ''' GetCodeTableEntries.
        ''' </summary>
        <ServiceModel.STAOperationBehavior()>
        Public Function GetStaticCodeTableEntries(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal tableNumber As Integer) As TableEntryWrapper Implements IMobileService.GetStaticCodeTableEntries
            Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New TableEntryWrapper,
                Sub(creds, response) response.TableEntries = MobileFacade.GetStaticCodeTableEntries(creds, tableNumber))
        End Function

        ''' <summary>
        ''' The constituent lists for attributes, codes, email addresses, notes, phone numbers,
        ''' relationships and solicitors all follow this shape. Each makes one facade call with
        ''' constituentId, favoritesOnly and limit, and assigns the result to the wrapper's single
        ''' list member.
        ''' </summary>
        <ServiceModel.STAOperationBehavior()>
        Public Function GetConstituentAttributes(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal constituentId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As ConstituentAttributeListWrapper Implements IMobileService.GetConstituentAttributes
            Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New ConstituentAttributeListWrapper,
                Sub(creds, response) response.Attributes = MobileFacade.GetConstituentAttributes(creds, constituentId, favoritesOnly, limit))
        End Function

        ''' <summary>
        ''' The result goes to Codes on ConstituentCodeListWrapper.
        ''' </summary>
        <ServiceModel.STAOperationBehavior()>
        Public Function GetConstituentCodes(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal constituentId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As ConstituentCodeListWrapper Implements IMobileService.GetConstituentCodes
            Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New ConstituentCodeListWrapper,
                Sub(creds, response) response.Codes = MobileFacade.GetConstituentCodes(creds, constituentId, favoritesOnly, limit))
        End Function

        ''' <summary>
        ''' The wrapper member is named Emails, while the facade method keeps the longer
        ''' EmailAddresses name.
        ''' </summary>
        <ServiceModel.STAOperationBehavior()>
        Public Function GetConstituentEmailAddresses(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal constituentId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As ConstituentEmailAddressListWrapper Implements IMobileService.GetConstituentEmailAddresses
            Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New ConstituentEmailAddressListWrapper,
                Sub(creds, response) response.Emails = MobileFacade.GetConstituentEmailAddresses(creds, constituentId, favoritesOnly, limit))
        End Function

        ''' <summary>
        ''' This fills the same NoteListWrapper.Notes member that GetRecentConstituentNotes uses.
        ''' </summary>
        <ServiceModel.STAOperationBehavior()>
        Public Function GetConstituentNotes(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal constituentId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As NoteListWrapper Implements IMobileService.GetConstituentNotes
            Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New NoteListWrapper,
                Sub(creds, response) response.Notes = MobileFacade.GetConstituentNotes(creds, constituentId, favoritesOnly, limit))
        End Function

        ''' <summary>
        ''' The result goes to PhoneNumbers; the arguments are the same three as the other
        ''' constituent lists.
        ''' </summary>
        <ServiceModel.STAOperationBehavior()>
        Public Function GetConstituentPhoneNumbers(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal constituentId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As ConstituentPhoneNumberListWrapper Implements IMobileService.GetConstituentPhoneNumbers
            Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New ConstituentPhoneNumberListWrapper,
                Sub(creds, response) response.PhoneNumbers = MobileFacade.GetConstituentPhoneNumbers(creds, constituentId, favoritesOnly, limit))
        End Function

        ''' <summary>
        ''' The method name is singular, but the result fills the plural Relationships list.
        ''' </summary>
        <ServiceModel.STAOperationBehavior()>
        Public Function GetConstituentRelationship(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal constituentId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As ConstituentRelationshipListWrapper Implements IMobileService.GetConstituentRelationship
            Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New ConstituentRelationshipListWrapper,
                Sub(creds, response) response.Relationships = MobileFacade.GetConstituentRelationship(creds, constituentId, favoritesOnly, limit))
        End Function

        ''' <summary>
        ''' The result goes to Solicitors on SolicitorListWrapper.
        ''' </summary>
        <ServiceModel.STAOperationBehavior()>
        Public Function GetConstituentSolicitors(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal constituentId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As SolicitorListWrapper Implements IMobileService.GetConstituentSolicitors
            Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New SolicitorListWrapper,
                Sub(creds, response) response.Solicitors = MobileFacade.GetConstituentSolicitors(creds, constituentId, favoritesOnly, limit))
        End Function

        ''' <summary>
        ''' There is no constituentId here: the facade picks notes from creds and limit. The result
        ''' lands in the same Notes member that GetConstituentNotes fills.
        ''' </summary>
        <ServiceModel.STAOperationBehavior()>
        Public Function GetRecentConstituentNotes(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal limit As Integer) As NoteListWrapper Implements IMobileService.GetRecentConstituentNotes
            Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New NoteListWrapper,
                Sub(creds, response) response.Notes = MobileFacade.GetRecentConstituentNotes(creds, limit))
        End Function

        ''' <summary>
        ''' noteImportId is a String, unlike the Integer ids elsewhere. type, title, description and
        ''' note are also Strings, with date between title and description, so the argument order
        ''' must match the facade's exactly.
        ''' </summary>
        <ServiceModel.STAOperationBehavior()>
        Public Function SetConstituentNote(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal noteImportId As String, ByVal constituentId As Integer, ByVal type As String, ByVal title As String, ByVal [date] As Date, ByVal description As String, ByVal note As String) As ServiceCallResponseWrapper Implements IMobileService.SetConstituentNote
            Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New ServiceCallResponseWrapper,
                Sub(creds, response) response.Response = MobileFacade.SetConstituentNote(creds, noteImportId, constituentId, type, title, [date], description, note))
        End Function

        ''' <summary>
        ''' This fills Details on IndividualDetailsListWrapper, the same wrapper and member that
        ''' GetIndividualRelationshipDetails uses.
        ''' </summary>
        <ServiceModel.STAOperationBehavior()>
        Public Function GetIndividualDetails(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal individualId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As IndividualDetailsListWrapper Implements IMobileService.GetIndividualDetails
            Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New IndividualDetailsListWrapper,
                Sub(creds, response) response.Details = MobileFacade.GetIndividualDetails(creds, individualId, favoritesOnly, limit))
        End Function

        ''' <summary>
        ''' Profiles comes from a separate facade call that takes the same individualId,
        ''' favoritesOnly and limit as GetIndividualDetails.
        ''' </summary>
        <ServiceModel.STAOperationBehavior()>
        Public Function GetIndividualProfile(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal individualId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As IndividualProfileListWrapper Implements IMobileService.GetIndividualProfile
            Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New IndividualProfileListWrapper,
                Sub(creds, response) response.Profiles = MobileFacade.GetIndividualProfile(creds, individualId, favoritesOnly, limit))
        End Function

        ''' <summary>
        ''' individualId and relationshipId are both Integers, side by side, so swapping them would
        ''' still compile.
        ''' </summary>
        <ServiceModel.STAOperationBehavior()>
        Public Function GetIndividualRelationshipDetails(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal individualId As Integer, ByVal relationshipId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As IndividualDetailsListWrapper Implements IMobileService.GetIndividualRelationshipDetails
            Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New IndividualDetailsListWrapper,
                Sub(creds, response) response.Details = MobileFacade.GetIndividualRelationshipDetails(creds, individualId, relationshipId, favoritesOnly, limit))
        End Function

        ''' <summary>
        ''' name and queryId are both forwarded, and how they combine is left to
        ''' MobileFacade.GetIndividuals.
        ''' </summary>
        <ServiceModel.STAOperationBehavior()>
        Public Function GetIndividuals(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal name As String, ByVal queryId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As IndividualListWrapper Implements IMobileService.GetIndividuals
            Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New IndividualListWrapper,
                Sub(creds, response) response.Individuals = MobileFacade.GetIndividuals(creds, name, queryId, favoritesOnly, limit))
        End Function

        ''' <summary>
        ''' Each of the three giving reads makes a second facade call for the number format after
        ''' its data call. If the data call throws, the format is never fetched.
        ''' </summary>
        <ServiceModel.STAOperationBehavior()>
        Public Function GetGivingSummary(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal constituentId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As GivingSummaryListWrapper Implements IMobileService.GetGivingSummary
            Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New GivingSummaryListWrapper,
                Sub(creds, response)
                    response.GivingSummaries = MobileFacade.GetGivingSummary(creds, constituentId, favoritesOnly, limit)
                    ' This sets a member on the Response object already held by the wrapper
                    ' instead of replacing it. That object must exist before the lambda runs, or
                    ' this line throws a NullReferenceException.
                    response.Response.NumberFormatInfo = MobileFacade.GetNumberFormatInfo(creds)
                End Sub)
        End Function

        ''' <summary>
        ''' This uses the same two-call order as GetGivingSummary: Gifts first, then the number
        ''' format.
        ''' </summary>
        <ServiceModel.STAOperationBehavior()>
        Public Function GetRecentGifts(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal constituentId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As GiftListWrapper Implements IMobileService.GetRecentGifts
            Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New GiftListWrapper,
                Sub(creds, response)
                    response.Gifts = MobileFacade.GetRecentGifts(creds, constituentId, favoritesOnly, limit)
                    response.Response.NumberFormatInfo = MobileFacade.GetNumberFormatInfo(creds)
                End Sub)
        End Function

        ''' <summary>
        ''' This takes no constituent arguments; YTDGiving comes from creds alone and is followed by
        ''' the number format.
        ''' </summary>
        <ServiceModel.STAOperationBehavior()>
        Public Function GetYtdGiving(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String) As YtdGivingWrapper Implements IMobileService.GetYtdGiving
            Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New YtdGivingWrapper,
                Sub(creds, response)
                    response.YTDGiving = MobileFacade.GetYtdGiving(creds)
                    response.Response.NumberFormatInfo = MobileFacade.GetNumberFormatInfo(creds)
                End Sub)
        End Function

        ''' <summary>
        ''' limit is the only argument beyond creds, and it is forwarded to the facade as given.
        ''' </summary>
        <ServiceModel.STAOperationBehavior()>
        Public Function GetMobileQueries(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal limit As Integer) As QueryListWrapper Implements IMobileService.GetMobileQueries
            Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New QueryListWrapper,
                Sub(creds, response) response.Queries = MobileFacade.GetMobileQueries(creds, limit))
        End Function

        ''' <summary>
        ''' The lambda assigns nothing to response, so any value MobileFacade.AuthenticateUser
        ''' returns is discarded. The wrapper keeps what it had on creation unless ProcessRequest
        ''' changes it.
        ''' </summary>
        <ServiceModel.STAOperationBehavior()>
        Public Function AuthenticateUser(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String) As ServiceCallResponseWrapper Implements IMobileService.AuthenticateUser
            Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New ServiceCallResponseWrapper,
                Sub(creds, response) MobileFacade.AuthenticateUser(creds))
        End Function

        ''' <summary>
        ''' User is filled from creds alone; no id argument selects a different user.
        ''' </summary>
        <ServiceModel.STAOperationBehavior()>
        Public Function GetUserDetails(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String) As UserWrapper Implements IMobileService.GetUserDetails
            Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New UserWrapper,
                Sub(creds, response) response.User = MobileFacade.GetUserDetails(creds))
        End Function

        ''' <summary>
        ''' favorite is forwarded as given, so both setting and clearing go through this one call.
        ''' </summary>
        <ServiceModel.STAOperationBehavior()>
        Public Function SetConstituentAsFavorite(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal constituentId As Integer, ByVal favorite As Boolean) As ServiceCallResponseWrapper Implements IMobileService.SetConstituentAsFavorite
            Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New ServiceCallResponseWrapper,
                Sub(creds, response) response.Response = MobileFacade.SetConstituentAsFavorite(creds, constituentId, favorite))
        End Function

        ''' <summary>
        ''' solicitorId comes before actionId. Both are Integers, so a swap would compile silently,
        ''' and the order must match the facade's.
        ''' </summary>
        <ServiceModel.STAOperationBehavior()>
        Public Function RemoveActionSolicitor(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal solicitorId As Integer, ByVal actionId As Integer) As ServiceCallResponseWrapper Implements IMobileService.RemoveActionSolicitor
            Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New ServiceCallResponseWrapper,
                Sub(creds, response) response.Response = MobileFacade.RemoveActionSolicitor(creds, solicitorId, actionId))
        End Function

        ''' <summary>
        ''' The override exists only to carry the Implements clause for IMobileService.Ping, which
        ''' Visual Basic allows only on members declared in this class. The base Ping does the work.
        ''' </summary>
        Public Overrides Function Ping(ByVal value As String) As String Implements IMobileService.Ping
            Return MyBase.Ping(value)
        End Function

    End Class

End Namespace
