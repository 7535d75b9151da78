' Adapts a RollbackSteps run to IProgress. StartProcess executes the steps on the calling thread
' and forwards their status text while installing. It then reports completion with FinishText on
' success or with the exception's message on failure. Once rollback begins, further status text
' from the steps is held back.
Namespace WebServices.WSE.RE.Setup.Wizard
Friend Class RollbackStepsProgress
    Implements IProgress
    Private _rollingBack As Boolean
    Public Event StatusChange(ByVal currentStatus As String) Implements IProgress.StatusChange
    Private Sub OnStatusChange(ByVal currentStatus As String) Handles _steps.StatusChange
        If Not _rollingBack Then
            _currentInstallationText = currentStatus
            RaiseEvent StatusChange(currentStatus)
        End If
    End Sub
    Public Event StatusComplete(ByVal completeMessage As String, ByVal successful As Boolean) Implements IProgress.StatusComplete

    Private Sub OnStatusComplete(ByVal message As String, ByVal isSuccessful As Boolean)
        RaiseEvent StatusComplete(message, isSuccessful)
    End Sub

    Private _currentInstallationText As String = "Initializing..."
    Public ReadOnly Property CurrentStatus() As String Implements IProgress.CurrentStatus
        Get
            Return _currentInstallationText
        End Get
    End Property
    Private WithEvents _steps As RollbackSteps
    Public Property Steps() As RollbackSteps
        Get
            Return _steps
        End Get
        Set(ByVal Value As RollbackSteps)
            _steps = Value
        End Set
    End Property

    Public Sub StartProcess() Implements IProgress.StartProcess
        Dim message As String = String.Empty

        AddHandler Steps.RollbackStarted, AddressOf RollbackStartedHandler

        Try
            Steps.Execute()
            OnStatusComplete(Steps.FinishText, True)
        Catch ex As Exception
            OnStatusComplete(ex.Message, False)
        End Try

        ' Cleared so a later run forwards status text again.
        _rollingBack = False
    End Sub

    Private Sub RollbackStartedHandler()
        ' The message is raised before _rollingBack is set, so it still gets through and becomes
        ' CurrentStatus; text raised by rollback routines afterwards is suppressed.
        OnStatusChange("Rolling back changes...")
        _rollingBack = True
    End Sub
End Class
End Namespace
