Imports Eltelix.WebServices.Common
Imports Eltelix.WebServices.Adapter.RE.Mobile
Imports Eltelix.WebServices.Common.Logging
Imports Eltelix.WebServices.Dto
Imports eventDto = Eltelix.WebServices.Dto.RE.Events
Imports Dto = Eltelix.WebServices.Dto
Imports DtoRE = Eltelix.WebServices.Dto.RE
Imports PiaEnums = Eltelix.PIA.RE7.BBInterfaces

Namespace Events
    ''' <summary>
    ''' Event Facade
    ''' </summary>
    Public NotInheritable Class EventFacade
        ''' <summary>
        ''' Prevent instances of this class
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Get a list of events.
        ''' </summary>
        ''' <param name=""name"">The name of the event</param>
        ''' <param name=""upcomingEvents"">Boolean value indicating whether to get 
        ''' only upcoming events or all events</param>
        ''' <param name=""limit"">Maximum number of events to return</param>
        ''' <returns>See <see cref="Dto.RE.Events.Event"/></returns>
        ''' <remarks>Masking of events based on group records hidden supported.
        ''' See Events.Users.MaskEventsByRecordViewGroup()</remarks>
        Public Shared Function GetEvents(credentials As Dto.UserCredentials, name As String, upcomingEvents As Boolean, limit As Integer) As List(Of eventDto.Event)
            ' Each facade method builds its own request and disposes it through Using. Dispose
            ' still runs when the method returns from inside the block or when the request throws.
            Using request As New EventRequest(New ContextCredentials(credentials, CallerContext.EventsContext))
                Return request.GetEvents(name, upcomingEvents, limit)
            End Using
        End Function

        ''' <summary>
        ''' Gets the events for the passed event IDs
        ''' </summary>
        ''' <param name=""idList"">The event ID list to query</param>
        ''' <returns>See <see cref="Dto.RE.Events.Event"/></returns>
        ''' <remarks>Masking of events based on group records hidden supported.
        ''' See Events.Users.MaskEventsByRecordViewGroup()</remarks>
        Public Shared Function GetEvents(credentials As Dto.UserCredentials, idList As eventDto.EventIDList) As List(Of eventDto.Event)
            Using request As New EventRequest(New ContextCredentials(credentials, CallerContext.EventsContext))
                Return request.GetEvents(idList)
            End Using
        End Function

        ''' <summary>
        ''' Get extended information on the specific event
        ''' </summary>
        ''' <param name=""eventId"">The Raiser's Edge ID of the event to look up</param>
        ''' <returns>See <see cref="Dto.RE.Events.EventDetails"/></returns>
        Public Shared Function GetEventDetails(credentials As Dto.UserCredentials, eventId As Integer) As List(Of eventDto.EventDetails)
            Using request As New EventRequest(New ContextCredentials(credentials, CallerContext.EventsContext))
                Return request.GetEventDetails(eventId)
            End Using
        End Function

        ''' <summary>
        ''' Get list of prices available for the specific event
        ''' </summary>
        ''' <param name=""eventId"">The Raiser's Edge ID of the event to look up</param>
        ''' <param name=""includeParticipantCount"">Indicates if the number of participants
        ''' should be included</param>
        ''' <returns>See <see cref="Dto.RE.Events.EventPrice"/></returns>
        Public Shared Function GetEventPrices(credentials As Dto.UserCredentials, eventId As Integer, includeParticipantCount As Boolean) As List(Of eventDto.EventPrice)
            Using request As New EventRequest(New ContextCredentials(credentials, CallerContext.EventsContext))
                Return request.GetEventPrices(eventId, includeParticipantCount)
            End Using
        End Function

        ''' <summary>
        ''' Look up an Event's Prices option
        ''' </summary>
        ''' <param name=""eventId"">The Raiser's Edge ID of the event to look up</param>
        ''' <returns>The prices option of the Event, 0 if none or not found, or -1 for not
        ''' authorized.</returns>
        ''' <remarks>Prices options are No Prices, Single Price, and Quantity Prices.</remarks>
        Public Shared Function GetEventPriceQuantityOption(credentials As Dto.UserCredentials, eventId As Integer) As Integer
            Using request As New EventRequest(New ContextCredentials(credentials, CallerContext.EventsContext))
                ' The request's integer is returned unchanged, so any special values it uses reach
                ' the caller as they are.
                Return request.GetEventPriceQuantityOption(eventId)
            End Using
        End Function

        ''' <summary>
        ''' Get the list of campaigns for the specific event
        ''' </summary>
        ''' <param name=""eventId"">The Raiser's Edge ID of the event to look up</param>
        ''' <returns>List of campaigns</returns>
        Public Shared Function GetCampaignForEvent(credentials As Dto.UserCredentials, eventID As Integer) As List(Of Dto.RE.Campaign)
            Using request As New EventRequest(New ContextCredentials(credentials, CallerContext.EventsContext))
                Return request.GetCampaignForEvent(eventID)
            End Using
        End Function

        ''' <summary>
        ''' Get additional information about an Event
        ''' </summary>
        ''' <param name=""eventId"">The Raiser's Edge ID of the event to look up</param>
        ''' <returns>See <see cref="Dto.RE.Events.EventSettings"/></returns>
        Public Shared Function GetEventSettings(credentials As Dto.UserCredentials, eventId As Integer) As List(Of DtoRE.Events.EventSettings)
            Using request As New EventRequest(New ContextCredentials(credentials, CallerContext.EventsContext))
                Return request.GetEventSettings(eventId)
            End Using
        End Function

        ''' <summary>
        ''' Set the participant count for an EventPrice
        ''' </summary>
        ''' <returns>Service Call Response indicating success or failure</returns>
        ''' <remarks>Requires read/write access to Event Prices</remarks>
        Public Shared Function SetEventPriceParticipantCount(credentials As Dto.UserCredentials, eventId As Integer, unit As String, count As Integer) As Dto.ServiceCallResponse
            Using request As New EventRequest(New ContextCredentials(credentials, CallerContext.EventsContext))
                Return request.SetEventPriceParticipantCount(eventId, unit, count)
            End Using
        End Function

        ''' <summary>
        ''' Updates the Individual Default Set used for this Event
        ''' </summary>
        ''' <param name="eventId">The Event ID to update</param>
        ''' <param name="defaultSetId">The new Default Set ID</param>
        ''' <returns>Response indicating success or failure</returns>
        ''' <remarks>This operation requires read/write properties</remarks>
        Public Shared Function SetEventIndividualDefaultSet(credentials As Dto.UserCredentials, eventId As Integer, defaultSetId As Integer) As Dto.ServiceCallResponse
            Using request As New EventRequest(New ContextCredentials(credentials, CallerContext.EventsContext))
                Return request.SetEventIndividualDefaultSet(eventId, defaultSetId)
            End Using
        End Function

        ''' <summary>
        ''' Get a list of participants for a given event
        ''' </summary> 
        ''' <param name=""name"">Name of the participant</param>
        ''' <param name=""eventId"">The Raiser's Edge ID of the event to look up</param>
        ''' <param name=""includePotential"">Include potential participants of the event found</param>
        ''' <returns>See <see cref="Dto.RE.Events.Participant"/></returns>
        Public Shared Function GetParticipants(credentials As Dto.UserCredentials, name As String, eventId As Integer, includePotential As Boolean, limit As Integer, ByRef hasMoreData As Boolean) As List(Of eventDto.Participant)
            ' hasMoreData is ByRef and passed straight through. After the call the caller sees
            ' whatever the request left in it.
            Using request As New ParticipantRequest(New ContextCredentials(credentials, CallerContext.EventsContext))
                Return request.GetParticipants(name, eventId, includePotential, limit, hasMoreData)
            End Using
        End Function

        ''' <summary>
        ''' Gets the extended information for the specific participant
        ''' </summary>
        ''' <param name=""participantId"">The participant's ID</param>
        ''' <param name=""limit"">The maximum number of records Recent Contacts record
        ''' that are returned</param>
        ''' <returns>See <see cref="Dto.RE.Events.ParticipantDetails"/></returns>
        Public Shared Function GetParticipantDetails(credentials As Dto.UserCredentials, participantId As Integer, limit As Integer) As List(Of eventDto.ParticipantDetails)
            Using request As New ParticipantRequest(New ContextCredentials(credentials, CallerContext.EventsContext))
                Return request.GetParticipantDetails(participantId, limit)
            End Using
        End Function

        ''' <summary>
        ''' Gets a list of the registration fees for the specific participant
        ''' </summary>
        ''' <param name=""participantId"">The participant's ID</param>
        ''' <param name=""limit"">Up to X number of hold records that are returned.
        ''' -1 denotes that all records should be returned</param>
        ''' <returns>See <see cref="Dto.RE.Events.RegistrationFee"/></returns>
        Public Shared Function GetParticipantRegistrationFees(credentials As Dto.UserCredentials, participantId As Integer, limit As Integer) As List(Of eventDto.RegistrationFee)
            Using request As New ParticipantRequest(New ContextCredentials(credentials, CallerContext.EventsContext))
                ' limit is passed through unchanged, negative values included, so any meaning
                ' given to them is decided by the request.
                Return request.GetParticipantRegistrationFees(participantId, limit)
            End Using
        End Function

        ''' <summary>
        ''' Checks if there are any participant hold and returns a number of those found
        ''' </summary>
        ''' <param name=""eventId"">The event ID</param>
        ''' <returns>The first participant ID found with a hold</returns>
        Public Shared Function GetParticipantHold(credentials As Dto.UserCredentials, eventId As Integer) As Integer
            Using request As New ParticipantRequest(New ContextCredentials(credentials, CallerContext.EventsContext))
                Return request.GetParticipantHold(eventId)
            End Using
        End Function

        ''' <summary>
        ''' Remove the participant hold from the specific Participant
        ''' </summary>
        ''' <param name="participantId">The participant's ID</param>
        ''' <param name="deleteRecord"></param>
        ''' <returns>See <see cref="Dto.ServiceCallResponse"/></returns>
        ''' <remarks>Participant holds occur when a group is holding a spot 
        ''' until it makes a decision.  For more information read the help file.
        ''' Requires read/write access to Events Participants</remarks>
        Public Shared Function RemoveParticipantHold(credentials As Dto.UserCredentials, participantId As Integer, deleteRecord As Boolean) As Dto.ServiceCallResponse
            Using request As New ParticipantRequest(New ContextCredentials(credentials, CallerContext.EventsContext))
                Return request.RemoveParticipantHold(participantId, deleteRecord)
            End Using
        End Function

        ''' <summary>
        ''' Sets the specific participant's gift ID and attendance status
        ''' </summary>
        ''' <param name=""participantId"">The participant's ID</param>
        ''' <param name=""attended"">Whether or not the participant attended the 
        ''' event</param>
        ''' <param name=""gift"">Set this param to update the Gift ID field in Events
        ''' Participant record for this participant.</param>
        ''' <returns>See <see cref="Dto.ServiceCallResponse"/></returns>
        ''' <remarks>Requires read/write access to Events Participants</remarks>
        Public Shared Function SetParticipantAttended(credentials As Dto.UserCredentials, participantId As Integer, attended As Boolean, gift As DtoRE.Gift) As Dto.ServiceCallResponse
            Using request As New ParticipantRequest(New ContextCredentials(credentials, CallerContext.EventsContext))
                Return request.SetParticipantAttended(participantId, attended, gift)
            End Using
        End Function

        ''' <summary>
        ''' Adds a registration fee to the specific Participant
        ''' </summary>
        ''' <param name=""participantId"">The participant's ID</param>
        ''' <param name=""unit"">The number of participants being registered</param>
        ''' <param name=""numberOfUnits"">The number of units being purchased by real
        ''' participants</param>
        ''' <param name=""comments"">Comments about the participant's registration</param>
        ''' <returns>See <see cref="Dto.ServiceCallResponse"/></returns>
        Public Shared Function AddParticipantRegistrationFee(credentials As Dto.UserCredentials, participantId As Integer, unit As String, numberOfUnits As Integer,
                comments As String) As Dto.ServiceCallResponse
            Using request As New ParticipantRequest(New ContextCredentials(credentials, CallerContext.EventsContext))
                ' Only these four fields are filled. RegistrationFeeID and any other members keep
                ' their DTO defaults.
                Dim registrationFee As New eventDto.RegistrationFee With {
                    .ParticipantID = participantId,
                    .Unit = unit,
                    .NumberOfUnits = numberOfUnits,
                    .Comments = comments
                }
                Return request.AddParticipantRegistrationFee(registrationFee)
            End Using
        End Function

        ''' <summary>
        ''' Removes a registration fee from the specific Participant
        ''' </summary>
        ''' <param name=""participantId"">The participant's ID</param>
        ''' <param name=""registrationFeeId"">The registration fee's ID</param>
        ''' <returns>See <see cref="Dto.ServiceCallResponse"/></returns>
        ''' <remarks>Requires read/write access to Events Registration Fees</remarks>
        Public Shared Function RemoveParticipantRegistrationFee(credentials As Dto.UserCredentials, participantId As Integer, registrationFeeId As Integer) As Dto.ServiceCallResponse
            Using request As New ParticipantRequest(New ContextCredentials(credentials, CallerContext.EventsContext))
                ' Only the participant and fee IDs are set. The request gets no unit, count or
                ' comments for a removal.
                Dim registrationFee As New eventDto.RegistrationFee With {
                        .ParticipantID = participantId,
                        .RegistrationFeeID = registrationFeeId
                }
                Return request.RemoveParticipantRegistrationFee(registrationFee)
            End Using
        End Function

        ''' <summary>
        ''' Add or update a Participant record in RE
        ''' </summary>
        ''' <returns>See <see cref="Dto.ServiceCallResponse"/></returns>
        Public Shared Function SetParticipant(credentials As Dto.UserCredentials, participantId As Integer, eventId As Integer, constituentId As Integer,
                firstName As String, lastName As String, address As String, city As String, state As String, zip As String, email As String, participant As eventDto.Participant) As Dto.ServiceCallResponse
            Using request As New ParticipantRequest(New ContextCredentials(credentials, CallerContext.EventsContext))
                ' If a DTO object was not specified, create one now based on the parameters
                If participant Is Nothing Then
                    ' The separate parameters are used only when participant is Nothing. A DTO
                    ' passed by the caller is sent as is, and participantId through email are then
                    ' ignored, not merged into it.
                    participant = New eventDto.Participant With {
                        .ParticipantID = participantId,
                        .EventID = eventId,
                        .ConstituentID = constituentId,
                        .FirstName = firstName,
                        .LastName = lastName
                    }
                    ' Only looking at mailing address information for now
                    If Not String.IsNullOrEmpty(address) OrElse
                            Not String.IsNullOrEmpty(city) OrElse
                            Not String.IsNullOrEmpty(state) OrElse
                            Not String.IsNullOrEmpty(zip) Then
                        ' An address object is created when at least one of the four parts is
                        ' non-empty. Parts left null or empty keep those values. When all four are
                        ' null or empty, Address stays unset.
                        participant.Address = New Dto.Address With {
                            .Address = address,
                            .City = city,
                            .State = state,
                            .Zip = zip
                        }
                    End If
                    ' A null or empty email leaves Email unset rather than adding an empty entry.
                    ' The type is always "Email".
                    If Not String.IsNullOrEmpty(email) Then
                        participant.Email = New Dto.EmailAddress With {
                            .Type = "Email",
                            .Email = email
                        }
                    End If
                End If
                ' The request gets either the caller's DTO or the one built above, never both.
                Return request.SetParticipant(participant)
            End Using
        End Function

        ''' <summary>
        ''' Modifies an Event's setting
        ''' </summary>
        ''' <param name=""settings"">The settings to an Event - See DTO for more information</param>
        ''' <returns>A value object indicating success or failure</returns>
        ''' <remarks>This operation requires read/write Event access</remarks>
        Public Shared Function SetEventSettings(credentials As Dto.UserCredentials, settings As DtoRE.Events.EventSettings) As Dto.ServiceCallResponse
            ' The response is held in a local and returned after the Using block ends, so the
            ' request is disposed before the caller gets the result.
            Dim serviceCallResponse As Dto.ServiceCallResponse
            Using request As New EventRequest(New ContextCredentials(credentials, CallerContext.EventsContext))
                serviceCallResponse = request.SetEventSettings(settings)
            End Using
            ' Return response
            Return serviceCallResponse
        End Function

        Public Shared Function GetIndividuals(credentials As Dto.UserCredentials, name As String, limit As Integer) As List(Of Dto.RE.Mobile.Individual)
            Using request As New Eltelix.WebServices.Adapter.RE.Mobile.IndividualRequest(New ContextCredentials(credentials, CallerContext.EventsContext))
                ' The second and third arguments are fixed at 0 and False, so callers of this
                ' method can vary only name and limit.
                Return request.GetIndividuals(name, 0, False, limit)
            End Using
        End Function

        ''' <summary>
        ''' Authenticates a user by querying record view groups (for Events access)
        ''' </summary>
        ''' <remarks>Used for the Events subapp. We need to determine if the user
        ''' should be able to log onto Events by determining whether they are a member
        ''' of the appropriate record view group.</remarks>
        Public Shared Sub AuthenticateUser(credentials As Dto.UserCredentials)
            Using request As New UserRequest(New ContextCredentials(credentials, CallerContext.EventsContext))
                ' This is a Sub, so a failed check can reach the caller only as an exception.
                request.AuthenticateUser()
            End Using
        End Sub

        Public Shared Function GetNumberFormatInfo(credentials As Dto.UserCredentials) As Dto.NumberFormatInfo
            ' The Try also covers building the ContextCredentials and disposing the request. A
            ' failure in either is logged with the user and database number and then rethrown by
            ' Throw, which keeps the original stack trace.
            Try
                Using request As New CommonRequest(New ContextCredentials(credentials, CallerContext.EventsContext))
                    Return request.GetNumberFormatInfo
                End Using
            Catch ex As Exception
                ' credentials must not be Nothing, because this line reads its User and
                ' DatabaseNumber members.
                Log.AddException(ex, " User: " + credentials.User + " Database: " + credentials.DatabaseNumber.ToString, 0, TraceEventType.[Error])
                Throw
            End Try
        End Function

        Public Shared Function GetIndividualDefaultSets(credentials As Dto.UserCredentials) As List(Of DtoRE.DefaultSet)
            Using request As New CommonRequest(New ContextCredentials(credentials, CallerContext.EventsContext))
                ' The type is fixed to individual default sets, whatever the event.
                Return request.GetDefaultSets(PiaEnums.EBBFieldDefaultSetTypes.ebbFdst_Individual)
            End Using
        End Function

        ''' <summary>
        ''' Gets default sets for type and passes thru the event default set if it matches type
        ''' </summary>
        Public Shared Function GetDefaultSets(credentials As Dto.UserCredentials, type As Integer, eventId As Integer) As List(Of DtoRE.DefaultSet)
            ' A single ContextCredentials is shared by both requests below, so the event lookup
            ' uses the same credentials and context as the default set query.
            Dim context = New ContextCredentials(credentials, CallerContext.EventsContext)
            Using request As New CommonRequest(context)
                ' CType does not check that type names a defined enum member, so any integer is
                ' passed on to the request.
                Dim defaultSets = request.GetDefaultSets(CType(type, PiaEnums.EBBFieldDefaultSetTypes))
                ' The event's pass-through set is added only for the event participant type and a
                ' positive eventId. With eventId = 0 or a negative value, only the fetched sets
                ' come back. With eventId = 12 and that type, event 12's set is added as well.
                If eventId > 0 AndAlso type = PiaEnums.EBBFieldDefaultSetTypes.ebbFdst_EventParticipant Then
                    'this is specifically for passing event default set on individuals list for participant addition
                    Using eventRequest As New EventRequest(context)
                        ' Inserting at index 0 puts the event's set first in the list. The fetched
                        ' sets each move down one position, so a list of 3 becomes 4.
                        defaultSets.Insert(0, eventRequest.GetPassthruDefaultSetItem(eventId))
                    End Using
                End If
                Return defaultSets
            End Using
        End Function

        Public Shared Function GetOpenGiftBatches(credentials As Dto.UserCredentials) As List(Of DtoRE.Batch)
            Using request As New BatchRequest(New ContextCredentials(credentials, CallerContext.EventsContext))
                ' Only open batches of the multi-gift batch type are requested.
                Return request.GetOpenBatches(PiaEnums.EST_BatchType.Est_btMultiGift)
            End Using
        End Function

        ''' <summary>
        ''' The Unlock methods wrap the request in Try and log the user and database number before
        ''' rethrowing. Most of the other methods here do not log at this level.
        ''' </summary>
        Public Shared Function GetEventsUnlock(credentials As Dto.UserCredentials, name As String, upcomingEvents As Boolean, limit As Integer) As List(Of eventDto.Event)
            Try
                Using request As New EventRequest(New ContextCredentials(credentials, CallerContext.EventsContext))
                    ' Because the return is inside the Using block, Dispose runs before the catch
                    ' block. An exception thrown by Dispose is therefore logged and rethrown too.
                    Return request.GetEventsUnlock(name, upcomingEvents, limit)
                End Using
            Catch ex As Exception
                Log.AddException(ex, " User: " + credentials.User + " Database: " + credentials.DatabaseNumber.ToString, 0, TraceEventType.[Error])
                Throw
            End Try
        End Function

        Public Shared Function GetEventPricesUnlock(credentials As Dto.UserCredentials, eventId As Integer, includeParticipantCount As Boolean) As List(Of eventDto.EventPrice)
            Try
                Using request As New EventRequest(New ContextCredentials(credentials, CallerContext.EventsContext))
                    ' The same log-and-rethrow applies. credentials must not be Nothing, or the
                    ' logging line itself throws inside the catch block.
                    Return request.GetEventPricesUnlock(eventId, includeParticipantCount)
                End Using
            Catch ex As Exception
                Log.AddException(ex, " User: " + credentials.User + " Database: " + credentials.DatabaseNumber.ToString, 0, TraceEventType.[Error])
                Throw
            End Try
        End Function

        Public Shared Function GetEventsPriceCampaignDetailsUnlock(credentials As Dto.UserCredentials, name As String, upcomingEvents As Boolean, limit As Integer) As List(Of eventDto.EventPriceCampaignDetails)
            Try
                Using request As New EventRequest(New ContextCredentials(credentials, CallerContext.EventsContext))
                    Return request.GetEventsPriceCampaignDetailsUnlock(name, upcomingEvents, limit)
                End Using
            Catch ex As Exception
                Log.AddException(ex, " User: " + credentials.User + " Database: " + credentials.DatabaseNumber.ToString, 0, TraceEventType.[Error])
                Throw
            End Try
        End Function

        Public Shared Function GetCampaignForEventUnlock(credentials As Dto.UserCredentials, eventID As Integer) As List(Of Dto.RE.Campaign)
            Try
                Using request As New EventRequest(New ContextCredentials(credentials, CallerContext.EventsContext))
                    ' The same log-and-rethrow applies. Callers still receive the original
                    ' exception after it is logged.
                    Return request.GetCampaignForEventUnlock(eventID)
                End Using
            Catch ex As Exception
                Log.AddException(ex, " User: " + credentials.User + " Database: " + credentials.DatabaseNumber.ToString, 0, TraceEventType.[Error])
                Throw
            End Try
        End Function
    End Class

End Namespace
