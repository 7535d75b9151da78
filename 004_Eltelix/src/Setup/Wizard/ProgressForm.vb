' Modal dialog that runs an IProgress job on a worker thread and closes with the job's outcome.
' The job starts only after the form is shown. Its StatusChange and StatusComplete events arrive
' on the worker thread and are passed to the UI thread through Invoke before any label changes or
' the form closes.
Imports System.Threading

Namespace WebServices.WSE.RE.Setup.Wizard
Public NotInheritable Class ProgressForm
    ''' <summary>
    ''' Private delegates that match the two event handlers, used only to call those handlers again
    ''' through Invoke.
    ''' </summary>
    Private Delegate Sub StatusChangeCallback(ByVal currentStatus As String)
    Private Delegate Sub StatusCompleteCallback(ByVal completeMessage As String, ByVal isSuccessful As Boolean)

    Private WithEvents _progress As IProgress
    Private _disposed As Boolean

    Public Sub New(ByVal progress As IProgress)
        InitializeComponent()

        _progress = progress
        lblStatus.Text = _progress.CurrentStatus
        System.Windows.Forms.Application.EnableVisualStyles()
        progBar.MarqueeAnimationSpeed = 60
    End Sub
    Private Sub StartProcess()
        ' The new thread is a foreground thread, so the process keeps running until the job
        ' returns, even if the dialog has closed.
        Dim thread As New Thread(AddressOf _progress.StartProcess)

        thread.Start()
    End Sub

    Private Sub _progress_StatusChange(ByVal currentStatus As String) Handles _progress.StatusChange
        If Me.InvokeRequired Then
            Me.Invoke(New StatusChangeCallback(AddressOf _progress_StatusChange), New Object() {currentStatus})
        Else
            lblStatus.Text = currentStatus
        End If
    End Sub

    Private Sub _progress_StatusComplete(ByVal completeMessage As String, ByVal isSuccessful As Boolean) Handles _progress.StatusComplete
        ' Checked before Invoke, because invoking on a disposed form throws; a completion that
        ' arrives late is dropped.
        If _disposed Then Return

        If Me.InvokeRequired Then
            Me.Invoke(New StatusCompleteCallback(AddressOf _progress_StatusComplete), New Object() {completeMessage, isSuccessful})
        Else
            If Not String.IsNullOrEmpty(completeMessage) AndAlso completeMessage.Length > 0 Then
                MessageBox.Show(completeMessage, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            If isSuccessful Then
                ' ShowDialog returns OK only on success; ClarifyCreds relies on this value.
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
