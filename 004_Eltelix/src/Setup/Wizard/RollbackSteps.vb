' Runs a list of setup steps in the order they were added and, when one throws, undoes them in
' reverse by calling each step's rollback routine. Callers register steps with Add, optionally
' pairing each execute routine with a rollback routine, and then call Execute. RollbackStarted
' tells listeners that undoing has begun. StatusChange relays progress text passed to
' OnStatusChange. IgnoreErrors makes the run skip failing steps, so no rollback happens.
Namespace WebServices.WSE.RE.Setup.Wizard
Public Class RollbackSteps
    ''' <summary>
    ''' Pairs one step's work with its undo; either routine may be Nothing and is then skipped.
    ''' </summary>
    Protected Class RollbackStep
        Private _executeRoutine As Routine
        Private _rollbackRoutine As Routine

        Sub New(ByVal executeRoutine As Routine, ByVal rollbackRoutine As Routine)
            _executeRoutine = executeRoutine
            _rollbackRoutine = rollbackRoutine
        End Sub

        Public Sub Execute()
            If _executeRoutine IsNot Nothing Then
                _executeRoutine.Invoke()
            End If
        End Sub

        Public Sub Rollback()
            Try
                If _rollbackRoutine IsNot Nothing Then
                    _rollbackRoutine.Invoke()
                End If
            Catch ex As Exception
                ' Ignore errors on rollback
            End Try
        End Sub
    End Class

    Protected Friend Delegate Sub StatusChangeEventHandler(ByVal currentStatus As String)
    Protected Friend Event StatusChange As StatusChangeEventHandler
    Friend Delegate Sub RollbackStartedEventHandler()
    Friend Event RollbackStarted As RollbackStartedEventHandler

    Public Sub OnStatusChange(ByVal currentStatus As String)
        RaiseEvent StatusChange(currentStatus)
    End Sub

    Public Property IgnoreErrors() As Boolean
    ''' <summary>
    ''' Add sets this once any step has a rollback routine; without one, a failure is rethrown with
    ''' no rollback and no RollbackStarted.
    ''' </summary>
    Private Property SupportsRollback() As Boolean
    Public Delegate Sub Routine()
    Protected Friend Property FinishText() As String = "Setup has completed successfully."

    Private steps As New List(Of RollbackStep)

    Public Sub Add(ByVal executeRoutine As Routine)
        Add(executeRoutine, Nothing)
    End Sub

    Public Sub Add(ByVal executeRoutine As Routine, ByVal rollbackRoutine As Routine)
        steps.Add(New RollbackStep(executeRoutine, rollbackRoutine))

        If rollbackRoutine IsNot Nothing Then
            SupportsRollback = True
        End If
    End Sub

    Public Sub Execute()
        Dim x As Integer = 0
        Try

            While x < steps.Count
                If IgnoreErrors Then
                    Try
                        steps(x).Execute()
                    Catch ex As Exception
                        ' Ignore errors in the installation stage
                    End Try
                Else
                    steps(x).Execute()
                End If
                x = x + 1
            End While
        Catch ex As Exception
            If SupportsRollback Then
                RaiseEvent RollbackStarted()
                ' x still holds the failing step's index, so that step is rolled back too, then
                ' each earlier one down to index 0; e.g. a failure at step 2 undoes steps 2, 1 and
                ' 0. Rollback swallows its own errors, so one failing undo does not stop the rest.
                While x >= 0
                    steps(x).Rollback()
                    x = x - 1
                End While
            End If
            ' The original exception is rethrown after rollback so the caller still sees the
            ' failure.
            Throw
        End Try
    End Sub


End Class
End Namespace
