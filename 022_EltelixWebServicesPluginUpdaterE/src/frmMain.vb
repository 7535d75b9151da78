' Runs the update of a host application's plugin folder from a zip package that sits beside the
' updater executable. On load, the form finds the host's install path in the registry, reads the
' installed plugin version, asks any same-session host process to close, and then polls on a
' thread-pool thread until no host process remains. When polling ends with the host gone, it backs
' up the current plugin folder to a version-named zip, extracts the package over it, registers the
' plugin DLL, and restarts the host if it had been running. Every label, button and progress
' change from the worker thread is marshalled back through the Invoke helpers. Failures are
' funnelled into HandleFatalException, which writes error.log.
Imports System.IO
Imports System.Threading
Imports System.Reflection
Imports Microsoft.Win32
Imports ICSharpCode.SharpZipLib.Zip

Public Class frmMain

  Private Const PLUGIN_NAME_RE As String = "OnlineExpressPlugin.dll"

  Private Const APP_TO_UPDATE_PROCESSNAME_EE As String = "FE7Shell"
  Private Const APP_TO_UPDATE_PRETTY_NAME_EE As String = "Registrar's Office"
  Private Const APP_TO_UPDATE_REGISTRY_KEY_EE As String = "\Eltelix\AFNINI\The Financial Edge\General"
  Private Const PLUGIN_DIRECTORY_EE As String = "Custom\EEWebServicesPlugin"
  Private Const PLUGIN_NAME_EE As String = "EEWebServicesPluginHost.dll"
  Private Const PLUGIN_PRETTY_NAME_EE As String = "EE Web Services"

  ''' <summary>
  ''' Instance copies of the _EE constants. SetAppToUpdate fills them, so it must run before
  ''' anything that reads them, including TargetLocation and the process lookups.
  ''' </summary>
  Private APP_TO_UPDATE_PROCESSNAME As String
  Private APP_TO_UPDATE_PRETTY_NAME As String
  Private APP_TO_UPDATE_REGISTRY_KEY As String
  Private PLUGIN_DIRECTORY As String
  Private PLUGIN_NAME As String
  Private PLUGIN_PRETTY_NAME As String

  Protected ReadOnly Property InitialDeployment As Boolean
    Get
      ' The plugin DLL is missing from the target folder, e.g.
      ' "C:\Host\Custom\EEWebServicesPlugin\EEWebServicesPluginHost.dll". Calling this before
      ' _targetAppPath is set would cache a wrong TargetLocation.
      Return Not File.Exists(TargetLocation() & "\" & PLUGIN_NAME)
    End Get
  End Property

  Protected ReadOnly Property NeedsToRegisterAssemblies As Boolean
    Get
      ' Constant True, so DoUpdate always attempts registration after a successful deploy.
      Return True
    End Get
  End Property

#Region " Fields "
  ''' <summary>
  ''' Result of the last IsAppActive check in CheckForActiveApp. PerformUpdate reads it to decide
  ''' between cancelling and installing.
  ''' </summary>
  Private _foundActiveApp As Boolean
  Private _currentPath As String
  Private _currentVersion As String = ""
  Private _versionToInstall As String = ""
  Private _targetAppPath As String
  Private _updateZipPath As String
  Private _log As UpdateLogger
  Private _fileHelper As FileHelper
  ''' <summary>
  ''' Set by the first Cancel click or by a fatal error. The polling loop stops on it, and
  ''' btnCancel_Click closes the form on the next click.
  ''' </summary>
  Private _cancelNow As Boolean = False
  Private _success As Boolean = False
  ''' <summary>
  ''' Executable path of a host process seen running. When set, it makes DoUpdate restart the host
  ''' after a successful install.
  ''' </summary>
  Private _appImagePath As String
  Private _busyWorkDelegate As ProcessDelegate
  ''' <summary>
  ''' A 64-bit process sees the 32-bit registry view under Wow6432Node. The host key starts with a
  ''' backslash, so this is joined directly, e.g. "SOFTWARE\Wow6432Node\Eltelix\AFNINI\The
  ''' Financial Edge\General".
  ''' </summary>
  Public ReadOnly SOFTWARE_KEY_32 As String = If(IntPtr.Size = 8, "SOFTWARE\Wow6432Node", "SOFTWARE")
#End Region

#Region " Methods "
  ''' <summary>
  ''' The order of steps matters: _currentPath must exist before the zip lookup, and _targetAppPath
  ''' must be set before the first TargetLocation call, whose result is cached. Any exception here
  ''' stops the update and goes to HandleFatalException.
  ''' </summary>
  Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    Try
      SetAppToUpdate()

      Dim assem = Me.GetType.Assembly
      _currentPath = System.IO.Path.GetDirectoryName(assem.Location)

      ' A first logger without a path covers the steps before the target folder is known. It is
      ' replaced further down once TargetLocation exists.
      _log = New UpdateLogger()
      _fileHelper = New FileHelper(_log)

      ' ensure error log file is deleted 
      Dim errorLogPath As String = Path.Combine(_currentPath, "error.log")
      ' Clearing the old error.log means the file is present after a run only if this run failed.
      ' File.Delete does not throw when the file is absent.
      File.Delete(errorLogPath)

      _targetAppPath = GetAppToUpdatePath()

      If String.IsNullOrEmpty(_targetAppPath) Then
        Throw New Exception(String.Format("{0} was not found.", APP_TO_UPDATE_PRETTY_NAME))
      End If

      _currentVersion = GetInstalledVersion()
      ' The plugin folder is created first, so the logger below can write there even on a first
      ' install.
      EnsurePathExists(TargetLocation())
      _log = New UpdateLogger(TargetLocation())
      _fileHelper = New FileHelper(_log)

      _updateZipPath = GetDownloadFileName()
      If _updateZipPath Is Nothing Then
        Throw New Exception(String.Format("Update zip package not found at {0}", _currentPath))
      End If

      _versionToInstall = GetVersionToInstall()
      _log.WriteLine(String.Format("Version to install: {0}", _versionToInstall))
      _log.WriteLine(String.Format("Version currently installed: {0}", _currentVersion))

      ' if host app is running, ask it to shut down
      TryClose()

      ' kick off the update process
      StartUpdate()

    Catch ex As Exception
      HandleFatalException(ex)
    End Try
  End Sub

  Private Shared Sub EnsurePathExists(ByVal path As String)
    Directory.CreateDirectory(path)
  End Sub

  ''' <summary>
  ''' Fixes which host and plugin this updater serves by copying the _EE constants into the instance
  ''' fields. It also sets the window caption and banner image.
  ''' </summary>
  Private Sub SetAppToUpdate()
    APP_TO_UPDATE_PROCESSNAME = APP_TO_UPDATE_PROCESSNAME_EE
    APP_TO_UPDATE_PRETTY_NAME = APP_TO_UPDATE_PRETTY_NAME_EE
    APP_TO_UPDATE_REGISTRY_KEY = APP_TO_UPDATE_REGISTRY_KEY_EE
    PLUGIN_DIRECTORY = PLUGIN_DIRECTORY_EE
    PLUGIN_NAME = PLUGIN_NAME_EE
    PLUGIN_PRETTY_NAME = PLUGIN_PRETTY_NAME_EE

    Me.Text = String.Format("Eltelix {0} Auto Update", PLUGIN_PRETTY_NAME)
    SetTopImageEE()
  End Sub

  ''' <summary>
  ''' BeginInvoke runs CheckForActiveApp on a thread-pool thread, so the form stays responsive while
  ''' waiting. PerformUpdate is the completion callback. The delegate itself is passed as the async
  ''' state so PerformUpdate can call EndInvoke on it, which rethrows any exception from the
  ''' polling.
  ''' </summary>
  Private Sub StartUpdate()
    _log.WriteLine("Starting update asynchronously. Will start when host app is no longer active.")
    _busyWorkDelegate = AddressOf CheckForActiveApp
    Dim callback = New AsyncCallback(AddressOf PerformUpdate)
    _busyWorkDelegate.BeginInvoke(callback, _busyWorkDelegate)
  End Sub

  ''' <summary>
  ''' Targets only the host process in this updater's own desktop session and stops after the first
  ''' one. CloseMainWindow only sends a close request, so the host may prompt the user or refuse.
  ''' The polling loop is what waits for it to actually exit.
  ''' </summary>
  Private Sub TryClose()
    _log.WriteLine("Attempting to shut down host application")
    Dim mySession As Integer = Process.GetCurrentProcess.SessionId

    Dim processes As Process() = Process.GetProcessesByName(APP_TO_UPDATE_PROCESSNAME)
    For Each clientProcess As Process In processes
      If clientProcess.SessionId = mySession Then
        _appImagePath = clientProcess.MainModule.FileName
        SetWindowState(FormWindowState.Minimized)
        _log.WriteLine("Host application found running. Sending close message.")
        clientProcess.CloseMainWindow()
        Exit For
      End If
    Next
  End Sub

  ''' <summary>
  ''' Unlike TryClose, this matches a host process in any session. It records the first match's
  ''' executable path for a later restart.
  ''' </summary>
  Private Function IsAppActive() As Boolean
    For Each clientProcess As Process In Process.GetProcessesByName(APP_TO_UPDATE_PROCESSNAME)
      _appImagePath = clientProcess.MainModule.FileName
      Return True
    Next

    Return False
  End Function

  Private Function IsAppActiveOnOtherDesktopSessions() As Boolean
    Dim mySession = Process.GetCurrentProcess.SessionId
    Return Process.GetProcessesByName(APP_TO_UPDATE_PROCESSNAME).Where(Function(p) p.SessionId <> mySession).Any()
  End Function

  ''' <summary>
  ''' Relaunches the host from the recorded path and then closes the updater.
  ''' </summary>
  Private Sub btnRestartApp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestartApp.Click
    RestartApp()
    SafeClose()
  End Sub

  ''' <summary>
  ''' Polls up to 1001 times (0 To 1000), sleeping 600 ms whenever the host is running, which is
  ''' about ten minutes in total. The loop ends early when the host is gone or Cancel is pressed. If
  ''' the host is still running after the last pass, _foundActiveApp stays True and PerformUpdate
  ''' treats the update as cancelled.
  ''' </summary>
  Private Sub CheckForActiveApp()
    _log.WriteLine("Checking for active host app...")
    If IsAppActiveOnOtherDesktopSessions() Then
      _log.WriteLine("Found host app running on other desktop sessions.")
    End If
    _foundActiveApp = False

    For count As Integer = 0 To 1000

      If _cancelNow Then
        _log.WriteLine("Cancel button pressed.")
        MessageSetText("Update cancelled.")
        Exit For
      End If

      _foundActiveApp = IsAppActive()

      If _foundActiveApp Then
        ' The prompt differs by case: host windows in other sessions cannot be closed from here,
        ' so those users must close it themselves.
        If IsAppActiveOnOtherDesktopSessions() Then
          TopMessageSetText(String.Format("{0} appears to be running on other sessions in this environment. Please ask all users to close {0} to complete this update.", APP_TO_UPDATE_PRETTY_NAME))
        Else
          TopMessageSetText(String.Format("Please close {0} to complete the installation of the latest {1} update. The update will then install automatically.", 
                                            APP_TO_UPDATE_PRETTY_NAME, PLUGIN_PRETTY_NAME))
        End If
        MessageSetText(String.Format("Waiting for {0} to close...", APP_TO_UPDATE_PRETTY_NAME))
        Threading.Thread.Sleep(600)

      Else
        _log.WriteLine("Host app not running. Install starting...")
        ' bail, and allow update
        TopMessageSetText(String.Format("Installing Eltelix {1} updates for {0}.", APP_TO_UPDATE_PRETTY_NAME, PLUGIN_PRETTY_NAME))
        MessageSetText("")
        Exit For
      End If

    Next
  End Sub

  ''' <summary>
  ''' The first click only raises _cancelNow, which the polling loop checks each pass. The form
  ''' closes only on a click made after success or after cancel or error has already set the flag.
  ''' </summary>
  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    If _success Or _cancelNow Then
      SafeClose()
    End If
    _cancelNow = True
  End Sub

  ''' <summary>
  ''' Runs on the worker thread when polling finishes. It reaches the UI only through the Invoke
  ''' helpers, and its catch reports errors from both polling and install.
  ''' </summary>
  Private Sub PerformUpdate(ByVal ar As System.IAsyncResult)
    Try
      CType(ar.AsyncState, ProcessDelegate).EndInvoke(ar)
      If _foundActiveApp Then
        TopMessageSetText(String.Format("{1} update for {0} has been canceled. You can restart the update from within {0}.", APP_TO_UPDATE_PRETTY_NAME, PLUGIN_PRETTY_NAME))
        _log.WriteLine("Update canceled. Closing.")
        CancelButtonSetText("Close")
      Else
        SetWindowState(FormWindowState.Normal)
        DoUpdate()
      End If
    Catch ex As Exception
      HandleFatalException(ex)
    End Try
  End Sub

  ''' <summary>
  ''' Each stage runs only if the previous one succeeded. Backup and deploy either return True or
  ''' throw, and registration failure throws. A throw ends the sequence in PerformUpdate's catch
  ''' with no Finish state.
  ''' </summary>
  Private Sub DoUpdate()
    ProgressBarVisible(True)
    _success = True

    If _success Then
      _success = BackupCurrentVersion()
    End If

    If _success Then
      _success = DeployToAppLocation()
    End If

    If _success AndAlso NeedsToRegisterAssemblies Then
      _log.WriteLine("Registering assemblies...")
      MessageSetText("Registering assemblies...")
      If Not AssemblyHelper.RegisterDotNetAssemblyForCOM(Path.Combine(TargetLocation(), PLUGIN_NAME), True) Then
        _log.WriteLine(Path.Combine(TargetLocation(), PLUGIN_NAME))
        Throw New ApplicationException("Failed to register assemblies.")
      End If
      MessageSetText("")
    End If

    If _success Then
      CancelButtonSetText("Finish")
      _log.WriteLine("Update successful.")
      TopMessageSetText(String.Format("Eltelix {1} for {0} successfully updated.", APP_TO_UPDATE_PRETTY_NAME, PLUGIN_PRETTY_NAME))
      MessageSetText("Done.")

      ' The host is restarted only if a running instance was seen, because _appImagePath is set
      ' only by TryClose or IsAppActive.
      If _appImagePath IsNot Nothing Then
        RestartAppVisible(True)
        RestartButtonSetText(String.Format("Restart {0}", APP_TO_UPDATE_PRETTY_NAME))
        RestartApp()
      End If
      SafeClose()
    End If
  End Sub

  Private Sub RestartApp()
    _log.WriteLine(String.Format("Attempting restart of host app at {0}", _appImagePath))
    Process.Start(_appImagePath)
  End Sub

  Private Sub HandleFatalException(ByVal ex As Exception, Optional ByVal MoreInfo As String = "")
    TopMessageSetText("Error installing update.")
    MessageSetText(ex.Message)

    If Not String.IsNullOrEmpty(_currentPath) Then
      Dim errorLogPath As String = Path.Combine(_currentPath, "error.log")
      Using errorLogWriter As New System.IO.StreamWriter(errorLogPath)
        Dim Now As Date = Date.Now
        Dim message As String = String.Format("Online Express update Error. {0} at {1}", Now.ToLongDateString(), Now.ToLongTimeString())
        errorLogWriter.WriteLine(message)
        message = String.Format("Attempting to upgrade from {0} to {1}", _currentVersion, _versionToInstall)
        errorLogWriter.WriteLine(message)
        errorLogWriter.WriteLine(MoreInfo)
        errorLogWriter.WriteLine(ex.Message)
      End Using
    End If

    _cancelNow = True
    CancelButtonSetText("Close")

    _log.WriteLine(String.Format("Exception. Update failed. {0}.", ex.Message))
  End Sub

#Region "Thread Safe Calls"

#Region "Delegate Definitions"

  Private Delegate Sub SetProgressCallback(ByVal progressValue As Integer)
  Private Delegate Sub SetBooleanCallback(ByVal value As Boolean)
  Private Delegate Sub SetTextCallback(ByVal status As String)
  Private Delegate Sub SetWindowStateCallback(ByVal State As FormWindowState)
  ''' <summary>
  ''' Parameterless delegate used both for the background polling call and for marshalling
  ''' SetTopImageEE.
  ''' </summary>
  Private Delegate Sub ProcessDelegate()

#End Region

  ''' <summary>
  ''' Each helper in this region follows one pattern. When called off the UI thread, it re-invokes
  ''' itself through Control.Invoke, which blocks until the UI thread runs the else branch.
  ''' </summary>
  Private Sub SetWindowState(ByVal state As FormWindowState)
    If Me.InvokeRequired Then
      Dim sw As New SetWindowStateCallback(AddressOf SetWindowState)
      Me.Invoke(sw, New Object() {state})
    Else
      Me.WindowState = state
    End If
  End Sub

  Private Sub CancelButtonSetText(ByVal [text] As String)
    If btnCancel.InvokeRequired Then
      Dim d As New SetTextCallback(AddressOf CancelButtonSetText)
      Me.Invoke(d, New Object() {[text]})
    Else
      btnCancel.Text = [text]
    End If
  End Sub

  Private Sub RestartButtonSetText(ByVal [text] As String)
    If btnRestartApp.InvokeRequired Then
      Dim d As New SetTextCallback(AddressOf RestartButtonSetText)
      Me.Invoke(d, New Object() {[text]})
    Else
      btnRestartApp.Text = [text]
    End If
  End Sub

  Private Sub TopMessageSetText(ByVal message As String)
    If lblMessage1.InvokeRequired Then
      Dim d As New SetTextCallback(AddressOf TopMessageSetText)
      Me.Invoke(d, New Object() {[message]})
    Else
      lblMessage1.Text = [message]
    End If
  End Sub

  Private Sub MessageSetText(ByVal message As String)
    If lblMessage2.InvokeRequired Then
      Dim d As New SetTextCallback(AddressOf MessageSetText)
      Me.Invoke(d, New Object() {[message]})
    Else
      lblMessage2.Text = [message]
    End If
  End Sub

  Private Sub SetTopImageEE()
    If PictureBox1.InvokeRequired Then
      Dim d As New ProcessDelegate(AddressOf SetTopImageEE)
      Me.Invoke(d, New Object() {})
    Else
      PictureBox1.Image = My.Resources.BBAutoUpdate
    End If
  End Sub

  Private Sub ProgressBarVisible(ByVal visible As Boolean)
    If ProgressBar1.InvokeRequired Then
      Dim d As New SetBooleanCallback(AddressOf ProgressBarVisible)
      Me.Invoke(d, New Object() {visible})
    Else
      ProgressBar1.Visible = visible
    End If
  End Sub

  Private Sub RestartAppVisible(ByVal visible As Boolean)
    If btnRestartApp.InvokeRequired Then
      Dim d As New SetBooleanCallback(AddressOf RestartAppVisible)
      Me.Invoke(d, New Object() {visible})
    Else
      btnRestartApp.Visible = visible
    End If
  End Sub

  ''' <summary>
  ''' The value must lie within the bar's range, so UnZipPackage sets the maximum with
  ''' SetProgressMax before stepping through values.
  ''' </summary>
  Private Sub UpdateProgress(ByVal progress As Integer)
    If ProgressBar1.InvokeRequired Then
      Dim d As New SetProgressCallback(AddressOf UpdateProgress)
      Me.Invoke(d, New Object() {progress})
    Else
      ProgressBar1.Value = progress
    End If
  End Sub

  Private Sub SetProgressMax(ByVal max As Integer)
    If ProgressBar1.InvokeRequired Then
      Dim d As New SetProgressCallback(AddressOf SetProgressMax)
      Me.Invoke(d, New Object() {max})
    Else
      ProgressBar1.Maximum = max
    End If
  End Sub

  ''' <summary>
  ''' MethodInvoker marshals the close to the UI thread, because DoUpdate calls this from the worker
  ''' thread.
  ''' </summary>
  Private Sub SafeClose()
    If Me.InvokeRequired Then
      Me.Invoke(New MethodInvoker(AddressOf SafeClose))
    Else
      _log.WriteLine("Closing")
      Close()
    End If
  End Sub

  Private Function DeployToAppLocation() As Boolean

    Dim unZipLocation As String = TargetLocation()
    _log.WriteLine(String.Format("Deploying updates to {0}", unZipLocation))
    Return Unzip(unZipLocation)
  End Function

  ''' <summary>
  ''' Reads the "SystemPath" value under HKLM plus SOFTWARE_KEY_32 plus the host key. It returns
  ''' Nothing if the key or the value is missing, and frmMain_Load then reports the host as not
  ''' found.
  ''' </summary>
  Private Function GetAppToUpdatePath() As String
    Dim path As String = Nothing
    Dim regKey As RegistryKey
    regKey = My.Computer.Registry.LocalMachine.OpenSubKey(SOFTWARE_KEY_32 & APP_TO_UPDATE_REGISTRY_KEY)
    If regKey IsNot Nothing Then
      path = CType(regKey.GetValue("SystemPath"), String)
      regKey.Close()
    End If
    Return path
  End Function

  ''' <summary>
  ''' The Static local caches the first non-empty result for the form's lifetime, e.g. "C:\Host"
  ''' gives "C:\Host\Custom\EEWebServicesPlugin". Later changes to _targetAppPath are not picked up.
  ''' </summary>
  Private Function TargetLocation() As String
    Static response As String = ""
    If String.IsNullOrEmpty(response) Then
      response = Path.Combine(_targetAppPath, PLUGIN_DIRECTORY)
    End If
    Return response
  End Function

  Private Function BackupCurrentVersion() As Boolean

    _log.WriteLine("Backing up current version...")

    Dim updatesPath As String
    Dim backupFolderPath As String
    Dim backupZipPath As String

    updatesPath = Path.Combine(TargetLocation(), "Updates")
    If Not Directory.Exists(updatesPath) Then
      _log.WriteLine(String.Format("Creating Updates folder...{0}", updatesPath))
      Directory.CreateDirectory(updatesPath)
    End If

    Dim backupZip As Boolean = True
    backupFolderPath = Path.Combine(updatesPath, _currentVersion)
    backupZipPath = Path.Combine(backupFolderPath, String.Format("{0}.zip", _currentVersion))
    _log.WriteLine(String.Format("Backup folder {0}", backupFolderPath))
    _log.WriteLine(String.Format("Backup zip path {0}", backupZipPath))
    If Directory.Exists(backupFolderPath) Then
      _log.WriteLine("Backup path exists.")
      If File.Exists(backupZipPath) Then
        _log.WriteLine("Backup zip exists. Skipping backup process.")
        backupZip = False
      End If
    Else
      _log.WriteLine(String.Format("Creating backup folder {0}", backupFolderPath))
      Directory.CreateDirectory(backupFolderPath)
    End If

    If backupZip Then
      MessageSetText("Backing up prior version...")

      _log.WriteLine(String.Format("Backing up prior version to {0} from {1}", backupZipPath, TargetLocation()))

      Try
        _fileHelper.ZipEntireFolder(backupZipPath, TargetLocation())
        MessageSetText("")
      Catch ex As Exception
        Throw New Exception("Error backing up of prior version.")
      End Try
    Else
      MessageSetText("")
    End If

    Return True

  End Function

  Private Function GetInstalledVersion() As String

    Dim version As String = "0.0.0.0"
    Dim dllPath As String = Path.Combine(_targetAppPath, PLUGIN_DIRECTORY & "\" & PLUGIN_NAME)

    If File.Exists(dllPath) Then
      Try
        Dim dllAssemblyName As System.Reflection.AssemblyName = System.Reflection.AssemblyName.GetAssemblyName(dllPath)
        version = dllAssemblyName.Version.ToString
      Catch ex As Exception
        MessageSetText(String.Format("Error checking version number of existing plugin at {0}. {1}.", dllPath, ex.Message))
      End Try
    End If

    Return version

  End Function

  Private Function GetVersionToInstall() As String
    Return Path.GetFileNameWithoutExtension(GetDownloadFileName())
  End Function

  ''' <summary>
  ''' Returns the first path from Directory.GetFiles whose full path contains ".zip", in whatever
  ''' order that call returns them, or Nothing if none matches.
  ''' </summary>
  Private Function GetDownloadFileName() As String
    For Each file As String In Directory.GetFiles(_currentPath)
      If file.Contains(".zip") Then
        Return file
      End If
    Next
    Return Nothing
  End Function

  Private Function Unzip(ByVal unZipLocation As String) As Boolean

    MessageSetText(String.Format("Deploying update files to {0}...", unZipLocation))
    Try
      ' The package path is looked up again at deploy time instead of reusing the one found during
      ' load.
      _updateZipPath = GetDownloadFileName()
      _log.WriteLine(String.Format("Update files source zip: {0}", _updateZipPath))
      If _updateZipPath Is Nothing Then
        _log.WriteLine(String.Format("Exception. Download file not found in {0}", _currentPath))
        Throw New Exception(String.Format("Download file not found in {0}", _currentPath))
      End If
      UnZipPackage(_updateZipPath, unZipLocation)
      MessageSetText("")

    Catch ex As Exception
      Throw
    End Try

    Return True

  End Function

  Private Sub UnZipPackage(ByVal zipFilePath As String, ByVal unZipFolderLocation As String)
    _log.WriteLine(String.Format("Opening zip {0}", zipFilePath))
    ' The Finally block closes the archive even if an entry fails to extract. The exception still
    ' propagates up through Unzip and DoUpdate to PerformUpdate.
    Dim zf As ZipFile = New ZipFile(zipFilePath)
    Try

      _log.WriteLine(String.Format("Zip contents count {0}", CInt(zf.Count)))
      ' Count is a Long on ZipFile, so it is narrowed for the progress bar. With 12 entries, the
      ' maximum is 12 and the value steps from 0 up to 12.
      SetProgressMax(CInt(zf.Count))
      UpdateProgress(0)
      Dim progressCounter As Integer = 0

      For Each zipEntry As ZipEntry In zf
        _fileHelper.UnzipFile(unZipFolderLocation, zipEntry, zf)
        progressCounter += 1
        UpdateProgress(progressCounter)
      Next

    Finally
      _log.WriteLine("Closing zip")
      zf.Close()
    End Try
  End Sub
#End Region

#End Region


  End Class
