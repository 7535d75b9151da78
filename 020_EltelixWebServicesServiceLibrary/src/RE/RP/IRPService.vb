#Region "Imports"

Imports System.ServiceModel
Imports System.ServiceModel.Web
Imports Eltelix.WebServices.DTO
Imports Eltelix.WebServices.DTO.RE
Imports Eltelix.WebServices.DTO.RE.RP

#End Region

Namespace RE.RP

  ''' <summary>
  ''' Every operation below is a POST except Ping, which is a GET and so has no request body; its
  ''' value comes only from the query string.
  ''' </summary>
  <ServiceContract([Namespace]:="http://eltelix.com/")>
   Public Interface IRPService

#Region "Public Methods"

#Region "User Methods"

  ''' <summary>
  ''' Verifies that the input user information is valid
  ''' </summary>
  ''' <param name="user">The name of the user to be authenticated. This is an email address for Eltelix ID-enabled integrations.</param>
  ''' <param name="password">The user's password</param>
  ''' <param name="databaseNumber">The database ID with which the user wishes to be authenticated</param>
  ''' <param name="key">The API key</param>
  ''' <param name="deviceId">A unique identifier for the integration for use by Eltelix. Cannot exceed 38 characters.</param>
  ''' <param name="tag">A tag replayed from the service for client identification</param>
  ''' <returns><see cref="ServiceCallResponse">ServiceCallResponse</see></returns>
  ''' <remarks>None</remarks>
<OperationContract()> _
<WebInvoke(Method:="POST", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
   Function AuthenticateUser(ByVal user As String, ByVal password As String, _
                              ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String) As ServiceCallResponseWrapper


#End Region

    ''' <summary>
    ''' Gets the date of the most recent change for each constituent
    ''' </summary>
    ''' <param name="user">The name of the user to be authenticated. This is an email address for Eltelix ID-enabled integrations.</param>
    ''' <param name="password">The user's password</param>
    ''' <param name="databaseNumber">The database ID with which the user wishes to be authenticated</param>
    ''' <param name="key">The API key</param>
    ''' <param name="deviceId">A unique identifier for the integration for use by Eltelix. Cannot exceed 38 characters.</param>
    ''' <param name="tag">A tag replayed from the service for client identification</param>
    ''' <param name="constituentIds">A <see cref="List(Of Integer)">List(Of Integer)</see> of constituent ids to get the date changed for</param>
    ''' <returns><see cref="ServiceCallResponse">ServiceCallResponse</see> and a <see cref="List(Of IndividualLastDateChanged)">List(Of IndividualLastDateChanged)</see> information</returns>
    ''' <remarks>None</remarks>
<OperationContract()> _
<WebInvoke(Method:="POST", UriTemplate:="GetIndividualsSyncInformationDateChanged", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
    Function GetIndividualsSyncInformationDateChanged(ByVal user As String, ByVal password As String, _
                              ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, _
                              ByVal constituentIds As List(Of Integer)) As IndividualLastDateChangedListWrapper


  ''' <summary>
  ''' Gets basic information (the most useful data points) for a list of constituents
  ''' </summary>
  ''' <param name="user">The name of the user to be authenticated. This is an email address for Eltelix ID-enabled integrations.</param>
  ''' <param name="password">The user's password</param>
  ''' <param name="databaseNumber">The database ID with which the user wishes to be authenticated</param>
  ''' <param name="key">The API key</param>
  ''' <param name="deviceId">A unique identifier for the integration for use by Eltelix. Cannot exceed 38 characters.</param>
  ''' <param name="tag">A tag replayed from the service for client identification</param>
  ''' <param name="constituentIds">A <see cref="List(Of Integer)">List(Of Integer)</see> of constituent ids to sync</param>
  ''' <param name="syncBio">Whether or not to sync bio information</param>
  ''' <param name="syncPreferredAddress">Whether or not to sync preferred address information</param>
  ''' <param name="syncPreferredBusiness">Whether or not to sync preferred business' address information</param>
  ''' <param name="syncGifts">Whether or not to sync giving information</param>
  ''' <param name="syncPhones">Whether or not to sync phone information (Preferred phone + mobile number)</param>
  ''' <param name="giftsFilter">A <see cref="GiftFilter">GiftFilter</see> to further filter the gift's in the queries. Can be null</param>
  ''' <returns><see cref="ServiceCallResponse">ServiceCallResponse</see> and a <see cref="List(Of ConstituentSyncInformation)">List(Of ConstituentSyncInformation)</see> with the basic information</returns>
  ''' <remarks>None</remarks>
<OperationContract()> _
<WebInvoke(Method:="POST", UriTemplate:="GetIndividualsSyncInformation?syncBio={syncBio}&syncPreferredAddress={syncPreferredAddress}&syncPreferredBusiness={syncPreferredBusiness}&syncGifts={syncGifts}&syncPhones={syncPhones}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
  Function GetIndividualsSyncInformation(ByVal user As String, ByVal password As String, _
                              ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, _
                              ByVal constituentIds As List(Of Integer), ByVal syncBio As Boolean, ByVal syncPreferredAddress As Boolean, _
                              ByVal syncPreferredBusiness As Boolean, ByVal syncGifts As Boolean, ByVal syncPhones As Boolean, _
                              ByVal giftsFilter As GiftFilter) As ConstituentSyncInformationListWrapper

  ''' <summary>
  ''' Syncs basic information (the most useful data points) for a list of constituents based on their wealth information
  ''' </summary>
  ''' <param name="user">The name of the user to be authenticated. This is an email address for Eltelix ID-enabled integrations.</param>
  ''' <param name="password">The user's password</param>
  ''' <param name="databaseNumber">The database ID with which the user wishes to be authenticated</param>
  ''' <param name="key">The API key</param>
  ''' <param name="deviceId">A unique identifier for the integration for use by Eltelix. Cannot exceed 38 characters.</param>
  ''' <param name="tag">A tag replayed from the service for client identification</param>
  ''' <param name="constituentWealthInfo">A <see cref="List(Of WealthInformation)">List(Of WealthInformation)</see>  to sync</param>
  ''' <param name="syncBio">Whether or not to sync bio information</param>
  ''' <param name="syncPreferredAddress">Whether or not to sync preferred address information</param>
  ''' <param name="syncPreferredBusiness">Whether or not to sync preferred business' address information</param>
  ''' <param name="syncGifts">Whether or not to sync giving information</param>
  ''' <param name="syncPhones">Whether or not to sync phone information (Preferred phone + mobile number)</param>
  ''' <param name="giftsFilter">A <see cref="GiftFilter">GiftFilter</see> to further filter the gift's in the queries. Can be null</param>
  ''' <returns><see cref="ServiceCallResponse">ServiceCallResponse</see> and a <see cref="List(Of ConstituentSyncInformation)">List(Of ConstituentSyncInformation)</see> with the basic information</returns>
  ''' <remarks>None</remarks>
<OperationContract()> _
<WebInvoke(Method:="POST", UriTemplate:="SyncConstituents?syncBio={syncBio}&syncPreferredAddress={syncPreferredAddress}&syncPreferredBusiness={syncPreferredBusiness}&syncGifts={syncGifts}&syncPhones={syncPhones}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
  Function SyncConstituents(ByVal user As String, ByVal password As String, _
                              ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, _
                              ByVal constituentWealthInfo As List(Of WealthInformation), ByVal syncBio As Boolean, ByVal syncPreferredAddress As Boolean, _
                              ByVal syncPreferredBusiness As Boolean, ByVal syncGifts As Boolean, ByVal syncPhones As Boolean, _
                              ByVal giftsFilter As GiftFilter) As ConstituentSyncInformationListWrapper

  ''' <summary>
  ''' Syncs basic information (the most useful data points) for a single constituent
  ''' </summary>
  ''' <param name="user">The name of the user to be authenticated. This is an email address for Eltelix ID-enabled integrations.</param>
  ''' <param name="password">The user's password</param>
  ''' <param name="databaseNumber">The database ID with which the user wishes to be authenticated</param>
  ''' <param name="key">The API key</param>
  ''' <param name="deviceId">A unique identifier for the integration for use by Eltelix. Cannot exceed 38 characters.</param>
  ''' <param name="tag">A tag replayed from the service for client identification</param>
  ''' <param name="constituentId">The constituent to sync</param>
  ''' <param name="syncBio">Whether or not to sync bio information</param>
  ''' <param name="syncPreferredAddress">Whether or not to sync preferred address information</param>
  ''' <param name="syncPreferredBusiness">Whether or not to sync preferred business' address information</param>
  ''' <param name="syncGifts">Whether or not to sync giving information</param>
  ''' <param name="syncPhones">Whether or not to sync phone information (Preferred phone + mobile number)</param>
  ''' <param name="ratingValues">The ProspectValues associated with the main rating of this constituent to be modified</param>
  ''' <param name="financialValues">The ProspectValues associated with the financial values of this constituent to be modified</param>
  ''' <param name="attributeValues">The ProspectValues associated with the attribute values of this constituent to be modified</param>
  ''' <param name="linkValues">The LinkValues associated with this constituent to be modified</param>
  ''' <param name="contributions">The WealthContributions associated with this constituent to be modified</param>
  ''' <param name="constituentURL">The web address for this RE constituent record</param>
  ''' <param name="giftsFilter">A GiftFilter to further filter the gifts in the result. Can be null</param>
  ''' <returns><see cref="ServiceCallResponse">ServiceCallResponse</see> and a <see cref="ConstituentSyncInformation">ConstituentSyncInformation</see> with the basic information</returns>
  ''' <remarks>None</remarks>
<OperationContract()> _
<WebInvoke(Method:="POST", UriTemplate:="SyncConstituent?constituentID={constituentId}&syncBio={syncBio}&syncPreferredAddress={syncPreferredAddress}&syncPreferredBusiness={syncPreferredBusiness}&syncGifts={syncGifts}&syncPhones={syncPhones}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
  Function SyncConstituent(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, _
                             ByVal constituentId As Integer, ByVal syncBio As Boolean, ByVal syncPreferredAddress As Boolean, _
                             ByVal syncPreferredBusiness As Boolean, ByVal syncGifts As Boolean, ByVal syncPhones As Boolean, _
                             ByVal ratingValues As List(Of ProspectValue), _
                             ByVal financialValues As List(Of ProspectValue), _
                             ByVal attributeValues As List(Of ProspectValue), _
                             ByVal linkValues As List(Of LinkValue), _
                             ByVal contributions As List(Of WealthContribution), _
                             ByVal constituentURL As String, _
                             ByVal giftsFilter As GiftFilter) As ConstituentSyncInformationWrapper


  ''' <summary>
  ''' Gets snippets of information for a list of constituents that would be helpful for searches.
  ''' </summary>
  ''' <param name="user">The name of the user to be authenticated. This is an email address for Eltelix ID-enabled integrations.</param>
  ''' <param name="password">The user's password</param>
  ''' <param name="databaseNumber">The database ID with which the user wishes to be authenticated</param>
  ''' <param name="key">The API key</param>
  ''' <param name="deviceId">A unique identifier for the integration for use by Eltelix. Cannot exceed 38 characters.</param>
  ''' <param name="tag">A tag replayed from the service for client identification</param>
  ''' <param name="constituentIds">A <see cref="List(Of Integer)">List(Of Integer)</see> of constituent ids to find</param>
  ''' <returns><see cref="ServiceCallResponse">ServiceCallResponse</see> and a <see cref="List(Of ConstituentSearchInformation)">List(Of ConstituentSearchInformation)</see> which includes constituents' RE address,etc.</returns>
  ''' <remarks>None</remarks>
<OperationContract()> _
<WebInvoke(Method:="POST", UriTemplate:="GetIndividualsSearchInformation", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
  Function GetIndividualsSearchInformation(ByVal user As String, ByVal password As String, _
                              ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, _
                              ByVal constituentIds As List(Of Integer)) As ConstituentSearchInformationListWrapper

  ''' <summary>
  ''' Adds a new constituent to RE
  ''' </summary>
  ''' <param name="user">The name of the user to be authenticated. This is an email address for Eltelix ID-enabled integrations.</param>
  ''' <param name="password">The user's password</param>
  ''' <param name="databaseNumber">The database ID with which the user wishes to be authenticated</param>
  ''' <param name="key">The API key</param>
  ''' <param name="deviceId">A unique identifier for the integration for use by Eltelix. Cannot exceed 38 characters.</param>
  ''' <param name="tag">A tag replayed from the service for client identification</param>
  ''' <param name="individualInfo">A <see cref="IndividualInformation">IndividualInformation</see> object to add</param>
  ''' <returns><see cref="ServiceCallResponse">ServiceCallResponse</see> and a <see cref="List(Of IndividualInformation)">List(Of IndividualInformation)</see></returns>
  ''' <remarks>None</remarks>
<OperationContract()> _
<WebInvoke(Method:="POST", UriTemplate:="AddConstituent", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
  Function AddConstituent(ByVal user As String, ByVal password As String, _
                              ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, _
                              ByVal individualInfo As IndividualInformation) As IndividualInformationWrapper

  ''' <summary>
  ''' Gets complete information for a list of individual constituents
  ''' </summary>
  ''' <param name="user">The name of the user to be authenticated. This is an email address for Eltelix ID-enabled integrations.</param>
  ''' <param name="password">The user's password</param>
  ''' <param name="databaseNumber">The database ID with which the user wishes to be authenticated</param>
  ''' <param name="key">The API key</param>
  ''' <param name="deviceId">A unique identifier for the integration for use by Eltelix. Cannot exceed 38 characters.</param>
  ''' <param name="tag">A tag replayed from the service for client identification</param>
  ''' <param name="lastName">The last (birth) name of the constituent to search for. Uses "Starts With" search.</param>
  ''' <param name="firstName">The first name of the constituent to search for. Uses "Starts With"  search. Defaults to Nothing.</param>
  ''' <param name="middleName">The middle name of the constituent to search for. Uses "Starts With" search. Defaults to Nothing.</param>
  ''' <param name="nickName">The nickname of the constituent to search for. Uses "Starts With" search. Defaults to Nothing.</param>
  ''' <param name="ageMinimum">The youngest age possible for constituents we want to search for. Defaults to 0.</param>
  ''' <param name="ageMaximum">The oldest age possible for constituents we want to search for. Defaults to 0.</param>
  ''' <param name="spouseLastName">The last name of the spouse to search for. Uses "Starts With" search. Defaults to Nothing.</param>
  ''' <param name="spouseFirstName">The first name of the spouse to search for. Uses "Starts With" search. Defaults to Nothing</param>
  ''' <param name="businessName">The name of the business the constituent works for. Uses "Starts With" search. Defaults to Nothing.</param>
  ''' <param name="streetAddress">The street address to search for. Nothing = Not equal to nothing. Uses "Starts With" search. Defaults to Nothing.</param>
  ''' <param name="city">The primary address' city. Uses "Starts With" search. Defaults to Nothing.</param>
  ''' <param name="state">The primary address' state or Nothing for out of state. Uses "Starts With" search. Defaults to Nothing.</param>
  ''' <param name="zipCode">The primary address' zipcode. Uses "Starts With" search.  Defaults to Nothing.</param>
  ''' <param name="classOf">The constituent's class of. Defaults to 0.</param>
  ''' <param name="constituentID">The constituent's id</param>
  ''' <param name="exactMatch">True to prevent wildcard matches for text fields on the right side. False to allow them. (* is added after each of the text fields)</param>
  ''' <param name="includeInactive">True to include inactive constituents (full and honorary members, etc.) False to only get active ones (true, full, honorary, recordID&lt;0). (defaults to false)</param>
  ''' <param name="includeDeceased">True to include constituents who are deceased. False to not return them in the result set. (defaults to true)</param>
  ''' <param name="limit">Result limit (ignored if &lt;=0). (defaults to 100)</param>
  ''' <returns><see cref="ServiceCallResponse">ServiceCallResponse</see> and a <see cref="List(Of IndividualInformation)">List(Of IndividualInformation)</see></returns>
  ''' <remarks>None</remarks>
<OperationContract()> _
<WebInvoke(Method:="POST", UriTemplate:="GetConstituents?lastName={lastName}&firstname={firstName}&middleName={middleName}&nickName={nickName}&ageMinimum={ageMinimum}&ageMaximum={ageMaximum}&spouseLastName={spouseLastName}&spouseFirstName={spouseFirstName}&businessName={businessName}&streetAddress={streetAddress}&city={city}&state={state}&zipCode={zipCode}&classOf={classOf}&constituentID={constituentID}&exactMatch={exactMatch}&includeInactive={includeInactive}&includeDeceased={includeDeceased}&limit={limit}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
   Function GetConstituents(ByVal user As String, ByVal password As String, _
                              ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, _
                                ByVal lastName As String, ByVal firstName As String, ByVal middleName As String, ByVal nickName As String, _
                                ByVal ageMinimum As Integer, ByVal ageMaximum As Integer, _
                                ByVal spouseLastName As String, ByVal spouseFirstName As String, _
                                ByVal businessName As String, ByVal streetAddress As String, _
                                ByVal city As String, ByVal state As String, ByVal zipCode As String, _
                                ByVal classOf As Integer, ByVal constituentID As String, ByVal exactMatch As Boolean, _
                                ByVal includeInactive As Boolean, ByVal includeDeceased As Boolean, ByVal limit As Integer) As IndividualListWrapper


  ''' <summary>
  ''' Gets complete information for a list of individual constituents
  ''' </summary>
  ''' <param name="user">The name of the user to be authenticated. This is an email address for Eltelix ID-enabled integrations.</param>
  ''' <param name="password">The user's password</param>
  ''' <param name="databaseNumber">The database ID with which the user wishes to be authenticated</param>
  ''' <param name="key">The API key</param>
  ''' <param name="deviceId">A unique identifier for the integration for use by Eltelix. Cannot exceed 38 characters.</param>
  ''' <param name="tag">A tag replayed from the service for client identification</param>
  ''' <param name="constituentIds">A <see cref="List(Of Integer)">List(Of Integer)</see> of constituent ids to find</param>
  ''' <returns><see cref="ServiceCallResponse">ServiceCallResponse</see> and a <see cref="List(Of IndividualInformation)">List(Of IndividualInformation)</see></returns>
  ''' <remarks>None</remarks>
<OperationContract()> _
<WebInvoke(Method:="POST", UriTemplate:="GetIndividualsInformation", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
  Function GetIndividualsInformation(ByVal user As String, ByVal password As String, _
                              ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, _
                              ByVal constituentIds As List(Of Integer)) As IndividualInformationListWrapper

  ''' <summary>
  ''' Gets complete information for an individual constituent
  ''' </summary>
  ''' <param name="user">The name of the user to be authenticated. This is an email address for Eltelix ID-enabled integrations.</param>
  ''' <param name="password">The user's password</param>
  ''' <param name="databaseNumber">The database ID with which the user wishes to be authenticated</param>
  ''' <param name="key">The API key</param>
  ''' <param name="deviceId">A unique identifier for the integration for use by Eltelix. Cannot exceed 38 characters.</param>
  ''' <param name="tag">A tag replayed from the service for client identification</param>
  ''' <param name="individualId">The constituent id of the constituent to get</param>
  ''' <param name="fullDetails">Whether or not to only get Bio information or include additional data</param>
  ''' <returns><see cref="ServiceCallResponse">ServiceCallResponse</see> and a <see cref="IndividualInformation">IndividualInformation</see></returns>
  ''' <remarks>None</remarks>
