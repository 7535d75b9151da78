' Runs a long setup task on a worker thread while a marquee progress form shows its status text.
' Progress wraps a plain callback as an IProgress: the callback receives two delegates, one to
' report status and one to report completion, and StatusComplete fires at most once per instance.
' ProgressForm starts the task when first shown and moves both events onto the UI thread. It shows
' any completion message, then closes with OK on success or Abort on failure.
Imports System.Threading

Namespace Setup.Wizard
Public Class [Progress]
    Implements IProgress

    Public Event StatusChange(ByVal currentStatus As String) Implements IProgress.StatusChange
    Public Event StatusComplete(ByVal completeMessage As String, ByVal successful As Boolean) Implements IProgress.StatusComplete

    Public Delegate Sub StartProcessCallback(ByVal onStatusChange As StatusChangeCallback, ByVal onStatusComplete As StatusCompleteCallback)
    Public Delegate Sub StatusChangeCallback(ByVal status As String)
    Public Delegate Sub StatusCompleteCallback(ByVal completeMessage As String, ByVal successful As Boolean)

    ''' <summary>
    ''' _currentStatus sets the form's label before any update arrives. _successful starts True, so
    ''' a callback that returns without reporting completion counts as a success with no message.
    ''' </summary>
    Private _currentStatus As String = "Initializing..."
    Private _callback As StartProcessCallback
    Private _successful As Boolean = True
    Private _statusComplete As Boolean = False

    Public ReadOnly Property CurrentStatus() As String Implements IProgress.CurrentStatus
        Get
            Return _currentStatus
        End Get
    End Property

    Private Sub New()

    End Sub

    Public Sub New(ByVal callback As StartProcessCallback)
        _callback = callback
    End Sub

    ''' <summary>
    ''' Example: the callback calls onStatusComplete("Done", True) and then returns. The later call
    ''' with an empty message is dropped by the _statusComplete guard, so listeners see "Done" once.
    ''' An exception thrown after completion was reported is ignored the same way.
    ''' </summary>
    Public Sub StartProcess() Implements IProgress.StartProcess
        Try
            _callback.Invoke(New StatusChangeCallback(AddressOf OnStatusChange), New StatusCompleteCallback(AddressOf OnStatusComplete))
            OnStatusComplete(String.Empty, _successful)
        Catch ex As Exception
            OnStatusComplete(ex.Message, False)
        End Try
    End Sub

    Public Sub OnStatusChange(ByVal status As String)
        _currentStatus = status
        RaiseEvent StatusChange(status)
    End Sub

    Public Sub OnStatusComplete(ByVal status As String, ByVal isSuccessful As Boolean)
        ' Completion is one-shot: the first report wins, and later ones, including StartProcess's
        ' own, are discarded.
        If Not _statusComplete Then
            _statusComplete = True
            _successful = isSuccessful

            RaiseEvent StatusComplete(status, isSuccessful)
        End If
    End Sub

End Class

Public NotInheritable Class ProgressForm
    Private Delegate Sub StatusChangeCallback(ByVal currentStatus As String)
    Private Delegate Sub StatusCompleteCallback(ByVal completeMessage As String, ByVal isSuccessful As Boolean)

    Private WithEvents _progress As IProgress
    Private _disposed As Boolean

    Public Sub New(ByVal progress As IProgress)
        InitializeComponent()

        _progress = progress
        lblStatus.Text = _progress.CurrentStatus
        Application.EnableVisualStyles()
        progBar.MarqueeAnimationSpeed = 60
    End Sub
    ''' <summary>
    ''' The task runs off the UI thread so the form stays responsive, which means its events arrive
    ''' on the worker thread.
    ''' </summary>
    Private Sub StartProcess()
        Dim thread As New Thread(AddressOf _progress.StartProcess)

        thread.Start()
    End Sub

    Private Sub _progress_StatusChange(ByVal currentStatus As String) Handles _progress.StatusChange
        If Me.InvokeRequired Then
            ' Invoke blocks the worker until the label has been updated on the UI thread.
            Me.Invoke(New StatusChangeCallback(AddressOf _progress_StatusChange), New Object() {currentStatus})
        Else
            lblStatus.Text = currentStatus
        End If
    End Sub

    Private Sub _progress_StatusComplete(ByVal completeMessage As String, ByVal isSuccessful As Boolean) Handles _progress.StatusComplete
        ' Invoke on a disposed form would throw, so a completion that arrives after disposal is
        ' dropped.
        If _disposed Then Return

        If Me.InvokeRequired Then
            Me.Invoke(New StatusCompleteCallback(AddressOf _progress_StatusComplete), New Object() {completeMessage, isSuccessful})
        Else
            If Not String.IsNullOrEmpty(completeMessage) AndAlso completeMessage.Length > 0 Then
                MessageBox.Show(completeMessage, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            ' Setting DialogResult records the outcome for whoever called ShowDialog, and Close
            ' then dismisses the form.
            If isSuccessful Then
                Me.DialogResult = DialogResult.OK
            Else
                Me.DialogResult = DialogResult.Abort
            End If
            Me.Close()
        End If
    End Sub

    Private Sub ProgressForm_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Disposed
        _disposed = True
    End Sub

    Private Sub ProgressForm_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        StartProcess()
    End Sub

    Public Property Title() As String
End Class
End Namespace
