' Declares the WCF contract for the event operations exposed over HTTP by the web programming
' model. Every operation except Ping is a POST with a wrapped request body and begins with the
' same six parameters: user, password, databaseNumber, key, deviceId and tag. Parameters named in
' an operation's UriTemplate are bound from the query string. All the others, those six included,
' are read by name from the wrapper object in the body. An implementation that passes its response
' through ServiceBase.ProcessRequest needs that response to convert to ServiceCallResponseWrapper,
' because that method writes the ID, Tag, Version, ReturnCode and Message into it.
Namespace RE.Events
''' <summary>
''' The contract namespace qualifies the XML names of the contract and its messages, so changing it
''' changes what generated proxies and XML clients must send.
''' </summary>
<System.ServiceModel.ServiceContract(Namespace:="http://eltelix.com/")> _
Public Interface IEventsService
    ''' <summary>
    ''' name, upcomingEvents and limit come from the query string and are converted to their
    ''' declared types before the method runs. A value that will not parse as Boolean or Integer
    ''' fails the request without reaching the implementation.
    ''' </summary>
    <System.ServiceModel.OperationContract(), _
        System.ServiceModel.Web.WebInvoke(Method:="POST", UriTemplate:="GetEvents?name={name}&upcomingEvents={upcomingEvents}&limit={limit}", BodyStyle:=System.ServiceModel.Web.WebMessageBodyStyle.WrappedRequest)> _
    Function GetEvents(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal name As String, ByVal upcomingEvents As Boolean, ByVal limit As Integer) As DTO.RE.Events.EventListWrapper

    ''' <summary>
    ''' The template has no variables, so the id list travels in the body wrapper beside the
    ''' credentials, under the parameter name idList.
    ''' </summary>
    <System.ServiceModel.OperationContract(), _
     System.ServiceModel.Web.WebInvoke(Method:="POST", UriTemplate:="GetEventsByIds", BodyStyle:=System.ServiceModel.Web.WebMessageBodyStyle.WrappedRequest)> _
    Function GetEventsByIds(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal idList As DTO.RE.Events.EventIDList) As DTO.RE.Events.EventListWrapper

    ''' <summary>
    ''' Only eventId is taken from the query; the credentials still come from the body.
    ''' </summary>
    <System.ServiceModel.OperationContract(), _
        System.ServiceModel.Web.WebInvoke(Method:="POST", UriTemplate:="GetEventDetails?eventId={eventId}", BodyStyle:=System.ServiceModel.Web.WebMessageBodyStyle.WrappedRequest)> _
    Function GetEventDetails(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal eventId As Integer) As DTO.RE.Events.EventDetailsWrapper

    ''' <summary>
    ''' includeParticipantCount must parse as a Boolean in the query string, or the call is rejected
    ''' before dispatch.
    ''' </summary>
    <System.ServiceModel.OperationContract(), _
        System.ServiceModel.Web.WebInvoke(Method:="POST", UriTemplate:="GetEventPrices?eventId={eventId}&includeParticipantCount={includeParticipantCount}", BodyStyle:=System.ServiceModel.Web.WebMessageBodyStyle.WrappedRequest)> _
    Function GetEventPrices(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal eventId As Integer, ByVal includeParticipantCount As Boolean) As DTO.RE.Events.EventPriceWrapper

    <System.ServiceModel.OperationContract(), _
        System.ServiceModel.Web.WebInvoke(Method:="POST", UriTemplate:="GetEventPriceQuantityOption?eventId={eventId}", BodyStyle:=System.ServiceModel.Web.WebMessageBodyStyle.WrappedRequest)> _
    Function GetEventPriceQuantityOption(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal eventId As Integer) As DTO.RE.Events.EventPriceQuantityOptionWrapper

    ''' <summary>
    ''' GetEventSettings and SetEventSettings use the same EventSettings type, one returned in a
    ''' wrapper and the other accepted from the body.
    ''' </summary>
    <System.ServiceModel.OperationContract(), _
        System.ServiceModel.Web.WebInvoke(Method:="POST", UriTemplate:="GetEventSettings?eventId={eventId}", BodyStyle:=System.ServiceModel.Web.WebMessageBodyStyle.WrappedRequest)> _
    Function GetEventSettings(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal eventId As Integer) As DTO.RE.Events.EventSettingsWrapper

    ''' <summary>
    ''' The settings DTO is not named in the template, so it is read from the body under its
    ''' parameter name, settings.
    ''' </summary>
    <System.ServiceModel.OperationContract(), _
        System.ServiceModel.Web.WebInvoke(Method:="POST", UriTemplate:="SetEventSettings", BodyStyle:=System.ServiceModel.Web.WebMessageBodyStyle.WrappedRequest)> _
    Function SetEventSettings(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal settings As DTO.RE.Events.EventSettings) As DTO.ServiceCallResponseWrapper

    ''' <summary>
    ''' unit is free text in the query string, so callers must URL-escape it; eventId and count must
    ''' parse as integers.
    ''' </summary>
    <System.ServiceModel.OperationContract(), _
        System.ServiceModel.Web.WebInvoke(Method:="POST", UriTemplate:="SetEventPriceParticipantCount?eventId={eventId}&unit={unit}&count={count}", BodyStyle:=System.ServiceModel.Web.WebMessageBodyStyle.WrappedRequest)> _
    Function SetEventPriceParticipantCount(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal eventId As Integer, ByVal unit As String, ByVal count As Integer) As DTO.ServiceCallResponseWrapper

    ''' <summary>
    ''' Both ids are integers bound from the query string.
    ''' </summary>
    <System.ServiceModel.OperationContract(), _
        System.ServiceModel.Web.WebInvoke(Method:="POST", UriTemplate:="SetEventIndividualDefaultSet?eventId={eventId}&defaultSetId={defaultSetId}", BodyStyle:=System.ServiceModel.Web.WebMessageBodyStyle.WrappedRequest)> _
    Function SetEventIndividualDefaultSet(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal eventId As Integer, ByVal defaultSetId As Integer) As DTO.ServiceCallResponseWrapper

    ''' <summary>
    ''' name, eventId and limit are query values; the result uses the same ParticipantListWrapper as
    ''' GetPotentialParticipants.
    ''' </summary>
    <System.ServiceModel.OperationContract(), _
        System.ServiceModel.Web.WebInvoke(Method:="POST", UriTemplate:="GetParticipants?name={name}&eventId={eventId}&limit={limit}", BodyStyle:=System.ServiceModel.Web.WebMessageBodyStyle.WrappedRequest)> _
    Function GetParticipants(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal name As String, ByVal eventId As Integer, ByVal limit As Integer) As DTO.RE.Events.ParticipantListWrapper

    ''' <summary>
    ''' This operation has the same parameters and return type as GetParticipants; only the path
    ''' differs.
    ''' </summary>
    <System.ServiceModel.OperationContract(), _
        System.ServiceModel.Web.WebInvoke(Method:="POST", UriTemplate:="GetPotentialParticipants?name={name}&eventId={eventId}&limit={limit}", BodyStyle:=System.ServiceModel.Web.WebMessageBodyStyle.WrappedRequest)> _
    Function GetPotentialParticipants(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal name As String, ByVal eventId As Integer, ByVal limit As Integer) As DTO.RE.Events.ParticipantListWrapper

    ''' <summary>
    ''' participantId and limit come from the query; the credentials come from the body.
    ''' </summary>
    <System.ServiceModel.OperationContract(), _
        System.ServiceModel.Web.WebInvoke(Method:="POST", UriTemplate:="GetParticipantDetails?participantId={participantId}&limit={limit}", BodyStyle:=System.ServiceModel.Web.WebMessageBodyStyle.WrappedRequest)> _
    Function GetParticipantDetails(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal participantId As Integer, ByVal limit As Integer) As DTO.RE.Events.ParticipantDetailsWrapper

    <System.ServiceModel.OperationContract(), _
        System.ServiceModel.Web.WebInvoke(Method:="POST", UriTemplate:="GetParticipantRegistrationFees?participantId={participantId}&limit={limit}", BodyStyle:=System.ServiceModel.Web.WebMessageBodyStyle.WrappedRequest)> _
    Function GetParticipantRegistrationFees(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal participantId As Integer, ByVal limit As Integer) As DTO.RE.Events.RegistrationFeeWrapper

    ''' <summary>
    ''' comments is carried in the query string rather than the body, so free text must be
    ''' URL-encoded and is subject to the host's URL length limits.
    ''' </summary>
    <System.ServiceModel.OperationContract(), _
        System.ServiceModel.Web.WebInvoke(Method:="POST", UriTemplate:="AddParticipantRegistrationFee?participantId={participantId}&unit={unit}&numberOfUnits={numberOfUnits}&comments={comments}", BodyStyle:=System.ServiceModel.Web.WebMessageBodyStyle.WrappedRequest)> _
    Function AddParticipantRegistrationFee(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal participantId As Integer, ByVal unit As String, ByVal numberOfUnits As Integer, ByVal comments As String) As DTO.ServiceCallResponseWrapper

    ''' <summary>
    ''' Both ids are integer query values; the response carries only the common call result.
    ''' </summary>
    <System.ServiceModel.OperationContract(), _
        System.ServiceModel.Web.WebInvoke(Method:="POST", UriTemplate:="RemoveParticipantRegistrationFee?participantId={participantId}&registrationFeeId={registrationFeeId}", BodyStyle:=System.ServiceModel.Web.WebMessageBodyStyle.WrappedRequest)> _
    Function RemoveParticipantRegistrationFee(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal participantId As Integer, ByVal registrationFeeId As Integer) As DTO.ServiceCallResponseWrapper

    <System.ServiceModel.OperationContract(), _
        System.ServiceModel.Web.WebInvoke(Method:="POST", UriTemplate:="GetParticipantHold?eventId={eventId}", BodyStyle:=System.ServiceModel.Web.WebMessageBodyStyle.WrappedRequest)> _
    Function GetParticipantHold(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal eventId As Integer) As DTO.RE.Events.ParticipantHoldWrapper

    ''' <summary>
    ''' deleteRecord must parse as a Boolean in the query string.
    ''' </summary>
    <System.ServiceModel.OperationContract(), _
        System.ServiceModel.Web.WebInvoke(Method:="POST", UriTemplate:="RemoveParticipantHold?participantId={participantId}&deleteRecord={deleteRecord}", BodyStyle:=System.ServiceModel.Web.WebMessageBodyStyle.WrappedRequest)> _
    Function RemoveParticipantHold(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal participantId As Integer, ByVal deleteRecord As Boolean) As DTO.ServiceCallResponseWrapper

    ''' <summary>
    ''' Ten participant fields are query variables, while the participant DTO arrives in the body.
    ''' WCF matches template variables to parameters by name when the host starts, so renaming a
    ''' parameter means renaming its template variable too.
    ''' </summary>
    <System.ServiceModel.OperationContract(), _
        System.ServiceModel.Web.WebInvoke(Method:="POST", UriTemplate:="SetParticipant?participantId={participantId}&eventId={eventId}&constituentId={constituentId}&firstName={firstName}&lastName={lastName}&address={address}&city={city}&state={state}&zip={zip}&email={email}", BodyStyle:=System.ServiceModel.Web.WebMessageBodyStyle.WrappedRequest)> _
    Function SetParticipant(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal participantId As Integer, ByVal eventId As Integer, _
                            ByVal constituentId As Integer, ByVal firstName As String, ByVal lastName As String, ByVal address As String, ByVal city As String, ByVal state As String, ByVal zip As String, ByVal email As String, _
                            ByVal participant As DTO.RE.Events.Participant) As DTO.ServiceCallResponseWrapper

    ''' <summary>
    ''' attended is read from the query string, while the gift DTO is read from the body under the
    ''' name gift.
    ''' </summary>
    <System.ServiceModel.OperationContract(), _
        System.ServiceModel.Web.WebInvoke(Method:="POST", UriTemplate:="SetParticipantAttended?participantId={participantId}&attended={attended}", BodyStyle:=System.ServiceModel.Web.WebMessageBodyStyle.WrappedRequest)> _
    Function SetParticipantAttended(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal participantId As Integer, ByVal attended As Boolean, ByVal gift As DTO.RE.Gift) As DTO.ServiceCallResponseWrapper


    ''' <summary>
    ''' The result type comes from the Mobile DTO namespace, not the Events one used by the
    ''' operations above.
    ''' </summary>
    <System.ServiceModel.OperationContract(), _
        System.ServiceModel.Web.WebInvoke(Method:="POST", UriTemplate:="GetIndividuals?name={name}&limit={limit}", BodyStyle:=System.ServiceModel.Web.WebMessageBodyStyle.WrappedRequest)> _
    Function GetIndividuals(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal name As String, ByVal limit As Integer) As DTO.RE.Mobile.IndividualListWrapper

    ''' <summary>
    ''' With no UriTemplate, the web programming model uses the operation name as the path. This
    ''' operation is therefore POSTed to AuthenticateUser with every parameter in the body.
    ''' </summary>
    <System.ServiceModel.OperationContract(), _
    System.ServiceModel.Web.WebInvoke(Method:="POST", BodyStyle:=System.ServiceModel.Web.WebMessageBodyStyle.WrappedRequest)> _
    Function AuthenticateUser(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String) As DTO.ServiceCallResponseWrapper

    ''' <summary>
    ''' As with AuthenticateUser, the path is the operation name and only the six common parameters
    ''' are sent, all in the body.
    ''' </summary>
    <System.ServiceModel.OperationContract(), _
    System.ServiceModel.Web.WebInvoke(Method:="POST", BodyStyle:=System.ServiceModel.Web.WebMessageBodyStyle.WrappedRequest)> _
    Function GetIndividualDefaultSets(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String) As DTO.RE.DefaultSetWrapper

    ''' <summary>
    ''' type is an Integer query value, converted before dispatch like eventId.
    ''' </summary>
    <System.ServiceModel.OperationContract(), _
        System.ServiceModel.Web.WebInvoke(Method:="POST", UriTemplate:="GetDefaultSets?type={type}&eventId={eventId}", BodyStyle:=System.ServiceModel.Web.WebMessageBodyStyle.WrappedRequest)> _
    Function GetDefaultSets(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal type As Integer, ByVal eventId As Integer) As DTO.RE.DefaultSetWrapper

    ''' <summary>
    ''' Also untemplated, so the path is GetOpenGiftBatches and the credentials are the whole body.
    ''' </summary>
    <System.ServiceModel.OperationContract(), _
        System.ServiceModel.Web.WebInvoke(Method:="POST", BodyStyle:=System.ServiceModel.Web.WebMessageBodyStyle.WrappedRequest)> _
    Function GetOpenGiftBatches(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String) As DTO.RE.BatchListWrapper

    ''' <summary>
    ''' Ping is the only GET operation and the only one without credentials. Its value comes from
    ''' the query string, and ServiceBase.Ping returns it HTML-encoded as text/html.
    ''' </summary>
    <System.ServiceModel.OperationContract(), _
        System.ServiceModel.Web.WebGet(UriTemplate:="Ping?value={value}")> _
    Function Ping(ByVal value As String) As String

End Interface
End Namespace
