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

        Dim text = File.ReadAllText(errorLog)
        Assert.Contains("Online Express update Error.", text)
        Assert.Contains("Attempting to upgrade from 1.4.2.13 to 3.0.0.0", text)
        Assert.Contains("Exception. Update failed.", File.ReadAllText(Path.Combine(_plugin, "update.log")))
        Assert.Equal("installed", File.ReadAllText(Path.Combine(_plugin, "plugin.txt")))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            Directory.Delete(_root, True)
        Catch ex As IOException
        End Try
    End Sub
End Class
