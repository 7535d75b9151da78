Imports System.Data.SqlClient
Imports System.IO
Imports System.Net

''' <summary>
''' What 003 meets in the RE7 host: the SQL Server stand-in with the RE7 tables and try data of
''' database number 43 (record 1, Robert Hernandez), the search product installed, the remote services with
''' the GarveRix stand-in on a free port (WPURL points at it) holding that person's findings, and a
''' window manager on the display (Mono raises Form.Activated, where the search starts, only under
''' one). Accounts and the plug-in's account settings are each test's own.
''' </summary>
Public NotInheritable Class PlugInFixture
    Implements IDisposable

    Public Const DatabaseNumber As Integer = 43
    Private ReadOnly _server As SqlServerStandIn.Server
    Private ReadOnly _services As RemoteServices.RemoteServicesHost
    Private ReadOnly _windowManager As Process
    Public ReadOnly ConnectionString As String
    Public ReadOnly ServiceUrl As String

    Public Sub New()
        _server = New SqlServerStandIn.Server(Path.Combine(Path.GetTempPath(), "obvifen-" & Guid.NewGuid().ToString("N")), 0)
        _server.Create("RE7Wealth")
        Dim port As Integer = _server.Start()
        ConnectionString = "Data Source=127.0.0.1," & port & ";Initial Catalog=RE7Wealth;User ID=REUser;Password=any;Pooling=False"
        SqlServerStandIn.Program.Main({"--registry", DatabaseNumber.ToString(), "RE7Wealth", "127.0.0.1," & port, "RE7Wealth", "re"})
        Eltelix.PIA.RE7.Host.StandIn.OpenSession(DatabaseNumber, "Supervisor", True).CloseDown()
        Exec("INSERT INTO PRODUCTS (PRODUCTID) VALUES (@p0)", CInt(Eltelix.PIA.RE7.BBInterfaces.EBBProductTypes.bbprodRESearch))

        Dim servicePort As Integer
        Dim l As New Sockets.TcpListener(IPAddress.Loopback, 0)
        l.Start()
        servicePort = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        _services = New RemoteServices.RemoteServicesHost(servicePort)
        _services.Start()
        ServiceUrl = _services.UrlOf("/des/lookup.asmx")
        SqlServerStandIn.Program.Main({"--registry-value", "Software\Eltelix\Raisers Edge\7.0", "WPURL", ServiceUrl})
        Post("/people", File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "findings.xml")))

        If Environment.GetEnvironmentVariable("DISPLAY") IsNot Nothing Then
            _windowManager = Process.Start(New ProcessStartInfo("openbox") With {.UseShellExecute = False, .RedirectStandardError = True})
            Threading.Thread.Sleep(1000)
        End If
    End Sub

    ''' <summary>Sets an account on the GarveRix stand-in (what buying searches leaves there).</summary>
    Public Sub SetAccount(ByVal user As String, ByVal password As String, ByVal searches As Integer)
        Post("/accounts", "user=" & user & "&password=" & password & "&searches=" & searches)
    End Sub

    Private Sub Post(ByVal path As String, ByVal body As String)
        Using wc As New WebClient()
            wc.UploadString(ServiceUrl & path, body)
        End Using
    End Sub

    ''' <summary>The plug-in's account settings of the user (the text stream its options dialog writes).</summary>
    Public Sub SetAccountSettings(ByVal sc As Eltelix.PIA.RE7.RELibA.CStandardSessionContext, ByVal user As String, ByVal password As String)
        Dim streams As New Eltelix.PIA.RE7.REAPI.CDBTextStreams
        streams.Init(sc)
        Dim stream = streams.OpenStream("\Eltelix\System\WealthFinder\_" & sc.CurrentUserID)
        sc.Transactor.BeginTrans()
        stream.Clear()
        stream.WriteText("<?xml version=""1.0""?><CWealthFinderPropertyBag><UserName>" & user & "</UserName><Password>" & password & "</Password><UseStrictSearch>false</UseStrictSearch>" &
                         String.Concat({"A1", "A1S", "A2", "A2S", "A3", "A3S", "A4", "A4S", "A5", "A5S", "B1", "B1S", "B2", "B2S", "N1", "N1S", "Z1", "Z1S", "Z4", "Z4S"}.Select(Function(c) "<" & c & "Copy>true</" & c & "Copy>")) &
                         "</CWealthFinderPropertyBag>")
        sc.Transactor.Commit()
        stream.CloseDown()
        streams.CloseDown()
    End Sub

    Public Function Rows(ByVal sql As String, ParamArray values As Object()) As DataTable
        Using connection As New SqlConnection(ConnectionString)
            connection.Open()
            Using command As SqlCommand = connection.CreateCommand()
                command.CommandText = sql
                For i As Integer = 0 To values.Length - 1
                    command.Parameters.AddWithValue("@p" & i, values(i))
                Next
                Dim t As New DataTable()
                Using r = command.ExecuteReader()
                    t.Load(r)
                End Using
                Return t
            End Using
        End Using
    End Function

    Public Sub Exec(ByVal sql As String, ParamArray values As Object())
        Rows(sql, values)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If _windowManager IsNot Nothing AndAlso Not _windowManager.HasExited Then _windowManager.Kill()
        _services.Dispose()
        _server.Stop()
    End Sub

End Class

<CollectionDefinition("RE7 host")>
Public Class PlugInCollection
    Implements ICollectionFixture(Of PlugInFixture)
End Class
