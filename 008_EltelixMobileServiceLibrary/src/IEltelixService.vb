' Declares the WCF REST contract a mobile client calls. Every operation except Ping is an HTTP
' POST whose first six parameters (user, password, databaseNumber, key, deviceId, tag) travel in
' the wrapped request body. Per-call selectors such as ids, flags, names and limits are bound from
' the query string variables named in each UriTemplate. Results come back as wrapper types from
' Eltelix.Mobile.DTO, and the operations named Set or Remove all return a
' ServiceCallResponseWrapper. Ping is a GET that takes no credentials.
Imports System.ServiceModel
Imports System.ServiceModel.Web
Imports Eltelix.Mobile.DTO

''' <summary>
''' Each OperationContract member is exposed, but the WebInvoke and WebGet attributes only take
''' effect when the endpoint uses the web HTTP binding and behavior.
''' </summary>
<ServiceContract()> _
Public Interface IEltelixService

    ''' <summary>
    ''' WrappedRequest means the body is one object with a member per body parameter, named exactly
    ''' as the parameter, for example
    ''' {"user":...,"password":...,"databaseNumber":3,"key":...,"deviceId":...,"tag":...}.
    ''' constituentId, favoritesOnly and limit are left out of the body because the template binds
    ''' them from the query, converted from text to Integer and Boolean. Renaming any parameter
    ''' therefore changes the wire format.
    ''' </summary>
    <OperationContract()> _
    <WebInvoke(Method:="POST", UriTemplate:="GetConstituentActions?constituentId={constituentId}&favoritesOnly={favoritesOnly}&limit={limit}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
    Function GetConstituentActions(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String, constituentId As Integer, favoritesOnly As Boolean, limit As Integer) As ActionListWrapper

    ''' <summary>
    ''' Takes no constituent id; the only query selectors are futureActions and limit.
    ''' </summary>
    <OperationContract()> _
    <WebInvoke(Method:="POST", UriTemplate:="GetNearbyConstituentActions?futureActions={futureActions}&limit={limit}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
    Function GetNearbyConstituentActions(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String, futureActions As Boolean, limit As Integer) As ActionListWrapper

    ''' <summary>
    ''' Every selector except note is in the query, as in
    ''' SetConstituentAction?actionId=5&amp;constituentId=12&amp;...&amp;complete=true&amp;date=...,
    ''' while note alone joins the credentials in the body, where free text of any length fits. The
    ''' date text must parse as a DateTime, and [date] is bracketed only because Date is a VB
    ''' keyword.
    ''' </summary>
    <OperationContract()> _
    <WebInvoke(Method:="POST", UriTemplate:="SetConstituentAction?actionId={actionId}&constituentId={constituentId}&category={category}&type={type}&solicitor={solicitor}&complete={complete}&date={date}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
    Function SetConstituentAction(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String, actionId As Integer, constituentId As Integer, category As String, type As String, solicitor As String, complete As Boolean, [date] As DateTime, note As String) As ServiceCallResponseWrapper

    ''' <summary>
    ''' Has the same shape as GetStaticCodeTableEntries below: one tableNumber from the query and a
    ''' TableEntryWrapper back. The two differ only in URI and implementation.
    ''' </summary>
    <OperationContract()> _
    <WebInvoke(Method:="POST", UriTemplate:="GetCodeTableEntries?tableNumber={tableNumber}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
    Function GetCodeTableEntries(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String, tableNumber As Integer) As TableEntryWrapper

    <OperationContract()> _
    <WebInvoke(Method:="POST", UriTemplate:="GetStaticCodeTableEntries?tableNumber={tableNumber}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
    Function GetStaticCodeTableEntries(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String, tableNumber As Integer) As TableEntryWrapper

    ''' <summary>
    ''' name and queryId both arrive in the query, so the client must URL-encode a name containing
    ''' spaces or ampersands or the template binding splits it.
    ''' </summary>
    <OperationContract()> _
    <WebInvoke(Method:="POST", UriTemplate:="GetConstituents?name={name}&queryId={queryId}&favoritesOnly={favoritesOnly}&limit={limit}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
    Function GetConstituents(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String, name As String, queryId As Integer, favoritesOnly As Boolean, limit As Integer) As ConstituentListWrapper

    ''' <summary>
    ''' Unlike its neighbours, this template has no {limit}. limit is therefore read from the body
    ''' alongside the credentials, and a limit placed in the URL is not bound to it.
    ''' </summary>
    <OperationContract()> _
    <WebInvoke(Method:="POST", UriTemplate:="GetConstituentAttributes?constituentId={constituentId}&favoritesOnly={favoritesOnly}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
    Function GetConstituentAttributes(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String, constituentId As Integer, favoritesOnly As Boolean, limit As Integer) As ConstituentAttributeListWrapper

    ''' <summary>
    ''' This and the following email, notes, phone, relationship and solicitor readers share one
    ''' pattern. constituentId, favoritesOnly and limit come from the query and the credentials from
    ''' the body; only the result wrapper differs.
    ''' </summary>
    <OperationContract()> _
    <WebInvoke(Method:="POST", UriTemplate:="GetConstituentCodes?constituentId={constituentId}&favoritesOnly={favoritesOnly}&limit={limit}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
    Function GetConstituentCodes(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String, constituentId As Integer, favoritesOnly As Boolean, limit As Integer) As ConstituentCodeListWrapper

    <OperationContract()> _
    <WebInvoke(Method:="POST", UriTemplate:="GetConstituentEmailAddresses?constituentId={constituentId}&favoritesOnly={favoritesOnly}&limit={limit}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
    Function GetConstituentEmailAddresses(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String, constituentId As Integer, favoritesOnly As Boolean, limit As Integer) As ConstituentEmailAddressListWrapper

    <OperationContract()> _
    <WebInvoke(Method:="POST", UriTemplate:="GetConstituentNotes?constituentId={constituentId}&favoritesOnly={favoritesOnly}&limit={limit}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
    Function GetConstituentNotes(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String, constituentId As Integer, favoritesOnly As Boolean, limit As Integer) As NoteListWrapper

    <OperationContract()> _
    <WebInvoke(Method:="POST", UriTemplate:="GetConstituentPhoneNumbers?constituentId={constituentId}&favoritesOnly={favoritesOnly}&limit={limit}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
    Function GetConstituentPhoneNumbers(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String, constituentId As Integer, favoritesOnly As Boolean, limit As Integer) As ConstituentPhoneNumberListWrapper

    <OperationContract()> _
   <WebInvoke(Method:="POST", UriTemplate:="GetConstituentRelationship?constituentId={constituentId}&favoritesOnly={favoritesOnly}&limit={limit}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
   Function GetConstituentRelationship(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String, constituentId As Integer, favoritesOnly As Boolean, limit As Integer) As ConstituentRelationshipListWrapper

    <OperationContract()> _
    <WebInvoke(Method:="POST", UriTemplate:="GetConstituentSolicitors?constituentId={constituentId}&favoritesOnly={favoritesOnly}&limit={limit}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
    Function GetConstituentSolicitors(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String, constituentId As Integer, favoritesOnly As Boolean, limit As Integer) As SolicitorListWrapper

    ''' <summary>
    ''' Only limit comes from the query; no constituent id is passed.
    ''' </summary>
    <OperationContract()> _
    <WebInvoke(Method:="POST", UriTemplate:="GetRecentConstituentNotes?limit={limit}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
    Function GetRecentConstituentNotes(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String, limit As Integer) As NoteListWrapper

    ''' <summary>
    ''' Binding is by name, not position, so the template order differing from the parameter order
    ''' is harmless: noteImportId=ABC-1 in the query fills the noteImportId String parameter
    ''' wherever it sits. Only note, which is absent from the template, is read from the body.
    ''' </summary>
    <OperationContract()> _
    <WebInvoke(Method:="POST", UriTemplate:="SetConstituentNote?constituentId={constituentId}&noteImportId={noteImportId}&type={type}&title={title}&date={date}&description={description}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
    Function SetConstituentNote(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String, noteImportId As String, constituentId As Integer, type As String, title As String, [date] As DateTime, description As String, note As String) As ServiceCallResponseWrapper

    ''' <summary>
    ''' The individual and organization readers below take individualId or organizationId in place
    ''' of constituentId but otherwise follow the per-constituent pattern.
    ''' </summary>
    <OperationContract()> _
    <WebInvoke(Method:="POST", UriTemplate:="GetIndividualDetails?individualId={individualId}&favoritesOnly={favoritesOnly}&limit={limit}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
    Function GetIndividualDetails(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String, individualId As Integer, favoritesOnly As Boolean, limit As Integer) As IndividualDetailsListWrapper

    <OperationContract()> _
    <WebInvoke(Method:="POST", UriTemplate:="GetIndividualProfile?individualId={individualId}&favoritesOnly={favoritesOnly}&limit={limit}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
    Function GetIndividualProfile(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String, individualId As Integer, favoritesOnly As Boolean, limit As Integer) As IndividualProfileListWrapper

    ''' <summary>
    ''' Needs two ids, individualId and relationshipId, and returns the same
    ''' IndividualDetailsListWrapper type as GetIndividualDetails.
    ''' </summary>
    <OperationContract()> _
    <WebInvoke(Method:="POST", UriTemplate:="GetIndividualRelationshipDetails?individualId={individualId}&relationshipId={relationshipId}&favoritesOnly={favoritesOnly}&limit={limit}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
    Function GetIndividualRelationshipDetails(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String, individualId As Integer, relationshipId As Integer, favoritesOnly As Boolean, limit As Integer) As IndividualDetailsListWrapper

    ''' <summary>
    ''' Mirrors GetConstituents, with name and queryId from the query, but returns an
    ''' IndividualListWrapper.
    ''' </summary>
    <OperationContract()> _
    <WebInvoke(Method:="POST", UriTemplate:="GetIndividuals?name={name}&queryId={queryId}&favoritesOnly={favoritesOnly}&limit={limit}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
    Function GetIndividuals(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String, name As String, queryId As Integer, favoritesOnly As Boolean, limit As Integer) As IndividualListWrapper

    ''' <summary>
    ''' Template variable names must match parameter names, hence alias_type with its underscore.
    ''' [alias] is bracketed because Alias is a VB keyword. This operation accepts no favoritesOnly
    ''' or limit.
    ''' </summary>
    <OperationContract()> _
    <WebInvoke(Method:="POST", UriTemplate:="GetIndividualsByAlias?alias_type={alias_type}&alias={alias}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
    Function GetIndividualsByAlias(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String, alias_type As String, [alias] As String) As IndividualProfileListWrapper

    <OperationContract()> _
    <WebInvoke(Method:="POST", UriTemplate:="GetOrganizationProfile?organizationId={organizationId}&favoritesOnly={favoritesOnly}&limit={limit}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
    Function GetOrganizationProfile(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String, organizationId As Integer, favoritesOnly As Boolean, limit As Integer) As OrganizationProfileListWrapper

    <OperationContract()> _
    <WebInvoke(Method:="POST", UriTemplate:="GetOrganizationDetails?organizationId={organizationId}&favoritesOnly={favoritesOnly}&limit={limit}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
    Function GetOrganizationDetails(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String, organizationId As Integer, favoritesOnly As Boolean, limit As Integer) As OrganizationsDetailListWrapper

    <OperationContract()> _
    <WebInvoke(Method:="POST", UriTemplate:="GetGivingSummary?constituentId={constituentId}&favoritesOnly={favoritesOnly}&limit={limit}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
    Function GetGivingSummary(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String, constituentId As Integer, favoritesOnly As Boolean, limit As Integer) As GivingSummaryListWrapper

    ''' <summary>
    ''' numberOfMonths is the only selector beyond the usual constituentId, favoritesOnly and limit,
    ''' and it is bound from the query as an Integer.
    ''' </summary>
    <OperationContract()> _
    <WebInvoke(Method:="POST", UriTemplate:="GetRecentGifts?constituentId={constituentId}&numberOfMonths={numberOfMonths}&favoritesOnly={favoritesOnly}&limit={limit}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
    Function GetRecentGifts(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String, constituentId As Integer, numberOfMonths As Integer, favoritesOnly As Boolean, limit As Integer) As RecentGiftListWrapper

    ''' <summary>
    ''' The URI segment is spelled GetYTDGiving while the method is GetYtdGiving, and clients must
    ''' use the template text. There are no selectors, only the body credentials.
    ''' </summary>
    <OperationContract()> _
   <WebInvoke(Method:="POST", UriTemplate:="GetYTDGiving", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
   Function GetYtdGiving(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String) As YtdGivingWrapper

    ''' <summary>
    ''' limit is the only query selector.
    ''' </summary>
    <OperationContract()> _
    <WebInvoke(Method:="POST", UriTemplate:="GetMobileQueries?limit={limit}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
    Function GetMobileQueries(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String, limit As Integer) As MobileQueryListWrapper

    ''' <summary>
    ''' Without a UriTemplate, WCF uses the operation name as the URI, so this is a POST to
    ''' AuthenticateUser with all six parameters in the wrapped body.
    ''' </summary>
    <OperationContract()> _
    <WebInvoke(Method:="POST", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
    Function AuthenticateUser(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String) As ServiceCallResponseWrapper

    ''' <summary>
    ''' The same default URI rule applies: a POST to GetUserDetails with everything in the body.
    ''' </summary>
    <OperationContract()> _
    <WebInvoke(Method:="POST", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
    Function GetUserDetails(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String) As UserWrapper

    ''' <summary>
    ''' favorite is a Boolean parsed from query text, so the client sends favorite=true or
    ''' favorite=false.
    ''' </summary>
    <OperationContract()> _
    <WebInvoke(Method:="POST", UriTemplate:="SetConstituentAsFavorite?constituentId={constituentId}&favorite={favorite}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
    Function SetConstituentAsFavorite(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String, constituentId As Integer, favorite As Boolean) As ServiceCallResponseWrapper

    ''' <summary>
    ''' Both ids come from the query, with solicitorId first in the template; binding by name makes
    ''' their order irrelevant.
    ''' </summary>
    <OperationContract()> _
    <WebInvoke(Method:="POST", UriTemplate:="RemoveActionSolicitor?solicitorId={solicitorId}&actionId={actionId}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
    Function RemoveActionSolicitor(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String, solicitorId As Integer, actionId As Integer) As ServiceCallResponseWrapper

    ''' <summary>
    ''' This is the only GET operation: value comes from the query string and no credentials are
    ''' taken.
    ''' </summary>
    <OperationContract()> _
    <WebGet(UriTemplate:="Ping?value={value}")> _
    Function Ping(value As String) As String

End Interface
