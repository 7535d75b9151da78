' Contract for a long task: StartProcess begins it, StatusChange reports progress, and
' StatusComplete carries the final message and a success flag.
Namespace WebServices.WSE.RE.Setup.Wizard
    Public Interface IProgress

        Event StatusChange(ByVal currentStatus As String)
        Event StatusComplete(ByVal completeMessage As String, ByVal isSuccessful As Boolean)
        Sub StartProcess()
        ReadOnly Property CurrentStatus() As String
    End Interface
End Namespace