<OperationContract()> _
<WebInvoke(Method:="POST", UriTemplate:="GetIndividualInformation?individualId={individualId}&fullDetails={fullDetails}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
  Function GetIndividualInformation(ByVal user As String, ByVal password As String, _
                              ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, _
                              ByVal individualId As Integer, ByVal fullDetails As Boolean) As IndividualInformationWrapper

  ''' <summary>
  ''' Retrieves a list of addresses for a given individual
  ''' </summary>
  ''' <param name="user">The name of the user to be authenticated. This is an email address for Eltelix ID-enabled integrations.</param>
  ''' <param name="password">The user's password</param>
  ''' <param name="databaseNumber">The database ID with which the user wishes to be authenticated</param>
  ''' <param name="key">The API key</param>
  ''' <param name="deviceId">A unique identifier for the integration for use by Eltelix. Cannot exceed 38 characters.</param>
  ''' <param name="tag">A tag replayed from the service for client identification</param>
  ''' <param name="individualId">The constituent to get addresses for</param>
  ''' <param name="addressType">Type of addresses to retrieve. 0 for both temp and permanent ts addresses. Match RE's Addressing.Types for other types.</param>
  ''' <param name="limit">A limit on the number of addresses to return. (Defaults to 50)</param>
  ''' <returns><see cref="ServiceCallResponse">ServiceCallResponse</see> and If successful, a list of Address objects</returns>
  ''' <remarks>None</remarks>
<OperationContract()> _
<WebInvoke(Method:="POST", UriTemplate:="GetIndividualAddresses?individualId={individualId}&addressType={addressType}&limit={limit}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
  Function GetIndividualAddresses(ByVal user As String, ByVal password As String, _
                                  ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, _
                                    ByVal individualId As Integer, ByVal addressType As Integer, ByVal limit As Integer) As AddressListWrapper


  ''' <summary>
  ''' Retrieves a single address for a given address change id
  ''' </summary>
  ''' <param name="user">The name of the user to be authenticated. This is an email address for Eltelix ID-enabled integrations.</param>
  ''' <param name="password">The user's password</param>
  ''' <param name="databaseNumber">The database ID with which the user wishes to be authenticated</param>
  ''' <param name="key">The API key</param>
  ''' <param name="deviceId">A unique identifier for the integration for use by Eltelix. Cannot exceed 38 characters.</param>
  ''' <param name="tag">A tag replayed from the service for client identification</param>
  ''' <param name="addressImportId">The addresschange id to retrieve</param>
  ''' <returns><see cref="ServiceCallResponse">ServiceCallResponse</see> and If successful, an Address object</returns>
  ''' <remarks>None</remarks>
<OperationContract()> _
<WebInvoke(Method:="POST", UriTemplate:="GetIndividualAddress?addressImportId={addressImportId}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
  Function GetIndividualAddress(ByVal user As String, ByVal password As String, _
                                ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, _
                                ByVal addressImportId As String) As AddressWrapper

  ''' <summary>
  ''' Retrieves a list of contact information entries for a specific constituent
  ''' </summary>
  ''' <param name="user">The name of the user to be authenticated. This is an email address for Eltelix ID-enabled integrations.</param>
  ''' <param name="password">The user's password</param>
  ''' <param name="databaseNumber">The database ID with which the user wishes to be authenticated</param>
  ''' <param name="key">The API key</param>
  ''' <param name="deviceId">A unique identifier for the integration for use by Eltelix. Cannot exceed 38 characters.</param>
  ''' <param name="tag">A tag replayed from the service for client identification</param>
  ''' <param name="constituentId">The constituent id to get the contact info for</param>
  ''' <param name="type">The type of contact info to get. It can be:
  ''' 
  '''     - Telephone = 1,
  '''     - Website = 2,
  '''     - Email = 4,  
  '''     - Fax = 8, 
  '''     - Pager = 10,
  '''     - Mobile = 20,
  '''     - All = Telephone | Website | Email | Fax | Pager | Mobile
  ''' </param>
  ''' <param name="limit">A limit of how many records to return</param>
  ''' <returns><see cref="ServiceCallResponse">ServiceCallResponse</see> and If successful, a list of ContactInformation objects</returns>
  ''' <remarks>None</remarks>
<OperationContract()> _
<WebInvoke(Method:="POST", UriTemplate:="GetIndividualContactInfo?constituentId={constituentId}&type={type}&limit={limit}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
Function GetIndividualContactInfo(ByVal user As String, ByVal password As String, _
                                  ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, _
                                  ByVal constituentId As Integer, ByVal type As Integer, ByVal limit As Integer) As ContactInfoListWrapper

  ''' <summary>
  ''' Retrieves a list of solicitor information entries for a specific constituent
  ''' </summary>
  ''' <param name="user">The name of the user to be authenticated. This is an email address for Eltelix ID-enabled integrations.</param>
  ''' <param name="password">The user's password</param>
  ''' <param name="databaseNumber">The database ID with which the user wishes to be authenticated</param>
  ''' <param name="key">The API key</param>
  ''' <param name="deviceId">A unique identifier for the integration for use by Eltelix. Cannot exceed 38 characters.</param>
  ''' <param name="tag">A tag replayed from the service for client identification</param>
  ''' <param name="constituentId">The constituent id to get the contact info for</param>
  ''' <param name="limit">A limit of how many records to return</param>
  ''' <returns><see cref="ServiceCallResponse">ServiceCallResponse</see> and If successful, a list of SolicitorInformation objects</returns>
  ''' <remarks>None</remarks>
<OperationContract()> _
<WebInvoke(Method:="POST", UriTemplate:="GetIndividualSolicitorInfo?constituentId={constituentId}&type={type}&limit={limit}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
  Function GetIndividualSolicitorInfo(ByVal user As String, ByVal password As String, _
                                      ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, _
                                      ByVal constituentId As Integer, ByVal type As Integer, ByVal limit As Integer) As SolicitorInfoListWrapper

  ''' <summary>
  ''' sets a constituent note in RE
  ''' </summary>
  ''' <param name="user">The name of the user to be authenticated. This is an email address for Eltelix ID-enabled integrations.</param>
  ''' <param name="password">The user's password</param>
  ''' <param name="databaseNumber">The database ID with which the user wishes to be authenticated</param>
  ''' <param name="key">The API key</param>
  ''' <param name="deviceId">A unique identifier for the integration for use by Eltelix. Cannot exceed 38 characters.</param>
  ''' <param name="tag">A tag replayed from the service for client identification</param>
  ''' <param name="noteImportId">The import id of the note</param>
  ''' <param name="constituentId">The constituent id to whom the note will be associated with</param>
  ''' <param name="type">Type of the note</param>
  ''' <param name="title">Title of the note</param>
  ''' <param name="date">Date of the note</param>
  ''' <param name="description">Description of the note</param>
  ''' <param name="note">The note to set</param>
  ''' <returns><see cref="ServiceCallResponse">ServiceCallResponse</see> </returns>
  ''' <remarks>None</remarks>
<OperationContract()> _
<WebInvoke(Method:="POST", UriTemplate:="SetConstituentNote?constituentId={constituentId}&noteImportId={noteImportId}&type={type}&title={title}&date={date}&description={description}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
  Function SetConstituentNote(ByVal user As String, ByVal password As String, _
                              ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, _
                              ByVal noteImportId As String, ByVal constituentId As Integer, ByVal type As String, ByVal title As String, ByVal [date] As Date, ByVal description As String, ByVal note As String) As ServiceCallResponseWrapper

  ''' <summary>
  ''' Retrieves the notes associated with a given constituent
  ''' </summary>
  ''' <param name="user">The name of the user to be authenticated. This is an email address for Eltelix ID-enabled integrations.</param>
  ''' <param name="password">The user's password</param>
  ''' <param name="databaseNumber">The database ID with which the user wishes to be authenticated</param>
  ''' <param name="key">The API key</param>
  ''' <param name="deviceId">A unique identifier for the integration for use by Eltelix. Cannot exceed 38 characters.</param>
  ''' <param name="tag">A tag replayed from the service for client identification</param>
  ''' <param name="constituentId">The constituent id to get the notes for</param>
  ''' <param name="favoritesOnly">Whether of not to return just favorite notes, or all notes</param>
  ''' <param name="limit">A limit on the number of records to return. Defaults to 5</param>
  ''' <returns><see cref="ServiceCallResponse">ServiceCallResponse</see> and If successful, a list of Note objects</returns>
  ''' <remarks>None</remarks>
<OperationContract()> _
<WebInvoke(Method:="POST", UriTemplate:="GetConstituentNotes?constituentId={constituentId}&favoritesOnly={favoritesOnly}&limit={limit}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
  Function GetConstituentNotes(ByVal user As String, ByVal password As String, _
                              ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, _
                              ByVal constituentId As Integer, ByVal favoritesOnly As Boolean, ByVal limit As Integer) As NoteListWrapper

  ''' <summary>
  ''' Gets the information needed to sync solicitors
  ''' </summary>
  ''' <param name="user">The name of the user to be authenticated. This is an email address for Eltelix ID-enabled integrations.</param>
  ''' <param name="password">The user's password</param>
  ''' <param name="databaseNumber">The database ID with which the user wishes to be authenticated</param>
  ''' <param name="key">The API key</param>
  ''' <param name="deviceId">A unique identifier for the integration for use by Eltelix. Cannot exceed 38 characters.</param>
  ''' <param name="tag">A tag replayed from the service for client identification</param>
  ''' <param name="constituentId">The single constituent id to get the solicitor info to sync for</param>
  ''' <param name="solicitorType">The type of solicitors to get. 0 if not a type or greater. (Defined by RE)</param>
  ''' <returns><see cref="ServiceCallResponse">ServiceCallResponse</see> and If successful, the SolicitorSyncInformation object</returns>
  ''' <remarks>None</remarks>
<OperationContract()> _
<WebInvoke(Method:="POST", UriTemplate:="SyncSolicitorInformation?constituentId={constituentId}&solicitorType={solicitorType}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
  Function SyncSolicitorInformation(ByVal user As String, ByVal password As String, _
                                    ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, _
                                      ByVal constituentId As Integer, ByVal solicitorType As Integer) As SolicitorSyncInformationWrapper

  ''' <summary>
  ''' Gets the information needed to sync solicitors for a group
  ''' </summary>
  ''' <param name="user">The name of the user to be authenticated. This is an email address for Eltelix ID-enabled integrations.</param>
  ''' <param name="password">The user's password</param>
  ''' <param name="databaseNumber">The database ID with which the user wishes to be authenticated</param>
  ''' <param name="key">The API key</param>
  ''' <param name="deviceId">A unique identifier for the integration for use by Eltelix. Cannot exceed 38 characters.</param>
  ''' <param name="tag">A tag replayed from the service for client identification</param>
  ''' <param name="constituentIDInfo">The list of ConstituentInfos to sync</param>
  ''' <param name="solicitorType">The type of solicitors to get. 0 if not a type or greater. (Defined by RE)</param>
  ''' <returns><see cref="ServiceCallResponse">ServiceCallResponse</see> and If successful, a list of SolicitorSyncInformation objects</returns>
  ''' <remarks>None</remarks>
<OperationContract()> _
<WebInvoke(Method:="POST", UriTemplate:="SyncGroupSolicitorInformation?solicitorType={solicitorType}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
  Function SyncGroupSolicitorInformation(ByVal user As String, ByVal password As String, _
                                    ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, _
                                      ByVal constituentIDInfo As List(Of ConstituentIdentifierInfo), ByVal solicitorType As Integer) As SolicitorSyncInformationListWrapper

  ''' <summary>
  ''' Retrieves a list of entries from the selected code table
  ''' </summary>
  ''' <param name="user">The name of the user to be authenticated. This is an email address for Eltelix ID-enabled integrations.</param>
  ''' <param name="password">The user's password</param>
  ''' <param name="databaseNumber">The database ID with which the user wishes to be authenticated</param>
  ''' <param name="key">The API key</param>
  ''' <param name="deviceId">A unique identifier for the integration for use by Eltelix. Cannot exceed 38 characters.</param>
  ''' <param name="tag">A tag replayed from the service for client identification</param>
  ''' <param name="tableNumber">The code table to get. Defined in RE's DLookupTableNumber variable.</param>
  ''' <returns><see cref="ServiceCallResponse">ServiceCallResponse</see> and a list of If successful, TableEntry objects</returns>
  ''' <remarks>None</remarks>
<OperationContract()> _
<WebInvoke(Method:="POST", UriTemplate:="GetCodeTableEntries?tableNumber={tableNumber}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
Function GetCodeTableEntries(ByVal user As String, ByVal password As String, _
                              ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, _
                              ByVal tableNumber As Integer) As TableEntryListWrapper


  ''' <summary>
  ''' Retrieves the spouse information for a list of constituent ids
  ''' </summary>
  ''' <param name="user">The name of the user to be authenticated. This is an email address for Eltelix ID-enabled integrations.</param>
  ''' <param name="password">The user's password</param>
  ''' <param name="databaseNumber">The database ID with which the user wishes to be authenticated</param>
  ''' <param name="key">The API key</param>
  ''' <param name="deviceId">A unique identifier for the integration for use by Eltelix. Cannot exceed 38 characters.</param>
  ''' <param name="tag">A tag replayed from the service for client identification</param>
  ''' <param name="constituentIDInfo">The list of ConstituentInfos to sync</param>
  ''' <returns><see cref="ServiceCallResponse">ServiceCallResponse</see> and a list of If successful, SpouseSyncInformation objects</returns>
  ''' <remarks>None</remarks>
<OperationContract()> _
<WebInvoke(Method:="POST", UriTemplate:="SyncGroupSpouseInformation", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
Function SyncGroupSpouseInformation(ByVal user As String, ByVal password As String, _
                              ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, _
                              ByVal constituentIDInfo As List(Of ConstituentIdentifierInfo)) As SpouseSyncInformationListWrapper

  ''' <summary>
  ''' Returns the value sent in
  ''' </summary>
  ''' <param name="value">A string to verify the service is still running. No databases or users need to be specified to call this method. (This method also should not fail)</param>
  ''' <returns>The string sent in.</returns>
  ''' <remarks>None</remarks>
<OperationContract()> _
<WebGet(UriTemplate:="Ping?value={value}")> _
Function Ping(ByVal value As String) As String

  ''' <summary>
  ''' Returns a list of query types
  ''' </summary>
  ''' <param name="user">The name of the user to be authenticated. This is an email address for Eltelix ID-enabled integrations.</param>
  ''' <param name="password">The user's password</param>
  ''' <param name="databaseNumber">The database ID with which the user wishes to be authenticated</param>
  ''' <param name="key">The API key</param>
  ''' <param name="deviceId">A unique identifier for the integration for use by Eltelix. Cannot exceed 38 characters.</param>
  ''' <param name="tag">A tag replayed from the service for client identification</param>
  ''' <param name="isUsed">Whether or not to get only query types being used by queries</param>
  ''' <returns>A list of QueryTypes</returns>
  ''' <remarks>None</remarks>
<OperationContract()> _
<WebInvoke(Method:="POST", UriTemplate:="GetQueryTypes?isUsed={isUsed}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
   Function GetQueryTypes(ByVal user As String, ByVal password As String, _
                              ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, _
                                ByVal isUsed As Boolean) As QueryTypeListWrapper

  ''' <summary>
  ''' Gets the creator/owner user id's of queries
  ''' </summary>
  ''' <param name="user">The name of the user to be authenticated. This is an email address for Eltelix ID-enabled integrations.</param>
  ''' <param name="password">The user's password</param>
  ''' <param name="databaseNumber">The database ID with which the user wishes to be authenticated</param>
  ''' <param name="key">The API key</param>
  ''' <param name="deviceId">A unique identifier for the integration for use by Eltelix. Cannot exceed 38 characters.</param>
  ''' <param name="tag">A tag replayed from the service for client identification</param>
  ''' <returns><see cref="ServiceCallResponse">ServiceCallResponse</see> and a List of id's which were found</returns>
  ''' <remarks>None</remarks>
<OperationContract()> _
<WebInvoke(Method:="POST", UriTemplate:="GetUsersWhoCreatedQueries", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
   Function GetUsersWhoCreatedQueries(ByVal user As String, ByVal password As String, _
                              ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String) As UserListWrapper

  ''' <summary>
  ''' Get's a list of queries
  ''' </summary>
  ''' <param name="user">The name of the user to be authenticated. This is an email address for Eltelix ID-enabled integrations.</param>
  ''' <param name="password">The user's password</param>
  ''' <param name="databaseNumber">The database ID with which the user wishes to be authenticated</param>
  ''' <param name="key">The API key</param>
  ''' <param name="deviceId">A unique identifier for the integration for use by Eltelix. Cannot exceed 38 characters.</param>
  ''' <param name="tag">A tag replayed from the service for client identification</param>
  ''' <param name="type">To search within a certain type of query. (Constituent = DQTypes.Constituent) Nothing means to search all query types. Defaults to -1.</param>
  ''' <param name="format">The query result format. Nothing means to search all query result formats. Defaults to -1.</param>
  ''' <param name="name">The name of the query. Uses "Starts With" search.  Defaults to Nothing.</param>
  ''' <param name="description">The description of the query. Uses "Starts With" search.  Defaults to Nothing.</param>
  ''' <param name="createdOn">Date the query was created. Only compares the date, not the time. Defaults to Nothing.</param>
  ''' <param name="createdBy">Get queryies created by this user id. 0 for ignore. Defaults to 0.</param>
  ''' <param name="onlyMergedQueries">True to only select queries that contain a query merge in them. Defauls to False.</param>
  ''' <param name="onlyExactMatches">True to only select the one query uniquely defined by the input string criteria. Defaults to False.</param>
  ''' <param name="onlyQueryLists">True to only select queries that have a query list otherwise false. Defaut to False</param>
  ''' <param name="limit">Result limit (ignored if &lt;=0). Defaults to 100.</param>
  ''' <returns><see cref="ServiceCallResponse">ServiceCallResponse</see> and a list of queries or null (do not search on criteria).</returns>
  ''' <remarks>None</remarks>
<OperationContract()> _
<WebInvoke(Method:="POST", UriTemplate:="GetQueries?type={type}&format={format}&name={name}&description={description}&createdOn={createdOn}&createdBy={createdBy}&onlyMergedQueries={onlyMergedQueries}&onlyExactMatches={onlyExactMatches}&onlyQueryLists={onlyQueryLists}&limit={limit}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
Function GetQueries(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal type As Integer, ByVal format As Integer, ByVal name As String, _
                       ByVal description As String, ByVal createdOn As Date, ByVal createdBy As Integer, ByVal onlyMergedQueries As Boolean, ByVal onlyExactMatches As Boolean, ByVal onlyQueryLists As Boolean, ByVal limit As Integer) As QueryListWrapper

  ''' <summary>
  ''' Gets the paged-query result
  ''' </summary>
  ''' <param name="user">The name of the user to be authenticated. This is an email address for Eltelix ID-enabled integrations.</param>
  ''' <param name="password">The user's password</param>
  ''' <param name="databaseNumber">The database ID with which the user wishes to be authenticated</param>
  ''' <param name="tag">A tag replayed from the service for client identification</param>
  ''' <param name="queryId">The query to get the results for</param>
  ''' <param name="pageNumber">The page to start from</param>
  ''' <param name="pageSize">The size of the page</param>
  ''' <param name="queryResultId">The query result id which is a unique identifier for the paged result.</param>
  ''' <returns><see cref="ServiceCallResponse">ServiceCallResponse</see> and a PagedQueryResults object</returns>
  ''' <remarks>None</remarks>
<OperationContract()> _
<WebInvoke(Method:="POST", UriTemplate:="GetPagedQueryResults?queryId={queryId}&pageNumber={pageNumber}&pageSize={pageSize}&queryResultId={queryResultId}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
  Function GetPagedQueryResults(ByVal user As String, ByVal password As String, _
                              ByVal databaseNumber As Integer, ByVal tag As String, _
                              ByVal queryId As Integer, ByVal pageNumber As Integer, ByVal pageSize As Integer, ByVal queryResultId As Integer) As PagedQueryResultsWrapper

  ''' <summary>
  ''' Gets the paged-query result for a query run in the System Health form. "Hack to allow SystemHealth to use the system record ID column as the ID column results."
  ''' </summary>
  ''' <param name="user">The name of the user to be authenticated. This is an email address for Eltelix ID-enabled integrations.</param>
  ''' <param name="password">The user's password</param>
  ''' <param name="databaseNumber">The database ID with which the user wishes to be authenticated</param>
  ''' <param name="tag">A tag replayed from the service for client identification</param>
  ''' <param name="queryId">The query to get the results for</param>
  ''' <param name="pageNumber">The page to start from</param>
  ''' <param name="pageSize">The size of the page</param>
  ''' <param name="queryResultId">The query result id which is a unique identifier for the paged result.</param>
  ''' <returns><see cref="ServiceCallResponse">ServiceCallResponse</see> and a PagedQueryResults object</returns>
  ''' <remarks>None</remarks>
<OperationContract()> _
<WebInvoke(Method:="POST", UriTemplate:="GetPagedQueryResultsBySystemRecordID?queryId={queryId}&pageNumber={pageNumber}&pageSize={pageSize}&queryResultId={queryResultId}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
  Function GetPagedQueryResultsBySystemRecordID(ByVal user As String, ByVal password As String, _
                              ByVal databaseNumber As Integer, ByVal tag As String, _
                              ByVal queryId As Integer, ByVal pageNumber As Integer, ByVal pageSize As Integer, ByVal queryResultId As Integer) As PagedQueryResultsWrapper

  ''' <summary>
  ''' deletes the specified query
  ''' </summary>
  ''' <param name="user">The name of the user to be authenticated. This is an email address for Eltelix ID-enabled integrations.</param>
  ''' <param name="password">The user's password</param>
  ''' <param name="databaseNumber">The database ID with which the user wishes to be authenticated</param>
  ''' <param name="tag">A tag replayed from the service for client identification</param>
  ''' <param name="queryId">The query to delete</param>
  ''' <returns><see cref="ServiceCallResponse">ServiceCallResponse</see></returns>
  ''' <remarks>None</remarks>
<OperationContract()> _
<WebInvoke(Method:="POST", UriTemplate:="DeleteQuery?queryId={queryId}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)> _
  Function DeleteQuery(ByVal user As String, ByVal password As String, _
                   ByVal databaseNumber As Integer, ByVal tag As String, ByVal queryId As Integer) As ServiceCallResponseWrapper


#End Region

  End Interface

End Namespace
