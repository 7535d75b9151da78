Imports System.Data.SqlClient
Imports System.Diagnostics
Imports System.IO
Imports System.Net
Imports System.Threading
Imports Eltelix.WebServices.Adapter.RE
Imports Newtonsoft.Json.Linq

''' <summary>
''' The started RE web services host: the SQL Server stand-in on a free port with the RE7 tables of
''' database number 19, the settings and mobile key streams the plug-ins write (put there through
''' their own settings class and the host's text streams), then 019's exe in console mode on port 8733.
''' </summary>
Public NotInheritable Class REHostFixture
    Implements IDisposable

    Public Const DatabaseNumber As Integer = 19
    Public Const Key As String = "7D3F0A52-19C4-4E0B-9A61-2B5C8E41F019"
    Public Const BaseUrl As String = "http://localhost:8733/"
    Public Const MobileDescription As String = "The Raiser's Edge - Mobile"
    Private ReadOnly _server As SqlServerStandIn.Server
    Private ReadOnly _host As Process
    Private ReadOnly _output As New Text.StringBuilder
    Public ReadOnly ConnectionString As String
    Public ReadOnly StaleLockId As Integer

    Public Sub New()
        ' Each run gets its own data folder under the temp path, named from a new GUID, so runs
        ' never share database files.
        Dim data As String = Path.Combine(Path.GetTempPath(), "re-host-" & Guid.NewGuid().ToString("N"))
        _server = New SqlServerStandIn.Server(data, 0)
        _server.Create("RE7Host")
        ' Start returns the port the server actually listens on, and every connection string below
        ' is built from it.
        Dim port As Integer = _server.Start()
        ' With Pooling=False, each Scalar call opens and closes its own physical connection
        ' instead of reusing one from a pool.
        ConnectionString = "Data Source=127.0.0.1," & port & ";Initial Catalog=RE7Host;User ID=REUser;Password=any;Pooling=False"
        ' The registry entry pairs the database number with the RE7Host catalog at this server's
        ' address. It must come before OpenSession, which is given that same number.
        SqlServerStandIn.Program.Main({"--registry", DatabaseNumber.ToString(), "RE7Host", "127.0.0.1," & port, "RE7Host", "re"})

        Dim session = Eltelix.PIA.RE7.Host.StandIn.OpenSession(DatabaseNumber, "User1", True)
        ' The same Key is stored for all three applications and saved once. A caller of those
        ' services whose key differs is refused, as RE2_WrongKeyIsRefused checks.
        Using settings As New WebServicesSettings(session)
            For Each app In {Application.RELO, Application.REEvents, Application.RERP}
                settings.Applications(app).Key = Key
            Next
            settings.Save()
        End Using
        Dim streams As New Eltelix.PIA.RE7.REAPI.CDBTextStreams
        streams.Init(session)
        Dim mobileStream = streams.OpenStream("Eltelix\System\MobileWSE")
        ' The stream is cleared and rewritten inside one transaction, so the property bag holding
        ' the key is committed as a whole.
        session.Transactor.BeginTrans()
        mobileStream.Clear()
        mobileStream.WriteText("<?xml version=""1.0""?><MobileWSEPropertyBag><ServerName /><Key>" & Key & "</Key><EndpointUrl /></MobileWSEPropertyBag>")
        session.Transactor.Commit()
        ' The handles close in reverse order of opening: the stream, then the stream collection,
        ' then the session.
        mobileStream.CloseDown()
        streams.CloseDown()
        session.CloseDown()
        ' LO's requests go under their own user: a user's lock row from LO keeps the same user's mobile devices out.
        Scalar("insert into dbo.USERS (NAME, PASSWORD, HASSUPERVISORRIGHTS) values ('User2', 'user2', 0)")
        ' The row is for user 998 with module 12 and the mobile description, under this machine's
        ' name, so it looks like a leftover mobile lock. Its identity is kept so a test can wait
        ' for the host to delete it. SCOPE_IDENTITY comes back as a decimal, hence CInt.
        StaleLockId = CInt(Scalar("insert into dbo.LOCKCONNECTIONS (CONNECTIONID, MACHINENAME, USER_ID, MODULENUM, DESCRIPTION, LOGIN_TIME) values (0, @p0, 998, 12, @p1, getdate()); select SCOPE_IDENTITY()",
                                  Environment.MachineName & ":stale-phone", MobileDescription))

        ' The path climbs five folders from the test output to the host's Debug net48 build, so
        ' the host must be built before the tests run.
        Dim hostDir As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../019_EltelixWebServicesServiceHost/src/bin/Debug/net48"))
        ' Standard input is redirected because Dispose stops the host by writing to it. Output and
        ' error are redirected so they can be collected into Output.
        Dim start As New ProcessStartInfo("mono", "Eltelix.WebServices.ServiceHost.exe --console") With {
            .WorkingDirectory = hostDir, .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True, .RedirectStandardError = True}
        ' This Mono setting makes file paths resolve regardless of case and separator style.
        start.EnvironmentVariables("MONO_IOMAP") = "all"
        Dim running As Integer
        Dim allRunning As New ManualResetEventSlim
        _host = New Process With {.StartInfo = start}
        AddHandler _host.OutputDataReceived, Sub(s, e)
                                                 If e.Data Is Nothing Then Return
                                                 SyncLock _output : _output.AppendLine(e.Data) : End SyncLock
                                                 ' Output events arrive on pool threads, so the
                                                 ' counter uses Interlocked. The wait is released
                                                 ' exactly when the fourth "Service is now running."
                                                 ' line arrives; later lines leave the event as it
                                                 ' is.
                                                 If e.Data.Contains("Service is now running.") AndAlso Interlocked.Increment(running) = 4 Then allRunning.Set()
                                             End Sub
        AddHandler _host.ErrorDataReceived, Sub(s, e)
                                                SyncLock _output : _output.AppendLine(e.Data) : End SyncLock
                                            End Sub
        _host.Start()
        ' Asynchronous line reading can only begin after Start, and the handlers receive nothing
        ' until it does.
        _host.BeginOutputReadLine()
        _host.BeginErrorReadLine()
        ' After 120 seconds without four services running, Dispose stops the host and the server.
        ' The exception then carries everything the host printed.
        If Not allRunning.Wait(TimeSpan.FromSeconds(120)) Then
            Dispose()
            Throw New InvalidOperationException("The host did not open its four services:" & vbLf & Output)
        End If
    End Sub

    ''' <summary>
    ''' The text is copied under the same lock the output handlers use, so a read never sees a
    ''' half-appended line.
    ''' </summary>
    Public ReadOnly Property Output As String
        Get
            SyncLock _output : Return _output.ToString() : End SyncLock
        End Get
    End Property

    ''' <summary>A JSON POST as a REST client sends it; the body holds the wrapped parameters.</summary>
    Public Function Post(ByVal path As String, ByVal body As Object) As JObject
        Using client As New WebClient
            client.Headers(HttpRequestHeader.ContentType) = "application/json; charset=utf-8"
            ' JObject.FromObject turns a dictionary or anonymous object into JSON properties named
            ' by its keys. The reply must itself be a JSON object, and an error HTTP status
            ' surfaces as a WebException from WebClient.
            Return JObject.Parse(client.UploadString(BaseUrl & path, JObject.FromObject(body).ToString()))
        End Using
    End Function

    ''' <summary>The credentials every operation takes, with the given key and password.</summary>
    Public Function Creds(Optional ByVal password As String = "user1", Optional ByVal callerKey As String = Key, Optional ByVal deviceId As String = "phone-19") As Dictionary(Of String, Object)
        ' Every call returns a new dictionary, so tests may change or add entries, such as "user",
        ' without affecting other callers.
        Return New Dictionary(Of String, Object) From {{"user", "User1"}, {"password", password}, {"databaseNumber", DatabaseNumber}, {"key", callerKey}, {"deviceId", deviceId}, {"tag", "t19"}}
    End Function

    Public Function [Get](ByVal path As String) As String
        Using client As New WebClient
            ' The raw body comes back unparsed, so tests compare the exact JSON text, escaping
            ' included.
            Return client.DownloadString(BaseUrl & path)
        End Using
    End Function

    Public Function Soap(ByVal path As String, ByVal action As String, ByVal body As String) As XDocument
        Using client As New WebClient
            client.Headers(HttpRequestHeader.ContentType) = "text/xml; charset=utf-8"
            ' The SOAPAction header value is the action name after the service namespace, wrapped
            ' in double quotes.
            client.Headers("SOAPAction") = """http://eltelix.com/" & action & """"
            ' The body is placed inside a SOAP 1.1 envelope; the caller supplies only the
            ' operation element.
            Return XDocument.Parse(client.UploadString(BaseUrl & path, "<s:Envelope xmlns:s=""http://schemas.xmlsoap.org/soap/envelope/""><s:Body>" & body & "</s:Body></s:Envelope>"))
        End Using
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
        ' The host is Nothing only if its construction failed, and it may already have exited. An
        ' empty line on standard input comes first; the process is killed only if it is still
        ' running after 20 seconds.
        If _host IsNot Nothing AndAlso Not _host.HasExited Then
            _host.StandardInput.WriteLine()
            If Not _host.WaitForExit(20000) Then _host.Kill()
        End If
        ' The server stops last, once the host no longer uses the database.
        _server.Stop()
    End Sub

End Class
