Imports System.IO
Imports System.ServiceProcess
Imports Eltelix.WebServices.WSE.RE.Setup.Win32Api

Namespace WebServices.WSE.RE.Setup
''' <summary>
''' Builds the ordered step list for the action chosen in Options. A step added with a second
''' routine is paired with the routine that reverses it. The service installed is the RE web
''' services host, whose files this plug-in carries (resources named Service.*).
''' </summary>
Public Class SetupSteps
    Inherits Wizard.RollbackSteps

    ''' <summary>
    ''' Embedded resources whose names start with the assembly name, a dot and this prefix are the
    ''' service files; for example, "&lt;AssemblyName&gt;.Service.x.dll" becomes the file "x.dll".
    ''' </summary>
    Private Const ServiceResourcePrefix As String = "Service."

    ''' <summary>
    ''' This is the same object the wizard pages fill; the Uninstall branch writes InstallLocation
    ''' back into it.
    ''' </summary>
    Private _options As Options

    Public Sub New(ByVal options As Options)
        _options = options

        ' An Action outside these three cases adds no steps and leaves FinishText unchanged.
        Select Case _options.Action
            Case Options.ActionType.Install
                ' The service is stopped before the copy, so the files of a running service aren't
                ' in use while they are overwritten; if no service exists, StopServiceSilent
                ' swallows the error.
                Add(New Routine(AddressOf StopServiceSilent))
                ' Only the folder, the files and the service registration have undo routines; the
                ' stop, the config change, the start and the database save are not reversed.
                Add(New Routine(AddressOf CreateFolder), New Routine(AddressOf DeleteFolder))
                Add(New Routine(AddressOf CopyFilesLocally), New Routine(AddressOf DeleteFiles))
                Add(New Routine(AddressOf RegisterService), New Routine(AddressOf UnregisterService))
                ' This must run after CopyFilesLocally, because it opens the config of the
                ' executable copied there, and before SaveServiceInformationToDatabase, which
                ' reads the Common.Extension that it sets.
                Add(New Routine(AddressOf UpdateServiceConfigFile))
                Add(New Routine(AddressOf StartServiceSilent))
                Add(New Routine(AddressOf SaveServiceInformationToDatabase))
                FinishText = My.Resources.Content.Install_InstallComplete

            Case Options.ActionType.Activate
                ' The stop and the start bracket GetKey only when the service is installed on this
                ' machine.
                If Common.ServiceIsInstalledLocally Then Add(New Routine(AddressOf StopServiceSilent))
                Add(New Routine(AddressOf GetKey))
                If Common.ServiceIsInstalledLocally Then Add(New Routine(AddressOf StartServiceSilent))
                FinishText = ""

            Case Options.ActionType.Uninstall
                ' The location comes from the installed service and not from the folder page, so
                ' files are deleted where they really are.
                _options.InstallLocation = Common.ServiceLocation
                ' Deactivation comes first, while the settings still hold the keys that it
                ' removes.
                If _options.UninstallAndDeactivate Then Add(New Routine(AddressOf DeactivateDatabase))
                Add(New Routine(AddressOf StopServiceSilent))
                Add(New Routine(AddressOf UnregisterService))
                ' DeleteFolder runs after DeleteFiles because it removes the folder only once the
                ' folder is empty.
                Add(New Routine(AddressOf RemoveServiceInformationFromDatabase))
                Add(New Routine(AddressOf DeleteFiles))
                Add(New Routine(AddressOf DeleteFolder))
                FinishText = My.Resources.Content.Install_UninstallComplete
        End Select
    End Sub

#Region " Service "
    ''' <summary>A service that isn't there or doesn't start doesn't fail the run.</summary>
    Private Sub StartServiceSilent()
        OnStatusChange(My.Resources.Content.Install_StartService)
        Try
            Using sc As New ServiceController(My.Resources.Content.WindowsServiceName)
                ' Each wait lasts at most 12 seconds; a timeout, or a missing service making
                ' Status throw, is caught below and the run goes on.
                If sc.Status <> ServiceControllerStatus.Running Then
                    sc.Start()
                    sc.WaitForStatus(ServiceControllerStatus.Running, New TimeSpan(0, 0, 12))
                End If
            End Using
        Catch ex As Exception
        End Try
    End Sub

    Private Sub StopServiceSilent()
        OnStatusChange(My.Resources.Content.Install_StopService)
        Try
            Using sc As New ServiceController(My.Resources.Content.WindowsServiceName)
                If sc.Status <> ServiceControllerStatus.Stopped Then
                    sc.Stop()
                    sc.WaitForStatus(ServiceControllerStatus.Stopped, New TimeSpan(0, 0, 12))
                End If
            End Using
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Registers an own-process, auto-start service through the service control manager.</summary>
    Private Sub RegisterService()
        OnStatusChange(My.Resources.Content.Install_RegisterService)
        ' The binary path is the executable inside InstallLocation, that is, the folder followed
        ' by ServiceExeName.
        Dim sPath As String = Path.Combine(_options.InstallLocation, My.Resources.Content.ServiceExeName)
        ' OpenSCManager returns a zero handle on failure, for example without administrator
        ' rights, and every such failure is reported with the rights message.
        Dim hSCM As IntPtr = OpenSCManager(Nothing, Nothing, SC_MANAGER_ALL_ACCESS)
        If hSCM = 0 Then Throw New Exception(My.Resources.Errors.InsufficientWindowsRights)
        ' Service name and display name are both WindowsServiceName, with no load-order group or
        ' tag; the dependency list "HTTP" ends with an extra null so that this service starts
        ' after the HTTP service, and a null account and password mean LocalSystem.
        Dim hService As IntPtr = CreateService(hSCM, My.Resources.Content.WindowsServiceName, My.Resources.Content.WindowsServiceName,
                                                SERVICE_ALL_ACCESS, SERVICE_WIN32_OWN_PROCESS, SERVICE_AUTO_START, SERVICE_ERROR_NORMAL,
                                                sPath, vbNullString, Nothing, "HTTP" & vbNullChar, vbNullString, vbNullString)
        ' On failure, for example when a service of that name already exists, the manager handle
        ' is closed before the exception is thrown.
        If hService = 0 Then
            CloseServiceHandle(hSCM)
            Throw New Exception(My.Resources.Errors.InsufficientWindowsRights)
        End If
        CloseServiceHandle(hService)
        CloseServiceHandle(hSCM)
    End Sub

    Private Sub UnregisterService()
        OnStatusChange(My.Resources.Content.Install_UnregisterService)
        Dim hSCM As IntPtr = OpenSCManager(Nothing, Nothing, SC_MANAGER_ALL_ACCESS)
        If hSCM = 0 Then Throw New Exception(My.Resources.Errors.InsufficientWindowsRights)
        Dim hService As IntPtr = OpenService(hSCM, My.Resources.Content.WindowsServiceName, SERVICE_ALL_ACCESS)
        If hService = 0 Then
            CloseServiceHandle(hSCM)
            Throw New Exception(My.Resources.Errors.InsufficientWindowsRights)
        End If
        ' DeleteService only marks the service for deletion; Windows removes it once it has
        ' stopped and all its handles are closed, so the Uninstall list stops it first.
        Dim deleted As Boolean = DeleteService(hService)
        CloseServiceHandle(hService)
        CloseServiceHandle(hSCM)
        If Not deleted Then Throw New Exception(My.Resources.Errors.InsufficientWindowsRights)
    End Sub
