Imports System.Data.SqlClient
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports Microsoft.Win32
Imports Eltelix.WebServices.Adapter.RE

''' <summary>
''' What the plug-in meets in the RE7 host: database number 41 on the SQL Server stand-in with the
''' RE7 host tables and try data, its serial a customer's (the sample database's is refused, the
''' state past that check), and the provisioning stand-in (which refuses) named in the registry.
''' </summary>
Public NotInheritable Class PluginFixture
    Implements IDisposable

    ''' <summary>
    ''' The host database number that every session and the registry entry of this fixture use; each
    ''' session PluginTests opens goes through it.
    ''' </summary>
    Public Const DatabaseNumber As Integer = 41
    ''' <summary>
    ''' Written over the serial once the tables exist, so the plug-in gets past its serial check;
    ''' the sample-database test writes another serial and restores this one in its Finally.
    ''' </summary>
    Public Const CustomerSerial As String = "WRE00041"
    Private ReadOnly _server As SqlServerStandIn.Server
    Private ReadOnly _remote As RemoteServices.RemoteServicesHost
    Public ReadOnly ConnectionString As String

    Public Sub New()
        ' Each fixture gets its own data folder, with a new GUID in the name, and passes port 0,
        ' so the real port is read back from Start.
        _server = New SqlServerStandIn.Server(Path.Combine(Path.GetTempPath(), "re-plugin-" & Guid.NewGuid().ToString("N")), 0)
        _server.Create("RE7Plugin")
        Dim port As Integer = _server.Start()
        ConnectionString = "Data Source=127.0.0.1," & port & ";Initial Catalog=RE7Plugin;User ID=REUser;Password=any;Pooling=False"
        ' Registers database number 41 with this catalog and server address, so OpenSession(41,
        ' ...) here and in the plug-in reaches this server.
        SqlServerStandIn.Program.Main({"--registry", DatabaseNumber.ToString(), "RE7Plugin", "127.0.0.1," & port, "RE7Plugin", "re"})
        ' This session is opened with the extra True argument and closed at once, before the
        ' serial update; later sessions come from Session without it.
        Eltelix.PIA.RE7.Host.StandIn.OpenSession(DatabaseNumber, "Supervisor", True).CloseDown()
        Scalar("update dbo.GENERAL_INFORMATION set SERIAL_NUMBER = @p0", CustomerSerial)

        ' Binding to port 0 lets the OS pick a free loopback port; the listener is stopped again
        ' only so the remote host can take that port.
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim remotePort As Integer = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        _remote = New RemoteServices.RemoteServicesHost(remotePort)
        _remote.Start()
        ' Registry writes lock on the Registry type, as PluginTests does around its own registry
        ' changes, so they do not interleave.
        SyncLock GetType(Registry)
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Eltelix\Raisers Edge\7.0", "ProvisioningUrl", _remote.UrlOf("/WSProvisioning/Service.svc"))
        End SyncLock
    End Sub

    ''' <summary>
    ''' Each call opens a new session that the caller must CloseDown, as Keys, SetKeys and
    ''' PluginTests.Invoke do in Finally blocks.
    ''' </summary>
    Public Function Session() As Eltelix.PIA.RE7.RELibA.CStandardSessionContext
        Return Eltelix.PIA.RE7.Host.StandIn.OpenSession(DatabaseNumber, "Supervisor")
    End Function

    ''' <summary>The keys as the RE web services read them (001's settings class).</summary>
    Public Function Keys() As Dictionary(Of Application, String)
        Dim sc = Session()
        Try
            Using settings As New WebServicesSettings(sc)
                ' One entry per Application value, read from the settings stream; a key never set
                ' comes back empty, which the tests check with IsNullOrEmpty.
                Return [Enum].GetValues(GetType(Application)).Cast(Of Application)().ToDictionary(Function(a) a, Function(a) settings.Applications(a).Key)
            End Using
        Finally
            sc.CloseDown()
        End Try
    End Function

    ''' <summary>Puts these keys (others none) in the settings stream, as activations leave it.</summary>
    Public Sub SetKeys(ParamArray keys As KeyValuePair(Of Application, String)())
        Dim sc = Session()
        Try
            Using settings As New WebServicesSettings(sc)
                For Each a As Application In [Enum].GetValues(GetType(Application))
                    ' An application missing from keys gets Nothing from FirstOrDefault, and a
                    ' repeated application keeps its first value, so SetKeys() with no arguments
                    ' clears every key.
                    settings.Applications(a).Key = keys.Where(Function(k) k.Key = a).Select(Function(k) k.Value).FirstOrDefault()
                Next
                ' Keys reads the stream through a fresh session, so the keys must be saved here
                ' before the settings are disposed.
                settings.Save()
            End Using
        Finally
            sc.CloseDown()
        End Try
    End Sub

    Public Function Scalar(ByVal sql As String, ParamArray values As Object()) As Object
        Using connection As New SqlConnection(ConnectionString)
            connection.Open()
            Using command As SqlCommand = connection.CreateCommand()
                command.CommandText = sql
                For i As Integer = 0 To values.Length - 1
                    ' Values bind by position: values(0) to @p0, values(1) to @p1, so the SQL text
                    ' must use those names.
                    command.Parameters.AddWithValue("@p" & i, values(i))
                Next
                ' ExecuteScalar gives the first column of the first row; with Pooling=False each
                ' call opens and closes its own connection.
                Return command.ExecuteScalar()
            End Using
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        _remote.Dispose()
        _server.Stop()
    End Sub

End Class

''' <summary>
''' xUnit gives every class in the "RE7 plug-in" collection the same PluginFixture, so keys, serial
''' and product rows one test changes are what the next test sees; tests reset or restore them.
''' </summary>
<CollectionDefinition("RE7 plug-in")>
Public Class PluginCollection
    Implements ICollectionFixture(Of PluginFixture)
End Class
