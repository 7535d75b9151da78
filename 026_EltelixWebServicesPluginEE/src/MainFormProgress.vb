' Runs one wizard action selected by Action (initial load, service start or stop, a connection
' ping, or deactivation) and reports its progress through the IProgress events. StartProcess is
' the single entry point. It dispatches on Action, and each helper posts status text through
' OnStatusChange. Any exception that escapes ends in StatusComplete with its message and False;
' otherwise StatusComplete fires with an empty message and True. Key, Action and Application must
' be set before StartProcess is called, because the provisioning calls and the feature lookups
' read them. The service helpers share one Windows service name from resources and poll the
' service until it reaches the target state.
Imports System.ServiceProcess
Imports System.Net
Imports System.Windows.Forms

Friend Class MainFormProgress
    Implements Setup.Wizard.IProgress

    Public Enum ActionType
        InitialLoad
        StartService
        StopService
        TestConnection
        Deactivate
    End Enum

    Public Event StatusChange(ByVal message As String) Implements Setup.Wizard.IProgress.StatusChange
    ''' <summary>
    ''' Caches the text before raising the event, so CurrentStatus returns the latest message to
    ''' callers that poll instead of subscribing.
    ''' </summary>
    Private Sub OnStatusChange(ByVal currentStatus As String)
        _currentInstallationText = currentStatus
        RaiseEvent StatusChange(currentStatus)
    End Sub
    Public Event StatusComplete(ByVal message As String, ByVal isSuccessful As Boolean) Implements Setup.Wizard.IProgress.StatusComplete
    Private Sub OnStatusComplete(ByVal message As String, ByVal isSuccessful As Boolean)
        RaiseEvent StatusComplete(message, isSuccessful)
    End Sub

    ''' <summary>
    ''' Holds the last status posted; it starts as the resource install text until StartProcess
    ''' posts Loading.
    ''' </summary>
    Private _currentInstallationText As String = My.Resources.Content.Install_InitialText
    Public ReadOnly Property CurrentStatus() As String Implements Setup.Wizard.IProgress.CurrentStatus
        Get
            Return _currentInstallationText
        End Get
    End Property

    Public Property Key() As String
    ''' <summary>
    ''' Written only by InitialLoad, and only when its ping runs; otherwise it keeps its previous
    ''' value.
    ''' </summary>
    Public Property PingSuccess() As Boolean
    Public Property Action() As ActionType
    Public Property Application() As Eltelix.WebServices.CommonComponents.Application

    Public Sub StartProcess() Implements Setup.Wizard.IProgress.StartProcess
        OnStatusChange(My.Resources.Content.Loading)
        Try
            Select Case Action
                Case MainFormProgress.ActionType.InitialLoad
                    Try
                        ' Registers the database number with provisioning. An exception here or in
                        ' the ping is caught by the empty handler below, so InitialLoad still ends
                        ' with StatusComplete reporting success.
                        Common.ProvisioningService.SetDatabaseNumber(Key, Common.SerialNumber, Common.DatabaseNumber, True, Features.Feature.Get(Application).ProvisioningApplication, True, Common.ProvisioningSDLK)
                        Dim serviceLocation = Common.ServiceLocation
                        ' The silent ping runs only when the configured service location is empty.
                        If String.IsNullOrEmpty(serviceLocation) Then
                            PingSuccess = TestConnection(silent:=True)
                        End If
                    Catch ex As Exception

                    End Try
                Case MainFormProgress.ActionType.StartService
                    StartService()
                Case MainFormProgress.ActionType.StopService
                    StopService()
                Case MainFormProgress.ActionType.TestConnection
                    ' Runs non-silent, so the outcome appears in a message box; the Boolean result
                    ' is discarded and the action still completes as successful.
                    TestConnection(silent:=False)
                Case MainFormProgress.ActionType.Deactivate
                    ' Stops the local service silently before removing the data source and starts
                    ' it again afterwards. If RemoveDataSource throws, the restart is skipped and
                    ' the outer handler reports failure.
                    If Common.ServiceIsInstalledLocally Then
                        StopService(silent:=True)
                    End If

                    OnStatusChange(My.Resources.Content.Deactivating)
                    Common.ProvisioningService.RemoveDataSource(Key, Common.SerialNumber, Features.Feature.Get(Application).ProvisioningApplication, True, Common.ProvisioningSDLK)

                    If Common.ServiceIsInstalledLocally Then
                        StartService(silent:=True)
                    End If
            End Select
            OnStatusComplete("", True)
        Catch ex As Exception
            ' Exceptions thrown by the non-silent service helpers, such as the insufficient rights
            ' or already running messages, surface here as the completion message.
            OnStatusComplete(ex.Message, False)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the ping URL from the feature settings, requests it, and returns True only when the
    ''' body is exactly PingTest wrapped in double quotes. When the feature has no URL it returns
    ''' False without any dialog, even when not silent.
    ''' </summary>
    Private Function TestConnection(ByVal silent As Boolean) As Boolean
        Dim ok As Boolean

        OnStatusChange(My.Resources.Content.Connecting)

        Dim tryMessage As String = "PingTest"
        Dim responseText As String = String.Empty
        Dim url As String = Features.Feature.Get(Application).Url
        If String.IsNullOrEmpty(url) Then
            Return False
        End If
        If Common.BBHosting Then
            ' The hosting extension is inserted between the base URL and the endpoint suffix.
            url = url & "/" & Features.Feature.Get(Application).HostingExtension
        End If
        Dim endPointSuffix = Features.Feature.Get(Application).RestEndPointSuffix
        If Not String.IsNullOrEmpty(endPointSuffix) Then
            endPointSuffix = "/" & endPointSuffix
        End If
        ' Example: with base U, hosting on with extension H and suffix R, this gives
        ' U/H/R/Ping?value=PingTest. With hosting off and an empty suffix it gives
        ' U/Ping?value=PingTest.
        url = (url & endPointSuffix) + "/Ping?value=" & tryMessage
        Dim PingRequest As WebRequest = WebRequest.Create(url)

        Dim stream As IO.StreamReader = Nothing
        Try
            Using response As WebResponse = PingRequest.GetResponse
                stream = New IO.StreamReader(response.GetResponseStream)
                responseText = stream.ReadToEnd
            End Using
            ' The body must equal the value enclosed in literal quote characters, as a JSON string
            ' would be; any other body, including extra whitespace, leaves ok False.
            If responseText = """" + tryMessage + """" Then
                ok = True
            End If
            If Not silent Then
                If ok Then
                    MessageBox.Show(My.Resources.Content.ConnectionSuccessful, My.Resources.Content.WebServiceName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show(My.Resources.Errors.ConnectionUnsuccessful, My.Resources.Content.WebServiceName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            If Not silent Then
                ' A failed request, or an HTTP error status raised by GetResponse, lands here and
                ' returns False; the exception text is appended to the dialog.
                MessageBox.Show(My.Resources.Errors.ConnectionUnsuccessful & vbCrLf & vbCrLf & ex.Message, My.Resources.Content.WebServiceName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Finally
            ' Closes the reader on every path, including when reading the body throws.
            If stream IsNot Nothing Then
                stream.Close()
            End If
        End Try

        Return ok
    End Function

    ''' <summary>
    ''' Starts the Windows service if it is not running and waits for it. When silent, every failure
    ''' is swallowed and nothing is thrown. Otherwise, an already running service and a failed or
    ''' timed-out start each end in an exception.
    ''' </summary>
    Private Sub StartService(Optional ByVal silent As Boolean = False)
        OnStatusChange(My.Resources.Content.Install_StartService)

        Dim insufficientWindowsRights As Boolean = False
        Dim alreadyStarted As Boolean = False

        Try
            Using objService As New ServiceProcess.ServiceController(My.Resources.Content.WindowsServiceName)
                If objService.Status <> ServiceProcess.ServiceControllerStatus.Running Then
                    objService.Start()

                    objService.Refresh()
                    Dim counter As Integer = 0
                    ' Polls every 2000 ms and gives up once counter exceeds 50, which is after 51
                    ' sleeps or about 102 seconds. That timeout is flagged as insufficient rights.
                    While objService.Status <> ServiceProcess.ServiceControllerStatus.Running
                        System.Threading.Thread.Sleep(2000)
                        counter += 1
                        If counter > 50 Then
                            insufficientWindowsRights = True
                            Exit While
                        End If
                        objService.Refresh()
                    End While
                Else
                    alreadyStarted = True
                End If
            End Using
        Catch e As Exception
            If Not silent Then
                Throw New Exception(My.Resources.Errors.InsufficientWindowsRights)
            End If
        End Try

        If Not silent Then
            If alreadyStarted Then
                Throw New Exception(My.Resources.Errors.ServiceAlreadyRunning)
            Else
                ' Re-reads the status with a new controller, so a service that reached Running
                ' just after the wait gave up is not reported as a failure.
                Using objService As New ServiceProcess.ServiceController(My.Resources.Content.WindowsServiceName)
                    If objService.Status = ServiceProcess.ServiceControllerStatus.Running Then
                        insufficientWindowsRights = False
                    End If
                End Using
            End If

            If insufficientWindowsRights Then
                Throw New Exception(My.Resources.Errors.InsufficientWindowsRights)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirrors StartService for the Stopped state, with the same limit of 51 polls of 2000 ms and
    ''' the same silent behaviour.
    ''' </summary>
    Private Sub StopService(Optional ByVal silent As Boolean = False)
        OnStatusChange(My.Resources.Content.Install_StopService)

        Dim insufficientWindowsRights As Boolean = False
        Dim alreadyStopped As Boolean = False

        Try
            Using objService As New ServiceProcess.ServiceController(My.Resources.Content.WindowsServiceName)
                If objService.Status <> ServiceProcess.ServiceControllerStatus.Stopped Then
                    objService.Stop()

                    objService.Refresh()
                    Dim counter As Integer = 0
                    While objService.Status <> ServiceProcess.ServiceControllerStatus.Stopped
                        System.Threading.Thread.Sleep(2000)
                        counter += 1
                        If counter > 50 Then
                            insufficientWindowsRights = True
                            Exit While
                        End If
                        objService.Refresh()
                    End While
                Else
                    alreadyStopped = True
                End If
            End Using
        Catch tEx As System.ServiceProcess.TimeoutException
            If Not silent Then
                Throw
            End If
        Catch e As Exception
            If Not silent Then
                Throw New Exception(My.Resources.Errors.InsufficientWindowsRights)
            End If
        End Try

        If Not silent Then
            If alreadyStopped Then
                Throw New Exception(My.Resources.Errors.ServiceAlreadyStopped)
            Else
                ' Same late re-check as in StartService, clearing the timeout flag if the service
                ' has stopped by now.
                Using objService As New ServiceProcess.ServiceController(My.Resources.Content.WindowsServiceName)
                    If objService.Status = ServiceProcess.ServiceControllerStatus.Stopped Then
                        insufficientWindowsRights = False
                    End If
                End Using
            End If

            If insufficientWindowsRights Then
                Throw New Exception(My.Resources.Errors.InsufficientWindowsRights)
            End If
        End If
    End Sub
End Class
