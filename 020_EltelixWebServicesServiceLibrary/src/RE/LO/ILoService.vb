Imports System.ServiceModel
Imports System.ServiceModel.Web
Imports Eltelix.WebServices.DTO
Imports Eltelix.WebServices.DTO.RE
Imports Eltelix.WebServices.DTO.RE.Events
Imports Eltelix.WebServices.DTO.RE.LO

Namespace RE.LO

    ''' <summary>
    ''' WCF contract served over HTTP through WebInvoke and WebGet. In each WebInvoke operation, the
    ''' parameters named in the UriTemplate come from the query string. Every other parameter is
    ''' read from the POST body, where WrappedRequest expects one wrapper object with a member per
    ''' parameter name. Renaming any parameter therefore changes what clients must send.
    ''' </summary>
    <ServiceContract([Namespace]:="http://eltelix.com/")>
    Public Interface ILoService

        ''' <summary>
        ''' The user, password, databaseNumber and tag values travel in the body, while recordType
        ''' and batchSize travel in the query. WCF converts the query text to the RecordType enum
        ''' and to Integer before the call. A value it cannot convert fails the request before any
        ''' implementation runs.
        ''' </summary>
        <OperationContract()>
        <WebInvoke(Method:="POST", UriTemplate:="GetChangedRecords?recordType={recordType}&batchSize={batchSize}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)>
        Function GetChangedRecords(user As String, password As String, databaseNumber As Integer, tag As String,
                                   recordType As RecordType, batchSize As Integer) As RecordDetailsListWrapper

        ''' <summary>
        ''' Takes a whole list of RecordDetails for one recordType in a single call. It returns a
        ''' BulkResponseListWrapper, a list-shaped wrapper, instead of the single
        ''' ServiceCallResponseWrapper that SetRecordDetails returns.
        ''' </summary>
        <OperationContract()>
        <WebInvoke(Method:="POST", UriTemplate:="BulkSetRecordDetails?recordType={recordType}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)>
        Function BulkSetRecordDetails(user As String, password As String, databaseNumber As Integer, tag As String,
                                      recordType As RecordType, records As List(Of RecordDetails)) As BulkResponseListWrapper

        ''' <summary>
        ''' Four of its nine parameters come from the query string: recordType, universalVersion and
        ''' localVersion, along with the template's own placeholders. The fields and attributes
        ''' lists arrive as two separate members of the wrapped body. A UriTemplate variable that no
        ''' longer matches a parameter name stops the service from opening.
        ''' </summary>
        <OperationContract()>
        <WebInvoke(Method:="POST", UriTemplate:="SetRecordDetails?recordType={recordType}&universalVersion={universalVersion}&localVersion={localVersion}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)>
        Function SetRecordDetails(user As String, password As String, databaseNumber As Integer, tag As String,
                                  recordType As RecordType, fields As List(Of Field), attributes As List(Of Attribute),
                                  universalVersion As Integer, localVersion As Integer) As ServiceCallResponseWrapper

        ''' <summary>
        ''' Shares recordType-in-query binding with GetChangedRecords. The list of RecordStatus
        ''' items is the only body content besides the common credential members.
        ''' </summary>
        <OperationContract()>
        <WebInvoke(Method:="POST", UriTemplate:="ConfirmChangedRecords?recordType={recordType}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)>
        Function ConfirmChangedRecords(user As String, password As String, databaseNumber As Integer, tag As String,
                                       recordType As RecordType, records As List(Of RecordStatus)) As ServiceCallResponseWrapper

        ''' <summary>
        ''' Has no query parameters. Its whole input, including the MatchedRecordInformation list,
        ''' comes from the body, and a list of the same element type comes back inside the wrapper.
        ''' </summary>
        <OperationContract()>
        <WebInvoke(Method:="POST", UriTemplate:="GetMatchedRecords", BodyStyle:=WebMessageBodyStyle.WrappedRequest)>
        Function GetMatchedRecords(user As String, password As String, databaseNumber As Integer, tag As String,
                                   records As List(Of MatchedRecordInformation)) As MatchedRecordInformationWrapper

        ''' <summary>
        ''' recordType here is an AttributeRecordType, not the RecordType enum used by the record
        ''' operations. Query values valid for one enum may not convert for the other.
        ''' </summary>
        <OperationContract()>
        <WebInvoke(Method:="POST", UriTemplate:="GetAttributeTypes?recordType={recordType}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)>
        Function GetAttributeTypes(user As String, password As String, databaseNumber As Integer, tag As String,
                                             recordType As AttributeRecordType) As AttributeTypeListWrapper

        ''' <summary>
        ''' The mapping is sent as a plain list of integer ids in the body.
        ''' </summary>
        <OperationContract()>
        <WebInvoke(Method:="POST", UriTemplate:="SetAttributeTypeMapping", BodyStyle:=WebMessageBodyStyle.WrappedRequest)>
        Function SetAttributeTypeMapping(user As String, password As String, databaseNumber As Integer, tag As String,
                                         attributeTypeIds As List(Of Integer)) As ServiceCallResponseWrapper

        ''' <summary>
        ''' Only the four common members are required in the body, since the operation takes no
        ''' other input.
        ''' </summary>
        <OperationContract()>
        <WebInvoke(Method:="POST", UriTemplate:="GetPhoneTypes", BodyStyle:=WebMessageBodyStyle.WrappedRequest)>
        Function GetPhoneTypes(user As String, password As String, databaseNumber As Integer, tag As String) As PhoneTypeListWrapper

        ''' <summary>
        ''' Phone and email mappings both use the TableEntryMapping element type, and both return
        ''' ServiceCallResponseWrapper.
        ''' </summary>
        <OperationContract()>
        <WebInvoke(Method:="POST", UriTemplate:="SetPhoneTypeMappings", BodyStyle:=WebMessageBodyStyle.WrappedRequest)>
        Function SetPhoneTypeMappings(user As String, password As String, databaseNumber As Integer, tag As String, phoneTypes As List(Of TableEntryMapping)) As ServiceCallResponseWrapper

        <OperationContract()>
        <WebInvoke(Method:="POST", UriTemplate:="GetEmailTypes", BodyStyle:=WebMessageBodyStyle.WrappedRequest)>
        Function GetEmailTypes(user As String, password As String, databaseNumber As Integer, tag As String) As EmailTypeListWrapper

        <OperationContract()>
        <WebInvoke(Method:="POST", UriTemplate:="SetEmailTypeMappings", BodyStyle:=WebMessageBodyStyle.WrappedRequest)>
        Function SetEmailTypeMappings(user As String, password As String, databaseNumber As Integer, tag As String, emailTypes As List(Of TableEntryMapping)) As ServiceCallResponseWrapper

        ''' <summary>
        ''' GetCodeTableEntries and GetStaticCodeTableEntries share an identical signature and
        ''' return type. Only their template paths, and so their operation names, tell them apart.
        ''' </summary>
        <OperationContract()>
        <WebInvoke(Method:="POST", UriTemplate:="GetCodeTableEntries?tableNumber={tableNumber}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)>
        Function GetCodeTableEntries(user As String, password As String, databaseNumber As Integer, tag As String,
                                                   tableNumber As Integer) As TableEntryListWrapper

        <OperationContract()>
        <WebInvoke(Method:="POST", UriTemplate:="GetStaticCodeTableEntries?tableNumber={tableNumber}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)>
        Function GetStaticCodeTableEntries(user As String, password As String, databaseNumber As Integer, tag As String,
                                                   tableNumber As Integer) As TableEntryListWrapper

        ''' <summary>
        ''' category is a String query value, so it reaches the method as text with no conversion.
        ''' </summary>
        <OperationContract()>
        <WebInvoke(Method:="POST", UriTemplate:="GetQueries?category={category}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)>
        Function GetQueries(user As String, password As String, databaseNumber As Integer, tag As String,
                                     category As String) As QueryListWrapper

        ''' <summary>
        ''' All four paging values are integers bound from the query string. A request missing one
        ''' of these query values fails conversion for that Integer parameter rather than receiving
        ''' a default.
        ''' </summary>
        <OperationContract()>
        <WebInvoke(Method:="POST", UriTemplate:="GetPagedQueryResults?queryId={queryId}&pageNumber={pageNumber}&pageSize={pageSize}&queryResultId={queryResultId}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)>
        Function GetPagedQueryResults(user As String, password As String, databaseNumber As Integer, tag As String,
                                                queryId As Integer, pageNumber As Integer, pageSize As Integer,
                                                queryResultId As Integer) As PagedQueryResultsWrapper

        ''' <summary>
        ''' Campaigns, funds and appeals each take the ids of the other two as query filters. For
        ''' example, GetCampaigns takes fundId and appealId, and GetFunds takes campaignId and
        ''' appealId.
        ''' </summary>
        <OperationContract()>
        <WebInvoke(Method:="POST", UriTemplate:="GetCampaigns?fundId={fundId}&appealId={appealId}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)>
        Function GetCampaigns(user As String, password As String, databaseNumber As Integer, tag As String,
                                                fundId As Integer, appealId As Integer) As CampaignListWrapper

        <OperationContract()>
        <WebInvoke(Method:="POST", UriTemplate:="GetFunds?campaignId={campaignId}&appealId={appealId}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)>
        Function GetFunds(user As String, password As String, databaseNumber As Integer, tag As String,
                                 campaignId As Integer, appealId As Integer) As FundListWrapper

        <OperationContract()>
        <WebInvoke(Method:="POST", UriTemplate:="GetAppeals?campaignId={campaignId}&fundId={fundId}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)>
        Function GetAppeals(user As String, password As String, databaseNumber As Integer, tag As String,
                                 campaignId As Integer, fundId As Integer) As AppealListWrapper

        <OperationContract()>
        <WebInvoke(Method:="POST", UriTemplate:="GetPackages?appealId={appealId}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)>
        Function GetPackages(user As String, password As String, databaseNumber As Integer, tag As String, appealId As Integer) As PackageListWrapper

        ''' <summary>
        ''' The event operations add key and deviceId to the body, after databaseNumber and before
        ''' tag, unlike the earlier operations. upcomingEvents is a Boolean query value that WCF
        ''' parses from text such as true or false.
        ''' </summary>
        <OperationContract()>
        <WebInvoke(Method:="POST", UriTemplate:="GetEvents?name={name}&upcomingEvents={upcomingEvents}&limit={limit}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)>
        Function GetEvents(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String,
                           name As String, upcomingEvents As Boolean, limit As Integer) As EventListWrapper

        <OperationContract()>
        <WebInvoke(Method:="POST", UriTemplate:="GetEventsPriceCampaignDetails?name={name}&upcomingEvents={upcomingEvents}&limit={limit}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)>
        Function GetEventsPriceCampaignDetails(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String,
                           name As String, upcomingEvents As Boolean, limit As Integer) As EventPriceCampaignDetailsListWrapper

        ''' <summary>
        ''' includeParticipantCount is a Boolean query flag passed alongside eventId.
        ''' </summary>
        <OperationContract()>
        <WebInvoke(Method:="POST", UriTemplate:="GetEventPrices?eventId={eventId}&includeParticipantCount={includeParticipantCount}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)>
        Function GetEventPrices(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String, eventId As Integer, includeParticipantCount As Boolean) As EventPriceWrapper

        ''' <summary>
        ''' Returns the same CampaignListWrapper type as GetCampaigns, though its only filter is
        ''' eventId.
        ''' </summary>
        <OperationContract()>
        <WebInvoke(Method:="POST", UriTemplate:="GetCampaignForEvent?eventId={eventId}", BodyStyle:=WebMessageBodyStyle.WrappedRequest)>
        Function GetCampaignForEvent(user As String, password As String, databaseNumber As Integer, key As String, deviceId As String, tag As String, eventId As Integer) As CampaignListWrapper
        ''' <summary>
        ''' WebGet maps this to HTTP GET, so no body is read. value is the only input, and no
        ''' credentials are taken.
        ''' </summary>
        <OperationContract()>
        <WebGet(UriTemplate:="Ping?value={value}")>
        Function Ping(value As String) As String

        ''' <summary>
        ''' The public path is DB_Ping, not the method name. Because GET carries no body, the
        ''' credentials and databaseNumber must all appear in the query string alongside value.
        ''' </summary>
        <OperationContract()>
        <WebGet(UriTemplate:="DB_Ping?value={value}&user={user}&password={password}&databaseNumber={databaseNumber}")>
        Function DBPing(value As String, user As String, password As String, databaseNumber As Integer) As String

        ''' <summary>
        ''' With no UriTemplate given, WCF uses the operation name as the path, so clients issue a
        ''' GET to GetVersion with no parameters and receive an Integer.
        ''' </summary>
        <OperationContract()>
        <WebGet()>
        Function GetVersion() As Integer

    End Interface

End Namespace
