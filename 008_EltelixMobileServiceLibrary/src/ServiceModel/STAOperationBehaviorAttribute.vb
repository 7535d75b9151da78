' Marks an operation so WCF dispatches it through STAOperationInvoker. Only the dispatch side
' changes; the binding and client hooks stay empty.
Imports System.ServiceModel.Channels
Imports System.ServiceModel.Description
Imports System.ServiceModel.Dispatcher

Namespace ServiceModel
    Public Class STAOperationBehaviorAttribute
        Inherits Attribute
        Implements IOperationBehavior

        Public Sub AddBindingParameters(ByVal operationDescription As OperationDescription, ByVal bindingParameters As BindingParameterCollection) Implements IOperationBehavior.AddBindingParameters
        End Sub

        Public Sub ApplyClientBehavior(ByVal operationDescription As OperationDescription, ByVal clientOperation As ClientOperation) Implements IOperationBehavior.ApplyClientBehavior
        End Sub

        Public Sub ApplyDispatchBehavior(ByVal operationDescription As OperationDescription, ByVal dispatchOperation As DispatchOperation) Implements IOperationBehavior.ApplyDispatchBehavior
            ' Wraps the existing invoker instead of replacing it, so the original still performs
            ' the call, on the worker thread.
            dispatchOperation.Invoker = New STAOperationInvoker(dispatchOperation.Invoker)
        End Sub

        Public Sub Validate(ByVal operationDescription As OperationDescription) Implements IOperationBehavior.Validate
            ' Rejects operations without a synchronous method, since the wrapper supports only
            ' synchronous Invoke.
            If operationDescription.SyncMethod Is Nothing Then Throw New InvalidOperationException()
        End Sub

    End Class

End Namespace
