Imports System.IO
Imports System.ServiceProcess

''' <summary>
''' The choices made in the install wizard and the work that carries them out: the steps of the
''' chosen action run in order through ExecutionSteps, and a failing step rolls back the ones done.
''' The service files are the ones this plug-in carries (resources named Service.*).
''' </summary>
Friend Class InstallOptions
    Implements IProgress

    Public Enum ActionType
        Install
        Uninstall
        Activate
        Update
    End Enum

    Private Const ServiceResourcePrefix As String = "Service."
    Private Const ServiceExeName As String = "Eltelix.WebServices.ServiceHost.exe"

    Public Property Action As ActionType
    Public Property InstallLocation As String
    Public Property InstallBasePath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles), "Eltelix")
    Public Property SiteID As String
    Public Property EmailAddress As String
    Public Property Key As String
    Public Property UninstallAndDeactivate As Boolean
    Public Property ErrorMessage As String
    Public Property ErrorMoreInfoUrl As String

    Public Event StatusChange(ByVal currentStatus As String) Implements IProgress.StatusChange
    Public Event StatusComplete(ByVal completeMessage As String, ByVal isSuccessful As Boolean) Implements IProgress.StatusComplete

    Private _currentStatus As String = My.Resources.Content.Install_InitialText
    Public ReadOnly Property CurrentStatus() As String Implements IProgress.CurrentStatus
        Get
            Return _currentStatus
        End Get
    End Property

    Private _rollingBack As Boolean

    Private Sub OnStatusChange(ByVal status As String)
        If _rollingBack Then Return
        _currentStatus = status
        RaiseEvent StatusChange(status)
    End Sub

    Public Sub StartProcess() Implements IProgress.StartProcess
        Dim steps As New ExecutionSteps
        AddHandler steps.RollbackStarted, Sub()
                                              OnStatusChange(My.Resources.Errors.Install_RollingBack)
                                              _rollingBack = True
                                          End Sub
        ' Each step is paired with an undo action, or Nothing when it has none. Uninstall passes
        ' Nothing for every undo, so a failure partway through leaves whatever was already removed
        ' removed.
        Select Case Action
            Case ActionType.Install
                ' The service is stopped before files are copied so its files can be replaced. On
                ' a first install there is no service yet, and the silent stop swallows that
                ' error.
                steps.Add(AddressOf StopServiceSilent, Nothing)
                steps.Add(AddressOf CreateFolder, AddressOf DeleteFolder)
                steps.Add(AddressOf CopyFilesLocally, AddressOf DeleteFiles)
                steps.Add(AddressOf RegisterService, AddressOf UnregisterService)
                ' This step must follow CopyFilesLocally because it edits the .config that was
                ' just extracted. It must come before GetKey because it sets Utility.EndpointUrl,
                ' which GetKey sends.
                steps.Add(AddressOf UpdateServiceConfigFile, Nothing)
                steps.Add(AddressOf GetKey, Nothing)
                steps.Add(AddressOf StartServiceSilent, Nothing)
            Case ActionType.Activate
                steps.Add(AddressOf GetKey, Nothing)
            Case ActionType.Update
                ' Update and Uninstall ignore the wizard's folder and use the registered service's
                ' folder instead. This is an empty string when the service is not registered.
                InstallLocation = ServiceLocation
                ' On Update, the undo for the stop starts the service again, so a failed copy does
                ' not leave it stopped.
                steps.Add(AddressOf StopServiceSilent, AddressOf StartServiceSilent)
                steps.Add(AddressOf CopyFilesLocally, Nothing)
                steps.Add(AddressOf StartServiceSilent, Nothing)
            Case ActionType.Uninstall
                InstallLocation = ServiceLocation
                ' Deactivation runs first, while the service is still installed. It reads Key and
                ' does nothing when Key is empty.
                If UninstallAndDeactivate Then steps.Add(AddressOf DeactivateDatabase, Nothing)
                steps.Add(AddressOf StopServiceSilent, Nothing)
                steps.Add(AddressOf UnregisterService, Nothing)
                steps.Add(AddressOf DeleteFiles, Nothing)
                steps.Add(AddressOf DeleteFolder, Nothing)
        End Select
        ' Any exception that escapes Execute becomes StatusComplete(message, False). Success sends
        ' an empty message, and ProgressForm then closes without showing a message box.
        Try
            steps.Execute()
            RaiseEvent StatusComplete("", True)
        Catch ex As Exception
            RaiseEvent StatusComplete(ex.Message, False)
        Finally
            _rollingBack = False
        End Try
    End Sub

    ''' <summary>The folder of the registered service's executable (its ImagePath).</summary>
    Private Shared ReadOnly Property ServiceLocation As String
        Get
            ' CStr gives Nothing when the service key is absent and String.Empty when ImagePath is
            ' absent, and the next check covers both.
            Dim imagePath As String = CStr(Microsoft.Win32.Registry.GetValue("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\" & My.Resources.Content.WindowsServiceName, "ImagePath", String.Empty))
            If String.IsNullOrEmpty(imagePath) Then Return String.Empty
            ' A quoted ImagePath such as "C:\Program
            ' Files\Eltelix\Mobile\Eltelix.WebServices.ServiceHost.exe", quotes included, is
            ' trimmed and gives the folder C:\Program Files\Eltelix\Mobile.
            Return Path.GetDirectoryName(imagePath.Trim(""""c))
        End Get
    End Property

    Private Sub StopServiceSilent()
        OnStatusChange(My.Resources.Content.Install_StopService)
        Try
            Using sc As New ServiceController(My.Resources.Content.WindowsServiceName)
                If sc.Status <> ServiceControllerStatus.Stopped Then
                    sc.Stop()
                    ' WaitForStatus throws after 12 seconds if the service has not stopped. The
                    ' Catch below absorbs that, so the next step still runs.
                    sc.WaitForStatus(ServiceControllerStatus.Stopped, New TimeSpan(0, 0, 12))
                End If
            End Using
        Catch
            ' A service that isn't there or doesn't stop doesn't stop the setup.
        End Try
    End Sub

    Private Sub StartServiceSilent()
        OnStatusChange(My.Resources.Content.Install_StartService)
        Try
            Using sc As New ServiceController(My.Resources.Content.WindowsServiceName)
                ' Errors here are swallowed too, so a service that fails to start neither fails
                ' the action nor triggers a rollback.
                If sc.Status <> ServiceControllerStatus.Running Then
                    sc.Start()
                    sc.WaitForStatus(ServiceControllerStatus.Running, New TimeSpan(0, 0, 12))
                End If
            End Using
        Catch
        End Try
    End Sub

    Private Sub CreateFolder()
        If Not Directory.Exists(InstallLocation) Then Directory.CreateDirectory(InstallLocation)
    End Sub

    Private Sub DeleteFolder()
        ' The folder is removed only when it is empty, so any other files in it keep the folder in
        ' place.
        If Directory.Exists(InstallLocation) AndAlso Directory.GetFileSystemEntries(InstallLocation).Length = 0 Then
            Directory.Delete(InstallLocation)
        End If
    End Sub

    ''' <summary>The service files this plug-in carries, by file name.</summary>
    Private ReadOnly Property InstallFiles As List(Of String)
        Get
            Dim prefix As String = GetType(InstallOptions).Namespace & "." & ServiceResourcePrefix
            ' Resources are named namespace + ".Service." + file name. With prefix "X.Service.",
            ' the resource "X.Service.Foo.dll" yields "Foo.dll".
            Return GetType(InstallOptions).Assembly.GetManifestResourceNames().Where(Function(n) n.StartsWith(prefix, StringComparison.Ordinal)).Select(Function(n) n.Substring(prefix.Length)).ToList()
        End Get
    End Property

    Private Sub CopyFilesLocally()
        OnStatusChange(My.Resources.Content.Install_CopyingFiles)
        For Each file As String In InstallFiles
            ' On Update the installed configuration (Extension, Domain) is kept.
            If Action = ActionType.Update AndAlso file.EndsWith(".config", StringComparison.OrdinalIgnoreCase) Then Continue For
            ' The resource is written into InstallLocation under its prefixed name, for example
            ' Service.Foo.dll, and is then renamed to Foo.dll.
            Utility.ExtractBinaryResource(Me, ServiceResourcePrefix & file, True, InstallLocation)
            Dim extracted As String = Path.Combine(InstallLocation, ServiceResourcePrefix & file)
            Dim target As String = Path.Combine(InstallLocation, file)
            ' File.Move throws when the target already exists, so any older copy is deleted first.
            If IO.File.Exists(target) Then IO.File.Delete(target)
            IO.File.Move(extracted, target)
        Next
    End Sub

    Private Sub DeleteFiles()
        OnStatusChange(My.Resources.Content.Install_RemovingFiles)
        For Each file As String In InstallFiles
            ' File.Delete does not throw for a file that is absent, so this also undoes a copy
            ' that stopped partway.
            IO.File.Delete(Path.Combine(InstallLocation, file))
        Next
    End Sub

    ''' <summary>Registers the service through the installer the service executable holds.</summary>
    Private Sub RegisterService()
        OnStatusChange(My.Resources.Content.Install_RegisterService)
        Try
            ' InstallHelper runs the installers held in the executable. Any failure is rethrown
            ' with the rights message, and the original exception is kept as InnerException.
            Configuration.Install.ManagedInstallerClass.InstallHelper(New String() {Path.Combine(InstallLocation, ServiceExeName)})
        Catch ex As Exception
            Throw New Exception(My.Resources.Errors.InsufficientWindowsRights & vbCrLf & vbCrLf & ex.Message, ex)
        End Try
    End Sub

    Private Sub UnregisterService()
        OnStatusChange(My.Resources.Content.Install_UnregisterService)
        Try
            ' The "/u" switch makes InstallHelper uninstall instead of install.
            Configuration.Install.ManagedInstallerClass.InstallHelper(New String() {"/u", Path.Combine(InstallLocation, ServiceExeName)})
        Catch ex As Exception
            Throw New Exception(My.Resources.Errors.InsufficientWindowsRights & vbCrLf & vbCrLf & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>Gives the service its own Extension, from which its endpoint is made.</summary>
    Private Sub UpdateServiceConfigFile()
        OnStatusChange(My.Resources.Content.Install_UpdateConfigFile)
        Dim config As Configuration.Configuration = Configuration.ConfigurationManager.OpenExeConfiguration(Path.Combine(InstallLocation, ServiceExeName))
        ' Each install gets a new GUID, which replaces any earlier Extension. The endpoint becomes
        ' ServiceBusBaseUrl followed by that GUID.
        Dim extension As String = Guid.NewGuid.ToString()
        If config.AppSettings.Settings("Extension") Is Nothing Then
            config.AppSettings.Settings.Add("Extension", extension)
        Else
            config.AppSettings.Settings("Extension").Value = extension
        End If
        config.Save()
        ' Utility.EndpointUrl is shared state, and GetKey reads it next.
        Utility.EndpointUrl = Utility.ServiceBusBaseUrl & extension
    End Sub

    ''' <summary>Activates the database with the provisioning service; the key comes back.</summary>
    Private Sub GetKey()
        OnStatusChange(My.Resources.Content.Install_RegisteringEndpoint)
        ' CInt throws when SiteID is empty or not numeric, and that fails the step.
        Dim reply As MobileProvisioning.SetDataSourceReply = Utility.ProvisioningService.SetDataSource(
            CInt(SiteID), True, EmailAddress, Utility.SerialNumber, Utility.OrganizationName, Utility.EndpointUrl,
            Utility.DatabaseNumber, True, Utility.MaxUsers, True, Utility.MobileEnterprise, True, Utility.CurrentUserADPath)
        ' When the reply is Nothing, Key keeps any earlier value, so only a Key that is still
        ' empty fails the activation.
        If reply IsNot Nothing Then Key = reply.Key
        If String.IsNullOrEmpty(Key) Then Throw New Exception(My.Resources.Errors.UnableToActivate)
    End Sub

    Private Sub DeactivateDatabase()
        OnStatusChange(My.Resources.Content.Deactivating)
        ' Without a key there is nothing to remove, and the step succeeds without calling the
        ' service.
        If Not String.IsNullOrEmpty(Key) Then
            Utility.ProvisioningService.RemoveDataSource(Key, Utility.SerialNumber, Utility.ProvisioningSDLK)
        End If
    End Sub

End Class