#End Region

#Region " Files "
    Private Sub CreateFolder()
        ' CreateDirectory also creates any missing parent folders of the path.
        If Not Directory.Exists(_options.InstallLocation) Then Directory.CreateDirectory(_options.InstallLocation)
    End Sub

    ''' <summary>Deletes the folder only when it is empty.</summary>
    Private Sub DeleteFolder()
        ' A folder that still holds entries is left in place, so files that this plug-in didn't
        ' carry survive an uninstall.
        If Directory.Exists(_options.InstallLocation) AndAlso Directory.GetFileSystemEntries(_options.InstallLocation).Length = 0 Then
            Directory.Delete(_options.InstallLocation)
        End If
    End Sub

    ''' <summary>The service files this plug-in carries, by file name.</summary>
    Private ReadOnly Property InstallFiles As List(Of String)
        Get
            ' The prefix is stripped from each matching resource name, and the comparison is
            ' ordinal and case-sensitive.
            Dim prefix As String = GetType(SetupSteps).Assembly.GetName().Name & "." & ServiceResourcePrefix
            Return GetType(SetupSteps).Assembly.GetManifestResourceNames().Where(Function(n) n.StartsWith(prefix, StringComparison.Ordinal)).Select(Function(n) n.Substring(prefix.Length)).ToList()
        End Get
    End Property

    Private Sub CopyFilesLocally()
        OnStatusChange(My.Resources.Content.Install_CopyingFiles)
        Dim prefix As String = GetType(SetupSteps).Assembly.GetName().Name & "." & ServiceResourcePrefix
        For Each file As String In InstallFiles
            ' Each resource name is rebuilt from the same prefix, and FileMode.Create overwrites
            ' any existing file of the same name.
            Using s As Stream = GetType(SetupSteps).Assembly.GetManifestResourceStream(prefix & file),
                  fs As New FileStream(Path.Combine(_options.InstallLocation, file), FileMode.Create, FileAccess.Write)
                s.CopyTo(fs)
            End Using
        Next
    End Sub

    Private Sub DeleteFiles()
        OnStatusChange(My.Resources.Content.Install_RemovingFiles)
        ' With an empty location, Path.Combine would give bare file names relative to the working
        ' folder, so nothing is deleted.
        If String.IsNullOrEmpty(_options.InstallLocation) Then Return
        For Each file As String In InstallFiles
            ' File.Delete treats a missing file as no error, but throws DirectoryNotFoundException
            ' when the folder itself is gone.
            IO.File.Delete(Path.Combine(_options.InstallLocation, file))
        Next
    End Sub
