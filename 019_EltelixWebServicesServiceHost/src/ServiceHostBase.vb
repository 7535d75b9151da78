Imports Eltelix.WebServices.Common.Logging
Imports Microsoft.ServiceBus
Imports System.ServiceModel
Imports System.ServiceModel.Channels

''' <summary>
''' Base for each hosted service. Subclasses supply names, contract types, relay credentials and
''' whether REST, SOAP or both are exposed. Open builds the endpoints either through the relay
''' or over local HTTP.
''' </summary>
Friend MustInherit Class ServiceHostBase
    Dim _svcHost As ServiceModel.ServiceHost
    ''' <summary>
    ''' Caps both the whole received message and any single string content in it. It is applied
    ''' to every binding built in Open, relay and local alike.
    ''' </summary>
    Private ReadOnly MaxContentLength As Integer = 1000000
    Private _serviceUrlBase As String

    Private _environment As Environment = Environment.Unknown
    Private _provisioningUrl As String

    Public MustOverride ReadOnly Property ServiceName() As String
    Public MustOverride ReadOnly Property ServiceType() As Type
    Public MustOverride ReadOnly Property ImplementedContract() As Type
    Public MustOverride ReadOnly Property ServiceBusIssuer As String
    Public MustOverride ReadOnly Property ServiceBusKey As String
    Public MustOverride ReadOnly Property ServiceBusNamespace As String
    Public MustOverride ReadOnly Property UsesRest As Boolean
    Public MustOverride ReadOnly Property RestEndPointSuffix() As String
    Public MustOverride ReadOnly Property UsesSoap As Boolean
    Public MustOverride ReadOnly Property SoapEndPointSuffix() As String
    Public MustOverride ReadOnly Property LocalhostExtension As String
    Public MustOverride ReadOnly Property AppConfigServiceName() As String
    Public MustOverride ReadOnly Property ExtensionKey() As String


    Public ReadOnly Property ServiceUrlBase As String
        Get
            Return _serviceUrlBase
        End Get
    End Property

    Public ReadOnly Property RestUrl As String
        Get
            If Not String.IsNullOrEmpty(RestEndPointSuffix) Then
                Return _serviceUrlBase & RestEndPointSuffix & "/"
            End If
            Return _serviceUrlBase
        End Get
    End Property

    Public ReadOnly Property SoapUrl As String
        Get
            If Not String.IsNullOrEmpty(SoapEndPointSuffix) Then
                Return _serviceUrlBase & SoapEndPointSuffix & "/"
            End If
            Return _serviceUrlBase
        End Get
    End Property

    Protected Enum Environment
        Unknown
        Dev
        Test
        Prod
    End Enum

    ''' <summary>
    ''' Resolved once and then cached. Matching ignores case, and a missing, empty or
    ''' unrecognised setting means Prod, so Unknown is never returned.
    ''' </summary>
    Protected ReadOnly Property CurrentEnvironment As Environment
        Get
            If _environment = Environment.Unknown Then
                Dim env As String = System.Configuration.ConfigurationManager.AppSettings("Environment")
                If Not String.IsNullOrEmpty(env) Then
                    env = env.ToUpper
                End If

                Select Case env
                    Case "DEV"
                        _environment = Environment.Dev
                    Case "TEST"
                        _environment = Environment.Test
                    Case Else
                        _environment = Environment.Prod
                End Select
            End If
            Return _environment
        End Get
    End Property

    ''' <summary>
    ''' A non-empty registry value takes precedence over the built-in default for the current
    ''' environment. The result is cached once it is non-empty.
    ''' </summary>
    Protected ReadOnly Property ProvisioningUrl As String
        Get
            If String.IsNullOrEmpty(_provisioningUrl) Then
                Dim registryVal As String

                registryVal = DirectCast(Microsoft.Win32.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Eltelix\Raisers Edge\7.0", "ProvisioningUrl", String.Empty), String)
                If Not String.IsNullOrEmpty(registryVal) Then
                    _provisioningUrl = registryVal
                Else
                    Select Case CurrentEnvironment
                        Case Environment.Dev
                            _provisioningUrl = "http://provisioning-dev.example/Provisioning/Service.svc"
                        Case Environment.Test
                            _provisioningUrl = "https://provisioning-test.example/Provisioning/Service.svc"
                        Case Environment.Prod
                            _provisioningUrl = "https://provisioning.example/Provisioning/Service.svc"
                    End Select
                End If

            End If
            Return _provisioningUrl
        End Get
    End Property

    ''' <summary>
    ''' Occurs before the host is opened
    ''' </summary>
    Protected Overridable Sub OnOpenBegin()

    End Sub

    ''' <summary>
    ''' Occurs after the host is opened
    ''' </summary>
    Protected Overridable Sub OnOpenEnd()

    End Sub

    ''' <summary>
    ''' Called directly by MainService. Not part of the base service class
    ''' </summary>
    ''' <remarks>Starts the service host</remarks>
    Friend Sub Open()
        Dim exeConfig As System.Configuration.Configuration
        Dim exeAppSettings As System.Configuration.KeyValueConfigurationCollection
        Dim serviceModelGroup As ServiceModel.Configuration.ServiceModelSectionGroup
        Dim serviceAppConfig As ServiceModel.Configuration.ServiceElement = Nothing
        Dim logLevel As String

        OnOpenBegin()

        ''''
        ' Get the appSettings for the EXE/Host
        '
        exeConfig = System.Configuration.ConfigurationManager.OpenExeConfiguration(New Uri(Reflection.Assembly.GetExecutingAssembly.GetName().CodeBase).LocalPath)
        ' Extension is read from this exe's own config file, located through the assembly's
        ' code base.
        exeAppSettings = exeConfig.AppSettings.Settings

        serviceModelGroup = ServiceModel.Configuration.ServiceModelSectionGroup.GetSectionGroup(exeConfig)

        ' Any failure of this lookup leaves serviceAppConfig as Nothing, and then Open does
        ' nothing further: no host, no log entry.
        Try
            ''''
            ' Retrieve the services endpoint structure configured in the EXE.Config for the implemented namespace contract
            '
            serviceAppConfig = serviceModelGroup.Services.Services(AppConfigServiceName)
        Catch ex As Exception
            '' no appconfig for the service namespace, must be a new implementation
        End Try

        If serviceAppConfig IsNot Nothing Then
            ' Reopening replaces the host, so the previous one is closed first and its
            ' addresses are released before new ones are registered.
            If _svcHost IsNot Nothing Then
                _svcHost.Close()
            End If

            ''''
            ' If their is a user configured extension, all services are served out of 1 location
            ' If their is no user configured extension, then all services are served out of the service default extension
            '
            If (serviceAppConfig IsNot Nothing And serviceAppConfig.Endpoints.Count = 0) Then ' if an override is configured, use the users extension
                ''''
                ' if there is no user override for the extension, use the default extension.
                ' Otherwise, use the user configured extension.
                '
                Dim extensionSetting As System.Configuration.KeyValueConfigurationElement = exeAppSettings("Extension")
                ' A service entry with no endpoints means endpoints are built in code here. An
                ' entry that has endpoints leaves the host to be configured from the config
                ' file. CustomPrefix, PortNumber and Host come from the current domain's
                ' configuration, not from exeConfig.
                Dim prefixSetting As String = System.Configuration.ConfigurationManager.AppSettings("CustomPrefix")
                Dim portSetting As String = System.Configuration.ConfigurationManager.AppSettings("PortNumber")
                Dim hostSetting As String = System.Configuration.ConfigurationManager.AppSettings("Host")

                If extensionSetting IsNot Nothing AndAlso Not String.IsNullOrEmpty(extensionSetting.Value) Then
                    'host service via service bus
                    _serviceUrlBase = "https://" & ServiceBusNamespace & ".servicebus.windows.net/" & If(String.IsNullOrEmpty(prefixSetting), String.Empty, prefixSetting & "/") & extensionSetting.Value & "/"
                    _svcHost = New ServiceModel.ServiceHost(ServiceType, New Uri() {New Uri(ServiceUrlBase)})
                    ' One shared access signature behaviour is shared by both relay endpoints.
                    ' It authenticates this listener to the relay.
                    Dim serviceBusCredentials As TransportClientEndpointBehavior = New TransportClientEndpointBehavior(TokenProvider.CreateSharedAccessSignatureTokenProvider(ServiceBusIssuer, ServiceBusKey))

                    If UsesRest Then
                        ' No end-to-end security and no relay client authentication, so
                        ' callers reach the endpoint without presenting a token.
                        Dim restBinding = New WebHttpRelayBinding(EndToEndWebHttpSecurityMode.None, RelayClientAuthenticationType.None)
                        restBinding.MaxReceivedMessageSize = MaxContentLength
                        restBinding.ReaderQuotas.MaxStringContentLength = MaxContentLength
                        With _svcHost.AddServiceEndpoint(ImplementedContract, restBinding, RestUrl)
                            .Behaviors.Add(serviceBusCredentials)
                            ' JsonBehavior returns a new instance on each read, so every
                            ' endpoint gets its own. REST responses default to JSON.
                            .Behaviors.Add(JsonBehavior)
                        End With
                    End If
                    If UsesSoap Then
                        Dim soapBinding = New BasicHttpRelayBinding(EndToEndBasicHttpSecurityMode.None, RelayClientAuthenticationType.None)
                        soapBinding.MaxReceivedMessageSize = MaxContentLength
                        soapBinding.ReaderQuotas.MaxStringContentLength = MaxContentLength
                        With _svcHost.AddServiceEndpoint(ImplementedContract, soapBinding, SoapUrl)
                            .Behaviors.Add(serviceBusCredentials)
                        End With
                    End If


                Else
                    'host service via http
                    _serviceUrlBase = If(String.IsNullOrEmpty(hostSetting), "http://localhost", hostSetting) & If(String.IsNullOrEmpty(portSetting), String.Empty, ":" & portSetting) & "/" & If(String.IsNullOrEmpty(prefixSetting), String.Empty, prefixSetting & "/") & LocalhostExtension & "/"
                    _svcHost = New ServiceModel.ServiceHost(ServiceType, New Uri() {New Uri(ServiceUrlBase)})
                    If UsesRest Then
                        Dim restBinding = New System.ServiceModel.WebHttpBinding
                        restBinding.MaxReceivedMessageSize = MaxContentLength
                        restBinding.ReaderQuotas.MaxStringContentLength = MaxContentLength
                        If Not String.IsNullOrEmpty(hostSetting) Then
                            ' An instance-specific hostname was specified. Set HostNameComparisonMode to Exact
                            ' to ensure that responses from the service always set the Site cookie properly.
                            ' Otherwise the service responds as http://localhost and the website can't read
                            ' the free search service URL.
                            restBinding.HostNameComparisonMode = HostNameComparisonMode.Exact
                        End If
                        _svcHost.AddServiceEndpoint(ImplementedContract, restBinding, RestUrl).Behaviors.Add(JsonBehavior)
                    End If
                    If UsesSoap Then
                        Dim soapBinding = New System.ServiceModel.BasicHttpBinding(BasicHttpSecurityMode.None)
                        soapBinding.MaxReceivedMessageSize = MaxContentLength
                        soapBinding.ReaderQuotas.MaxStringContentLength = MaxContentLength
                        If Not String.IsNullOrEmpty(hostSetting) Then
                            ' An instance-specific hostname was specified. Set HostNameComparisonMode to Exact
                            ' to ensure that responses from the service always set the Site cookie properly.
                            ' Otherwise the service responds as http://localhost and the website can't read
                            ' the free search service URL.
                            soapBinding.HostNameComparisonMode = HostNameComparisonMode.Exact
                        End If
                        _svcHost.AddServiceEndpoint(ImplementedContract, soapBinding, SoapUrl)
                    End If
                    ''''
                    ' At this point, we have default values set in the settings for the _svcHost service
                    ' The ControllerUrl key in the config file is user configured and takes precedence over the default values.
                    ' This is used to service requests from VMs to the local developer machine.
                    '
                    Dim controllerUrl As String = System.Configuration.ConfigurationManager.AppSettings("ControllerUrl")
                    ' The endpoints are already added at this point. ControllerUrl, or the
                    ' machine-name replacement, changes only the reported base, which RestUrl,
                    ' SoapUrl and the log entry read from now on. The Replace is
                    ' case-sensitive and affects every occurrence.
                    If Not String.IsNullOrEmpty(controllerUrl) Then
                        _serviceUrlBase = controllerUrl
                    Else
                        _serviceUrlBase = _serviceUrlBase.Replace("localhost", My.Computer.Name)
                    End If
                End If
            Else
                ''''
                ' Endpoints are configured in the EXE.Config.
                '
                _svcHost = New ServiceModel.ServiceHost(ServiceType)
            End If
            OnOpenEnd()
            ' Open throws TimeoutException if the host is not open within five minutes. The
            ' exception reaches StartService, which logs it.
            _svcHost.OpenTimeout = New TimeSpan(0, 5, 0) 'timeout in 5 minutes
            ' WCF makes one service instance per call on these sessionless bindings; Mono keeps one, so say it.
            _svcHost.Description.Behaviors.Find(Of ServiceBehaviorAttribute)().InstanceContextMode = InstanceContextMode.PerCall
            _svcHost.Open()

            ''''
            ' Add the event logging level to the service log so we can avoid writing logic throughout the services to check.
            '
            logLevel = System.Configuration.ConfigurationManager.AppSettings("LogLevel")

            ' The name is parsed ignoring case. An unknown name throws here after the host is
            ' already open. With no setting in a non-interactive process, the level keeps its
            ' current value.
            If Not String.IsNullOrEmpty(logLevel) Then
                Log.LogLevel = CType([Enum].Parse(GetType(LogLevel), logLevel, True), LogLevel)
            ElseIf System.Environment.UserInteractive Then
                Log.LogLevel = Common.Logging.LogLevel.All
            End If
            ' When endpoints come from the config file, _serviceUrlBase is not set by this
            ' call, so the entry shows whatever value it held before.
            Log.AddEntry([String].Concat(ServiceName, "(", _serviceUrlBase, ") Service is now running."))

        End If
    End Sub

    ''' <summary>
    ''' Calling this before Open or a second time does nothing.
    ''' </summary>
    Friend Sub Close()
        If _svcHost IsNot Nothing Then
            _svcHost.Close()
            _svcHost = Nothing
        End If
    End Sub

    Private ReadOnly Property JsonBehavior As ServiceModel.Description.WebHttpBehavior
        Get
            Return New WrappedJsonWebHttpBehavior() With {.DefaultOutgoingResponseFormat = ServiceModel.Web.WebMessageFormat.Json}
        End Get
    End Property

End Class
