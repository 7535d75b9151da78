' Builds an ordered list of setup steps for a Windows service, its files, its config and its
' stored settings, chosen by the requested action. The constructor reads the action from the
' options and queues step methods through the inherited Add, sometimes with a second routine
' paired to the step for rolling it back. Each step reports progress through OnStatusChange. The
' steps share the options object, whose install location the update and uninstall paths reset to
' the current service location. They also share the previous version string, which must be set
' before any backup step because it names the versioned backup folder. Service files are written
' from resources embedded in the running assembly.
Namespace Setup
Public Class SetupSteps
    Inherits Eltelix.WebServices.Plugin.EE.Setup.Wizard.RollbackSteps

#Region " Fields "

    ''' <summary>
    ''' Holds the options given to the constructor; the constructor may set InstallLocation on it
    ''' and GetKey sets its Key.
    ''' </summary>
    Private _options As Options
    ''' <summary>
    ''' File version of the installed service executable, read only in the update and uninstall
    ''' paths; install and activate leave it Nothing, and none of their steps reads it.
    ''' </summary>
    Private _previousVersion As String
#End Region
        
#Region " Interface "
    ''' <summary>
    ''' Queues steps in run order for the chosen action; an action matched by no case queues nothing
    ''' and leaves FinishText unset.
    ''' </summary>
    Public Sub New(ByRef options As Options)
        _options = options

        Select Case _options.Action
            Case Options.ActionType.Install
                ' Stops any running copy first so its files can be overwritten; the stop step
                ' swallows every error, so a service that does not exist yet does not fail the
                ' install.
                Add(New Routine(AddressOf StopServiceSilent))
                'Programming note: creating the folder must occur before trying to access the security object otherwise an error occurs.
                Add(New Routine(AddressOf CreateFolder), New Routine(AddressOf DeleteFolder))
                ' Fills the folder created by the prior step; the paired DeleteFiles removes only
                ' the listed files and the config.
                Add(New Routine(AddressOf CopyFilesLocally), New Routine(AddressOf DeleteFiles))
                ' Registers the service against the executable that the previous step copied into
                ' the install location.
                Add(New Routine(AddressOf RegisterService), New Routine(AddressOf UnregisterService))
                ' Runs after the copy because it loads the config extracted there; it reads from
                ' Common.ServiceLocation rather than the options' install location, so the two
                ' must name the same folder.
                Add(New Routine(AddressOf UpdateServiceConfigFile)) 'Creates service extension guid
                Add(New Routine(AddressOf StartServiceSilent))
                ' Stores the extension produced by UpdateServiceConfigFile, so it must stay after
                ' that step.
                Add(New Routine(AddressOf SaveServiceInformationToDatabase))
                FinishText = My.Resources.Content.Install_InstallComplete

            Case Options.ActionType.Update
                ' Update and uninstall act on the folder the service already lives in, whatever
                ' location the options held.
                _options.InstallLocation = Common.ServiceLocation
                PreviousVersion = FileVersionInfo.GetVersionInfo(Common.ServiceFullPath).FileVersion.ToString() 'get previous version

                Add(New Routine(AddressOf StopServiceSilent), New Routine(AddressOf StartServiceSilent)) 'stop any and all outstanding services to avoid conflicts
                ' Removes the whole Backups folder with every version in it, not only the folder
                ' for this version.
                Add(New Routine(AddressOf DeleteBackupFolder)) 'Clear the Backup folder to avoid old backups
                ' Copies only the root-level files of the install folder; failures are swallowed,
                ' so the update goes on even without a backup.
                Add(New Routine(AddressOf CopyBackupFiles)) 'Backup Web service files in case we need to roll back
                ' The update path skips extracting the config file, so the existing service config
                ' and its extension survive the copy.
                Add(New Routine(AddressOf CopyFilesLocally), New Routine(AddressOf RollBackToPreviousVersion)) 'Update the web service files with "newer" versions (if roll back is needed restore from backup)
                Add(New Routine(AddressOf StartServiceSilent)) 'Turn the web service back on. (The version may have changed) [May roll back if any errors occur]
                FinishText = My.Resources.Content.Install_InstallComplete

            Case Options.ActionType.Activate
                ' Checked at construction time, and checked the same way again below, so the stop
                ' and start steps are queued or skipped together.
                If Common.ServiceIsInstalledLocally Then
                    'Only stop the service if it is actually installed. Otherwise use the copy last downloaded if any.
                    Add(New Routine(AddressOf StopServiceSilent), New Routine(AddressOf StartServiceSilent)) 'opportunity to activate multiple services
                End If
                ' GetKey throws when no usable key comes back, stopping activation before the
                ' config and start steps.
                Add(New Routine(AddressOf GetKey))
                ' EnableServiceInConfigFile only reports status; it changes no file.
                Add(New Routine(AddressOf EnableServiceInConfigFile))
                If Common.ServiceIsInstalledLocally Then
                    'Only start the service if the service is actually installed.
                    Add(New Routine(AddressOf StartServiceSilent))
                End If
                FinishText = "" 'only hide when last is sucessfull

            Case Options.ActionType.Uninstall
                _options.InstallLocation = Common.ServiceLocation
                PreviousVersion = FileVersionInfo.GetVersionInfo(Common.ServiceFullPath).FileVersion.ToString()  'get previous version

                ' Deactivation is queued first, while the stored settings still hold each app's
                ' key.
                If _options.UninstallAndDeactivate Then Add(New Routine(AddressOf DeactivateDatabase))
                ' Uninstall steps are queued without paired second routines.
                Add(New Routine(AddressOf StopServiceSilent))
                Add(New Routine(AddressOf UnregisterService))
                ' Clears the server name and extension from the stored settings once the service
                ' is unregistered.
                Add(New Routine(AddressOf RemoveServiceInformationFromDatabase))
                Add(New Routine(AddressOf DeleteBackupFolder))
                Add(New Routine(AddressOf DeleteFiles))
                ' DeleteFolder removes the install folder only when it is empty, which is why it
                ' follows the file and backup deletions.
                Add(New Routine(AddressOf DeleteFolder))
                FinishText = My.Resources.Content.Install_UninstallComplete

        End Select
    End Sub
