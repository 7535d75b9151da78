Imports System.Collections.Generic
Imports System.Security.Permissions
Imports System.ServiceModel
Imports System.ServiceModel.Activation
Imports Eltelix.WebServices.Adapter.RE.RP
Imports Eltelix.WebServices.DTO

Namespace RE.RP

    ' NOTE: You can use the "Rename" command on the context menu to change the class name "RPService" in code, svc and config file together.
<ServiceBehavior(AddressFilterMode:=AddressFilterMode.Any, Namespace:="http://eltelix.com/")>
<ServiceModel.BindingNamespaceBehavior("http://eltelix.com/")>
Public Class RPService
    Inherits ServiceBase
    Implements IRPService

    ''' <summary>
    ''' WCF creates service instances through a public parameterless constructor. Keep one if other
    ''' constructors are added.
    ''' </summary>
    Sub New()

    End Sub

    ''' <summary>
    ''' Every operation that calls RPFacade carries this attribute; Ping, which takes no
    ''' credentials, does not. Each of these operations follows one shape. ProcessRequest receives
    ''' the credential arguments, a new wrapper, and a lambda that fills that wrapper from RPFacade.
    ''' </summary>
    <ServiceModel.STAOperationBehavior()> _
    Public Function AuthenticateUser(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String) As DTO.ServiceCallResponseWrapper Implements IRPService.AuthenticateUser
        ' A new wrapper is made for each request, so no response state carries over between calls.
        Dim responseWrapper As New ServiceCallResponseWrapper

        ' The credential arguments go in the order user, password, databaseNumber, key, deviceId,
        ' tag. All are Strings except databaseNumber, so swapping two of them still compiles.
        Return ProcessRequest(Of ServiceCallResponseWrapper)( _
            user, password, databaseNumber, key, deviceId, tag, _
            responseWrapper, _
            Sub(creds As UserCredentials, response As ServiceCallResponseWrapper)
                ' Nothing is written to the response here, and any value the facade call returns
                ' is discarded. The wrapper comes back as ProcessRequest leaves it.
                RPFacade.AuthenticateUser(creds)
            End Sub)
    End Function

    ''' <summary>
    ''' Gets all individual sync information
    ''' </summary>
    ''' <param name="user"></param>
    ''' <param name="password"></param>
    ''' <param name="key"></param>
    ''' <param name="deviceId"></param>
    ''' <param name="tag"></param>
    ''' <param name="databaseNumber"></param>
    ''' <param name="individualIds"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <ServiceModel.STAOperationBehavior()> _
    Public Function GetIndividualsSyncInformationDateChanged(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal individualIds As List(Of Integer)) As DTO.RE.RP.IndividualLastDateChangedListWrapper Implements IRPService.GetIndividualsSyncInformationDateChanged
        ' individualIds goes to the facade as received, whether Nothing, empty or containing
        ' duplicates. No check is made here.
        Return ProcessRequest( _
                    Of DTO.RE.RP.IndividualLastDateChangedListWrapper)(user, password, databaseNumber, key, deviceId, tag, New DTO.RE.RP.IndividualLastDateChangedListWrapper, _
                Sub(creds As UserCredentials, response As DTO.RE.RP.IndividualLastDateChangedListWrapper)
                    ' The list the facade returns is stored as is; the service does not filter or
                    ' sort it.
                    response.IndividualsDateChanged = RPFacade.GetIndividualsSyncInformationDateChanged(creds, individualIds)
                End Sub)
    End Function

    ''' <summary>
    ''' Gets all individual sync information
    ''' </summary>
    ''' <param name="user"></param>
    ''' <param name="password"></param>
    ''' <param name="key"></param>
    ''' <param name="deviceId"></param>
    ''' <param name="tag"></param>
    ''' <param name="databaseNumber"></param>
    ''' <param name="constituentIds"></param>
    ''' <param name="syncBio"></param>
    ''' <param name="syncPreferredAddress"></param>
    ''' <param name="syncPreferredBusiness"></param>
    ''' <param name="syncGifts"></param>
    ''' <param name="syncPhones"></param>
    ''' <param name="giftsFilter"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <ServiceModel.STAOperationBehavior()> _
    Public Function GetIndividualsSyncInformation(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal constituentIds As List(Of Integer), ByVal syncBio As Boolean, ByVal syncPreferredAddress As Boolean, ByVal syncPreferredBusiness As Boolean, ByVal syncGifts As Boolean, ByVal syncPhones As Boolean, ByVal giftsFilter As DTO.RE.RP.GiftFilter) As DTO.RE.RP.ConstituentSyncInformationListWrapper Implements IRPService.GetIndividualsSyncInformation
        ' constituentIds and the flags are forwarded unchanged. Which parts are synced is decided
        ' only by the facade.
        Return ProcessRequest( _
                    Of DTO.RE.RP.ConstituentSyncInformationListWrapper)(user, password, databaseNumber, key, deviceId, tag, New DTO.RE.RP.ConstituentSyncInformationListWrapper, _
                Sub(creds As UserCredentials, response As DTO.RE.RP.ConstituentSyncInformationListWrapper)
                    ' The five Boolean flags are passed by position in the order bio, preferred
                    ' address, preferred business, gifts, phones. They must keep that order, since
                    ' a swap compiles.
                    response.ConstituentSyncInformationList = RPFacade.GetIndividualsSyncInformation(creds, constituentIds, syncBio, syncPreferredAddress, syncPreferredBusiness, syncGifts, syncPhones, giftsFilter)
                End Sub)
    End Function

    ''' <summary>
    ''' Gets all individual sync information
    ''' </summary>
    ''' <param name="user"></param>
    ''' <param name="password"></param>
    ''' <param name="key"></param>
    ''' <param name="deviceId"></param>
    ''' <param name="tag"></param>
    ''' <param name="databaseNumber"></param>
    ''' <param name="constituentWealthInfo"></param>
    ''' <param name="syncBio"></param>
    ''' <param name="syncPreferredAddress"></param>
    ''' <param name="syncPreferredBusiness"></param>
    ''' <param name="syncGifts"></param>
    ''' <param name="syncPhones"></param>
    ''' <param name="giftsFilter"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <ServiceModel.STAOperationBehavior()> _
    Public Function SyncConstituents(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal constituentWealthInfo As List(Of Eltelix.WebServices.DTO.RE.RP.WealthInformation), ByVal syncBio As Boolean, ByVal syncPreferredAddress As Boolean, ByVal syncPreferredBusiness As Boolean, ByVal syncGifts As Boolean, ByVal syncPhones As Boolean, ByVal giftsFilter As DTO.RE.RP.GiftFilter) As DTO.RE.RP.ConstituentSyncInformationListWrapper Implements IRPService.SyncConstituents
        ' This takes wealth records instead of plain IDs but returns the same wrapper type as
        ' GetIndividualsSyncInformation.
        Return ProcessRequest( _
                    Of DTO.RE.RP.ConstituentSyncInformationListWrapper)(user, password, databaseNumber, key, deviceId, tag, New DTO.RE.RP.ConstituentSyncInformationListWrapper, _
                Sub(creds As UserCredentials, response As DTO.RE.RP.ConstituentSyncInformationListWrapper)
                    ' The flag order here matches GetIndividualsSyncInformation and must stay
                    ' aligned with the facade.
                    response.ConstituentSyncInformationList = RPFacade.SyncConstituents(creds, constituentWealthInfo, syncBio, syncPreferredAddress, syncPreferredBusiness, syncGifts, _
                                                                                    syncPhones, giftsFilter)
                End Sub)
    End Function

    ''' <summary>
    ''' Gets search information for a list of constituents
    ''' </summary>
    ''' <param name="user"></param>
    ''' <param name="password"></param>
    ''' <param name="key"></param>
    ''' <param name="deviceId"></param>
    ''' <param name="tag"></param>
    ''' <param name="databaseNumber"></param>
    ''' <param name="constituentIds"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <ServiceModel.STAOperationBehavior()> _
    Public Function GetIndividualsSearchInformation(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal constituentIds As List(Of Integer)) As DTO.RE.RP.ConstituentSearchInformationListWrapper Implements IRPService.GetIndividualsSearchInformation
        ' constituentIds is passed as received, with no check for Nothing or an empty list.
        Return ProcessRequest( _
                     Of DTO.RE.RP.ConstituentSearchInformationListWrapper)(user, password, databaseNumber, key, deviceId, tag, New DTO.RE.RP.ConstituentSearchInformationListWrapper, _
                 Sub(creds As UserCredentials, response As DTO.RE.RP.ConstituentSearchInformationListWrapper)
                     response.ConstituentSearchInformationList = RPFacade.GetIndividualsSearchInformation(creds, constituentIds)
                 End Sub)
    End Function

    ''' <summary>
    ''' Get one individual sync information
    ''' </summary>
    ''' <param name="user"></param>
    ''' <param name="password"></param>
    ''' <param name="key"></param>
    ''' <param name="deviceId"></param>
    ''' <param name="tag"></param>
    ''' <param name="databaseNumber"></param>
    ''' <param name="constituentId"></param>
    ''' <param name="syncBio"></param>
    ''' <param name="syncPreferredAddress"></param>
    ''' <param name="syncPreferredBusiness"></param>
    ''' <param name="syncGifts"></param>
    ''' <param name="syncPhones"></param>
    ''' <param name="ratingValues"></param>
    ''' <param name="financialValues"></param>
    ''' <param name="attributeValues"></param>
    ''' <param name="linkValues"></param>
    ''' <param name="contributions"></param>
    ''' <param name="constituentURL"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <ServiceModel.STAOperationBehavior()> _
    Public Function SyncConstituent(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal constituentId As Integer, ByVal syncBio As Boolean, ByVal syncPreferredAddress As Boolean, ByVal syncPreferredBusiness As Boolean, ByVal syncGifts As Boolean, ByVal syncPhones As Boolean, ByVal ratingValues As List(Of Eltelix.WebServices.DTO.RE.RP.ProspectValue), _
                                    ByVal financialValues As List(Of Eltelix.WebServices.DTO.RE.RP.ProspectValue), ByVal attributeValues As List(Of Eltelix.WebServices.DTO.RE.RP.ProspectValue), ByVal linkValues As List(Of Eltelix.WebServices.DTO.RE.RP.LinkValue), ByVal contributions As List(Of Eltelix.WebServices.DTO.RE.RP.WealthContribution), ByVal constituentURL As String, ByVal giftsFilter As DTO.RE.RP.GiftFilter) As DTO.RE.RP.ConstituentSyncInformationWrapper Implements IRPService.SyncConstituent
        ' Unlike SyncConstituents, this takes a single constituentId and carries that
        ' constituent's values, links, contributions and URL directly.
        Return ProcessRequest( _
            Of DTO.RE.RP.ConstituentSyncInformationWrapper)(user, password, databaseNumber, key, deviceId, tag, New DTO.RE.RP.ConstituentSyncInformationWrapper, _
        Sub(creds As UserCredentials, response As DTO.RE.RP.ConstituentSyncInformationWrapper)
            ' The same positional risk applies here. ratingValues, financialValues and
            ' attributeValues are all List(Of ProspectValue), and the five Boolean flags sit side
            ' by side, so a reordering compiles silently.
            response.ConstituentSyncInformation = RPFacade.SyncConstituent(creds, constituentId, syncBio, syncPreferredAddress, syncPreferredBusiness, syncGifts, syncPhones, ratingValues, _
                                                                           financialValues, attributeValues, linkValues, _
                                                                           contributions, constituentURL, giftsFilter)
        End Sub)
    End Function

    ''' <summary>
    ''' Add an Individual to RE
    ''' </summary>
    ''' <param name="user"></param>
    ''' <param name="password"></param>
    ''' <param name="key"></param>
    ''' <param name="deviceId"></param>
    ''' <param name="tag"></param>
    ''' <param name="databaseNumber"></param>
    ''' <param name="individualInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <ServiceModel.STAOperationBehavior()> _
    Public Function AddConstituent(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal individualInfo As DTO.RE.RP.IndividualInformation) As DTO.RE.RP.IndividualInformationWrapper Implements IRPService.AddConstituent
        ' individualInfo goes to the facade unchanged.
        Return ProcessRequest( _
            Of DTO.RE.RP.IndividualInformationWrapper)(user, password, databaseNumber, key, deviceId, tag, New DTO.RE.RP.IndividualInformationWrapper, _
        Sub(creds As UserCredentials, response As DTO.RE.RP.IndividualInformationWrapper)
            ' The wrapper holds the facade's return value, not the argument that was sent in.
            response.IndividualInformation = RPFacade.AddConstituent(creds, individualInfo)
        End Sub)
    End Function

    ''' <summary>
    ''' Gets a list of constituent's information matching the specified parameters
    ''' </summary>
    ''' <param name="user"></param>
    ''' <param name="password"></param>
    ''' <param name="key"></param>
    ''' <param name="deviceId"></param>
    ''' <param name="tag"></param>
    ''' <param name="databaseNumber"></param>
    ''' <param name="lastName"></param>
    ''' <param name="firstName"></param>
    ''' <param name="middleName"></param>
    ''' <param name="nickName"></param>
    ''' <param name="ageMinimum"></param>
    ''' <param name="ageMaximum"></param>
    ''' <param name="spouseLastName"></param>
    ''' <param name="spouseFirstName"></param>
    ''' <param name="businessName"></param>
    ''' <param name="streetAddress"></param>
    ''' <param name="city"></param>
    ''' <param name="state"></param>
    ''' <param name="zipCode"></param>
    ''' <param name="classOf"></param>
    ''' <param name="constituentID"></param>
    ''' <param name="exactMatch"></param>
    ''' <param name="includeInactive"></param>
    ''' <param name="includeDeceased"></param>
    ''' <param name="limit"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <ServiceModel.STAOperationBehavior()> _
    Public Function GetConstituents(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal lastName As String, ByVal firstName As String, ByVal middleName As String, ByVal nickName As String, ByVal ageMinimum As Integer, ByVal ageMaximum As Integer, ByVal spouseLastName As String, ByVal spouseFirstName As String, ByVal businessName As String, ByVal streetAddress As String, ByVal city As String, ByVal state As String, ByVal zipCode As String, ByVal classOf As Integer, ByVal constituentID As String, ByVal exactMatch As Boolean, ByVal includeInactive As Boolean, ByVal includeDeceased As Boolean, ByVal limit As Integer) As DTO.RE.RP.IndividualListWrapper Implements IRPService.GetConstituents
        Return ProcessRequest( _
            Of DTO.RE.RP.IndividualListWrapper)(user, password, databaseNumber, key, deviceId, tag, New DTO.RE.RP.IndividualListWrapper, _
        Sub(creds As UserCredentials, response As DTO.RE.RP.IndividualListWrapper)
            ' Nineteen search arguments are passed by position, and many share a type. lastName
            ' through zipCode and constituentID are Strings, and ageMinimum, ageMaximum, classOf
            ' and limit are Integers. Swapping two of them, such as city and state, still
            ' compiles, so this order must stay in step with the facade's parameter list.
            response.Individuals = RPFacade.GetConstituents(creds, lastName, firstName, middleName, nickName, ageMinimum, ageMaximum, spouseLastName, _
                                                            spouseFirstName, businessName, streetAddress, city, state, zipCode, classOf, constituentID, _
                                                            exactMatch, includeInactive, includeDeceased, limit)
        End Sub)
    End Function

    ''' <summary>
    ''' Gets individual's information by ID
    ''' </summary>
    ''' <param name="user"></param>
    ''' <param name="password"></param>
    ''' <param name="key"></param>
    ''' <param name="deviceId"></param>
    ''' <param name="tag"></param>
    ''' <param name="databaseNumber"></param>
    ''' <param name="constituentIds"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <ServiceModel.STAOperationBehavior()> _
    Public Function GetIndividualsInformation(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal constituentIds As List(Of Integer)) As DTO.RE.RP.IndividualInformationListWrapper Implements IRPService.GetIndividualsInformation
        ' constituentIds is passed as received; no check for Nothing, empty or duplicate IDs is
        ' made here.
        Return ProcessRequest( _
            Of DTO.RE.RP.IndividualInformationListWrapper)(user, password, databaseNumber, key, deviceId, tag, New DTO.RE.RP.IndividualInformationListWrapper, _
        Sub(creds As UserCredentials, response As DTO.RE.RP.IndividualInformationListWrapper)
            response.IndividualsInformation = RPFacade.GetIndividualsInformation(creds, constituentIds)
        End Sub)
    End Function

    ''' <summary>
    ''' Gets individual's information by ID
    ''' </summary>
    ''' <param name="user"></param>
    ''' <param name="password"></param>
    ''' <param name="key"></param>
    ''' <param name="deviceId"></param>
    ''' <param name="tag"></param>
    ''' <param name="databaseNumber"></param>
    ''' <param name="individualId"></param>
    ''' <param name="fullDetails"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <ServiceModel.STAOperationBehavior()> _
    Public Function GetIndividualInformation(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal individualId As Integer, ByVal fullDetails As Boolean) As DTO.RE.RP.IndividualInformationWrapper Implements IRPService.GetIndividualInformation
        ' This returns the same wrapper type as AddConstituent. fullDetails only reaches the
        ' facade.
        Return ProcessRequest( _
           Of DTO.RE.RP.IndividualInformationWrapper)(user, password, databaseNumber, key, deviceId, tag, New DTO.RE.RP.IndividualInformationWrapper, _
       Sub(creds As UserCredentials, response As DTO.RE.RP.IndividualInformationWrapper)
           response.IndividualInformation = RPFacade.GetIndividualInformation(creds, individualId, fullDetails)
       End Sub)
    End Function

    ''' <summary>
    ''' Gets individual's address by ID and address type
    ''' </summary>
    ''' <param name="user"></param>
    ''' <param name="password"></param>
    ''' <param name="key"></param>
    ''' <param name="deviceId"></param>
    ''' <param name="tag"></param>
    ''' <param name="databaseNumber"></param>
    ''' <param name="individualId"></param>
    ''' <param name="addressType"></param>
    ''' <param name="limit"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <ServiceModel.STAOperationBehavior()> _
    Public Function GetIndividualAddresses(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal individualId As Integer, ByVal addressType As Integer, ByVal limit As Integer) As DTO.RE.RP.AddressListWrapper Implements IRPService.GetIndividualAddresses
        ' addressType and limit are forwarded as received. Zero or negative values are not checked
        ' here.
        Return ProcessRequest( _
            Of DTO.RE.RP.AddressListWrapper)(user, password, databaseNumber, key, deviceId, tag, New DTO.RE.RP.AddressListWrapper, _
        Sub(creds As UserCredentials, response As DTO.RE.RP.AddressListWrapper)
            response.Addresses = RPFacade.GetIndividualAddresses(creds, individualId, addressType, limit)
        End Sub)
    End Function

    ''' <summary>
    ''' Gets individual's Address by Import ID.
    ''' </summary>
    ''' <param name="user"></param>
    ''' <param name="password"></param>
    ''' <param name="key"></param>
    ''' <param name="deviceId"></param>
    ''' <param name="tag"></param>
    ''' <param name="databaseNumber"></param>
    ''' <param name="addressImportId"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <ServiceModel.STAOperationBehavior()> _
    Public Function GetIndividualAddress(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal addressImportId As String) As DTO.RE.RP.AddressWrapper Implements IRPService.GetIndividualAddress
        ' Looks up the address by its import ID string rather than by the Integer individual ID
        ' the neighbouring operations use.
        Return ProcessRequest( _
           Of DTO.RE.RP.AddressWrapper)(user, password, databaseNumber, key, deviceId, tag, New DTO.RE.RP.AddressWrapper, _
       Sub(creds As UserCredentials, response As DTO.RE.RP.AddressWrapper)
           response.Address = RPFacade.GetIndividualAddress(creds, addressImportId)
       End Sub)
    End Function

    ''' <summary>
    ''' Gets individual's e-mail addresses/phone numbers by ID and type
    ''' </summary>
    ''' <param name="user"></param>
    ''' <param name="password"></param>
    ''' <param name="key"></param>
    ''' <param name="deviceId"></param>
    ''' <param name="tag"></param>
    ''' <param name="databaseNumber"></param>
    ''' <param name="constituentId"></param>
    ''' <param name="type"></param>
    ''' <param name="limit"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <ServiceModel.STAOperationBehavior()> _
    Public Function GetIndividualContactInfo(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal constituentId As Integer, ByVal type As Integer, ByVal limit As Integer) As DTO.RE.RP.ContactInfoListWrapper Implements IRPService.GetIndividualContactInfo
        ' type and limit are Integer codes forwarded unchanged. Their meaning is left to the
        ' facade.
        Return ProcessRequest( _
            Of DTO.RE.RP.ContactInfoListWrapper)(user, password, databaseNumber, key, deviceId, tag, New DTO.RE.RP.ContactInfoListWrapper, _
        Sub(creds As UserCredentials, response As DTO.RE.RP.ContactInfoListWrapper)
            response.Contacts = RPFacade.GetIndividualContactInfo(creds, constituentId, type, limit)
        End Sub)
    End Function

    ''' <summary>
    ''' Gets individual's solicitor information by ID and solicitor type
    ''' </summary>
    ''' <param name="user"></param>
    ''' <param name="password"></param>
    ''' <param name="key"></param>
    ''' <param name="deviceId"></param>
    ''' <param name="tag"></param>
    ''' <param name="databaseNumber"></param>
    ''' <param name="constituentId"></param>
    ''' <param name="type"></param>
    ''' <param name="limit"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <ServiceModel.STAOperationBehavior()> _
    Public Function GetIndividualSolicitorInfo(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal constituentId As Integer, ByVal type As Integer, ByVal limit As Integer) As DTO.RE.RP.SolicitorInfoListWrapper Implements IRPService.GetIndividualSolicitorInfo
        ' Same shape as GetIndividualContactInfo; type selects the solicitor type in the facade.
        Return ProcessRequest( _
            Of DTO.RE.RP.SolicitorInfoListWrapper)(user, password, databaseNumber, key, deviceId, tag, New DTO.RE.RP.SolicitorInfoListWrapper, _
        Sub(creds As UserCredentials, response As DTO.RE.RP.SolicitorInfoListWrapper)
            response.Solicitors = RPFacade.GetIndividualSolicitorInfo(creds, constituentId, type, limit)
        End Sub)
    End Function

    ''' <summary>
    ''' Create a Note for the Constituent in RE
    ''' </summary>
    ''' <param name="user"></param>
    ''' <param name="password"></param>
    ''' <param name="key"></param>
    ''' <param name="deviceId"></param>
    ''' <param name="tag"></param>
    ''' <param name="databaseNumber"></param>
    ''' <param name="noteImportId"></param>
    ''' <param name="constituentId"></param>
    ''' <param name="type"></param>
    ''' <param name="title"></param>
    ''' <param name="note"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <ServiceModel.STAOperationBehavior()> _
    Public Function SetConstituentNote(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal noteImportId As String, ByVal constituentId As Integer, ByVal type As String, ByVal title As String, ByVal [date] As Date, ByVal description As String, ByVal note As String) As DTO.ServiceCallResponseWrapper Implements IRPService.SetConstituentNote
        ' noteImportId and constituentId are both passed on. The service does not check that they
        ' refer to the same record.
        Return ProcessRequest( _
        Of ServiceCallResponseWrapper)(user, password, databaseNumber, key, deviceId, tag, New ServiceCallResponseWrapper, _
        Sub(creds As UserCredentials, response As ServiceCallResponseWrapper)
            ' [date] is bracketed because Date is a Visual Basic keyword. Its type is Date, not a
            ' nullable type, so the facade always receives some value.
            response.Response = RPFacade.SetConstituentNote(creds, noteImportId, constituentId, type, title, [date], description, note)
        End Sub)
    End Function

    ''' <summary>
    ''' Gets constituent's Notes.
    ''' </summary>
    ''' <param name="user"></param>
    ''' <param name="password"></param>
    ''' <param name="key"></param>
    ''' <param name="deviceId"></param>
    ''' <param name="tag"></param>
    ''' <param name="databaseNumber"></param>
    ''' <param name="constituentId"></param>
    ''' <param name="favoritesOnly"></param>
    ''' <param name="limit"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <ServiceModel.STAOperationBehavior()> _
    Public Function GetConstituentNotes(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal constituentId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As DTO.RE.NoteListWrapper Implements IRPService.GetConstituentNotes
        ' The wrapper comes from DTO.RE rather than DTO.RE.RP, unlike most operations here.
        Return ProcessRequest( _
         Of DTO.RE.NoteListWrapper)(user, password, databaseNumber, key, deviceId, tag, New DTO.RE.NoteListWrapper, _
     Sub(creds As UserCredentials, response As DTO.RE.NoteListWrapper)
         response.Notes = RPFacade.GetConstituentNotes(creds, constituentId, favoritesOnly, limit)
     End Sub)
    End Function

    ''' <summary>
    ''' Returns a Constituent's solicitor information
    ''' </summary>
    ''' <param name="user"></param>
    ''' <param name="password"></param>
    ''' <param name="key"></param>
    ''' <param name="deviceId"></param>
    ''' <param name="tag"></param>
    ''' <param name="databaseNumber"></param>
    ''' <param name="constituentId"></param>
    ''' <param name="solicitorType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <ServiceModel.STAOperationBehavior()> _
    Public Function SyncSolicitorInformation(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal constituentId As Integer, ByVal solicitorType As Integer) As DTO.RE.RP.SolicitorSyncInformationWrapper Implements IRPService.SyncSolicitorInformation
        ' solicitorType is forwarded as received.
        Return ProcessRequest( _
            Of DTO.RE.RP.SolicitorSyncInformationWrapper)(user, password, databaseNumber, key, deviceId, tag, New DTO.RE.RP.SolicitorSyncInformationWrapper, _
        Sub(creds As UserCredentials, response As DTO.RE.RP.SolicitorSyncInformationWrapper)
            ' Starts as False, and the response reports False unless the facade call changes this
            ' variable. It is local to the lambda, so concurrent requests never share it.
            Dim manySolicitors As Boolean
            ' manySolicitors is passed as an argument so the facade call can report more than one
            ' solicitor alongside the returned information.
            response.SolicitorSyncInformation = RPFacade.SyncSolicitorInformation(creds, constituentId, solicitorType, manySolicitors)
            ' Copied only after the facade call, so the flag shows whatever that call left in
            ' manySolicitors.
            response.HasManySolicitors = manySolicitors
        End Sub)
    End Function

    ''' <summary>
    ''' Returns a Constituent's solicitor information
    ''' </summary>
    ''' <param name="user"></param>
    ''' <param name="password"></param>
    ''' <param name="key"></param>
    ''' <param name="deviceId"></param>
    ''' <param name="tag"></param>
    ''' <param name="databaseNumber"></param>
    ''' <param name="constituentInfo"></param>
    ''' <param name="solicitorType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <ServiceModel.STAOperationBehavior()> _
    Public Function SyncGroupSolicitorInformation(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal constituentInfo As List(Of Eltelix.WebServices.DTO.RE.RP.ConstituentIdentifierInfo), ByVal solicitorType As Integer) As DTO.RE.RP.SolicitorSyncInformationListWrapper Implements IRPService.SyncGroupSolicitorInformation
        ' Takes identifier records rather than plain IDs. One solicitorType applies to the whole
        ' list.
        Return ProcessRequest( _
            Of DTO.RE.RP.SolicitorSyncInformationListWrapper)(user, password, databaseNumber, key, deviceId, tag, New DTO.RE.RP.SolicitorSyncInformationListWrapper, _
           Sub(creds As UserCredentials, response As DTO.RE.RP.SolicitorSyncInformationListWrapper)
               response.SolicitorSyncInformationList = RPFacade.SyncGroupSolicitorInformation(creds, constituentInfo, solicitorType)
           End Sub)
    End Function

    ''' <summary>
    ''' Returns a Constituent's spouse information
    ''' </summary>
    ''' <param name="user"></param>
    ''' <param name="password"></param>
    ''' <param name="key"></param>
    ''' <param name="deviceId"></param>
    ''' <param name="tag"></param>
    ''' <param name="databaseNumber"></param>
    ''' <param name="constituentInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <ServiceModel.STAOperationBehavior()> _
    Public Function SyncGroupSpouseInformation(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal constituentInfo As List(Of Eltelix.WebServices.DTO.RE.RP.ConstituentIdentifierInfo)) As DTO.RE.RP.SpouseSyncInformationListWrapper Implements IRPService.SyncGroupSpouseInformation
        ' Same input shape as SyncGroupSolicitorInformation, but with no type filter.
        Return ProcessRequest( _
            Of DTO.RE.RP.SpouseSyncInformationListWrapper)(user, password, databaseNumber, key, deviceId, tag, New DTO.RE.RP.SpouseSyncInformationListWrapper, _
           Sub(creds As UserCredentials, response As DTO.RE.RP.SpouseSyncInformationListWrapper)
               response.SpouseSyncInformationList = RPFacade.SyncGroupSpouseInformation(creds, constituentInfo)
           End Sub)
    End Function

    ''' <summary>
    ''' Returns the nuamed RE table's entries.
    ''' </summary>
    ''' <param name="user"></param>
    ''' <param name="password"></param>
    ''' <param name="key"></param>
    ''' <param name="deviceId"></param>
    ''' <param name="tag"></param>
    ''' <param name="databaseNumber"></param>
    ''' <param name="tableNumber"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <ServiceModel.STAOperationBehavior()> _
    Public Function GetCodeTableEntries(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal tableNumber As Integer) As Eltelix.WebServices.DTO.TableEntryListWrapper Implements IRPService.GetCodeTableEntries
        ' tableNumber is forwarded unchanged. Which table a number selects is decided by the
        ' facade.
        Return ProcessRequest( _
            Of TableEntryListWrapper)(user, password, databaseNumber, key, deviceId, tag, New TableEntryListWrapper, _
           Sub(creds As UserCredentials, response As TableEntryListWrapper)
               response.TableEntries = RPFacade.GetCodeTableEntries(creds, tableNumber)
           End Sub)
    End Function


    ''' <summary>
    ''' Takes no credentials. Overrides together with Implements lets the base implementation answer
    ''' the interface's Ping.
    ''' </summary>
    Public Overrides Function Ping(ByVal value As String) As String Implements IRPService.Ping
        ' Delegates to the base so every service built on ServiceBase answers Ping the same way.
        Return MyBase.Ping(value)
    End Function

    ''' <summary>
    ''' isUsed is the only filter, and it is forwarded unchanged.
    ''' </summary>
    <ServiceModel.STAOperationBehavior()> _
    Public Function GetQueryTypes(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal isUsed As Boolean) As DTO.RE.QueryTypeListWrapper Implements IRPService.GetQueryTypes

        Return ProcessRequest( _
            Of DTO.RE.QueryTypeListWrapper)(user, password, databaseNumber, key, deviceId, tag, New DTO.RE.QueryTypeListWrapper, _
        Sub(creds As UserCredentials, response As DTO.RE.QueryTypeListWrapper)
            response.QueryTypes = RPFacade.GetQueryTypes(creds, isUsed)
        End Sub)

    End Function

    ''' <summary>
    ''' Gets a list of all queries created in the database
    ''' </summary>
    ''' <param name="user"></param>
    ''' <param name="password"></param>
    ''' <param name="key"></param>
    ''' <param name="deviceId"></param>
    ''' <param name="tag"></param>
    ''' <param name="databaseNumber"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <ServiceModel.STAOperationBehavior()> _
    Public Function GetUsersWhoCreatedQueries(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String) As DTO.UserListWrapper Implements IRPService.GetUsersWhoCreatedQueries
        ' Takes no filter beyond the credentials.
        Return ProcessRequest( _
      Of UserListWrapper)(user, password, databaseNumber, key, deviceId, tag, New UserListWrapper, _
 Sub(creds As UserCredentials, response As UserListWrapper)
     response.Users = RPFacade.GetUsersWhoCreatedQueries(creds)
 End Sub)
    End Function

    ''' <summary>
    ''' Gets a list of queries in the database
    ''' </summary>
    ''' <param name="user"></param>
    ''' <param name="password"></param>
    ''' <param name="key"></param>
    ''' <param name="deviceId"></param>
    ''' <param name="tag"></param>
    ''' <param name="databaseNumber"></param>
    ''' <param name="type"></param>
    ''' <param name="format"></param>
    ''' <param name="name"></param>
    ''' <param name="description"></param>
    ''' <param name="createdOn"></param>
    ''' <param name="createdBy"></param>
    ''' <param name="onlyMergedQueries"></param>
    ''' <param name="onlyExactMatches"></param>
    ''' <param name="onlyQueryLists"></param>
    ''' <param name="limit"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <ServiceModel.STAOperationBehavior()> _
    Public Function GetQueries(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal type As Integer, ByVal format As Integer, ByVal name As String, ByVal description As String, ByVal createdOn As DateTime, ByVal createdBy As Integer, ByVal onlyMergedQueries As Boolean, ByVal onlyExactMatches As Boolean, ByVal onlyQueryLists As Boolean, ByVal limit As Integer) As DTO.QueryListWrapper Implements IRPService.GetQueries
        ' createdOn and createdBy cannot be Nothing, so every call sends some value for them.
        ' Whether a value means "no filter" is decided by the facade.
        Return ProcessRequest( _
      Of QueryListWrapper)(user, password, databaseNumber, key, deviceId, tag, New QueryListWrapper, _
  Sub(creds As UserCredentials, response As QueryListWrapper)
      ' The ten filter arguments are passed by position. name and description are both Strings,
      ' and the three only-flags are all Booleans, so their order must match the facade's.
      response.Queries = RPFacade.GetQueries(creds, type, format, name, description, createdOn, createdBy, _
          onlyMergedQueries, onlyExactMatches, onlyQueryLists, limit)
  End Sub)
    End Function

    ''' <summary>
    ''' Gets all query results for an individual
    ''' </summary>
    ''' <param name="user"></param>
    ''' <param name="password"></param>
    ''' <param name="key"></param>
    ''' <param name="deviceId"></param>
    ''' <param name="tag"></param>
    ''' <param name="databaseNumber"></param>
    ''' <param name="queryId"></param>
    ''' <param name="pageNumber"></param>
    ''' <param name="pageSize"></param>
    ''' <param name="queryResultId"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <ServiceModel.STAOperationBehavior()> _
    Public Function GetPagedQueryResults(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal tag As String, ByVal queryId As Integer, ByVal pageNumber As Integer, ByVal pageSize As Integer, ByVal queryResultId As Integer) As Eltelix.WebServices.DTO.PagedQueryResultsWrapper Implements IRPService.GetPagedQueryResults
        ' This overload of ProcessRequest takes no key or deviceId, which matches this operation's
        ' signature. Neither value is passed on here.
        Return ProcessRequest( _
   Of PagedQueryResultsWrapper)(user, password, databaseNumber, tag, New PagedQueryResultsWrapper, _
Sub(creds As UserCredentials, response As PagedQueryResultsWrapper)
    ' pageNumber and pageSize are forwarded as received. Zero or negative values are not checked
    ' here.
    response.IDs = RPFacade.GetPagedQueryResults(creds, queryId, pageNumber, pageSize, queryResultId)
    ' Assigned after the facade call, so the response carries queryResultId as it stands once that
    ' call has returned. Moving this line above the call would change the reply if the facade
    ' writes a new value back into the argument.
    response.QueryResultId = queryResultId
End Sub)

    End Function

    ''' <summary>
    ''' Gets all query results for an individual
    ''' </summary>
    ''' <param name="user"></param>
    ''' <param name="password"></param>
    ''' <param name="key"></param>
    ''' <param name="deviceId"></param>
    ''' <param name="tag"></param>
    ''' <param name="databaseNumber"></param>
    ''' <param name="queryId"></param>
    ''' <param name="pageNumber"></param>
    ''' <param name="pageSize"></param>
    ''' <param name="queryResultId"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <ServiceModel.STAOperationBehavior()> _
    Public Function GetPagedQueryResultsBySystemRecordID(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal tag As String, ByVal queryId As Integer, ByVal pageNumber As Integer, ByVal pageSize As Integer, ByVal queryResultId As Integer) As Eltelix.WebServices.DTO.PagedQueryResultsWrapper Implements IRPService.GetPagedQueryResultsBySystemRecordID
        ' As in GetPagedQueryResults, only user, password, databaseNumber and tag are passed for
        ' credentials.
        Return ProcessRequest( _
   Of PagedQueryResultsWrapper)(user, password, databaseNumber, tag, New PagedQueryResultsWrapper, _
Sub(creds As UserCredentials, response As PagedQueryResultsWrapper)
    ' Same paging arguments as GetPagedQueryResults, sent to the facade's system-record variant.
    response.IDs = RPFacade.GetPagedQueryResultsBySystemRecordID(creds, queryId, pageNumber, pageSize, queryResultId)
    ' Same ordering rule as in GetPagedQueryResults: queryResultId is echoed only after the facade
    ' call has run.
    response.QueryResultId = queryResultId
End Sub)

    End Function

    ''' <summary>
    ''' Deletes a query.
    ''' </summary>
    ''' <param name="user"></param>
    ''' <param name="password"></param>
    ''' <param name="databaseNumber"></param>
    ''' <param name="tag"></param>
    ''' <param name="queryId"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <ServiceModel.STAOperationBehavior()> _
    Public Function DeleteQuery(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal tag As String, ByVal queryId As Integer) As DTO.ServiceCallResponseWrapper Implements IRPService.DeleteQuery

        ' Uses the shorter credential overload, so no key or deviceId is passed on for a delete.
        Return ProcessRequest(Of ServiceCallResponseWrapper)( _
            user, password, databaseNumber, tag, _
            New ServiceCallResponseWrapper, _
            Sub(creds As UserCredentials, response As ServiceCallResponseWrapper)
                ' The facade's result is stored as the response. No check is made here that the
                ' query exists.
                response.Response = RPFacade.DeleteQuery(creds, queryId)
            End Sub)

    End Function

End Class
End Namespace
