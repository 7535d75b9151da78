''' <summary>
''' A progress status enabled object.
''' </summary>
''' <remarks></remarks>
Friend Interface IProgress
    Event StatusChange(ByVal currentStatus As String)
    ''' <summary>
    ''' Signals the end of StartProcess; check isSuccessful rather than the wording of
    ''' completeMessage to learn the outcome.
    ''' </summary>
    Event StatusComplete(ByVal completeMessage As String, ByVal isSuccessful As Boolean)
    ''' <summary>
    ''' Kicks off the process the object is designed to execute.
    ''' </summary>
    ''' <remarks></remarks>
    Sub StartProcess()
    ''' <summary>
    ''' Changes with the execution of the steps.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    ReadOnly Property CurrentStatus() As String
End Interface
