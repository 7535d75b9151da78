' Runs one background action for the installer's main form. The caller sets Action, and Key where
' the provisioning service is called, and then calls StartProcess. StartProcess raises
' StatusChange with each step's text, which is also kept for CurrentStatus. It then raises
' StatusComplete with an empty message and True when the chosen action returns, or with the
' exception message and False when it throws. The actions re-register the database number, start
' or stop the Windows service, ping the web endpoint, or remove the data source, and the service
' helpers turn failures into resource error messages.
Imports System.ServiceProcess
Imports System.IO
Imports System.Net

Friend Class MainFormProgressOptions
    Implements IProgress

    Public Event StatusChange As IProgress.StatusChangeEventHandler Implements IProgress.StatusChange
    ''' <summary>
    ''' The text is recorded before the event is raised, so CurrentStatus returns the latest step
    ''' even to callers that did not handle StatusChange.
    ''' </summary>
    Private Overloads Sub OnStatusChange(ByVal currentStatus As String)
        Me._currentInstallationText = currentStatus
        RaiseEvent StatusChange(currentStatus)
    End Sub

    Public Event StatusComplete As IProgress.StatusCompleteEventHandler Implements IProgress.StatusComplete
    Private Overloads Sub OnStatusComplete(ByVal message As String, ByVal isSuccessful As Boolean)
        RaiseEvent StatusComplete(message, isSuccessful)
    End Sub

    Public Enum ActionType
        InitialLoad = 0
        StartService = 1
        StopService = 2
        TestConnection = 3
        Deactivate = 4
    End Enum

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Holds the last status text; it starts as the initial install text until StartProcess reports
    ''' its first step.
    ''' </summary>
    Private _currentInstallationText As String = My.Resources.Content.Install_InitialText
    Public ReadOnly Property CurrentStatus() As String Implements IProgress.CurrentStatus
        Get
            Return _currentInstallationText
        End Get
    End Property

    Private _Key As String
    Public Property Key() As String
        Get
            Return _Key
        End Get
        Set(ByVal value As String)
            _Key = value
        End Set
    End Property

    ''' <summary>
    ''' Set only by the InitialLoad action; it stays False unless that action ran the ping and the
    ''' endpoint echoed the test value.
    ''' </summary>
    Private _PingSuccess As Boolean
    Public Property PingSuccess() As Boolean
        Get
            Return _PingSuccess
        End Get
        Set(ByVal value As Boolean)
            _PingSuccess = value
        End Set
    End Property

    Private _Action As ActionType
    Public Property Action() As ActionType
        Get
            Return _Action
        End Get
        Set(ByVal value As ActionType)
            _Action = value
        End Set
    End Property

    Public Sub StartProcess() Implements IProgress.StartProcess
        OnStatusChange(My.Resources.Content.Loading)
        Try
            Select Case Action
                Case ActionType.InitialLoad
                    ' Any exception in this branch, from the provisioning call or the registry
                    ' read, is swallowed here, so InitialLoad still ends with StatusComplete
                    ' reporting success.
                    Try
                        ' Update the provisioning service to force failure if the database number is already in use.
                        Utility.ProvisioningService.SetDatabaseNumber(Key, Utility.SerialNumber, Utility.DatabaseNumber, True, Utility.ProvisioningSDLK)

                        ' Registry.GetValue gives Nothing when the service key is absent, and the
                        ' empty default when the key has no ImagePath value. Either way the
                        ' service is not registered, and only then is a silent ping run.
                        Dim imagePath As String = CStr(Microsoft.Win32.Registry.GetValue("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\" + My.Resources.Content.WindowsServiceName, "ImagePath", String.Empty))
                        If String.IsNullOrEmpty(imagePath) Then
                            PingSuccess = TestConnection(True)
                        End If
                    Catch ex As Exception
                        ' Just means the service has not been installed yet
                    End Try


                Case ActionType.StartService
                    StartService()
                Case ActionType.StopService
                    StopService()
                Case ActionType.TestConnection
                    ' The ping result is not kept here; with silent False, TestConnection shows
                    ' the outcome to the user in a message box.
                    TestConnection(False)
                Case ActionType.Deactivate
                    OnStatusChange(My.Resources.Content.Deactivating)
                    Utility.ProvisioningService.RemoveDataSource(Key, Utility.SerialNumber, Utility.ProvisioningSDLK)
            End Select

            OnStatusComplete("", True)
        Catch ex As Exception
            OnStatusComplete(ex.Message, False)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the endpoint's Ping call answers with the test value wrapped in
    ''' double quotes. A wrong body or any request exception gives False, and message boxes appear
    ''' only when silent is False.
    ''' </summary>
    Private Function TestConnection(ByVal silent As Boolean) As Boolean
        OnStatusChange(My.Resources.Content.Connecting)

        Dim testValue As String = "PingTest"
        Dim response As String = String.Empty
        Dim testUrl As String = Utility.EndpointUrl
        If Utility.BBHosting Then
            testUrl = testUrl & "/EltelixMobileService"
        End If
        ' Example: with hosting on, the URL becomes EndpointUrl &
        ' "/EltelixMobileService/Ping?value=PingTest".
        testUrl = testUrl & ("/Ping?value=" + testValue)
        Dim request As WebRequest = WebRequest.Create(testUrl)
        Dim sr As StreamReader = Nothing
        Dim success As Boolean
        Try
            Using wr As WebResponse = request.GetResponse()
                sr = New StreamReader(wr.GetResponseStream())
                response = sr.ReadToEnd()
            End Using

            ' Example: the body must be exactly "PingTest" including the quote characters, so a
            ' bare PingTest, or one with extra whitespace, counts as a failure.
            If response = """" & testValue & """" Then
                success = True
            End If

            If Not silent Then
                If success Then
                    MessageBox.Show(My.Resources.Content.ConnectionSuccessful, My.Resources.Content.WebServiceName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show(My.Resources.Errors.ConnectionUnsuccessful, My.Resources.Content.WebServiceName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            If Not silent Then
                MessageBox.Show(My.Resources.Errors.ConnectionUnsuccessful & vbCrLf + vbCrLf & ex.Message, My.Resources.Content.WebServiceName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Finally
            ' The reader is closed in Finally so it is released even when reading or a message box
            ' throws.
            If (Not sr Is Nothing) Then
                sr.Close()
            End If
        End Try

        Return success
    End Function

    ''' <summary>
    ''' Starts the service and polls its status once a second. After 121 polls, about two minutes,
    ''' it stops waiting without an error, so a slow start still returns normally.
    ''' </summary>
    Private Sub StartService()
        OnStatusChange(My.Resources.Content.Install_StartService)

        Dim shouldThrowServiceAlreadyRunningException As Boolean = False
        Try
            ' First, check to see if the service is running before we attempt to start it.
            Dim targetService As ServiceController = New ServiceController(My.Resources.Content.WindowsServiceName)
            If targetService.Status <> ServiceControllerStatus.Running Then
                targetService.Start()

                Dim maxWaitCounter As Integer
                While targetService.Status <> ServiceControllerStatus.Running
                    System.Threading.Thread.Sleep(1000)
                    maxWaitCounter = maxWaitCounter + 1
                    If maxWaitCounter > 120 Then
                        ' Give it two minutes and stop waiting.
                        Exit While
                    End If
                    targetService.Refresh()
                End While
            Else
                shouldThrowServiceAlreadyRunningException = True
            End If
        Catch ex As Exception
            ' Any failure in the block, including a missing service, is replaced by the
            ' insufficient-rights message, and the original exception is dropped.
            Throw New Exception(My.Resources.Errors.InsufficientWindowsRights)
        End Try

        ' The already-running error is thrown after the Try so that the Catch above does not turn
        ' it into the rights message.
        If shouldThrowServiceAlreadyRunningException Then
            Throw New Exception(My.Resources.Errors.ServiceAlreadyRunning)
        End If
    End Sub

    ''' <summary>
    ''' Works like StartService: stop, poll once a second for about two minutes, map failures to the
    ''' rights message, and raise the already-stopped error outside the Try.
    ''' </summary>
    Private Sub StopService()
        OnStatusChange(My.Resources.Content.Install_StopService)

        Dim shouldThrowServiceAlreadyStoppedException As Boolean = False
        Try
            ' First, check to see if the service is already stopped before we attempt to stop it.
            Dim targetService As System.ServiceProcess.ServiceController = New System.ServiceProcess.ServiceController(My.Resources.Content.WindowsServiceName)
            If targetService.Status <> ServiceControllerStatus.Stopped Then
                targetService.Stop()

                Dim maxWaitCounter As Integer
                While (targetService.Status <> ServiceControllerStatus.Stopped)
                    System.Threading.Thread.Sleep(1000)
                    maxWaitCounter = maxWaitCounter + 1
                    If maxWaitCounter > 120 Then
                        ' Give it two minutes and stop waiting.
                        Exit While
                    End If
                    targetService.Refresh()
                End While
            Else
                shouldThrowServiceAlreadyStoppedException = True
            End If
        Catch ex As Exception
            Throw New Exception(My.Resources.Errors.InsufficientWindowsRights)
        End Try

        If shouldThrowServiceAlreadyStoppedException Then
            Throw New Exception(My.Resources.Errors.ServiceAlreadyStopped)
        End If
    End Sub
End Class
