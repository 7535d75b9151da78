Imports System.ServiceModel
Imports Eltelix.WebServices.DTO
Imports Eltelix.WebServices.Adapter.RE.Events

Namespace RE.Events

    ''' <summary>
    ''' Provides the implementation of <see cref="IEventsService"/> on <see cref="EventFacade"/>,
    ''' in the shape of RPService: each operation hands ProcessRequest a new wrapper and a lambda
    ''' that fills it from one facade call.
    ''' </summary>
    <ServiceBehavior(AddressFilterMode:=AddressFilterMode.Any, Namespace:="http://eltelix.com/")>
    <ServiceModel.BindingNamespaceBehavior("http://eltelix.com/")>
    Public Class EventService
        Inherits ServiceBase
        Implements IEventsService

        ''' <summary>
        ''' As in every operation here, the six caller arguments go to ProcessRequest unchanged, and
        ''' the facade sees only the creds that ProcessRequest hands the lambda. The remaining
        ''' arguments, here name, upcomingEvents and limit, reach the facade through the lambda's
        ''' closure.
        ''' </summary>
        <ServiceModel.STAOperationBehavior()>
        Public Function GetEvents(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal name As String, ByVal upcomingEvents As Boolean, ByVal limit As Integer) As DTO.RE.Events.EventListWrapper Implements IEventsService.GetEvents
            ' The lambda fills the Events member of the response it is given, using the overload
            ' of EventFacade.GetEvents that filters by name, upcoming flag and limit.
            Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New DTO.RE.Events.EventListWrapper,
                Sub(creds, response) response.Events = EventFacade.GetEvents(creds, name, upcomingEvents, limit))
        End Function

        ''' <summary>
        ''' This uses the same wrapper and facade method name as GetEvents, but the overload that
        ''' takes an EventIDList, so no name filter or limit is passed.
        ''' </summary>
        <ServiceModel.STAOperationBehavior()>
        Public Function GetEventsByIds(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal idList As DTO.RE.Events.EventIDList) As DTO.RE.Events.EventListWrapper Implements IEventsService.GetEventsByIds
            Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New DTO.RE.Events.EventListWrapper,
                Sub(creds, response) response.Events = EventFacade.GetEvents(creds, idList))
        End Function

        ''' <summary>
        ''' Details comes from one facade call keyed by eventId alone; no limit applies here.
        ''' </summary>
        <ServiceModel.STAOperationBehavior()>
        Public Function GetEventDetails(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal eventId As Integer) As DTO.RE.Events.EventDetailsWrapper Implements IEventsService.GetEventDetails
            Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New DTO.RE.Events.EventDetailsWrapper,
                Sub(creds, response) response.Details = EventFacade.GetEventDetails(creds, eventId))
        End Function

        ''' <summary>
        ''' The lambda makes two facade calls in order: first the prices, then the number format
        ''' read from creds. If the prices call throws, the second call is never made.
        ''' </summary>
        <ServiceModel.STAOperationBehavior()>
        Public Function GetEventPrices(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal eventId As Integer, ByVal includeParticipantCount As Boolean) As DTO.RE.Events.EventPriceWrapper Implements IEventsService.GetEventPrices
            Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New DTO.RE.Events.EventPriceWrapper,
                Sub(creds, response)
                    ' includeParticipantCount is only forwarded; nothing in this class reads it.
                    response.Prices = EventFacade.GetEventPrices(creds, eventId, includeParticipantCount)
                    ' This sets a member on the Response object already held by the wrapper rather
                    ' than replacing it. That object must exist by the time the lambda runs, or
                    ' this line throws a NullReferenceException.
                    response.Response.NumberFormatInfo = EventFacade.GetNumberFormatInfo(creds)
                End Sub)
        End Function

        ''' <summary>
        ''' Quantity is whatever the facade returns for eventId; the value is not checked here.
        ''' </summary>
        <ServiceModel.STAOperationBehavior()>
        Public Function GetEventPriceQuantityOption(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal eventId As Integer) As DTO.RE.Events.EventPriceQuantityOptionWrapper Implements IEventsService.GetEventPriceQuantityOption
            Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New DTO.RE.Events.EventPriceQuantityOptionWrapper,
                Sub(creds, response) response.Quantity = EventFacade.GetEventPriceQuantityOption(creds, eventId))
        End Function

        ''' <summary>
        ''' This is the read side of the settings pair; SetEventSettings sends an EventSettings
        ''' object back.
        ''' </summary>
        <ServiceModel.STAOperationBehavior()>
        Public Function GetEventSettings(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal eventId As Integer) As DTO.RE.Events.EventSettingsWrapper Implements IEventsService.GetEventSettings
            Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New DTO.RE.Events.EventSettingsWrapper,
                Sub(creds, response) response.Settings = EventFacade.GetEventSettings(creds, eventId))
        End Function

        ''' <summary>
        ''' Unlike the reads, the Set operations assign the facade's result to response.Response.
        ''' Any Response the new wrapper started with is therefore replaced.
        ''' </summary>
        <ServiceModel.STAOperationBehavior()>
        Public Function SetEventSettings(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal settings As DTO.RE.Events.EventSettings) As DTO.ServiceCallResponseWrapper Implements IEventsService.SetEventSettings
            Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New DTO.ServiceCallResponseWrapper,
                Sub(creds, response) response.Response = EventFacade.SetEventSettings(creds, settings))
        End Function

        ''' <summary>
        ''' eventId, unit and count are forwarded in declaration order, and the facade's signature
        ''' decides what they mean. count is an Integer, so it is not range-checked here.
        ''' </summary>
        <ServiceModel.STAOperationBehavior()>
        Public Function SetEventPriceParticipantCount(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal eventId As Integer, ByVal unit As String, ByVal count As Integer) As DTO.ServiceCallResponseWrapper Implements IEventsService.SetEventPriceParticipantCount
            Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New DTO.ServiceCallResponseWrapper,
                Sub(creds, response) response.Response = EventFacade.SetEventPriceParticipantCount(creds, eventId, unit, count))
        End Function

        ''' <summary>
        ''' eventId and defaultSetId are both Integers, so swapping them would still compile. Their
        ''' order must match the facade's parameters.
        ''' </summary>
        <ServiceModel.STAOperationBehavior()>
        Public Function SetEventIndividualDefaultSet(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal eventId As Integer, ByVal defaultSetId As Integer) As DTO.ServiceCallResponseWrapper Implements IEventsService.SetEventIndividualDefaultSet
            Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New DTO.ServiceCallResponseWrapper,
                Sub(creds, response) response.Response = EventFacade.SetEventIndividualDefaultSet(creds, eventId, defaultSetId))
        End Function

        ''' <summary>
        ''' Registered participants only; the facade's hasMoreData has no member on the wrapper.
        ''' </summary>
        <ServiceModel.STAOperationBehavior()>
        Public Function GetParticipants(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal name As String, ByVal eventId As Integer, ByVal limit As Integer) As DTO.RE.Events.ParticipantListWrapper Implements IEventsService.GetParticipants
            ' The fourth argument, False, is the only difference from GetPotentialParticipants,
            ' which passes True. The sixth argument is False in both.
            Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New DTO.RE.Events.ParticipantListWrapper,
                Sub(creds, response) response.Participants = EventFacade.GetParticipants(creds, name, eventId, False, limit, False))
        End Function

        ''' <summary>
        ''' This makes the same facade call and fills the same wrapper as GetParticipants, but with
        ''' the fourth argument set to True.
        ''' </summary>
        <ServiceModel.STAOperationBehavior()>
        Public Function GetPotentialParticipants(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal name As String, ByVal eventId As Integer, ByVal limit As Integer) As DTO.RE.Events.ParticipantListWrapper Implements IEventsService.GetPotentialParticipants
            Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New DTO.RE.Events.ParticipantListWrapper,
                Sub(creds, response) response.Participants = EventFacade.GetParticipants(creds, name, eventId, True, limit, False))
        End Function

        ''' <summary>
        ''' limit is forwarded with participantId, and the result lands in the single Details member
        ''' of the wrapper.
        ''' </summary>
        <ServiceModel.STAOperationBehavior()>
        Public Function GetParticipantDetails(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal participantId As Integer, ByVal limit As Integer) As DTO.RE.Events.ParticipantDetailsWrapper Implements IEventsService.GetParticipantDetails
            Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New DTO.RE.Events.ParticipantDetailsWrapper,
                Sub(creds, response) response.Details = EventFacade.GetParticipantDetails(creds, participantId, limit))
        End Function

        ''' <summary>
        ''' limit is forwarded unchanged; how it caps the RegistrationFees list is up to the facade.
        ''' </summary>
        <ServiceModel.STAOperationBehavior()>
        Public Function GetParticipantRegistrationFees(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal participantId As Integer, ByVal limit As Integer) As DTO.RE.Events.RegistrationFeeWrapper Implements IEventsService.GetParticipantRegistrationFees
            Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New DTO.RE.Events.RegistrationFeeWrapper,
                Sub(creds, response) response.RegistrationFees = EventFacade.GetParticipantRegistrationFees(creds, participantId, limit))
        End Function

        ''' <summary>
        ''' unit, numberOfUnits and the free-text comments go to the facade in that order. As in the
        ''' other Set operations, Response is replaced by the facade's result.
        ''' </summary>
        <ServiceModel.STAOperationBehavior()>
        Public Function AddParticipantRegistrationFee(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal participantId As Integer, ByVal unit As String, ByVal numberOfUnits As Integer, ByVal comments As String) As DTO.ServiceCallResponseWrapper Implements IEventsService.AddParticipantRegistrationFee
            Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New DTO.ServiceCallResponseWrapper,
                Sub(creds, response) response.Response = EventFacade.AddParticipantRegistrationFee(creds, participantId, unit, numberOfUnits, comments))
        End Function

        ''' <summary>
        ''' participantId and registrationFeeId are both Integers, so their order must match the
        ''' facade's.
        ''' </summary>
        <ServiceModel.STAOperationBehavior()>
        Public Function RemoveParticipantRegistrationFee(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal participantId As Integer, ByVal registrationFeeId As Integer) As DTO.ServiceCallResponseWrapper Implements IEventsService.RemoveParticipantRegistrationFee
            Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New DTO.ServiceCallResponseWrapper,
                Sub(creds, response) response.Response = EventFacade.RemoveParticipantRegistrationFee(creds, participantId, registrationFeeId))
        End Function

        ''' <summary>
        ''' This is the only operation here whose whole payload is a bare id: ParticipantID receives
        ''' the facade's return value for eventId.
        ''' </summary>
        <ServiceModel.STAOperationBehavior()>
        Public Function GetParticipantHold(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal eventId As Integer) As DTO.RE.Events.ParticipantHoldWrapper Implements IEventsService.GetParticipantHold
            Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New DTO.RE.Events.ParticipantHoldWrapper,
                Sub(creds, response) response.ParticipantID = EventFacade.GetParticipantHold(creds, eventId))
        End Function

        ''' <summary>
        ''' deleteRecord is forwarded unchanged together with participantId; the facade decides what
        ''' each value of the flag does.
        ''' </summary>
        <ServiceModel.STAOperationBehavior()>
        Public Function RemoveParticipantHold(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal participantId As Integer, ByVal deleteRecord As Boolean) As DTO.ServiceCallResponseWrapper Implements IEventsService.RemoveParticipantHold
            Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New DTO.ServiceCallResponseWrapper,
                Sub(creds, response) response.Response = EventFacade.RemoveParticipantHold(creds, participantId, deleteRecord))
        End Function

        ''' <summary>
        ''' The participant's ids and address fields arrive as separate arguments next to the
        ''' participant DTO, and all of them go to the facade in declaration order. Seven String
        ''' arguments sit in a row, firstName through email, so reordering them would compile
        ''' without error.
        ''' </summary>
        <ServiceModel.STAOperationBehavior()>
        Public Function SetParticipant(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal participantId As Integer, ByVal eventId As Integer,
                                       ByVal constituentId As Integer, ByVal firstName As String, ByVal lastName As String, ByVal address As String, ByVal city As String, ByVal state As String, ByVal zip As String, ByVal email As String,
                                       ByVal participant As DTO.RE.Events.Participant) As DTO.ServiceCallResponseWrapper Implements IEventsService.SetParticipant
            Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New DTO.ServiceCallResponseWrapper,
                Sub(creds, response) response.Response = EventFacade.SetParticipant(creds, participantId, eventId, constituentId, firstName, lastName, address, city, state, zip, email, participant))
        End Function

        ''' <summary>
        ''' gift and the attended flag are forwarded exactly as received, and the facade's result
        ''' replaces Response.
        ''' </summary>
        <ServiceModel.STAOperationBehavior()>
        Public Function SetParticipantAttended(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal participantId As Integer, ByVal attended As Boolean, ByVal gift As DTO.RE.Gift) As DTO.ServiceCallResponseWrapper Implements IEventsService.SetParticipantAttended
            Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New DTO.ServiceCallResponseWrapper,
                Sub(creds, response) response.Response = EventFacade.SetParticipantAttended(creds, participantId, attended, gift))
        End Function

        ''' <summary>
        ''' This returns the Mobile namespace's IndividualListWrapper, the same type
        ''' MobileService.GetIndividuals uses. This facade call, however, takes only name and limit.
        ''' </summary>
        <ServiceModel.STAOperationBehavior()>
        Public Function GetIndividuals(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal name As String, ByVal limit As Integer) As DTO.RE.Mobile.IndividualListWrapper Implements IEventsService.GetIndividuals
            Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New DTO.RE.Mobile.IndividualListWrapper,
                Sub(creds, response) response.Individuals = EventFacade.GetIndividuals(creds, name, limit))
        End Function

        ''' <summary>
        ''' The lambda assigns nothing to response, so any value EventFacade.AuthenticateUser
        ''' returns is discarded. The wrapper keeps what it had on creation unless ProcessRequest
        ''' changes it.
        ''' </summary>
        <ServiceModel.STAOperationBehavior()>
        Public Function AuthenticateUser(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String) As DTO.ServiceCallResponseWrapper Implements IEventsService.AuthenticateUser
            Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New DTO.ServiceCallResponseWrapper,
                Sub(creds, response) EventFacade.AuthenticateUser(creds))
        End Function

        ''' <summary>
        ''' No argument goes beyond creds; compare GetDefaultSets, which also passes type and
        ''' eventId.
        ''' </summary>
        <ServiceModel.STAOperationBehavior()>
        Public Function GetIndividualDefaultSets(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String) As DTO.RE.DefaultSetWrapper Implements IEventsService.GetIndividualDefaultSets
            Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New DTO.RE.DefaultSetWrapper,
                Sub(creds, response) response.Sets = EventFacade.GetIndividualDefaultSets(creds))
        End Function

        ''' <summary>
        ''' type is an Integer forwarded as is, together with eventId. The same Sets member is
        ''' filled as in GetIndividualDefaultSets.
        ''' </summary>
        <ServiceModel.STAOperationBehavior()>
        Public Function GetDefaultSets(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String, ByVal type As Integer, ByVal eventId As Integer) As DTO.RE.DefaultSetWrapper Implements IEventsService.GetDefaultSets
            Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New DTO.RE.DefaultSetWrapper,
                Sub(creds, response) response.Sets = EventFacade.GetDefaultSets(creds, type, eventId))
        End Function

        ''' <summary>
        ''' This takes only creds, and Batches is whatever list the facade returns.
        ''' </summary>
        <ServiceModel.STAOperationBehavior()>
        Public Function GetOpenGiftBatches(ByVal user As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String, ByVal tag As String) As DTO.RE.BatchListWrapper Implements IEventsService.GetOpenGiftBatches
            Return ProcessRequest(user, password, databaseNumber, key, deviceId, tag, New DTO.RE.BatchListWrapper,
                Sub(creds, response) response.Batches = EventFacade.GetOpenGiftBatches(creds))
        End Function

        ''' <summary>
        ''' The override exists so it can carry the Implements clause for IEventsService.Ping, which
        ''' Visual Basic accepts only on members declared in this class. The work stays in the base
        ''' Ping.
        ''' </summary>
        Public Overrides Function Ping(ByVal value As String) As String Implements IEventsService.Ping
            Return MyBase.Ping(value)
        End Function

    End Class

End Namespace