#End Region

#Region " App Config "
    ''' <summary>Gives the service a new Extension, the last part of its relay address.</summary>
    Private Sub UpdateServiceConfigFile()
        OnStatusChange(My.Resources.Content.Install_UpdateConfigFile)
        ' OpenExeConfiguration takes the executable's path and works on the .config file beside
        ' it.
        Dim config As Configuration.Configuration = Configuration.ConfigurationManager.OpenExeConfiguration(Path.Combine(_options.InstallLocation, My.Resources.Content.ServiceExeName))
        ' Every install gets a new GUID string, so a reinstall changes the Extension.
        Dim extension As String = Guid.NewGuid.ToString()
        If config.AppSettings.Settings("Extension") Is Nothing Then
            config.AppSettings.Settings.Add("Extension", extension)
        Else
            config.AppSettings.Settings("Extension").Value = extension
        End If
        config.Save()
        ' The value waits in Common until SaveServiceInformationToDatabase stores it in the
        ' settings.
        Common.Extension = extension
    End Sub
#End Region

#Region " Provisioning and Database "
    ''' <summary>Registers this database for the feature with the provisioning service; the key comes back in _options.Key.</summary>
    Private Sub GetKey()
        OnStatusChange(My.Resources.Content.Install_RegisteringEndpoint)
        Dim feature As Features.Feature = Features.Feature.Get(_options.Application)
        Dim url As String = String.Empty
        ' When Common.BBHosting is set an empty URL is sent; otherwise the feature's own Url is
        ' sent.
        If Not Common.BBHosting Then url = feature.Url
        ' The site ID is converted with CInt, so non-numeric text throws InvalidCastException,
        ' which ends the step like any other exception here.
        Dim reply As Provisioning.SetDataSourceReply = Common.ProvisioningService.SetDataSource(
            CInt(_options.SiteID), True, _options.EmailAddress, Common.SerialNumber, Common.OrganizationName, url,
            Common.DatabaseNumber, True, Common.MaxUsers, True, False, True, Common.CurrentUserADPath,
            feature.ProvisioningApplication, True)
        ' A reply without a key, while Key is still empty, ends in the UnableToActivate exception
        ' below.
        If reply IsNot Nothing Then _options.Key = reply.Key
        If String.IsNullOrEmpty(_options.Key) Then Throw New Exception(My.Resources.Errors.UnableToActivate)
    End Sub

    ''' <summary>Every feature with a key is removed from the provisioning service and loses its key.</summary>
    Private Sub DeactivateDatabase()
        OnStatusChange(My.Resources.Content.Deactivating)
        ' This covers every Application value, not just the four that the main dialog lists;
        ' values without a Feature are skipped.
        For Each app As Application In [Enum].GetValues(GetType(Application))
            Dim feature As Features.Feature = Features.Feature.Get(app)
            If feature Is Nothing Then Continue For
            Dim key As String = Common.Settings.Applications(app).Key
            If Not String.IsNullOrEmpty(key) Then
                Try
                    ' A failed removal is ignored, and the key below is cleared anyway.
                    Common.ProvisioningService.RemoveDataSource(key, Common.SerialNumber, feature.ProvisioningApplication, True, Common.ProvisioningSDLK)
                Catch ex As Exception
                    ' The key may belong to a service hosted elsewhere.
                End Try
                Common.Settings.Applications(app).Key = String.Empty
            End If
        Next
        ' The settings are saved once, after all the keys have been cleared.
        Common.Settings.Save()
    End Sub

    Private Sub RemoveServiceInformationFromDatabase()
        ' This empties what SaveServiceInformationToDatabase wrote, so the settings no longer name
        ' this machine or its Extension.
        Common.Settings.ServerName = String.Empty
        Common.Settings.Extension = String.Empty
        Common.Settings.Save()
    End Sub

    Private Sub SaveServiceInformationToDatabase()
        ' This records this machine's name together with the Extension that
        ' UpdateServiceConfigFile generated earlier in the same run.
        Common.Settings.ServerName = Environment.MachineName
        Common.Settings.Extension = Common.Extension
        Common.Settings.Save()
    End Sub
#End Region

End Class
End Namespace
