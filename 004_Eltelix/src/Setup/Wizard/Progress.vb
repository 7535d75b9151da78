' Runs a caller-supplied process and turns its reports into StatusChange and StatusComplete
' events. StartProcess hands the process delegates bound to OnStatusChange and OnStatusComplete,
' then reports completion itself once the process returns or throws. A flag lets only the first
' completion report raise an event.
Namespace WebServices.WSE.RE.Setup.Wizard
    Public Class Progress
        Implements IProgress

        Public Delegate Sub StartProcessCallback(ByVal onStatusChange As StatusChangeCallback, ByVal onStatusComplete As StatusCompleteCallback)
        Public Delegate Sub StatusChangeCallback(ByVal status As String)
        Public Delegate Sub StatusCompleteCallback(ByVal completeMessage As String, ByVal successful As Boolean)

        Public Event StatusChange(ByVal status As String) Implements IProgress.StatusChange
        Public Event StatusComplete(ByVal status As String, ByVal successful As Boolean) Implements IProgress.StatusComplete

        Private _currentStatus As String = "Initializing..."
        Private _callback As StartProcessCallback
        Private _successful As Boolean = True
        ''' <summary>
        ''' Latch that is never reset, so StatusComplete fires at most once per instance.
        ''' </summary>
        Private _statusComplete As Boolean = False

        ''' <summary>
        ''' Private parameterless constructor forces callers to supply a callback.
        ''' </summary>
        Private Sub New()
        End Sub

        Public Sub New(ByVal callback As StartProcessCallback)
            _callback = callback
        End Sub

        Public ReadOnly Property CurrentStatus() As String Implements IProgress.CurrentStatus
            Get
                Return _currentStatus
            End Get
        End Property

        Public Sub StartProcess() Implements IProgress.StartProcess
            Try
                _callback.Invoke(New StatusChangeCallback(AddressOf OnStatusChange), New StatusCompleteCallback(AddressOf OnStatusComplete))
                ' Ignored if the callback already reported completion; otherwise it reports
                ' success with an empty message, because _successful still holds True.
                OnStatusComplete(String.Empty, _successful)
            Catch ex As Exception
                ' An exception reports failure with its message, unless completion was already
                ' reported.
                OnStatusComplete(ex.Message, False)
            End Try
        End Sub

        Public Sub OnStatusChange(ByVal status As String)
            ' Stored before raising so handlers that read CurrentStatus see the new value.
            _currentStatus = status

            RaiseEvent StatusChange(status)
        End Sub

        Public Sub OnStatusComplete(ByVal status As String, ByVal isSuccessful As Boolean)
            If _statusComplete = False Then
                _statusComplete = True
                _successful = isSuccessful
                RaiseEvent StatusComplete(status, isSuccessful)
            End If
        End Sub
    End Class
End Namespace
