Imports System.Diagnostics
Imports System.IO
Imports System.IO.Compression
Imports System.Reflection
Imports Microsoft.Win32

''' <summary>
''' UP-1 from the updater's start: 022's exe, copied with a downloaded package beside it as 026's
''' VersionManager leaves it, run as a process (under Xvfb) on an installed plug-in folder that the test
''' makes and names through the registry value the updater reads; regasm is the stand-in in stubs/RegAsm.
''' </summary>
Public Class UpdaterTests
    Implements IDisposable

    Private Shared ReadOnly BuildDir As String = AppDomain.CurrentDomain.BaseDirectory
    Private ReadOnly _root As String = Path.Combine(Path.GetTempPath(), "updater-" & Guid.NewGuid().ToString("N"))
    ' Mono reads the registry's folder once per process: one for the test process, each test writing its own SystemPath.
    Private Shared ReadOnly _registry As String = Path.Combine(Path.GetTempPath(), "updater-registry-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly _download As String = Path.Combine(_root, "download")
    Private ReadOnly _plugin As String

    Public Sub New()
        ' The host's SystemPath, in the key the updater reads (its own constant), in a registry of this test's own.
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", _registry)
        Dim hostKey = CStr(GetType(frmMain).GetField("APP_TO_UPDATE_REGISTRY_KEY_EE", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing))
        Dim system As String = Path.Combine(_root, "host")
        Using key = Registry.LocalMachine.CreateSubKey(If(IntPtr.Size = 8, "SOFTWARE\Wow6432Node", "SOFTWARE") & hostKey)
            key.SetValue("SystemPath", system)
        End Using
        _plugin = Path.Combine(system, "Custom", "EEWebServicesPlugin")
        Directory.CreateDirectory(_plugin)
        Directory.CreateDirectory(_download)
        ' Installed version: an assembly of a known version under the host DLL's name.
        File.Copy(Path.Combine(BuildDir, "ICSharpCode.SharpZipLib.dll"), Path.Combine(_plugin, "EEWebServicesPluginHost.dll"))
        File.WriteAllText(Path.Combine(_plugin, "plugin.txt"), "installed")
        ' Only the files 026's VersionManager unpacks beside the package: the updater and SharpZipLib.
        For Each name In {"Eltelix.WebServices.PluginUpdater.EE.exe", "ICSharpCode.SharpZipLib.dll"}
            File.Copy(Path.Combine(BuildDir, name), Path.Combine(_download, name))
        Next
        Run(Path.Combine(BuildDir, "regasm.exe"), "--install", Nothing).WaitForExit()
    End Sub

    Private Function Run(exe As String, arguments As String, output As Text.StringBuilder) As Process
        Dim start As New ProcessStartInfo("mono", """" & exe & """ " & arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        start.EnvironmentVariables("MONO_IOMAP") = "all"
        start.EnvironmentVariables("MONO_REGISTRY_PATH") = _registry
        Dim p As New Process With {.StartInfo = start}
        AddHandler p.OutputDataReceived, Sub(s, e) If output IsNot Nothing AndAlso e.Data IsNot Nothing Then SyncLock output : output.AppendLine(e.Data) : End SyncLock
        AddHandler p.ErrorDataReceived, Sub(s, e) If output IsNot Nothing AndAlso e.Data IsNot Nothing Then SyncLock output : output.AppendLine(e.Data) : End SyncLock
        p.Start()
        p.BeginOutputReadLine()
        p.BeginErrorReadLine()
        Return p
    End Function

    Private Function Updater(output As Text.StringBuilder) As Process
        Return Run(Path.Combine(_download, "Eltelix.WebServices.PluginUpdater.EE.exe"), "", output)
    End Function

    ''' <summary>Runs the updater on a failing update and gives the path of its error log.</summary>
    Private Function UpdaterErrorLog() As String
        Dim errorLog As String = Path.Combine(_download, "error.log")
        Using p = Updater(Nothing)
            ' On an error the window stays open for the user to read; the test closes it once the log is there.
            Dim waited = Stopwatch.StartNew()
            While Not File.Exists(errorLog) AndAlso waited.Elapsed.TotalSeconds < 120 AndAlso Not p.HasExited
                Threading.Thread.Sleep(200)
            End While
            Threading.Thread.Sleep(500)
            If Not p.HasExited Then p.Kill()
        End Using
        Return errorLog
    End Function

    <Fact>
    Public Sub AppliesTheDownloadedUpdateOverTheInstalledPlugin()
        Using zip = ZipFile.Open(Path.Combine(_download, "2.1.0.0.zip"), ZipArchiveMode.Create)
            zip.CreateEntryFromFile(Path.Combine(BuildDir, "regasm.exe"), "EEWebServicesPluginHost.dll")
            Using w As New StreamWriter(zip.CreateEntry("plugin.txt").Open()) : w.Write("2.1") : End Using
            Using w As New StreamWriter(zip.CreateEntry("help/readme.txt").Open()) : w.Write("new file") : End Using
        End Using
        Dim output As New Text.StringBuilder
        Using p = Updater(output)
            Assert.True(p.WaitForExit(120000), "the updater did not close: " & output.ToString())
        End Using

        Dim log = File.ReadAllText(Path.Combine(_plugin, "update.log"))
        Assert.Contains("Version to install: 2.1.0.0", log)
        Assert.Contains("Version currently installed: 1.4.2.13", log)
        Assert.Contains("Update successful.", log)
        ' The backup holds the folder as it was; the package's files are unpacked over it.
        Using backup = ZipFile.OpenRead(Path.Combine(_plugin, "Updates", "1.4.2.13", "1.4.2.13.zip"))
            Using r As New StreamReader(backup.Entries.Single(Function(e) e.Name = "plugin.txt").Open())
                Assert.Equal("installed", r.ReadToEnd())
            End Using
        End Using
        Assert.Equal("2.1", File.ReadAllText(Path.Combine(_plugin, "plugin.txt")))
        Assert.Equal("new file", File.ReadAllText(Path.Combine(_plugin, "help", "readme.txt")))
        ' The new host DLL was handed to regasm with the switches the updater gives it.
        Assert.Contains("Registered regasm, Version=0.0.0.0", output.ToString())
        Assert.Contains("EEWebServicesPluginHost.dll (/tlb /codebase)", output.ToString())
        Assert.False(File.Exists(Path.Combine(_download, "error.log")))
    End Sub

    <Fact>
    Public Sub BrokenPackageEndsInTheErrorLogAndLeavesThePluginAsItWas()
        File.WriteAllText(Path.Combine(_download, "3.0.0.0.zip"), "not a zip archive")
        Dim errorLog As String = UpdaterErrorLog()

        Dim text = File.ReadAllText(errorLog)
        Assert.Contains("Online Express update Error.", text)
        Assert.Contains("Attempting to upgrade from 1.4.2.13 to 3.0.0.0", text)
        Assert.Contains("Exception. Update failed.", File.ReadAllText(Path.Combine(_plugin, "update.log")))
        Assert.Equal("installed", File.ReadAllText(Path.Combine(_plugin, "plugin.txt")))
    End Sub

    <Fact>
    Public Sub AHostDllThatRegasmRefusesEndsInTheErrorLog()
        Using zip = ZipFile.Open(Path.Combine(_download, "2.2.0.0.zip"), ZipArchiveMode.Create)
            Using w As New StreamWriter(zip.CreateEntry("EEWebServicesPluginHost.dll").Open()) : w.Write("no assembly") : End Using
        End Using
        Dim errorLog As String = UpdaterErrorLog()

        Assert.Contains("Failed to register assemblies.", File.ReadAllText(errorLog))
        Assert.DoesNotContain("Update successful.", File.ReadAllText(Path.Combine(_plugin, "update.log")))
    End Sub

    <Fact>
    Public Sub WaitsUntilTheShellItAskedToCloseHasEndedThenStartsOneShell()
        ' The host: the EE example shell's build output (the plug-in as built) on database 1 of the SQL Server
        ' stand-in, started through its native launcher FE7Shell, the process the updater asks to close.
        Dim sql As New SqlServerStandIn.Server(Path.Combine(_root, "sql"), 0)
        SqlServerStandIn.Program.Main({"--registry", "1", "EE", "127.0.0.1," & sql.Start(), "EE", "ee"})
        sql.Create("EE")
        Dim here As New DirectoryInfo(BuildDir.TrimEnd("/"c)) ' tests/<this>/bin/<cfg>/<tfm>
        Dim root = here.Parent.Parent.Parent.Parent.Parent.FullName
        Dim shellBuild = Path.Combine(root, "stubs", "EEShell", "bin", here.Parent.Name, here.Name)
        Dim host = Path.GetDirectoryName(Path.GetDirectoryName(_plugin))
        Dim exe = Path.Combine(host, "FE7Shell.exe")
        Try
            Assert.True(New Eltelix.PIA.FE7.AFNSuperData.CSuperData().Init("EE", "sa", "standin", Nothing))
            Assert.True(EEShell.HostedApp.CreateTryData(1))
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\NET Framework Setup\NDP\v4\Full", "Install", 1)
            For Each f In Directory.GetFiles(shellBuild, "*", SearchOption.AllDirectories).Where(Function(n) Not n.Contains("Updates"))
                Directory.CreateDirectory(Path.GetDirectoryName(host & f.Substring(shellBuild.Length)))
                File.Copy(f, host & f.Substring(shellBuild.Length), True)
            Next
            Using cc = Process.Start(New ProcessStartInfo("cc", String.Format("-o ""{0}"" ""{1}""", Path.Combine(host, "FE7Shell"), Path.Combine(root, "stubs", "EEShell", "FE7Shell.c"))) With {.UseShellExecute = False})
                cc.WaitForExit()
            End Using
            ' The plug-in's own function trace, in the plug-in folder that the update backs up first.
            Dim trace = Path.Combine(_plugin, "trace.log")
            Dim config = Path.Combine(host, "FE7Shell.exe.config")
            File.WriteAllText(config, File.ReadAllText(config).Replace("""WSDisableUpdateCheck"" value=""""", """WSDisableUpdateCheck"" value=""true""").Replace("<startup>",
                "<system.diagnostics><switches><add name=""FunctionTraceSwitch"" value=""4"" /></switches><trace autoflush=""true""><listeners>" &
                "<add name=""file"" type=""System.Diagnostics.TextWriterTraceListener"" initializeData=""" & trace & """ /></listeners></trace></system.diagnostics><startup>"))
            Dim start As New ProcessStartInfo(Path.Combine(host, "FE7Shell")) With {.UseShellExecute = False}
            start.EnvironmentVariables("MONO_IOMAP") = "all"
            start.EnvironmentVariables("MONO_REGISTRY_PATH") = _registry
            Dim launcher = Process.Start(start)
            Dim waited = Stopwatch.StartNew()
            While Not (File.Exists(trace) AndAlso File.ReadAllText(trace).Contains("PluginHost.OnLoad:Exit")) AndAlso waited.Elapsed.TotalSeconds < 60
                Threading.Thread.Sleep(200)
            End While
            Dim first = Shells(exe).Single()
            Using zip = ZipFile.Open(Path.Combine(_download, "2.1.0.0.zip"), ZipArchiveMode.Create)
                Using w As New StreamWriter(zip.CreateEntry("plugin.txt").Open()) : w.Write("2.1") : End Using
            End Using
            Using p = Updater(Nothing)
                Assert.True(p.WaitForExit(120000), "the updater did not close")
            End Using

            ' The shell had closed as its user closes it, unloading the plug-in, before the install began.
            Assert.True(launcher.HasExited)
            Using backup = ZipFile.OpenRead(Directory.GetFiles(Path.Combine(_plugin, "Updates"), "*.zip", SearchOption.AllDirectories).Single())
                Using r As New StreamReader(backup.Entries.Single(Function(e) e.Name = "trace.log").Open())
                    Assert.Contains("PluginHost.OnClosedown:Exit", r.ReadToEnd())
                End Using
            End Using
            Assert.Equal("2.1", File.ReadAllText(Path.Combine(_plugin, "plugin.txt")))
            ' Afterwards one shell runs: the one the updater started again.
            waited.Restart()
            While Shells(exe).All(Function(pid) pid = first) AndAlso waited.Elapsed.TotalSeconds < 30
                Threading.Thread.Sleep(200)
            End While
            Assert.NotEqual(first, Shells(exe).Single())
        Finally
            ' The shells left end, their launchers with them (the next test's updater would wait for one).
            For Each pid In Shells(exe)
                Dim launcher = "/proc/" & File.ReadAllText("/proc/" & pid & "/stat").Split(" "c)(3)
                Process.GetProcessById(pid).Kill()
                Dim gone = Stopwatch.StartNew()
                While Directory.Exists(launcher) AndAlso gone.Elapsed.TotalSeconds < 10
                    Threading.Thread.Sleep(100)
                End While
            Next
            sql.Stop()
        End Try
    End Sub

    ''' <summary>The shells (mono FE7Shell.exe, each under its launcher) running this exe, by process id.</summary>
    Private Shared Function Shells(exe As String) As List(Of Integer)
        Dim found As New List(Of Integer)
        For Each d In Directory.GetDirectories("/proc")
            Dim pid As Integer
            Try
                If Integer.TryParse(Path.GetFileName(d), pid) AndAlso File.ReadAllText(Path.Combine(d, "cmdline")).Contains(exe) Then found.Add(pid)
            Catch ex As IOException
            End Try
        Next
        Return found
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            Directory.Delete(_root, True)
        Catch ex As IOException
        End Try
    End Sub
End Class
