Imports System.Data.SqlClient
Imports System.Diagnostics
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection

''' <summary>
''' What the data services console runs against: the SQL Server stand-in with the RE7 tables of
''' database number 30; an SFTP server (Debian's sshd on a free loopback port, with its own
''' configuration and host key in a temporary folder, and a user of its own) that DESFTPURL and
''' DESFTPDIRECTORY point at; the remote services stand-in for the scorecard; a window manager in
''' the test's X display. The host session has the plug-in activated (its SuperData also held under
''' the key the plug-in presents), as an activation leaves it.
''' </summary>
Public NotInheritable Class DesFixture
    Implements IDisposable

    Public Const DatabaseNumber As Integer = 30
    Public Const SftpUser As String = "dessftp"
    Public ReadOnly SftpPassword As String = "pw-" & Guid.NewGuid().ToString("N").Substring(0, 10)
    Public ReadOnly SftpDirectory As String
    Public ReadOnly ConnectionString As String
    Private ReadOnly _server As SqlServerStandIn.Server
    Private ReadOnly _remote As RemoteServices.RemoteServicesHost
    Private ReadOnly _sshd As Process
    Private ReadOnly _wm As Process
    Private ReadOnly _temp As String

    Public Sub New()
        _temp = Path.Combine(Path.GetTempPath(), "des-tests-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(_temp)
        _server = New SqlServerStandIn.Server(Path.Combine(_temp, "sql"), 0)
        _server.Create("RE7Des")
        Dim port As Integer = _server.Start()
        ConnectionString = "Data Source=127.0.0.1," & port & ";Initial Catalog=RE7Des;User ID=REUser;Password=any;Pooling=False"
        SqlServerStandIn.Program.Main({"--registry", DatabaseNumber.ToString(), "RE7Des", "127.0.0.1," & port, "RE7Des", "re"})
        Eltelix.PIA.RE7.Host.StandIn.OpenSession(DatabaseNumber, "Supervisor", True).CloseDown()

        ' SFTP server
        SftpDirectory = Path.Combine(_temp, "sftp")
        Directory.CreateDirectory(SftpDirectory)
        Run("sh", "-c ""id " & SftpUser & " >/dev/null 2>&1 || useradd --system --no-create-home --shell /usr/sbin/nologin " & SftpUser & """")
        Run("sh", "-c ""echo '" & SftpUser & ":" & SftpPassword & "' | chpasswd""")
        Run("chown", SftpUser & " " & SftpDirectory)
        Directory.CreateDirectory("/run/sshd")
        Run("ssh-keygen", "-q -t ed25519 -N """" -f " & Path.Combine(_temp, "host_key"))
        Dim sftpPort As Integer = FreePort()
        File.WriteAllText(Path.Combine(_temp, "sshd_config"), String.Join(vbLf, {
            "Port " & sftpPort, "ListenAddress 127.0.0.1", "HostKey " & Path.Combine(_temp, "host_key"),
            "PidFile " & Path.Combine(_temp, "sshd.pid"), "UsePAM yes", "PasswordAuthentication yes",
            "KbdInteractiveAuthentication no", "PubkeyAuthentication no", "AllowUsers " & SftpUser, "StrictModes no",
            "Subsystem sftp internal-sftp", "ForceCommand internal-sftp", ""}))
        _sshd = Process.Start(New ProcessStartInfo("/usr/sbin/sshd", "-D -e -f " & Path.Combine(_temp, "sshd_config")) With {.UseShellExecute = False})
        WaitForPort(sftpPort)
        SetRegistry("DESFTPURL", "sftp://127.0.0.1:" & sftpPort)
        SetRegistry("DESFTPDIRECTORY", SftpDirectory)
        ' not a hosted install, until a test says so (the key written as the console reads it: Mono
        ' keeps the values of "KEY" and "KEY\" apart)
        SqlServerStandIn.Program.Main({"--registry-value", "SOFTWARE\Eltelix\REINI\", "BBHOSTING", "0"})

        Install(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "install"))

        ' scorecard service
        _remote = New RemoteServices.RemoteServicesHost(FreePort())
        _remote.Start()

        ' window manager (forms that start their work on Activated)
        If Environment.GetEnvironmentVariable("DISPLAY") IsNot Nothing AndAlso File.Exists("/usr/bin/openbox") Then
            _wm = Process.Start(New ProcessStartInfo("/usr/bin/openbox") With {.UseShellExecute = False, .RedirectStandardError = True})
            Threading.Thread.Sleep(500)
        End If
    End Sub

    ''' <summary>The installer's part: the console's files in the host's folders (the e-mail
    ''' preview and update grid pages with their style sheet, the forms' pictures).</summary>
    Public Shared Sub Install(ByVal source As String)
        Dim root As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "RE7")
        For Each folder In {"7x", "Shared", "Docs", "Extras"}
            Dim target As String = Path.Combine(root, folder, "deshtml")
            Directory.CreateDirectory(Path.Combine(target, "css"))
            For Each f In Directory.GetFiles(source, "*.htm")
                File.Copy(f, Path.Combine(target, Path.GetFileName(f)), True)
            Next
            File.Copy(Path.Combine(source, "des.css"), Path.Combine(target, "css", "des.css"), True)
        Next
        For Each folder In {root, Path.Combine(root, "Shared")}
            Directory.CreateDirectory(Path.Combine(folder, "images"))
            File.Copy(Path.Combine(source, "MailCenter_Pre-Process.jpg"), Path.Combine(folder, "images", "MailCenter_Pre-Process.jpg"), True)
        Next
        For Each folder In {"7x", "Shared"}
            Directory.CreateDirectory(Path.Combine(root, folder, "desHtml", "img"))
            File.Copy(Path.Combine(source, "des_main.jpg"), Path.Combine(root, folder, "desHtml", "img", "des_main.jpg"), True)
        Next
    End Sub

    Public ReadOnly Property RemoteUrl(ByVal path As String) As String
        Get
            Return _remote.UrlOf(path)
        End Get
    End Property

    ''' <summary>A host session of the supervisor with the plug-in activated.</summary>
    Public Function OpenSession() As Eltelix.PIA.RE7.RELibA.CStandardSessionContext
        Dim sc = Eltelix.PIA.RE7.Host.StandIn.OpenSession(DatabaseNumber, "Supervisor")
        Dim common As Type = GetType(DES.Console).Assembly.GetType("DES.Common")
        Dim key As String = CStr(common.GetMethod("ReAuthorization", BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(Nothing, Nothing))
        sc.SetSuperData(key, sc.SuperData(Eltelix.PIA.RE7.Host.StandIn.SuperDataKey))
        Return sc
    End Function

    Public Sub SetRegistry(ByVal name As String, ByVal value As String)
        SqlServerStandIn.Program.Main({"--registry-value", "SOFTWARE\Eltelix\Raisers Edge\7.0", name, value})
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

    Private Shared Function FreePort() As Integer
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim p As Integer = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Return p
    End Function

    Private Shared Sub WaitForPort(ByVal port As Integer)
        For i As Integer = 1 To 50
            Try
                Using c As New TcpClient("127.0.0.1", port)
                    Return
                End Using
            Catch ex As SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
        Throw New InvalidOperationException("sshd did not start on port " & port)
    End Sub

    Private Shared Sub Run(ByVal file As String, ByVal args As String)
        Using p As Process = Process.Start(New ProcessStartInfo(file, args) With {.UseShellExecute = False})
            p.WaitForExit()
            If p.ExitCode <> 0 Then Throw New InvalidOperationException(file & " " & args & " exited with " & p.ExitCode)
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each p As Process In {_sshd, _wm}
            If p IsNot Nothing AndAlso Not p.HasExited Then p.Kill()
        Next
        _remote.Dispose()
        _server.Stop()
    End Sub

End Class

<CollectionDefinition("DES")>
Public Class DesCollection
    Implements ICollectionFixture(Of DesFixture)
End Class
