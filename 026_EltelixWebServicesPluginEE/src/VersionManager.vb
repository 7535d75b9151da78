Option Explicit On
Option Strict On

Imports System.IO
Imports System.Net
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports ICSharpCode.SharpZipLib
Imports Eltelix.WebServices.Plugin.EE.AutoUpdate

Public Class VersionManager
    Private _pluginMain As PluginMain
    Private _latestVersion As Version
    Private _downloadCallbacks As Interfaces.IDownloadCallbacks

    Private _updateInfo As VersionInformation

    'Standard bootstrap files that will always be updated (EXCEPT the updater!)
    '- Note: Because the modules are being delivered with the bootstrap, they
    'should not be loaded at the very start (during initialization) or they will
    'always be changing and causing the installer to run every time.
    Private Const BOOTSTRAP_FILE_INSTALLER As String = "Eltelix.WebServices.PluginUpdater.EE.exe"
    Private Const BOOTSTRAP_FILE_ZIPDLL As String = "ICSharpCode.SharpZipLib.dll"
    Private Const BOOTSTRAP_FILE_WHATSNEW As String = "html/whatsnew.html"

    Private _downloadDir As String
    Private _downloadVersion As String
    Private _bytesReceived As Long
    Private _bytesTotalToReceive As Long
    Private _percentageReceived As Double


    Public Sub New(ByVal pluginMain As PluginMain)
        _pluginMain = pluginMain
    End Sub

    ''' <summary>
    ''' Lazy load -- only fetch version info when needed, only once.
    ''' </summary>
    Friend ReadOnly Property UpdateInfo() As VersionInformation
        Get
            If _updateInfo Is Nothing Then
                Try
                    _updateInfo = Common.PluginUpdateService.GetLatestVersion(PluginName.EducationEdge)
                    Exit Try
                Catch ex As Exception
                    Throw New ApplicationException("Error accessing the plugin update service:" & vbCrLf & ex.Message)
                End Try
            End If
            'Return the result to the caller
            Return _updateInfo
        End Get
    End Property


    ''' <summary>
    ''' Returns the path to the Html \whatsnew.html file for a version.
    ''' </summary>
    Default Public ReadOnly Property WhatsNewHtmlPath(ByVal ver As String) As String
        Get
            Dim dir As String = GetDownloadDirectoryName(ver)
            Return System.IO.Path.Combine(dir, "html\whatsnew.html")
        End Get
    End Property

    Public ReadOnly Property CurrentInstalledVersion() As Version
        Get
            Return System.Reflection.Assembly.GetExecutingAssembly().GetName().Version
        End Get
    End Property

    Public ReadOnly Property NewestAvailableVersion() As Version
        Get
            If _latestVersion IsNot Nothing Then
                Return _latestVersion
            Else
                Return CurrentInstalledVersion
            End If
        End Get
    End Property


    Friend Sub SkipUpdate()
        _pluginMain.LoadDashboardPage(True)
    End Sub

    Friend Function CheckIfNewerVersionExists() As Boolean

        If Common.BBHosting Then
            Return False
        End If

        If CheckForNewerVersions() = False Then
            Return False
        End If

        If UpdateInfo Is Nothing Then
            Return False
        End If
        Me._latestVersion = New Version(UpdateInfo.Version)


        If AlwaysFlagNewerVersionAvailable() Then
            Return True
        End If
        If CurrentInstalledVersion.CompareTo(Me._latestVersion) >= 0 Then
            'No update is needed.
            Return False
        End If

        Return True

    End Function



    ''' <summary>
    ''' 12-27-2010 - We should always download when "SilentMode" is enabled because
    ''' that happens at the dashboard and we want to make sure we have the latest update
    ''' download available.
    ''' </summary>
    ''' <param name="retry">When true, the download will be forced regardless of whether or not its been downloaded earlier</param>
    Friend Function DownloadNewerVersionSilent(ByVal Version As String, ByVal Callbacks As Interfaces.IDownloadCallbacks, Optional ByVal retry As Boolean = False) As Boolean
        _downloadCallbacks = Callbacks

        If (DoesDownloadExist(Version) = False) OrElse retry OrElse AlwaysDownload() Then
            DoDownload(Version)
        Else
            'Trying to download an update that is already ready OR silent mode doesn't
            'do automatic downloading --> simulate a completed download.
            _downloadCallbacks.DownloadComplete()
        End If

        Return True
    End Function

    Private Function CheckForNewerVersions() As Boolean
        Return True
    End Function

    'Utility for testing
    Private Function AlwaysFlagNewerVersionAvailable() As Boolean
        Return Common.CheckConfigKey("AlwaysFlagNewerVersionAvailable")
    End Function

    'Utility for testing
    Private Function AlwaysDownload() As Boolean
        Return Common.CheckConfigKey("AlwaysDownload")
    End Function

    Public Function DoesDownloadExist(ByVal ver As String) As Boolean
        Dim ret As Boolean = False
        Dim fileName As String
        fileName = GetDownloadFileName(ver)
        ret = File.Exists(fileName)

        If ret Then
            'Verify that bootstrap and installer files are downloaded too
            ret = File.Exists(GetBootstrapFileName(ver, BOOTSTRAP_FILE_INSTALLER))
        End If

        If ret Then
            ret = File.Exists(GetBootstrapFileName(ver, BOOTSTRAP_FILE_ZIPDLL))
        End If

        Return ret
    End Function

    Private Sub CleanupDownloadFiles(ByVal ver As String)
        Dim assmDir As String = GetDownloadDirectoryName(ver)
        'Try to delete the files that were downloaded
        Try
            If File.Exists(GetBootstrapFileName(ver, BOOTSTRAP_FILE_INSTALLER)) Then
                File.Delete(GetBootstrapFileName(ver, BOOTSTRAP_FILE_INSTALLER))
            End If
            If File.Exists(GetBootstrapFileName(ver, BOOTSTRAP_FILE_ZIPDLL)) Then
                File.Delete(GetBootstrapFileName(ver, BOOTSTRAP_FILE_ZIPDLL))
            End If
            If File.Exists(GetBootstrapFileName(ver, BOOTSTRAP_FILE_WHATSNEW)) Then
                File.Delete(GetBootstrapFileName(ver, BOOTSTRAP_FILE_WHATSNEW))
            End If

        Catch ex As Exception
            'SILENTLY ignore deletion errors
        End Try

        'Cleanup the assembly directory (the entire folder!)
        Try
            Directory.Delete(assmDir, True)
        Catch ex As Exception
            'SILENTLY ignore deletion errors
        End Try
    End Sub


    Private Function GetBootstrapFileName(ByVal ver As String, ByVal FileName As String) As String
        Dim assmDir As String = GetDownloadDirectoryName(ver)

        Return Path.Combine(assmDir, FileName)
    End Function

    Private Sub DoDownload(ByVal Ver As String)
        _downloadCallbacks.DownloadBegin()

        _downloadVersion = Ver
        _downloadDir = GetDownloadDirectoryName(_downloadVersion, True)
        Dim newZipFile As String = GetDownloadFileName(Ver)

        If File.Exists(newZipFile) Then
            File.Delete(newZipFile)
        End If

        Dim wc As New WebClient()
        AddHandler wc.DownloadProgressChanged, AddressOf ProgressChanged
        AddHandler wc.DownloadFileCompleted, AddressOf DownloadCompleted
        wc.DownloadFileAsync(New Uri(Me.UpdateInfo.Url), newZipFile)

        _downloadCallbacks.DownloadBegin()
    End Sub

    ''' <summary>
    ''' Returns the download directory better suited to writing to...
    ''' </summary>
    Public Function GetDownloadDirectoryName(ByVal ver As String, Optional ByVal CreateIfNotFound As Boolean = False, _
                                             Optional ByVal UnderAppLocation As Boolean = False) As String
        Dim ret As String
        If UnderAppLocation Then

            Dim assmDir = Path.GetDirectoryName(Assembly.GetExecutingAssembly.Location)
            ret = Path.Combine(assmDir, String.Format("updates\{0}", ver))
        Else
            ret = Path.GetTempPath()
            ret = Path.Combine(ret, String.Format("EEWebServicesPlugin\updates\{0}", ver))
        End If

        If CreateIfNotFound Then
            If Not Directory.Exists(ret) Then
                'Create the directory if it is not there
                Directory.CreateDirectory(ret)
            End If
        End If

        Return ret
    End Function


    Public ReadOnly Property UpdaterErrorMessage() As String
        Get
            Dim ret As String = Nothing
            If IsUpdateFailure() Then
                Dim errMsgFile As String = GetUpdateErrorFileName(Me._latestVersion.ToString)
                ret = File.ReadAllText(errMsgFile)
            End If

            Return ret
        End Get
    End Property

    Private Function GetUpdateErrorFileName(ByVal ver As String) As String
        Dim assmDir As String = GetDownloadDirectoryName(ver)

        Return Path.Combine(assmDir, "error.log")
    End Function

    Private Function GetDownloadFileName(ByVal Ver As String) As String
        Return Path.Combine(GetDownloadDirectoryName(Ver), String.Format("{0}.zip", Ver))
    End Function

    Private Sub ProgressChanged(ByVal sender As Object, ByVal e As System.Net.DownloadProgressChangedEventArgs)
        _bytesReceived = e.BytesReceived
        _bytesTotalToReceive = e.TotalBytesToReceive
        Dim rec As Double = Double.Parse(e.BytesReceived.ToString)
        If e.TotalBytesToReceive > 0 Then
            Dim tot As Double = Double.Parse(e.TotalBytesToReceive.ToString)
            _percentageReceived = (rec / tot) * 100
        End If

        _downloadCallbacks.ProgressUpdate(e.BytesReceived, e.TotalBytesToReceive, _percentageReceived)
    End Sub

    Private Sub DownloadCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
        If e.Error IsNot Nothing Then
            Dim errMsg As String = e.Error.Message
            If e.Error.InnerException IsNot Nothing Then
                errMsg = errMsg & ". " & e.Error.InnerException.Message
            End If

            If TypeOf (e.Error) Is System.Net.WebException Then
                Dim ex As System.Net.WebException = DirectCast(e.Error, System.Net.WebException)
                If ex.Response IsNot Nothing Then
                    Dim s As String = ""

                    Using reader As StreamReader = New StreamReader(ex.Response.GetResponseStream())
                        s = reader.ReadToEnd()
                    End Using

                    errMsg = String.Format("{0}. {1}", errMsg, s)
                End If
            End If

            _downloadCallbacks.DownloadError(errMsg)

        ElseIf IsZipValid() Then
            'Unzip the SharpZip dll and the installer exe to be used for the install step
            If UnzipInstallerFiles() Then
                _downloadCallbacks.DownloadComplete()
            Else
                _downloadCallbacks.DownloadError("An error occurred while extracting the update installer files.")
            End If
        Else
            _downloadCallbacks.DownloadError("An unspecified error occurred while downloading the update.")
            'Try to cleanup any files that may be laying around
            CleanupDownloadFiles(_downloadVersion)
        End If
    End Sub

    'Checks if an update error occured in the updater prompting an error message (error.log) file from the updater
    'to be written.
    Public Function IsUpdateFailure() As Boolean
        Dim errMessageFile As String = GetUpdateErrorFileName(Me._latestVersion.ToString)
        Return File.Exists(errMessageFile)
    End Function

    Private Function IsZipValid() As Boolean
        Dim isValid As Boolean = True
        Dim zs As Zip.ZipFile = Nothing
        Try
            zs = New Zip.ZipFile(GetDownloadFileName(_downloadVersion))
        Catch ex As Exception
            isValid = False
        Finally
            If zs IsNot Nothing Then zs.Close()
        End Try

        Return isValid
    End Function

    ''' <summary>
    ''' Unzips WISE bootstrap files put in the zip by the build scripts.
    ''' </summary>
    Private Function UnzipInstallerFiles() As Boolean
        Dim ret As Boolean = False
        Dim rootFolder As String = _downloadDir
        Dim zs As Zip.ZipFile = Nothing

        Try
            Dim zipEntry As Zip.ZipEntry
            Dim fileHelper As New FileHelper(Nothing)

            zs = New Zip.ZipFile(GetDownloadFileName(_downloadVersion))

            '1. Installer
            zipEntry = zs.GetEntry(BOOTSTRAP_FILE_INSTALLER)
            If zipEntry IsNot Nothing Then
                fileHelper.UnzipFile(rootFolder, zipEntry, zs)
            End If

            '2. ZipDll
            zipEntry = zs.GetEntry(BOOTSTRAP_FILE_ZIPDLL)
            If zipEntry IsNot Nothing Then
                fileHelper.UnzipFile(rootFolder, zipEntry, zs)
            End If

            '3. Whats New Htm
            zipEntry = zs.GetEntry(BOOTSTRAP_FILE_WHATSNEW)
            If zipEntry IsNot Nothing Then
                fileHelper.UnzipFile(rootFolder, zipEntry, zs)
            End If

            ret = True
        Catch ex As Exception
            MsgBox(ex.Message)
            ret = False
        Finally
            If zs IsNot Nothing Then
                zs.Close()
            End If
        End Try

        Return ret
    End Function

    Friend Sub DoInstall(ByVal Ver As String)
        System.Diagnostics.Process.Start(GetBootstrapFileName(Ver, BOOTSTRAP_FILE_INSTALLER))
    End Sub
End Class
