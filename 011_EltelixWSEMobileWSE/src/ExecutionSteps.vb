''' <summary>
''' Runs registered routines in the order they were added and, if one throws, undoes them in reverse
''' before rethrowing the original exception to the caller.
''' </summary>
Class ExecutionSteps

    Private Class ExecutionStep

        Private _executeRoutine As Routine
        Private _rollbackRoutine As Routine

        ''' <summary>
        ''' Either routine may be Nothing; the matching call is then skipped.
        ''' </summary>
        Public Sub New(ByVal executeRoutine As Routine, ByVal rollbackRoutine As Routine)
            _executeRoutine = executeRoutine
            _rollbackRoutine = rollbackRoutine
        End Sub

        Public Sub Execute()
            If _executeRoutine IsNot Nothing Then
                _executeRoutine()
            End If
        End Sub

        ''' <summary>
        ''' Swallowing failures here keeps the reverse walk in Execute going, so earlier steps still
        ''' get rolled back.
        ''' </summary>
        Public Sub Rollback()
            Try
                If _rollbackRoutine IsNot Nothing Then
                    _rollbackRoutine()
                End If
            Catch ex As Exception
                ' we can't really do anything if something fails during rollback.
            End Try
        End Sub
    End Class

    Private steps As New List(Of ExecutionStep)

    Friend Event RollbackStarted()

    Public Sub Add(ByVal executeRoutine As Routine, ByVal rollbackRoutine As Routine)
        steps.Add(New ExecutionStep(executeRoutine, rollbackRoutine))
    End Sub

    Public Sub Execute()
        Dim i As Integer = 0
        Try

            While i < steps.Count
                steps(i).Execute()
                i += 1
            End While

        Catch ex As Exception
            RaiseEvent RollbackStarted()
            ' Starts at the failing index, so the step that threw is also rolled back: a throw at
            ' step 2 rolls back 2, 1, 0.
            While (i >= 0)
                steps(i).Rollback()
                i -= 1
            End While
            Throw
        End Try
    End Sub

    Friend Delegate Sub Routine()
End Class