#End Region
        
#Region " Steps "
        
#Region " Service "
    ''' <summary>
    ''' Starts the service if it is not already Running and waits up to 12 seconds. Every exception
    ''' raised inside the Try, including a missing service or a WaitForStatus timeout, is caught and
    ''' dropped, so this step never fails the sequence.
    ''' </summary>
    Private Sub StartServiceSilent()
        OnStatusChange(My.Resources.Content.Install_StartService)

        Dim bWasRunning As Boolean
        Dim bServiceExists As Boolean = False
        bWasRunning = False

        Try 'try to start the service unless its already running
            Using sc As New ServiceProcess.ServiceController(My.Resources.Content.WindowsServiceName)
                If sc.Status <> ServiceProcess.ServiceControllerStatus.Running Then
                    sc.Start()
                    Dim Timeout As New TimeSpan(0, 0, 12)
                    sc.WaitForStatus(ServiceProcess.ServiceControllerStatus.Running, Timeout)
                    ' After the wait, a service still in StartPending counts as started.
                    If (sc.Status <> ServiceProcess.ServiceControllerStatus.Running) AndAlso (sc.Status <> ServiceProcess.ServiceControllerStatus.StartPending) Then
                        Throw New Exception(My.Resources.Errors.InsufficientWindowsRights)
                    End If
                Else
                    bWasRunning = True
                End If
            End Using
        Catch ex As Exception
            'Nothing.
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of StartServiceSilent: stops the service unless it is already Stopped and waits up to
    ''' 12 seconds, with every exception raised inside the Try caught and dropped.
    ''' </summary>
    Private Sub StopServiceSilent()
        OnStatusChange(My.Resources.Content.Install_StopService)

        Dim bWasStopped As Boolean
        Dim bServiceExists As Boolean = False
        bWasStopped = False

        Try 'try to stop the service unless its already stopped
            Using sc As New ServiceProcess.ServiceController(My.Resources.Content.WindowsServiceName)
                If sc.Status <> ServiceProcess.ServiceControllerStatus.Stopped Then
                    sc.Stop()
                    Dim Timeout As New TimeSpan(0, 0, 12)
                    sc.WaitForStatus(ServiceProcess.ServiceControllerStatus.Stopped, Timeout)
                    If (sc.Status <> ServiceProcess.ServiceControllerStatus.Stopped) AndAlso (sc.Status <> ServiceProcess.ServiceControllerStatus.StopPending) Then
                        Throw New Exception(My.Resources.Errors.InsufficientWindowsRights)
                    End If
                Else
                    bWasStopped = True
                End If
            End Using
        Catch ex As Exception
            'Nothing.
        End Try
    End Sub

#End Region

#Region " Files "

    ''' <summary>
    ''' CreateDirectory also creates missing parent folders; a failure here is ignored, so a missing
    ''' folder only shows up when the copy step fails.
    ''' </summary>
    Private Sub CreateFolder()
        If Not IO.Directory.Exists(_options.InstallLocation) Then
            Try
                IO.Directory.CreateDirectory(_options.InstallLocation)
            Catch
                'nothing - maybe someone else made it already.
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Deletes the install folder only if it holds no files or subfolders, so anything that
    ''' DeleteFiles did not remove keeps the folder in place.
    ''' </summary>
    Private Sub DeleteFolder()
        If IO.Directory.Exists(_options.InstallLocation) Then
            Try
                If IO.Directory.GetFileSystemEntries(_options.InstallLocation).Length = 0 Then
                    IO.Directory.Delete(_options.InstallLocation)
                End If
            Catch
                'nothing - maybe we're lacking permissions.
            End Try
        End If
    End Sub

    Private Sub DeleteBackupFolder()
        ' Passing False drops the version part, so the target is the Backups folder itself,
        ' deleted recursively.
        If IO.Directory.Exists(PreviousLocation(False)) Then
            Try
                IO.Directory.Delete(PreviousLocation(False), True)
            Catch
                'nothing - maybe we're lacking permissions.
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Parameterless overload so it fits the Routine delegate; starts the retry count at zero.
    ''' </summary>
    Private Sub CopyFilesLocally()
        CopyFilesLocally(0)
    End Sub

    ''' <summary>
    ''' Returns a new list on each call. Each name must match an embedded resource under the
    ''' PluginMain namespace, since both copying and deleting walk this list.
    ''' </summary>
    Private ReadOnly Property InstallFiles As List(Of String)
        Get
            Dim _files() As String = {"Eltelix.WebServices.WinService.exe",
                                      "Eltelix.WebServices.EE.Adapter.dll",
                                      "Eltelix.WebServices.Common.dll",
                                      "Eltelix.WebServices.EE.DTO.dll",
                                      "Eltelix.WebServices.EE.DTO.xml",
                                      "Eltelix.WebServices.EE.ServiceLibrary.dll",
                                      "Eltelix.WebServices.EE.ServiceLibrary.xml",
                                      "Newtonsoft.Json.dll",
                                      "System.Net.Http.Formatting.dll",
                                      "System.Web.Http.dll",
                                      "System.Web.Http.SelfHost.dll",
                                      "System.Web.Http.Tracing.dll",
                                      "Eltelix.WebServices.EE.SPWrap.dll",
                                      "Eltelix.WebServices.CommonComponents.dll",
                                      "Eltelix.WebServices.ServiceComponents.dll",
                                      "Eltelix.WebServices.ServiceComponents.xml",
                                      "Eltelix.WebServices.HelpPage.dll",
                                      "Castle.Core.dll",
                                      "Castle.Windsor.dll",
                                      "Antlr4.Runtime.dll",
                                      "Eltelix.Mobile.Common.dll",
                                      "Eltelix.PIA.FE7.dll",
                                      "Eltelix.ServiceStatus.Contracts.dll",
                                      "Eltelix.ServiceStatus.dll"}
            Return New List(Of String)(_files)
        End Get
    End Property

    ''' <summary>
    ''' Any failure waits 3 seconds and starts over from the first file with a higher count. Counts
    ''' 0 through 6 give seven attempts in all, with six waits (18 seconds), before the seventh
    ''' failure is rethrown.
    ''' </summary>
    Private Sub CopyFilesLocally(ByVal tries As Integer)
        OnStatusChange(My.Resources.Content.Install_CopyingFiles)
        Try
            For Each _file As String In InstallFiles
                ExtractBinaryResource(_file, True, _options.InstallLocation)
            Next

            ' CopyFilesLocally runs only for install and update, so only install writes a fresh
            ' config; update keeps the existing one with its extension.
            If _options.Action <> Options.ActionType.Update Then
                ExtractTextResource("Eltelix.WebServices.WinService.exe.config", True, _options.InstallLocation)
            End If

            'The dll has been renamed, removing the older version
            IO.File.Delete(IO.Path.Combine(_options.InstallLocation, "Antlr4.Runtime.v4.5.dll"))
        Catch
            If tries > 5 Then
                Throw
            End If
            Threading.Thread.Sleep(3000)
            CopyFilesLocally(tries + 1)
        End Try
    End Sub

    ''' <summary>
    ''' Creates Backups\&lt;previous version&gt; under the install folder, then copies the current
    ''' root-level files into it; errors from both the creation and the copy are ignored.
    ''' </summary>
    Private Sub CopyBackupFiles()
        'Copy each of the current web service files to backup
        If Not IO.Directory.Exists(PreviousLocation()) Then
            Try
                IO.Directory.CreateDirectory(PreviousLocation())
            Catch
                'nothing - maybe someone else made it already.
            End Try
        End If

        OnStatusChange(My.Resources.Content.Install_CopyingBackupFiles)
        Try
            CopyDirectory(_options.InstallLocation, PreviousLocation())
        Catch
            'Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Copies the backed-up files over the install folder; files that the new version added and the
    ''' backup lacks stay in place. Common.WebServiceRolledBack is set even when the copy fails.
    ''' </summary>
    Private Sub RollBackToPreviousVersion()

        OnStatusChange(My.Resources.Errors.Install_RollingBack)
        Common.WebServiceRolledBack = True
        Try
            CopyDirectory(PreviousLocation(), _options.InstallLocation)
        Catch
            'Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Copies only files directly in sourcePath, not subfolders, so the Backups folder is never
    ''' copied into itself. The caller must ensure destPath exists, since File.Copy throws for a
    ''' missing destination folder.
    ''' </summary>
    Private Sub CopyDirectory(ByVal sourcePath As String, ByVal destPath As String)
        ''* Copy all root-level files.
        For Each strFile As String In IO.Directory.GetFiles(sourcePath)
            Dim DestFileName As String = IO.Path.Combine(destPath, IO.Path.GetFileName(strFile))

            If IO.File.Exists(DestFileName) Then
                ' Clears attributes such as read-only on an existing target, since File.Copy with
                ' overwrite fails on a read-only destination.
                IO.File.SetAttributes(DestFileName, 0)
            End If

            ' Overwrites a same-named file in destPath.
            IO.File.Copy(strFile, DestFileName, True)
        Next
    End Sub

    ''' <summary>
    ''' Stops at the first error and leaves the remaining files; File.Delete does not fail for a
    ''' file that is already absent.
    ''' </summary>
    Private Sub DeleteFiles()
        OnStatusChange(My.Resources.Content.Install_RemovingFiles)
        Try
            For Each _file As String In InstallFiles
                IO.File.Delete(IO.Path.Combine(_options.InstallLocation, _file))
            Next

            IO.File.Delete(IO.Path.Combine(_options.InstallLocation, "Eltelix.WebServices.WinService.exe.config"))
        Catch
            'nothing - maybe we lack permissions
        End Try
    End Sub

