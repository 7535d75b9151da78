' Wraps WCF's operation invoker so that each synchronous call runs on a new
' single-threaded-apartment worker thread while the request thread waits. Invoke finds the method
' name by reflection and, at Debug level, logs a start entry with the request id and user. It then
' carries the current OperationContext onto the worker, starts the worker and joins it, and logs
' the end time and duration. Finally it rethrows the worker's exception or returns the worker's
' results. The request thread and the worker share only the closure variables, which are read
' after Join.
Imports System.ServiceModel.Dispatcher
Imports System.ServiceModel
Imports System.Threading
Imports Eltelix.Mobile.Common.Logging

Namespace ServiceModel
    Public Class STAOperationInvoker
        Implements IOperationInvoker
        ''' <summary>
        ''' Names the parameter whose argument is logged as the user; it must match the contract's
        ''' parameter name.
        ''' </summary>
        Private Const UserParameterName As String = "user"
        Private Const UnknownMethod As String = "Unknown Method"
        ''' <summary>
        ''' The start entry's arguments are 0 method name, 1 request id, 2 user and 3 start time.
        ''' </summary>
        Private Const StartMethodLogMessage As String = "Processing {0}:" & vbNewLine & _
                                                        vbTab & "ID:" & vbTab & "{1:G}" & vbNewLine & _
                                                        vbTab & "User:" & vbTab & "{2}" & vbNewLine & _
                                                        vbTab & "Time:" & vbTab & "{3:G}"
        ''' <summary>
        ''' The end entry's arguments are 0 method name, 1 request id, 2 end time and 3 elapsed
        ''' milliseconds.
        ''' </summary>
        Private Const EndMethodLogMessage As String = "Finished processing {0}" & vbNewLine & _
                                                      vbTab & "ID:" & vbTab & "{1:G}" & vbNewLine & _
                                                      vbTab & "Time:" & vbTab & "{2:G}" & vbNewLine & _
                                                      vbTab & "Duration:" & vbTab & "{3:G} ms"

        ''' <summary>
        ''' Holds the invoker WCF built for the operation; every call is delegated to it.
        ''' </summary>
        Private _innerInvoker As IOperationInvoker

        Public Sub New(ByVal invoker As IOperationInvoker)
            _innerInvoker = invoker
        End Sub

        ''' <summary>
        ''' Delegates so that the inputs array has the size and order the inner invoker expects,
        ''' which Invoke relies on when matching inputs to parameters.
        ''' </summary>
        Public Function AllocateInputs() As Object() Implements System.ServiceModel.Dispatcher.IOperationInvoker.AllocateInputs
            Return _innerInvoker.AllocateInputs()
        End Function

        ''' <summary>
        ''' Runs on the WCF request thread and blocks until the worker finishes. instance must be an
        ''' EltelixService, because its RequestId is read for logging; any other type makes the cast
        ''' fail before any work starts.
        ''' </summary>
        Public Function Invoke(ByVal instance As Object, ByVal inputs() As Object, ByRef outputs() As Object) As Object Implements System.ServiceModel.Dispatcher.IOperationInvoker.Invoke

            Dim workerOutputs As Object() = Nothing
            Dim startingTime As DateTime = DateTime.Now
            Dim outputValue As Object = Nothing
            Dim ex As Exception = Nothing
            Dim methodName As String = UnknownMethod

            ' MethodName is read by reflection because IOperationInvoker does not declare it.
            ' Without that property the logs say Unknown Method, and the GetMethod lookup below
            ' finds nothing.
            Dim methodNameProperty As System.Reflection.PropertyInfo = _innerInvoker.GetType().GetProperty("MethodName")
            If methodNameProperty IsNot Nothing Then
                methodName = methodNameProperty.GetValue(_innerInvoker, Nothing).ToString()
            End If

            ' A thread's Name can be set only once, so it is set only while the thread is still
            ' unnamed; a reused thread keeps its first name.
            If Thread.CurrentThread.Name Is Nothing Then
                Thread.CurrentThread.Name = (methodName + " - Wrapper")
            End If

            ' Some service methods hang if a non-STA (or no) apartment state thread runs them

            Dim requestId As Long = CType(instance, EltelixService).RequestId

            ' The reflection lookup and the user search run only at Debug level or above, so lower
            ' log levels skip that cost.
            If Log.LogLevel >= LogLevel.Debug Then
                Dim method As Reflection.MethodInfo = Nothing
                Try
                    ' GetMethod throws AmbiguousMatchException for an overloaded name. The
                    ' exception is swallowed and method stays Nothing, so the user is logged as
                    ' empty.
                    method = instance.GetType().GetMethod(methodName)
                Catch ambiguous As Reflection.AmbiguousMatchException
                End Try
                Dim userParam As String = String.Empty

                ' When method is Nothing, the upper bound is -1 and the loop body never runs.
                ' Otherwise inputs(i) is taken as the argument for parameter i; in the contract
                ' methods user is first, so the match happens at i = 0 and the loop exits at once.
                For i = 0 To If(method Is Nothing, -1, method.GetParameters().Length - 1)
                    If method.GetParameters()(i).Name = UserParameterName Then
                        userParam = Convert.ToString(inputs(i))
                        Exit For
                    End If
                Next
                Log.AddEntry(String.Format(StartMethodLogMessage, methodName, requestId, userParam, startingTime), LogLevel.Debug)
            End If

            ' The worker thread would not otherwise see this request's OperationContext, so it is
            ' captured here. The scope installs it on the worker, so service code reading
            ' OperationContext.Current still gets this request.
            Dim currentContext As OperationContext = OperationContext.Current

            ' The lambda writes outputValue, workerOutputs and ex, which are read only after Join.
            ' An exception from the inner invoker is stored rather than left unhandled on the
            ' worker, where it would end the process.
            Dim t As New Thread(
                Sub()
                    Try
                        Using (New OperationContextScope(currentContext))
                            ' The closure writes outputValue and workerOutputs, and they are read
                            ' only after Join has returned.
                            outputValue = _innerInvoker.Invoke(instance, inputs, workerOutputs)
                        End Using
                    Catch exp1 As Exception
                        ex = exp1
                    End Try
                End Sub)


            ' Apartment state must be set before Start; setting it afterwards throws.
            t.SetApartmentState(ApartmentState.STA)
            t.Name = methodName + " - Worker"
            t.Start()

            Try
                ' Join waits with no timeout, so a worker that never returns also holds this
                ' request thread.
                t.Join()

                ' The end entry is written before the rethrow, so duration is logged for failed
                ' calls too. For example, a start at 10:00:00.000 and an end at 10:00:01.250 log
                ' 1250 ms.
                If Log.LogLevel >= LogLevel.Debug Then
                    Dim endTime As DateTime = DateTime.Now
                    Log.AddEntry(String.Format(EndMethodLogMessage, methodName, requestId, endTime, endTime.Subtract(startingTime).TotalMilliseconds), LogLevel.Debug)
                End If


                ' Rethrows the worker's exception on the request thread, so WCF handles it as if
                ' the inner invoker had thrown here; outputs is then left unassigned.
                If Not ex Is Nothing Then
                    Throw ex
                End If
            Catch
                Throw
            End Try

            ' Reached only on success; the worker's out values and return value become this call's
            ' results.
            outputs = workerOutputs
            Return outputValue

        End Function

        ''' <summary>
        ''' Asynchronous dispatch is not supported; the attribute's Validate already requires a
        ''' synchronous method.
        ''' </summary>
        Public Function InvokeBegin(ByVal instance As Object, ByVal inputs() As Object, ByVal callback As System.AsyncCallback, ByVal state As Object) As System.IAsyncResult Implements System.ServiceModel.Dispatcher.IOperationInvoker.InvokeBegin
            Throw New NotImplementedException("Asynchronous operation is not supported.")
        End Function

        Public Function InvokeEnd(ByVal instance As Object, ByRef outputs() As Object, ByVal result As System.IAsyncResult) As Object Implements System.ServiceModel.Dispatcher.IOperationInvoker.InvokeEnd
            Throw New NotImplementedException("Asynchronous operation is not supported.")
        End Function

        ''' <summary>
        ''' Reports the inner invoker's value, and WCF takes the synchronous Invoke path when it is
        ''' True.
        ''' </summary>
        Public ReadOnly Property IsSynchronous() As Boolean Implements System.ServiceModel.Dispatcher.IOperationInvoker.IsSynchronous
            Get
                Return _innerInvoker.IsSynchronous
            End Get
        End Property
    End Class

End Namespace
