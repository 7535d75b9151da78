Namespace RE.Events

    ''' <summary>
    ''' Hosts 020's EventService (names, URL path and relay namespace as in 004's feature of this service).
    ''' </summary>
    Friend Class EventsServiceHost
        Inherits ServiceHostBase

        ''' <summary>
        ''' Display name for this host; ServiceType below is the class that implements
        ''' ImplementedContract, and both come from the service library.
        ''' </summary>
        Public Overrides ReadOnly Property ServiceName As String = "Mobile Event Management"
        Public Overrides ReadOnly Property ServiceType As Type = GetType(Eltelix.WebServices.ServiceLibrary.RE.Events.EventService)
        Public Overrides ReadOnly Property ImplementedContract As Type = GetType(Eltelix.WebServices.ServiceLibrary.RE.Events.IEventsService)
        ''' <summary>
        ''' Issuer name that goes with ServiceBusKey for the relay.
        ''' </summary>
        Public Overrides ReadOnly Property ServiceBusIssuer As String = "owner"
        Public Overrides ReadOnly Property ServiceBusKey As String = "<SERVICE_BUS_KEY>"
        ''' <summary>
        ''' The service is exposed over REST and not SOAP, with an empty REST endpoint suffix.
        ''' </summary>
        Public Overrides ReadOnly Property UsesRest As Boolean = True
        Public Overrides ReadOnly Property RestEndPointSuffix As String = ""
        Public Overrides ReadOnly Property UsesSoap As Boolean = False
        Public Overrides ReadOnly Property SoapEndPointSuffix As String = String.Empty
        Public Overrides ReadOnly Property LocalhostExtension As String = "EltelixEventsService"
        ''' <summary>
        ''' Equals the full name of ServiceType; keep the two equal when either changes.
        ''' </summary>
        Public Overrides ReadOnly Property AppConfigServiceName As String = "Eltelix.WebServices.ServiceLibrary.RE.Events.EventService"
        Public Overrides ReadOnly Property ExtensionKey As String = "Extension"

        Public Overrides ReadOnly Property ServiceBusNamespace As String
            Get
                ' Dev and Test each get their own relay namespace; every other CurrentEnvironment
                ' value, including any added to Environment later, returns re-events.
                Select Case CurrentEnvironment
                    Case Environment.Dev
                        Return "re-events-dev"
                    Case Environment.Test
                        Return "re-events-test"
                    Case Else
                        Return "re-events"
                End Select
            End Get
        End Property

    End Class

End Namespace
