Imports System.ComponentModel
Imports System.Configuration.Install
Imports System.ServiceProcess
Imports Eltelix.WebServices.Common.Logging

''' <summary>
''' This is the public class that serves as the entrance to all host services within this project.
''' </summary>
Public Class MainService
    Inherits ServiceBase
    ''' <summary>
    ''' Set only by the Type constructor. The default-constructed instance keeps host as Nothing
    ''' and drives hostServices instead. Each child instance has an empty hostServices.
    ''' </summary>
    Private host As ServiceHostBase
    Private hostServiceTypes As List(Of Type) = New List(Of Type)
    Private hostServices As List(Of MainService) = New List(Of MainService)

    ''' <summary>
    ''' The copy of the current application domain we provide to programmatic instances of MainService.  The "real" application domain we get during OnStart
    ''' when running as a Windows Service is, according to the MSDN docs for EnvironmentService.Run, basically useless.
    ''' </summary>
    Public ReadOnly Property AppDomain As AppDomain
        Get
            Return System.AppDomain.CurrentDomain
        End Get
    End Property

    ''' <summary>
    ''' Default Constructor. Called by the CLR when running as a Windows Service, but also executed before invoking other constructors when running programatically.
    ''' </summary>
    Public Sub New()
        ServiceName = My.Resources.Content.ServiceName
        hostServiceTypes.Add(GetType(RE.Mobile.MobileServiceHost))
        hostServiceTypes.Add(GetType(RE.LO.LoServiceHost))
        hostServiceTypes.Add(GetType(RE.Events.EventsServiceHost))
        hostServiceTypes.Add(GetType(RE.RP.RPServiceHost))

        'Setup the service and app domains for our hosted services.
        For Each serviceType As Type In hostServiceTypes
            ' Under Mono each domain's HTTP listener binds the port on its own, so there the hosts share this domain.
            If Type.GetType("Mono.Runtime") IsNot Nothing Then hostServices.Add(New MainService(serviceType)) : Continue For
            ' One domain per host type, named after the type's full name. The domains are
            ' created in the constructor, so a failure here throws before OnStart.
            Dim serviceDomain As AppDomain = System.AppDomain.CreateDomain(serviceType.FullName)
            ' Passing serviceType selects the Type constructor inside the new domain.
            ' ServiceBase derives from MarshalByRefObject, so the result is a proxy and calls
            ' on it run in that domain.
            Dim mainSvcHost = serviceDomain.CreateInstanceFromAndUnwrap(Reflection.Assembly.GetExecutingAssembly.CodeBase, Me.GetType.FullName, False, Reflection.BindingFlags.Default, Nothing, New Object() {serviceType}, Nothing, Nothing)
            hostServices.Add(CType(mainSvcHost, MainService))
        Next
    End Sub

    ''' <summary>
    ''' Constructor that initializes host classes with services we wish to host programatically (e.g. within a WinForms or WPF app)
    ''' Don't add the host classname to the list of services we set up when running as a Windows Service and don't pass any args to OnStart.
    ''' </summary>
    ''' <param name="hostType">The host class,  e.g. Eltelix.WebServices.ServiceHost.RE.Mobile.MobileServiceHost</param>
    ''' <remarks>For example, <code>
    ''' Dim mainSvcHost As MainService = New MainService(GetType(Eltelix.WebServices.ServiceHost.RE.LO.LoServiceHost))
    ''' mainSvcHost.OnStart(Nothing)
    ''' </code></remarks>
    Public Sub New(hostType As Type)
        host = CType(Activator.CreateInstance(hostType), ServiceHostBase)
    End Sub

    ''' <summary>
    ''' OnStart will initialize the exposed services.  
    ''' Args are not supported at this time.
    ''' </summary>
    ''' <param name="args"></param>
    ''' <remarks>Called by the entry point MainService.Main() when running as a Windows Service.</remarks>
    Protected Overrides Sub OnStart(args() As String)
        ' Each StartService logs its own failure, so one failing host does not keep the others
        ' from starting.
        For Each hostService In hostServices
            hostService.StartService()
        Next
    End Sub

    ''' <summary>
    ''' Closes the services represented by this MainService.
    ''' We want to close the ServiceHost(s), but also unload their containing AppDomains,
    ''' which ServiceHost.Close doesn't do on its own.
    ''' </summary>
    Protected Overrides Sub OnStop()
        For Each hostService In hostServices
            Try
                ' Read through the proxy, this is the child's own domain. It is taken before
                ' stopping so the domain can be unloaded afterwards. Any failure is swallowed
                ' so the remaining hosts still stop.
                Dim domain As AppDomain = hostService.AppDomain
                hostService.StopService()
                System.AppDomain.Unload(domain)
            Catch ex As Exception
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Method called directly (in a non-service setting) to start our service host.
    ''' Kept separate from OnStart for loose coupling with the OnStart signature.
    ''' </summary>
    Public Sub StartService()
        Try
            host.Open()
        Catch ex As Exception
            ' The message keeps the outer text plus at most five inner exception messages, one
            ' per line.
            Dim currentException As Exception = ex.InnerException
            Dim i As Integer = 0
            Dim errorMessage As New Text.StringBuilder(ex.Message)
            While currentException IsNot Nothing AndAlso i < 5
                errorMessage.Append(vbCrLf & currentException.Message)
                currentException = currentException.InnerException
                i += 1
            End While
            Log.AddEntry(String.Format(vbTab & "Cannot start {0} service: {1}" & vbCrLf, host.ServiceName, errorMessage.ToString))
        End Try
    End Sub

    ''' <summary>
    ''' Method called directly (in a non-service setting) to close our service host.
    ''' Kept separate from OnStop for loose coupling with the OnStop signature.
    ''' </summary>
    Public Sub StopService()
        host.Close()
    End Sub

    ''' <summary>
    ''' Entry point that either starts the Windows Service and will exit when the service is stopped
    ''' or starts a console application that will exit on the first ReadLine after start up.
    ''' </summary>
    Public Shared Sub Main()
        ' The constructor creates every host domain in both console and service mode.
        Dim service As New MainService

        ' In console mode, any input line stops all hosts and unloads their domains.
        If Environment.UserInteractive OrElse Environment.GetCommandLineArgs.Contains("--console") Then
            service.OnStart(Nothing)
            Log.LogLevel = LogLevel.All
            Console.ReadLine()
            service.OnStop()
        Else
            ServiceBase.Run(service)
        End If
    End Sub

    ''' <summary>
    ''' Used by AutoUpdater to provide status of current operations.
    ''' </summary>
    ''' <param name="message">The message to display.</param>
    ''' <param name="isError">True if the status message is an error.</param>
    Private Shared Sub UpdaterStatusMessage(ByVal message As String, ByVal isError As Boolean)
        Log.AddEntry(message, If(isError, LogLevel.Error, LogLevel.Info))
    End Sub

End Class
