Imports System.Configuration
Imports System.Data.SqlClient
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports Microsoft.Win32

''' <summary>
''' The stand-ins the EE shell and its plug-in meet, in this process: the SQL Server stand-in (one EE database per
''' test, with the try users Supervisor and User1), the remote services (provisioning, which refuses, and plug-in
''' update) and this process's registry (MONO_REGISTRY_PATH) and appSettings pointing at them.
''' </summary>
Public Class ShellFixture
    Implements IDisposable

    Public Const FirstDatabaseNumber As Integer = 1260
    Public Const ServiceName As String = "Eltelix Web Services 2.0"
    Private Const ServicesKey As String = "SYSTEM\CurrentControlSet\Services\" & ServiceName

    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "ee-plugin-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly _sql As SqlServerStandIn.Server
    Private ReadOnly _sqlPort As Integer
    Private ReadOnly _remote As RemoteServices.RemoteServicesHost
    Private _count As Integer
    Private ReadOnly _uiWork As New Concurrent.BlockingCollection(Of Action)

    Public Sub New()
        Directory.CreateDirectory(Folder)
        Dim ui As New Thread(Sub()
                                 For Each work In _uiWork.GetConsumingEnumerable()
                                     work()
                                 Next
                             End Sub) With {.IsBackground = True}
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", Path.Combine(Folder, "registry"))
        _sql = New SqlServerStandIn.Server(Path.Combine(Folder, "sql"), 0)
        _sqlPort = _sql.Start()
        _remote = New RemoteServices.RemoteServicesHost(FreePort())
        _remote.Start()
        SetAppSetting("WSProvisioningUrl", _remote.UrlOf("/WSProvisioning/Service.svc"))
        SetAppSetting("WSPluginUpdateUrl", _remote.UrlOf("/WSPluginUpdate/UpdateService.svc"))
        SetAppSetting("WSDisableUpdateCheck", "true") ' the update check's own test turns it on
        ' What .NET Framework 4.8 leaves on a Windows machine; the plug-in checks it (Mono is the framework here).
        Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\NET Framework Setup\NDP\v4\Full", "Install", 1)
    End Sub

    ''' <summary>031's host DLL in the shell's plug-in folder (the shell's build output).</summary>
    Public ReadOnly Property PluginPath As String
        Get
            Return Path.Combine(BuildOutput("stubs/EEShell"), "Custom", "EEWebServicesPlugin", "EEWebServicesPluginHost.dll")
        End Get
    End Property

    ''' <summary>A project's build output (same configuration and framework as this one).</summary>
    Public Shared Function BuildOutput(projectFolder As String) As String
        Dim here = New DirectoryInfo(Path.GetDirectoryName(New Uri(GetType(ShellFixture).Assembly.CodeBase).LocalPath)) ' tests/<this>/bin/<cfg>/<tfm> (not the shadow copy)
        Dim root = here.Parent.Parent.Parent.Parent.Parent.FullName
        Return Path.Combine(root, projectFolder, "bin", here.Parent.Name, here.Name)
    End Function

    ''' <summary>A new EE database as the environment leaves it (EE tables, try users); returns its number.</summary>
    Public Function NewDatabase() As Integer
        _count += 1
        Dim number = FirstDatabaseNumber + _count
        Dim catalog = "EEPlugin" & _count
        _sql.Create(catalog)
        SqlServerStandIn.Program.Main({"--registry", number.ToString(), catalog, "127.0.0.1," & _sqlPort, catalog, "ee"})
        Dim superData As New Eltelix.PIA.FE7.AFNSuperData.CSuperData()
        Assert.True(superData.Init(catalog, "sa", "standin", Nothing)) ' creates the EE tables
        Assert.True(EEShell.HostedApp.CreateTryData(number))
        Return number
    End Function

    Public Function Scalar(dbNumber As Integer, sql As String, ParamArray values() As Object) As Object
        Using conn As New SqlConnection(String.Format("Data Source=127.0.0.1,{0};Initial Catalog=EEPlugin{1};User ID=sa;Password=standin;Pooling=False", _sqlPort, dbNumber - FirstDatabaseNumber)),
              cmd = conn.CreateCommand()
            conn.Open()
            cmd.CommandText = sql
            For i = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Dim v = cmd.ExecuteScalar()
            Return If(TypeOf v Is DBNull, Nothing, v)
        End Using
    End Function

    ''' <summary>The plug-in's settings as stored in the host text stream.</summary>
    Public Function StoredSettings(dbNumber As Integer) As String
        Return CStr(Scalar(dbNumber, "select b.Txt from dbo.TxtBlock b join dbo.TxtStream s on s.TxtStreamID = b.TxtStreamID where s.Name = @p0", "Eltelix.WebServices.Settings"))
    End Function

    ''' <summary>The state an installed service leaves: its files (029's build) and its registration's ImagePath.</summary>
    Public Function InstallService() As String
        Dim target = Path.Combine(Folder, "Service")
        If Not Directory.Exists(target) Then
            Directory.CreateDirectory(target)
            For Each file In Directory.GetFiles(BuildOutput("029_EltelixWebServicesWinService/src"))
                IO.File.Copy(file, Path.Combine(target, Path.GetFileName(file)))
            Next
        End If
        Dim exe = Path.Combine(target, "Eltelix.WebServices.WinService.exe")
        Registry.SetValue("HKEY_LOCAL_MACHINE\" & ServicesKey, "ImagePath", """" & exe & """")
        Return exe
    End Function

    Public Sub UninstallService()
        Registry.LocalMachine.DeleteSubKeyTree(ServicesKey, False)
    End Sub

    ''' <summary>
    ''' Sets one of this process's appSettings (the plug-in reads the host's configuration). The plug-in's SOAP
    ''' clients start System.Web, whose configuration system then answers ConfigurationManager; under the test
    ''' host (no entry assembly) it has no application file, so the setting goes into the configuration it holds.
    ''' </summary>
    Public Shared Sub SetAppSetting(key As String, value As String)
        Web.HttpUtility.ParseQueryString("") ' starts System.Web's configuration system, as the plug-in does
        Dim config = Web.Configuration.WebConfigurationManager.OpenWebConfiguration(Nothing)
        config.AppSettings.Settings.Remove(key)
        config.AppSettings.Settings.Add(key, value)
        Dim flags = Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic
        Dim cache = GetType(Web.Configuration.WebConfigurationManager).GetField("sectionCache", flags).GetValue(Nothing)
        cache.GetType().GetMethod("Clear").Invoke(cache, Nothing)
        Assert.Equal(value, ConfigurationManager.AppSettings(key))
    End Sub

    ''' <summary>
    ''' Runs the test's window work on the fixture's one UI thread, as the shell's (Mono's Windows Forms posts
    ''' completions, such as a finished download's, to the thread that first made windows).
    ''' </summary>
    Public Sub RunUi(body As Action)
        Dim failure As Exception = Nothing
        Using done As New ManualResetEventSlim()
            _uiWork.Add(Sub()
                            Try
                                body()
                            Catch ex As Exception
                                failure = ex
                            Finally
                                done.Set()
                            End Try
                        End Sub)
            done.Wait()
        End Using
        If failure IsNot Nothing Then Throw New Exception(failure.ToString(), failure)
    End Sub

    Private Shared Function FreePort() As Integer
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim port = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
        Return port
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        _uiWork.CompleteAdding()
        _remote.Dispose()
        _sql.Stop()
        Try
            Directory.Delete(Folder, True)
        Catch ex As IOException
        End Try
    End Sub

End Class
