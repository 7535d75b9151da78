Imports System.Reflection
Imports System.Threading
Imports Eltelix.PIA.FE7.BBShell

''' <summary>
''' The EE plug-in's jobs as the example shell runs them: the shell opens the session, loads 031's PluginHost (which
''' loads 026), calls OnInit and OnLoad with the page, and the test clicks the page as a user does.
''' </summary>
Public Class PluginJobTests
    Implements IClassFixture(Of ShellFixture)

    Private ReadOnly _f As ShellFixture

    Public Sub New(fixture As ShellFixture)
        _f = fixture
    End Sub

    ''' <summary>Loads the plug-in in the shell for the user, runs the body with the shell open, then unloads it.</summary>
    Private Sub WithShell(dbNumber As Integer, user As String, answer As Func(Of Form, Boolean), body As Action(Of EEShell.ShellForm, EEShell.HostedApp, Dialogs))
        _f.RunUi(Sub()
                               Using dialogs As New Dialogs(answer)
                                   Dim host = EEShell.HostedApp.Open(dbNumber, user)
                                   Using shell As New EEShell.ShellForm(host, _f.PluginPath)
                                       shell.ShowPlugin()
                                       body(shell, host, dialogs)
                                       Assert.True(shell.UnloadPlugin())
                                   End Using
                               End Using
                           End Sub)
    End Sub

    Private Shared Function PageOf(shell As EEShell.ShellForm) As String
        Return EEShell.ShellForm.PageText(shell.Document.body.innerHTML)
    End Function

    ''' <summary>Clicks the page's element whose "cmd" attribute is cmd.</summary>
    Private Shared Sub ClickCommand(shell As EEShell.ShellForm, cmd As String)
        Dim element = DirectCast(shell.Document.body.all, IEnumerable).Cast(Of mshtml.IHTMLElement)().
            First(Function(x) TypeOf x.getAttribute("cmd") Is String AndAlso CStr(x.getAttribute("cmd")) = cmd)
        shell.ClickElement(element)
    End Sub

    ''' <summary>The settings an activation leaves: the feature's database key in the stored settings.</summary>
    Private Sub Activate(dbNumber As Integer, key As String)
        Dim settings = _f.StoredSettings(dbNumber)
        Dim stamped = Text.RegularExpressions.Regex.Replace(settings, "<Key\s*/>|<Key></Key>", "<Key>" & key & "</Key>")
        Assert.NotEqual(settings, stamped)
        _f.Scalar(dbNumber, "update dbo.TxtBlock set Txt = @p0 where TxtStreamID = (select TxtStreamID from dbo.TxtStream where Name = @p1)", stamped, "Eltelix.WebServices.Settings")
    End Sub

    <Fact>
    Public Sub LoadRunsTheRevisionsSavesTheSettingsAndShowsTheDashboard()
        Dim db = _f.NewDatabase()
        _f.UninstallService()
        WithShell(db, "Supervisor", AddressOf Dialogs.Accept,
                  Sub(shell, host, dialogs)
                      Dim page = PageOf(shell)
                      Assert.Contains("| Revision ID | 640", page)
                      Assert.Contains("| Service version | Not installed", page)
                      Assert.Contains("[Install the service]", page)
                      Assert.Empty(dialogs.Messages)
                      ' The update stand-in holds the shell's own build: no update is offered.
                      Assert.Equal("Web Services", DirectCast(shell.Plugin, IBBHeaderInfo).Caption)
                      Assert.Equal({"ebbHelpDocumentRequest:Eltelix_ShortcutKeys"}, host.DocumentRequests)
                  End Sub)
        ' EE-12: 027's revisions, run by the plug-in, made the web-services objects; EP-6: the settings were saved.
        Assert.NotNull(_f.Scalar(db, "select object_id(@p0)", "dbo.WebServicesCache"))
        Assert.Contains("<Revision>640</Revision>", _f.StoredSettings(db))
    End Sub

    <Fact>
    Public Sub AUserWithoutSupervisorRightsIsTurnedAway()
        Dim db = _f.NewDatabase()
        WithShell(db, "User1", AddressOf Dialogs.Accept,
                  Sub(shell, host, dialogs)
                      Assert.Equal({"You do not have security rights to access Web Services."}, dialogs.Messages)
                      Assert.DoesNotContain("Revision ID", PageOf(shell))
                  End Sub)
        Assert.Null(_f.Scalar(db, "select object_id(@p0)", "dbo.WebServicesCache"))
        Assert.Null(_f.StoredSettings(db))
    End Sub

    <Fact>
    Public Sub ANewerBuildIsDownloadedAndTheUpdaterAppliesIt()
        Dim db = _f.NewDatabase()
        Dim installed = Reflection.AssemblyName.GetAssemblyName(Path.Combine(Path.GetDirectoryName(_f.PluginPath), "Eltelix.WebServices.Plugin.EE.dll")).Version
        Dim newer = New Version(installed.Major, installed.Minor, installed.Build + 1, 0).ToString()
        ' The update stand-in holds 026 built once more with a higher version (031 and 026's libraries with it).
        Dim source = Path.Combine(_f.Folder, "newer")
        Dim project = Path.Combine(ShellFixture.BuildOutput("026_EltelixWebServicesPluginEE/src"), "..", "..", "..", "EltelixWebServicesPluginEE.vbproj")
        Using build = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("dotnet", String.Format("build ""{0}"" -p:Version={1} -o ""{2}"" -nodeReuse:false -p:UseSharedCompilation=false", project, newer, source)) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim output = build.StandardOutput.ReadToEnd()
            build.WaitForExit()
            Assert.True(build.ExitCode = 0, output)
        End Using
        ' 022 registers the host DLL with regasm from the runtime's folder: the stand-in goes there.
        Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "regasm.exe") & """ --install") With {.UseShellExecute = False}).WaitForExit()
        ' The host folder 022 updates (the registry's SystemPath): a copy of the shell's plug-in folder.
        Dim installedFolder = Path.GetDirectoryName(_f.PluginPath)
        Dim target = Path.Combine(_f.Folder, "host", "Custom", "EEWebServicesPlugin")
        For Each file In Directory.GetFiles(installedFolder, "*", SearchOption.AllDirectories)
            Directory.CreateDirectory(Path.GetDirectoryName(target & file.Substring(installedFolder.Length)))
            IO.File.Copy(file, target & file.Substring(installedFolder.Length))
        Next
        Dim log = Path.Combine(target, "update.log")
        File.Delete(log) ' left by an update tried by hand in the shell's folder
        Dim downloads = Path.Combine(Path.GetTempPath(), "EEWebServicesPlugin\updates\" & newer)
        If Directory.Exists(downloads) Then Directory.Delete(downloads, True)
        Environment.SetEnvironmentVariable("PLUGIN_UPDATE_SOURCE", source)
        ShellFixture.SetAppSetting("WSDisableUpdateCheck", "false")
        Try
            WithShell(db, "Supervisor", AddressOf Dialogs.Accept,
                      Sub(shell, host, dialogs)
                          Assert.Equal("Web Services Update!", DirectCast(shell.Plugin, IBBHeaderInfo).Caption)
                          ' The update page replaced the dashboard and downloads the package in the background.
                          Dim restart = shell.Document.getElementById("btnUpdateNow")
                          Dim deadline = DateTime.Now.AddSeconds(60)
                          While restart.innerText <> "Restart Now" AndAlso DateTime.Now < deadline
                              Application.DoEvents()
                              Thread.Sleep(50)
                          End While
                          Assert.True(restart.innerText = "Restart Now", PageOf(shell))
                          Assert.False(restart.disabled)
                          Dim page = PageOf(shell)
                          Assert.Contains("An update to Web Services is available", page)
                          Assert.Contains("Version " & newer, page) ' the package's release notes
                          Assert.DoesNotContain("Revision ID | 640", page)
                          Assert.Empty(dialogs.Messages)
                          ' "Restart Now" starts the updater unpacked beside the package (022), which reads the host's
                          ' folder from the registry key it names.
                          Dim updater = Reflection.Assembly.LoadFile(Path.Combine(downloads, "Eltelix.WebServices.PluginUpdater.EE.exe"))
                          Dim hostKey = CStr(updater.GetType("Eltelix.WebServices.PluginUpdater.EE.frmMain").GetField("APP_TO_UPDATE_REGISTRY_KEY_EE", BindingFlags.NonPublic Or BindingFlags.Static).GetRawConstantValue())
                          Using key = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(If(IntPtr.Size = 8, "SOFTWARE\Wow6432Node", "SOFTWARE") & hostKey)
                              key.SetValue("SystemPath", Path.Combine(_f.Folder, "host"))
                              key.Flush() ' Mono writes its registry files a few seconds later unless flushed
                          End Using
                          shell.ClickElement(restart)
                      End Sub)
        Finally
            Environment.SetEnvironmentVariable("PLUGIN_UPDATE_SOURCE", Nothing)
            ShellFixture.SetAppSetting("WSDisableUpdateCheck", "true")
        End Try
        ' 022 (no shell process to wait for here) backs the folder up, unpacks the package over it, registers 031.
        Dim closeBy = DateTime.Now.AddSeconds(120)
        While Not (File.Exists(log) AndAlso Text.RegularExpressions.Regex.IsMatch(File.ReadAllText(log), "Update (successful|failed)")) AndAlso DateTime.Now < closeBy
            Thread.Sleep(200)
        End While
        Dim logText = If(File.Exists(log), File.ReadAllText(log), "no update.log")
        Assert.True(logText.Contains("Update successful."), logText)
        Assert.Contains("Version to install: " & newer, logText)
        Assert.Contains("Version currently installed: " & installed.ToString(), logText)
        Assert.Equal(newer, Reflection.AssemblyName.GetAssemblyName(Path.Combine(target, "Eltelix.WebServices.Plugin.EE.dll")).Version.ToString())
        Directory.Delete(downloads, True)
    End Sub

    <Fact>
    Public Sub ActivationMeetsTheLicenceServersRefusal()
        Dim db = _f.NewDatabase()
        _f.InstallService()
        Dim finished = False
        Dim answer = Function(form As Form) As Boolean
                         If Dialogs.IsMessageBox(form) Then Return Dialogs.Click(form, "OK") OrElse Dialogs.Click(form, "Yes")
                         Dim site = Dialogs.Find(Of TextBox)(form, "txtSiteID")
                         If site Is Nothing Then Return False
                         If Not finished Then
                             site.Text = "31415"
                             Dialogs.Find(Of TextBox)(form, "txtEmail").Text = "admin@example.org"
                             finished = Dialogs.Click(form, "Finish")
                             Return False
                         End If
                         Return Dialogs.Click(form, "Cancel")
                     End Function
        Try
            WithShell(db, "Supervisor", answer,
                      Sub(shell, host, dialogs)
                          Assert.Contains("[Configure the service]", PageOf(shell))
                          ClickCommand(shell, "LAUNCH_FEATURE")
                          Assert.Contains("Status: Inactive", PageOf(shell))
                          ClickCommand(shell, "featureform_activate")
                          Assert.True(finished)
                          Assert.Contains("The site ID and e-mail address could not be validated.", dialogs.Messages)
                          Assert.Contains("Status: Inactive", PageOf(shell))
                      End Sub)
        Finally
            _f.UninstallService()
        End Try
        Assert.DoesNotMatch("<Key>[^<]+</Key>", _f.StoredSettings(db))
    End Sub

    <Fact>
    Public Sub AnActivatedFeatureGivesTheConnectionSnippetAndDeactivationMeetsTheRefusal()
        Dim db = _f.NewDatabase()
        _f.InstallService()
        Try
            ' A first load saves the settings; then they hold what an activation leaves.
            WithShell(db, "Supervisor", AddressOf Dialogs.Accept, Sub(shell, host, dialogs) Assert.Empty(dialogs.Messages))
            Activate(db, "DB-KEY-1262")
            WithShell(db, "Supervisor", AddressOf Dialogs.Accept,
                      Sub(shell, host, dialogs)
                          ClickCommand(shell, "LAUNCH_FEATURE")
                          Dim page = PageOf(shell)
                          Assert.Contains("Status: Active", page)
                          Assert.Contains("database_key: DB-KEY-1262", page)
                          ClickCommand(shell, "featureform_copysnippet")
                          Dim snippet = Clipboard.GetText()
                          Assert.Contains("database_key: DB-KEY-1262", snippet)
                          Assert.Contains("database_number: " & db, snippet)
                          Assert.Matches("Feature URL: https://\S+", snippet)

                          ' Deactivation asks, then the provisioning service refuses to remove the data source.
                          ClickCommand(shell, "featureform_deactivate")
                          Assert.StartsWith("Deactivate Web Services for this database?", dialogs.Messages(0))
                          Assert.Contains(dialogs.Messages, Function(m) m.Contains("Access refused"))
                          Assert.Contains("Status: Active", PageOf(shell))
                      End Sub)
        Finally
            _f.UninstallService()
        End Try
        Assert.Contains("<Key>DB-KEY-1262</Key>", _f.StoredSettings(db))
    End Sub

    <Fact>
    Public Sub TheHostForwardsToTheLastFoundCopyOfTheNewestPlugin()
        ' 031 looks beside itself, in versions\*, then in the user's application data; a later copy of the same
        ' version wins. Here the user's copy (the same build) is the one the host must load.
        Dim appData = Path.Combine(_f.Folder, "config")
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", appData)
        Try
            Dim userCopy = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Eltelix", "EEWebServices")
            Assert.StartsWith(appData, userCopy)
            Dim built = Path.GetDirectoryName(_f.PluginPath)
            For Each file In {"Eltelix.WebServices.Plugin.EE.dll", "Eltelix.WebServices.Revisions.EE.dll", "html/WapiHome.html", "html/forms/Dashboard.html", "html/forms/UpdatePage.html"}
                Directory.CreateDirectory(Path.GetDirectoryName(Path.Combine(userCopy, file)))
                IO.File.Copy(Path.Combine(built, file), Path.Combine(userCopy, file), True)
            Next
            Dim db = _f.NewDatabase()
            WithShell(db, "Supervisor", AddressOf Dialogs.Accept,
                      Sub(shell, host, dialogs)
                          Assert.Equal(Path.Combine(userCopy, "html\WapiHome.html"), shell.Plugin.URL)
                          Assert.Contains("| Revision ID | 640", PageOf(shell))
                      End Sub)
        Finally
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Nothing)
        End Try
    End Sub

End Class
