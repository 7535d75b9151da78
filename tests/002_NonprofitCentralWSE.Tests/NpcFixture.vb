Imports System.Collections.Specialized
Imports System.Data.SqlClient
Imports System.IO
Imports System.Net
Imports System.Reflection
Imports Microsoft.Win32

''' <summary>
''' What the plug-in reaches: the RE7 database of number 16 on the SQL Server stand-in (host tables
''' and try data: record 1 an individual, record 2 the organisation with EIN 57-1234567), the AppFx
''' stand-in on a free port with NPCURL pointing at it, and the accounts the tests use (put there by
''' the tests, as a purchase would leave them): npc-paid (paid) and npc-unpaid.
''' </summary>
Public NotInheritable Class NpcFixture
    Implements IDisposable

    Public Const DatabaseNumber As Integer = 16
    Private ReadOnly _server As SqlServerStandIn.Server
    Private ReadOnly _services As RemoteServices.RemoteServicesHost
    Public ReadOnly ConnectionString As String
    Public ReadOnly EinAttribute As Integer

    Public Sub New()
        Dim data As String = Path.Combine(Path.GetTempPath(), "npc-" & Guid.NewGuid().ToString("N"))
        _server = New SqlServerStandIn.Server(data, 0)
        _server.Create("RE7NPC")
        Dim port As Integer = _server.Start()
        ConnectionString = "Data Source=127.0.0.1," & port & ";Initial Catalog=RE7NPC;User ID=REUser;Password=any;Pooling=False"
        SqlServerStandIn.Program.Main({"--registry", DatabaseNumber.ToString(), "RE7NPC", "127.0.0.1," & port, "RE7NPC", "re"})
        Eltelix.PIA.RE7.Host.StandIn.OpenSession(DatabaseNumber, "Supervisor", True).CloseDown()
        EinAttribute = CInt(Scalar("select ATTRIBUTETYPESID from dbo.ATTRIBUTETYPES where DESCRIPTION = @p0", "EIN"))

        Dim listener As New Sockets.TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim servicePort As Integer = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
        _services = New RemoteServices.RemoteServicesHost(servicePort)
        _services.Start()
        SyncLock GetType(Registry)
            Using key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\Eltelix\Raisers Edge\7.0")
                key.SetValue("NPCURL", _services.UrlOf("/appfx/AppFxWebService.asmx"))
            End Using
        End SyncLock
        StandIn("account", "user", "npc-paid", "password", "paid-pw", "paid", "true")
        StandIn("account", "user", "npc-unpaid", "password", "unpaid-pw")
    End Sub

    ''' <summary>Puts an account or an organisation profile into the AppFx stand-in.</summary>
    Public Sub StandIn(ByVal what As String, ParamArray fields As String())
        Dim values As New NameValueCollection()
        For i As Integer = 0 To fields.Length - 1 Step 2
            values.Add(fields(i), fields(i + 1))
        Next
        Using client As New WebClient()
            client.UploadValues(_services.UrlOf("/appfx/standin/" & what), values)
        End Using
    End Sub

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

    ''' <summary>A new organisation record, with an EIN attribute when ein is given; its id.</summary>
    Public Function AddOrganization(ByVal name As String, ByVal ein As String) As Integer
        Dim id As Integer = CInt(Scalar("insert into dbo.RECORDS (CONSTITUENT_ID, KEY_INDICATOR, ORG_NAME, LAST_NAME) values (@p0, 'O', @p0, @p0); select SCOPE_IDENTITY()", name))
        If ein IsNot Nothing Then Scalar("insert into dbo.CONSTITUENTATTRIBUTES (PARENTID, ATTRIBUTETYPESID, TEXT, SEQUENCE) values (@p0, @p1, @p2, 1)", id, EinAttribute, ein)
        Return id
    End Function

    ''' <summary>The plug-in's options of a user as its options dialog leaves them.</summary>
    Public Sub SaveOptions(ByVal user As String, ByVal login As String, ByVal password As String)
        Dim session = Eltelix.PIA.RE7.Host.StandIn.OpenSession(DatabaseNumber, user)
        Dim streams As New Eltelix.PIA.RE7.REAPI.CDBTextStreams
        streams.Init(session)
        Dim stream = streams.OpenStream("Eltelix\System\NonprofitCentral_" & session.CurrentUserID)
        session.Transactor.BeginTrans()
        stream.Clear()
        stream.WriteText("<?xml version=""1.0""?><NonprofitCentralPropertyBag><UserName>" & login & "</UserName><Password>" & password & "</Password><EinAttribute>" & EinAttribute & "</EinAttribute></NonprofitCentralPropertyBag>")
        session.Transactor.Commit()
        stream.CloseDown()
        streams.CloseDown()
        session.CloseDown()
    End Sub

    ''' <summary>The text of a user's options stream ("" when none).</summary>
    Public Function Options(ByVal userId As Integer) As String
        Return If(TryCast(Scalar("select b.TXT from dbo.TXTSTREAM s join dbo.TXTBLOCK b on b.TXTSTREAMID = s.ID where s.NAME = @p0", "Eltelix\System\NonprofitCentral_" & userId), String), "")
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        _services.Dispose()
        _server.Stop()
    End Sub

End Class

<CollectionDefinition("NPC")>
Public Class NpcCollection
    Implements ICollectionFixture(Of NpcFixture)
End Class

''' <summary>
''' Runs a plug-in call the way the host does (a session and, for Invoke, the open record) while a
''' timer on the same thread hands each window that opens to the test: the call's modal loop runs
''' the timer. The handler returns when it is done with a window (it closes it).
''' </summary>
Public Module Host

    Public Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Public Function Run(ByVal user As String, ByVal recordId As Integer, ByVal config As Boolean, ByVal handle As Action(Of Form)) As Boolean
        Dim session = Eltelix.PIA.RE7.Host.StandIn.OpenSession(NpcFixture.DatabaseNumber, user)
        Dim ext As New NonprofitCentralWSE.ServiceExtension()
        ' A window whose handler is running (it may have opened a message box of its own).
        Dim busy As New HashSet(Of Form)
        Dim started As DateTime = DateTime.Now
        Dim failure As Exception = Nothing
        Using timer As New Timer With {.Interval = 200}
            AddHandler timer.Tick,
                Sub()
                    If DateTime.Now - started > TimeSpan.FromSeconds(60) Then
                        failure = New TimeoutException("open windows: " & String.Join(", ", Application.OpenForms.Cast(Of Form)().Select(Function(f) f.Text)))
                        For Each f In Application.OpenForms.Cast(Of Form)().Reverse().ToList()
                            f.Close()
                        Next
                        Return
                    End If
                    Dim top As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Visible AndAlso Not busy.Contains(f))
                    If top Is Nothing Then Return
                    busy.Add(top)
                    ' Posted, so the tick returns and the timer keeps running inside any dialog the handler opens.
                    top.BeginInvoke(New MethodInvoker(
                        Sub()
                            Try
                                handle(top)
                            Catch ex As Exception
                                failure = ex
                                top.Close()
                            End Try
                            busy.Remove(top)
                        End Sub))
                End Sub
            timer.Start()
            Dim result As Boolean
            If config Then
                result = ext.InvokeConfiguration(0, session)
            Else
                Dim record As Object = session.CreateObjectInSameApartment("ConstitData7.CRecord")
                record.Init(session)
                record.Load(recordId)
                result = ext.Invoke(0, session, record, ext.MenuTag(1), Nothing)
                record.CloseDown()
            End If
            timer.Stop()
            ext.CloseDown()
            session.CloseDown()
            If failure IsNot Nothing Then Throw New Xunit.Sdk.XunitException("while a window was open: " & failure.ToString())
            Return result
        End Using
    End Function

    ''' <summary>A message box's text (Mono's message box form keeps it in a field).</summary>
    Public Function MessageText(ByVal box As Form) As String
        Return String.Join(" ", box.GetType().GetFields(Flags).Where(Function(f) f.FieldType Is GetType(String)).Select(Function(f) CStr(f.GetValue(box))))
    End Function

    Public Function IsMessageBox(ByVal f As Form) As Boolean
        Return f.GetType().Name = "MessageBoxForm"
    End Function

    ''' <summary>A control or other member the form's designer code keeps (WithEvents members are properties).</summary>
    Public Function Member(ByVal form As Object, ByVal name As String) As Object
        Return form.GetType().GetProperty(name, Flags).GetValue(form, Nothing)
    End Function

    ''' <summary>Calls one of the form's event handlers as the control would.</summary>
    Public Sub Raise(ByVal form As Object, ByVal handler As String, ByVal e As EventArgs)
        form.GetType().GetMethod(handler, Flags).Invoke(form, {Nothing, e})
    End Sub

End Module
