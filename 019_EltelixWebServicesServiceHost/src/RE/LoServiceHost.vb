Namespace RE.LO

    ''' <summary>
    ''' Hosts 020's LoService (names, URL path and relay namespace as in 004's feature of this service).
    ''' </summary>
    Friend Class LoServiceHost
        Inherits ServiceHostBase

        ''' <summary>
        ''' ServiceType, ImplementedContract and AppConfigServiceName must all point at the same
        ''' service class, because none of them is derived from the others.
        ''' </summary>
        Public Overrides ReadOnly Property ServiceName As String = "Luminate Online"
        Public Overrides ReadOnly Property ServiceType As Type = GetType(Eltelix.WebServices.ServiceLibrary.RE.LO.LoService)
        Public Overrides ReadOnly Property ImplementedContract As Type = GetType(Eltelix.WebServices.ServiceLibrary.RE.LO.ILoService)
        Public Overrides ReadOnly Property ServiceBusIssuer As String = "owner"
        Public Overrides ReadOnly Property ServiceBusKey As String = "<SERVICE_BUS_KEY>"
        Public Overrides ReadOnly Property UsesRest As Boolean = True
        ''' <summary>
        ''' REST and SOAP are both enabled here. Of the two suffixes, only this REST one is
        ''' non-empty; the SOAP suffix below stays empty.
        ''' </summary>
        Public Overrides ReadOnly Property RestEndPointSuffix As String = "Rest"
        Public Overrides ReadOnly Property UsesSoap As Boolean = True
        Public Overrides ReadOnly Property SoapEndPointSuffix As String = String.Empty
        Public Overrides ReadOnly Property LocalhostExtension As String = "RELuminate"
        ''' <summary>
        ''' This literal spells out the same namespace and class as the GetType expression for
        ''' ServiceType. It does not follow a rename of that class, so it has to be edited by hand.
        ''' </summary>
        Public Overrides ReadOnly Property AppConfigServiceName As String = "Eltelix.WebServices.ServiceLibrary.RE.LO.LoService"
        Public Overrides ReadOnly Property ExtensionKey As String = "Extension"

        Public Overrides ReadOnly Property ServiceBusNamespace As String
            Get
                ' Dev and Test each get their own suffixed relay namespace. For example,
                ' Environment.Test yields re-luminate-test.
                Select Case CurrentEnvironment
                    Case Environment.Dev
                        Return "re-luminate-dev"
                    Case Environment.Test
                        Return "re-luminate-test"
                    ' Case Else takes every CurrentEnvironment value other than Dev and Test,
                    ' including any not named here, so the unsuffixed namespace is the fallback.
                    Case Else
                        Return "re-luminate"
                End Select
            End Get
        End Property

    End Class

End Namespace