#End Region

#Region " Windows Service "

    ''' <summary>
    ''' Creates an auto-start service running in its own process, pointing at the executable in the
    ''' install location and depending on the HTTP service. The dependency argument is a
    ''' null-separated list, here holding the single entry HTTP.
    ''' </summary>
    Private Sub RegisterService()
        OnStatusChange(My.Resources.Content.Install_RegisterService)

        Dim hService As IntPtr
        Dim sPath As String = IO.Path.Combine(_options.InstallLocation, My.Resources.Content.ServiceExeName)
        Dim hSCM As IntPtr = OpenSCManager(Nothing, Nothing, Win32Api.SC_MANAGER_ALL_ACCESS)

        ' A zero handle means the service manager could not be opened with full access.
        If hSCM = Nothing Then
            Throw New Exception(My.Resources.Errors.InsufficientWindowsRights)
        Else
            hService = CreateService(hSCM,
                                    My.Resources.Content.WindowsServiceName,
                                    My.Resources.Content.WindowsServiceName,
                                    Win32Api.SERVICE_ALL_ACCESS,
                                    Win32Api.SERVICE_WIN32_OWN_PROCESS,
                                    Win32Api.SERVICE_AUTO_START,
                                    Win32Api.SERVICE_ERROR_NORMAL,
                                    sPath,
                                    vbNullString,
                                    Nothing,
                                    "HTTP" & vbNullChar,
                                    vbNullString,
                                    vbNullString)
            ' CreateService returns zero on any failure, including a service of that name already
            ' existing; the manager handle is closed before throwing.
            If hService = Nothing Then
                CloseServiceHandle(hSCM)
                Throw New Exception(My.Resources.Errors.InsufficientWindowsRights)
            Else
                Dim sdNewDesc As New Win32Api.SERVICE_DESCRIPTION
                ' Sets the service description text to empty.
                sdNewDesc.lpDescription = ""
                Win32Api.ChangeServiceConfig2(hService, Win32Api.InfoLevel.SERVICE_CONFIG_DESCRIPTION, sdNewDesc)

                CloseServiceHandle(hService)
                CloseServiceHandle(hSCM)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Deletes the registration through the service manager, closing every handle it opened on each
    ''' path.
    ''' </summary>
    Private Sub UnregisterService()
        OnStatusChange(My.Resources.Content.Install_UnregisterService)

        Dim deleted As Boolean
        Dim hService As IntPtr
        Dim hSCM As IntPtr = OpenSCManager(Nothing, Nothing, Win32Api.SC_MANAGER_ALL_ACCESS)

        If hSCM = Nothing Then
            Throw New Exception(My.Resources.Errors.InsufficientWindowsRights) 'Can't open service control
        Else
            hService = OpenService(hSCM, My.Resources.Content.WindowsServiceName, Win32Api.SERVICE_ALL_ACCESS)

            If hService = Nothing Then
                CloseServiceHandle(hSCM)
                Throw New Exception(My.Resources.Errors.InsufficientWindowsRights)
            Else
                ' For a service that is still running, Windows only marks it for deletion and
                ' removes it once it stops, which is why the uninstall path stops it first.
                deleted = DeleteService(hService)
                'deleted is a boolean and therefore does not support -1. 
                If deleted = Nothing Then
                    CloseServiceHandle(hService)
                    CloseServiceHandle(hSCM)
                    Throw New Exception(My.Resources.Errors.InsufficientWindowsRights)
                Else
                    CloseServiceHandle(hService)
                    CloseServiceHandle(hSCM)
                End If
            End If
        End If

    End Sub

#End Region

#Region " App Config "

    ''' <summary>
    ''' Rebuilds the appSettings section of the service config with a new GUID extension, plus an
    ''' Environment entry outside production. Common.Extension is set only after the save succeeds.
    ''' </summary>
    Private Sub UpdateServiceConfigFile()
        Dim pathEXE As String = Common.ServiceLocation

        Dim XmlDoc As Xml.XmlDocument = New Xml.XmlDocument()

        Dim pathEXEConfig As String = IO.Path.Combine(pathEXE, My.Resources.Content.ServiceExeName) & ".config" 'startup config file

        OnStatusChange(My.Resources.Content.Install_UpdateConfigFile)

        XmlDoc.Load(pathEXEConfig) ' load the config file
        Dim nav As Xml.XPath.XPathNavigator
        nav = XmlDoc.CreateNavigator
        Dim configNode As Xml.XPath.XPathNavigator = nav.SelectSingleNode("/configuration")

        Dim appsettings As Xml.XmlElement = XmlDoc.CreateElement("appSettings")
        Dim Val As Xml.XmlElement

        'Assign an extension to allow for multi-tenant hosting of the web service.
        Dim sExtension As String = Guid.NewGuid.ToString 'unique identifier
        Val = XmlDoc.CreateElement("add")
        Val.SetAttribute("key", "Extension")
        Val.SetAttribute("value", sExtension)
        appsettings.AppendChild(Val)

        ' Dev writes value Dev and Test writes value Test; any other non-production value leaves
        ' the entry out, because the element is appended only inside a case.
        If Common.EnvironmentConfig <> CommonComponents.Environment.Prod Then
            Val = XmlDoc.CreateElement("add")
            Val.SetAttribute("key", "Environment")
            Select Case Common.EnvironmentConfig
                Case CommonComponents.Environment.Dev
                    Val.SetAttribute("value", "Dev")
                    appsettings.AppendChild(Val)
                Case CommonComponents.Environment.Test
                    Val.SetAttribute("value", "Test")
                    appsettings.AppendChild(Val)
            End Select
        End If

        'insert the new name into the app config file
        If (configNode.MoveToFollowing("appSettings", String.Empty)) Then
            ' Replaces the whole existing appSettings element, so any other keys it held are
            ' dropped; without one, the new section becomes the first child of configuration.
            configNode.ReplaceSelf(appsettings.CreateNavigator)
        Else
            configNode.PrependChild(appsettings.CreateNavigator)
        End If

        XmlDoc.Save(pathEXEConfig) 'save the application config
        Common.Extension = sExtension
    End Sub

    Private Sub EnableServiceInConfigFile()
        OnStatusChange(My.Resources.Content.Install_UpdateConfigFile)
    End Sub
#End Region

#Region " Provisioning and Database "

    ''' <summary>
    ''' Requests a key from the provisioning service for the chosen application and stores it in the
    ''' options. The URL is sent only when Common.BBHosting is False; otherwise an empty string goes
    ''' in its place.
    ''' </summary>
    Private Sub GetKey()
        OnStatusChange(My.Resources.Content.Install_RegisteringEndpoint)

        Dim set_reply As Provisioning.SetDataSourceReply
        Dim url As String = String.Empty

        'Some applications use the URL field as a "User Website."
        'Do not override that setting this version to be treated as a URL.
        If Common.BBHosting = False Then
            url = Features.Feature.Get(_options.Application).Url 'only used for account center purposes?
        End If
        set_reply = Common.ProvisioningService.SetDataSource(
                   _options.SiteID,
                   True,
                   _options.EmailAddress,
                   Common.SerialNumber,
                   Common.OrganizationName,
                   url,
                   Common.DatabaseNumber,
                   True,
                   Common.MaxUsers,
                   True,
                   False,
                   True,
                   Common.CurrentUserADPath,
                   Features.Feature.Get(_options.Application).ProvisioningApplication,
                   True)

        ' A reply of Nothing leaves Key holding whatever it had before, so only a key that is
        ' still empty after this throws.
        If set_reply IsNot Nothing Then
            _options.Key = set_reply.Key
        End If

        If String.IsNullOrEmpty(_options.Key) Then
            Throw New Exception(My.Resources.Errors.UnableToActivate)
        End If

    End Sub

    ''' <summary>
    ''' Skips apps without a key. Each removal error is ignored, the key is cleared locally either
    ''' way, and the settings are saved once at the end.
    ''' </summary>
    Private Sub DeactivateDatabase()
        OnStatusChange(My.Resources.Content.Deactivating)

        For Each _app As CommonComponents.DTO.Settings.AppSettings In Common.Settings.Apps

            If String.IsNullOrEmpty(_app.Key) = False Then 'deactivate
                Try
                    Common.ProvisioningService.RemoveDataSource(_app.Key, Common.SerialNumber, Features.Feature.Get(_app.App).ProvisioningApplication, True, Common.ProvisioningSDLK)
                Catch ex As Exception
                    'some other app hosted elsewhere may have this key and not this windows service IP address
                End Try

                _app.Key = String.Empty 'we've "de-activated" this application (all of the legacy and UI activated generated keys per instance instance)
            End If
        Next

        WebServicesSettings.Save(Common.Settings, Common.SessionContext)
    End Sub

    ''' <summary>
    ''' Blanks the server name and extension, then saves the settings.
    ''' </summary>
    Private Sub RemoveServiceInformationFromDatabase()
        Common.Settings.ServerName = String.Empty
        Common.Settings.Extension = String.Empty
        WebServicesSettings.Save(Common.Settings, Common.SessionContext)
    End Sub

    ''' <summary>
    ''' Records the local machine name and the extension that UpdateServiceConfigFile created
    ''' earlier in the install.
    ''' </summary>
    Private Sub SaveServiceInformationToDatabase()
        Common.Settings.ServerName = My.Computer.Name
        Common.Settings.Extension = Common.Extension
        WebServicesSettings.Save(Common.Settings, Common.SessionContext)
    End Sub

#End Region

#End Region

#Region " Support Methods "

    ''' <summary>
    ''' Writes the resource named by the PluginMain namespace, a dot and the file name. An empty or
    ''' Nothing targetPath falls back to the application base folder, since Len returns 0 for both.
    ''' With force False an existing file is kept.
    ''' </summary>
    Private Sub ExtractBinaryResource(ByVal resource As String, ByVal force As Boolean, ByVal targetPath As String)
        If Len(targetPath) = 0 Then
            targetPath = AppDomain.CurrentDomain.BaseDirectory
        End If

        Dim filename As String = IO.Path.Combine(targetPath, resource)

        If force = True OrElse System.IO.File.Exists(filename) = False Then
            Dim nsp As String = GetType(PluginMain).Namespace
            Dim str As String = nsp & "." & resource

            ' If no resource has that name the stream is Nothing and the BinaryReader constructor
            ' throws, which CopyFilesLocally treats as a failure to retry.
            Using s As System.IO.Stream = System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(str)
                Dim br As New System.IO.BinaryReader(s)
                ' FileMode.Create truncates an existing file, so a shorter resource leaves no old
                ' bytes behind.
                Using fs As New System.IO.FileStream(filename, System.IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.Write)
                    Dim bw As New System.IO.BinaryWriter(fs)
                    Dim ba() As Byte
                    Dim Length As Integer = Convert.ToInt32(s.Length)
                    ReDim ba(Convert.ToInt32(s.Length))
                    ba = br.ReadBytes(Length)
                    bw.Write(ba)
                    fs.Close()
                End Using

                br.Close()
                s.Close()
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Same name lookup and fallback folder as ExtractBinaryResource, but the content is read as
    ''' text and rewritten with the StreamWriter's default encoding.
    ''' </summary>
    Private Sub ExtractTextResource(ByVal resource As String, ByVal force As Boolean, ByVal targetPath As String)
        If Len(targetPath) = 0 Then
            targetPath = AppDomain.CurrentDomain.BaseDirectory
        End If

        Dim filename As String = IO.Path.Combine(targetPath, resource)

        If force = True OrElse System.IO.File.Exists(filename) = False Then
            Dim nsp As String = GetType(PluginMain).Namespace
            Dim str As String = nsp & "." & resource
            Dim s As System.IO.Stream
            s = System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(str)
            Dim rdr As New System.IO.StreamReader(s)
            Dim sw As New System.IO.StreamWriter(filename)
            sw.Write(rdr.ReadToEnd)
            rdr.Close()
            sw.Close()
        End If
    End Sub

    Private ReadOnly Property PreviousLocation(Optional ByVal bWithVersion As Boolean = True) As String
        Get
            Return IO.Path.Combine(_options.InstallLocation, "Backups", CStr(IIf(bWithVersion, PreviousVersion, "")))
        End Get
    End Property

    Private Property PreviousVersion() As String
        Get
            Return _previousVersion
        End Get
        Set(ByVal Value As String)
            _previousVersion = Value
        End Set
    End Property

#End Region

End Class
End Namespace
