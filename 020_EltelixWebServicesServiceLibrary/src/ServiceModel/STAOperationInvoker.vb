Imports System.ServiceModel.Dispatcher
Imports System.Runtime.Remoting.Messaging
Imports System.ServiceModel
Imports System.Threading
Imports System.Threading.Thread
Imports System.Reflection
Imports Eltelix.WebServices.Common.Logging
Imports System.Security.Permissions

Namespace ServiceModel
''' <summary>
''' A thread switching invoker that wraps another invoker - it swaps threads to match the stored
''' thread options of the wrapped invoker
''' </summary>
Public Class STAOperationInvoker
    Implements IOperationInvoker

#Region "Constants"
    Private Const UserParameterName As String = "user"
    Private Const UnknownMethod As String = "Unknown Method"
    Private Const DBParameterName As String = "databaseNumber"
    Private Const MethodLogMessage As String = "Outer Invoke ID:{0:G}" & vbTab & _
        "DBNo:{1}" & vbTab & _
        "User:{2}" & vbTab & _
        "Start Time:{3:G}" & vbTab & _
        "End Time:{4:G}" & vbTab & _
        "Duration:{5:G}" & vbTab & _
        "Delay:{6:G}" & vbTab & _
        "Method:{7}"
#End Region
#Region "Private Variables"
    ''' <summary>
    ''' Every call is delegated to this invoker.
    ''' </summary>
    Private _innerInvoker As IOperationInvoker
    Private _methodName As String = UnknownMethod
#End Region
#Region "Constructors"
    ''' <summary>
    ''' Creates a new invoker. invoked methods that dispatch with this invoker will run in a different thread than that supplied by the underlying invoker
    ''' </summary>
    ''' <param name="invoker"></param>
    Public Sub New(ByVal invoker As IOperationInvoker, Optional ByVal methodName As String = UnknownMethod)
        _innerInvoker = invoker
        _methodName = methodName ' Mono's invoker has no MethodName property
    End Sub 'New 
#End Region
#Region "Public Methods"
    Public Function AllocateInputs() As Object() Implements IOperationInvoker.AllocateInputs
        Return _innerInvoker.AllocateInputs
    End Function 'AllocateInputs 

    ''' <summary>
    ''' Dispatches the method call to the underlying invoker on an STA Thread, and successfully returns a value to the dispatch engine.
    ''' 
    ''' </summary>
    ''' <param name="instance"></param>
    ''' <param name="inputs"></param>
    ''' <param name="outputs"></param>
    Public Function Invoke(ByVal instance As Object, ByVal inputs() As Object, ByRef outputs() As Object) As Object Implements IOperationInvoker.Invoke
        Dim thisStart As DateTime = DateTime.Now
        Dim response As Object = Nothing
        Dim thisOutPuts() As Object = Nothing
        Dim thrownException As Exception = Nothing
        Dim invokeThread As Thread
        Dim invokeContext As OperationContext
        Dim lastEnd As DateTime
        Dim thisMethodName As String = _methodName
        ' The inner invoker's type may not expose MethodName, so it is read by reflection. If the
        ' property is absent, the name stays "Unknown Method".
        Dim lNameProperty As PropertyInfo = _innerInvoker.GetType.GetProperty("MethodName")
        If lNameProperty IsNot Nothing Then
            thisMethodName = lNameProperty.GetValue(_innerInvoker, Nothing).ToString
        End If
        ' instance must derive from ServiceBase, or this cast throws before any work starts.
        Dim thisInstanceRequestId As Long = CType(instance, ServiceBase).RequestId
        Dim thisUser As String = String.Empty
        Dim thisDB As String = String.Empty
        ' Parameter lookup uses reflection, so it is done only at Debug level. Parameter positions
        ' match the positions in inputs.
        If Log.LogLevel >= LogLevel.Debug Then
            Dim lParams() As ParameterInfo = New ParameterInfo() {}
            Try
                Dim lMethod As MethodInfo = instance.GetType.GetMethod(thisMethodName)
                If lMethod IsNot Nothing Then lParams = lMethod.GetParameters
            Catch ex As AmbiguousMatchException
            End Try
            For ix As Integer = 0 To lParams.Length - 1
                If lParams(ix).Name = UserParameterName Then
                    thisUser = Convert.ToString(inputs(ix))
                    Exit For
                End If
            Next
            For ix As Integer = 0 To lParams.Length - 1
                If lParams(ix).Name = DBParameterName Then
                    thisDB = Convert.ToString(inputs(ix))
                    Exit For
                End If
            Next
        End If
        Dim delayEnd As DateTime
        ' OperationContext.Current is tied to the dispatcher thread. It is captured here and
        ' re-established with a scope on the new thread so the operation still sees the request
        ' context.
        invokeContext = OperationContext.Current
        invokeThread = New Thread(New ThreadStart(Sub()
                                                      Try
                                                          Using New OperationContextScope(invokeContext)
                                                              response = _innerInvoker.Invoke(instance, inputs, thisOutPuts)
                                                          End Using
                                                      Catch ex As Exception
                                                          ' An exception cannot cross threads, so it is stored
                                                          ' here and rethrown on the dispatcher thread after
                                                          ' Join.
                                                          thrownException = ex
                                                      End Try
                                                      ' delayEnd marks when the worker finished. Delay is
                                                      ' the gap between this and the logging after Join,
                                                      ' for example 12 ms if Join returns 12 ms later.
                                                      delayEnd = DateTime.Now
                                                  End Sub))
        ' The apartment state must be set before Start. Setting it afterwards has no effect.
        invokeThread.SetApartmentState(System.Threading.ApartmentState.STA)
        invokeThread.Start()
        Try
            ' Join blocks the dispatcher thread until the worker ends, so each call holds two
            ' threads.
            invokeThread.Join()
            If Log.LogLevel >= LogLevel.Debug Then
                lastEnd = DateTime.Now()
                Log.AddEntry(String.Format(MethodLogMessage, thisInstanceRequestId, thisDB, thisUser, _
                                                    thisStart, lastEnd, (lastEnd - thisStart).TotalMilliseconds, (lastEnd - delayEnd).TotalMilliseconds, thisMethodName), LogLevel.Debug)
            End If
            If thrownException IsNot Nothing Then
                Throw thrownException
            End If
        Catch
            Throw
        End Try

        ' outputs is assigned only when the call succeeded. After an exception, the caller's array
        ' is left untouched.
        outputs = thisOutPuts
        Return response

    End Function 'Invoke

    ''' <summary>
    ''' Invocation through the STAOperationInvoker is forced to be syncronous only. Calling this method will throw a NotImplementedException
    ''' </summary>
    ''' <param name="instance"></param>
    ''' <param name="inputs"></param>
    ''' <param name="callback"></param>
    ''' <param name="state"></param>
    Public Function InvokeBegin(ByVal instance As Object, ByVal inputs() As Object, ByVal callback As System.AsyncCallback, ByVal state As Object) As System.IAsyncResult Implements IOperationInvoker.InvokeBegin
        Throw New NotImplementedException("Asynchronous operation is not supported.")
    End Function 'InvokeBegin 

    ''' <summary>
    ''' Invocation of the  STAOperationInvoker is forced to be Synchronous only.
    ''' </summary>
    ''' <param name="instance"></param>
    ''' <param name="outputs"></param>
    ''' <param name="result"></param>
    Public Function InvokeEnd(ByVal instance As Object, ByRef outputs() As Object, ByVal result As System.IAsyncResult) As Object Implements IOperationInvoker.InvokeEnd
        Throw New NotImplementedException("Asynchronous operation is not supported.")
    End Function 'InvokeEnd 

    ''' <summary>
    ''' This passes the inner value through. The behavior's Validate rejects operations that lack a
    ''' synchronous method.
    ''' </summary>
    Public ReadOnly Property IsSynchronous() As Boolean Implements IOperationInvoker.IsSynchronous
        Get
            Return _innerInvoker.IsSynchronous
        End Get
    End Property
#End Region
End Class
End Namespace
