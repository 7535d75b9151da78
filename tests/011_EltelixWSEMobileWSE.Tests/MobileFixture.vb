Imports System.Data.SqlClient
Imports System.Diagnostics
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports Microsoft.Win32

''' <summary>
''' What the mobile plug-in meets in the RE7 host: database number 42 on the SQL Server stand-in
''' with the RE7 host tables and try data, its serial a customer's (the state past the sample-database
''' check), the provisioning stand-in (which refuses) named in the registry, and, for the tests that
''' reach the mobile service, 019's host started on port 8733.
''' </summary>
Public NotInheritable Class MobileFixture
    Implements IDisposable

    ''' <summary>
    ''' The registry registration in the constructor and every session opened here both use this
    ''' database number, so the two must stay the same value.
    ''' </summary>
    Public Const DatabaseNumber As Integer = 42
    ''' <summary>
    ''' The constructor writes this serial into GENERAL_INFORMATION, and the sample-database test
    ''' restores it in its Finally block, so every other test sees it.
    ''' </summary>
    Public Const CustomerSerial As String = "WRE00042"
    ''' <summary>
    ''' The tests write this URL into the property bag to reach the running service; its port 8733
    ''' is also the port that PortBusy probes.
    ''' </summary>
    Public Const ServiceUrl As String = "http://localhost:8733/EltelixMobileService"
    Private ReadOnly _server As SqlServerStandIn.Server
    Private ReadOnly _remote As RemoteServices.RemoteServicesHost
    Private _host As Process
    ''' <summary>
    ''' Holds both stdout and stderr of the host process; the async read callbacks append to it
    ''' under a lock, and its text goes into the exception when startup times out.
    ''' </summary>
    Private ReadOnly _output As New Text.StringBuilder
    Public ReadOnly ConnectionString As String

    Public Sub New()
        ' A GUID in the data directory gives each fixture its own files; with port 0, Start
        ' returns the port the server actually bound.
        _server = New SqlServerStandIn.Server(Path.Combine(Path.GetTempPath(), "re-mobile-" & Guid.NewGuid().ToString("N")), 0)
        _server.Create("RE7Mobile")
        Dim port As Integer = _server.Start()
        ' Pooling=False makes each Scalar call open and close a real connection, so no pooled
        ' connections are kept on the server.
        ConnectionString = "Data Source=127.0.0.1," & port & ";Initial Catalog=RE7Mobile;User ID=REUser;Password=any;Pooling=False"
        ' The database number is registered against this server address and catalog before
        ' OpenSession, which is given only the number.
        SqlServerStandIn.Program.Main({"--registry", DatabaseNumber.ToString(), "RE7Mobile", "127.0.0.1," & port, "RE7Mobile", "re"})
        ' Opens one session with the extra True argument and closes it at once; the serial update
        ' runs only after this.
        Eltelix.PIA.RE7.Host.StandIn.OpenSession(DatabaseNumber, "Supervisor", True).CloseDown()
        Scalar("update dbo.GENERAL_INFORMATION set SERIAL_NUMBER = @p0", CustomerSerial)

        ' Port 0 makes the OS choose a free loopback port; the listener is stopped again so that
        ' RemoteServicesHost can bind the port it read.
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim remotePort As Integer = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        _remote = New RemoteServices.RemoteServicesHost(remotePort)
        _remote.Start()
        ' Locking on the Registry Type object holds off any other code that locks the same object
        ' while the value is set.
        SyncLock GetType(Registry)
            ' Points the plug-in at the provisioning path of the remote services host; the tests
            ' expect this service to refuse deactivation and customer validation.
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Eltelix\Raisers Edge\7.0", "MobileProvisioningUrl", _remote.UrlOf("/WSProvisioning/Service.svc"))
        End SyncLock
    End Sub

    ''' <summary>
    ''' Each call opens a new session, and the caller must CloseDown it, as SetBag and the tests'
    ''' Invoke do.
    ''' </summary>
    Public Function Session() As Eltelix.PIA.RE7.RELibA.CStandardSessionContext
        Return Eltelix.PIA.RE7.Host.StandIn.OpenSession(DatabaseNumber, "Supervisor")
    End Function

    ''' <summary>The plug-in's stream Eltelix\System\MobileWSE as an install and activation leave it.</summary>
    Public Sub SetBag(ByVal key As String, ByVal endpointUrl As String)
        Dim sc = Session()
        Dim streams As New Eltelix.PIA.RE7.REAPI.CDBTextStreams
        streams.Init(sc)
        Dim s = streams.OpenStream("Eltelix\System\MobileWSE")
        ' Clear and WriteText run in one transaction, so the stream content is replaced as a unit.
        sc.Transactor.BeginTrans()
        s.Clear()
        ' The key and URL are inserted as given; SetBag("", "") leaves empty Key and EndpointUrl
        ' elements, which the install test checks as <Key></Key>.
        s.WriteText("<?xml version=""1.0""?><MobileWSEPropertyBag><ServerName /><Key>" & key & "</Key><EndpointUrl>" & endpointUrl & "</EndpointUrl></MobileWSEPropertyBag>")
        sc.Transactor.Commit()
        ' Objects are closed in the reverse order of opening: stream, stream collection, session.
        s.CloseDown()
        streams.CloseDown()
        sc.CloseDown()
    End Sub

    Public Function Bag() As String
        ' ExecuteScalar returns the TXT of the first joined row only; the tests check only
        ' substrings of it.
        Return CStr(Scalar("select b.TXT from dbo.TXTBLOCK b join dbo.TXTSTREAM s on s.ID = b.TXTSTREAMID where s.NAME = @p0", "Eltelix\System\MobileWSE"))
    End Function

    ''' <summary>Starts 019's host (console mode, port 8733) once; waits while another user has the port.</summary>
    Public Sub StartMobileService()
        ' Because the fixture is shared across the collection, the first caller starts the host
        ' and later tests reuse it.
        If _host IsNot Nothing Then Return
        ' Polls every 2 seconds for up to 5 minutes until port 8733 is free; once the deadline
        ' passes, it goes ahead anyway.
        Dim deadline As DateTime = DateTime.Now.AddMinutes(5)
        While PortBusy() AndAlso DateTime.Now < deadline
            Thread.Sleep(2000)
        End While
        ' Climbs five directories from the test output to reach the build output of the 019
        ' project.
        Dim hostDir As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../019_EltelixWebServicesServiceHost/src/bin/Debug/net48"))
        ' Stdin is redirected so that Dispose can write a line to stop the console host.
        Dim start As New ProcessStartInfo("mono", "Eltelix.WebServices.ServiceHost.exe --console") With {
            .WorkingDirectory = hostDir, .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True, .RedirectStandardError = True}
        start.EnvironmentVariables("MONO_IOMAP") = "all"
        Dim running As Integer
        Dim allRunning As New ManualResetEventSlim
        _host = New Process With {.StartInfo = start}
        AddHandler _host.OutputDataReceived, Sub(s, e)
                                                 If e.Data Is Nothing Then Return
                                                 SyncLock _output : _output.AppendLine(e.Data) : End SyncLock
                                                 ' Interlocked counts the "Service is now running."
                                                 ' lines across callback threads; the fourth line
                                                 ' sets the event, so the host counts as ready once
                                                 ' four services report.
                                                 If e.Data.Contains("Service is now running.") AndAlso Interlocked.Increment(running) = 4 Then allRunning.Set()
                                             End Sub
        AddHandler _host.ErrorDataReceived, Sub(s, e)
                                                SyncLock _output : _output.AppendLine(e.Data) : End SyncLock
                                            End Sub
        _host.Start()
        ' The handlers are attached before Start, and asynchronous reading begins only after the
        ' process has started.
        _host.BeginOutputReadLine()
        _host.BeginErrorReadLine()
        ' After a timeout _host stays set, so a later call returns at once instead of starting the
        ' host again.
        If Not allRunning.Wait(TimeSpan.FromSeconds(120)) Then
            Throw New InvalidOperationException("The RE web services host did not open its services:" & vbLf & _output.ToString())
        End If
    End Sub

    ''' <summary>
    ''' A successful connect means something is listening; a SocketException such as a refusal means
    ''' the port is free, and other exceptions propagate.
    ''' </summary>
    Private Shared Function PortBusy() As Boolean
        Try
            Using c As New TcpClient("127.0.0.1", 8733)
                Return True
            End Using
        Catch ex As SocketException
            Return False
        End Try
    End Function

    Public Function Scalar(ByVal sql As String, ParamArray values As Object()) As Object
        Using connection As New SqlConnection(ConnectionString)
            connection.Open()
            Using command As SqlCommand = connection.CreateCommand()
                command.CommandText = sql
                For i As Integer = 0 To values.Length - 1
                    command.Parameters.AddWithValue("@p" & i, values(i))
                Next
                Return command.ExecuteScalar()
            End Using
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' A blank line on stdin asks the host to stop; it is killed if it has not exited within 20
        ' seconds, and then the remote services and SQL server are shut down.
        If _host IsNot Nothing AndAlso Not _host.HasExited Then
            _host.StandardInput.WriteLine()
            If Not _host.WaitForExit(20000) Then _host.Kill()
        End If
        _remote.Dispose()
        _server.Stop()
    End Sub

End Class

''' <summary>
''' This name matches the Collection attribute on MobilePluginTests, so xUnit creates one
''' MobileFixture for all of those tests and runs them one at a time.
''' </summary>
<CollectionDefinition("RE7 mobile plug-in")>
Public Class MobileCollection
    Implements ICollectionFixture(Of MobileFixture)
End Class
