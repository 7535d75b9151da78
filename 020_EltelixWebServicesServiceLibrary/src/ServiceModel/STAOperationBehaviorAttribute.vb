' When applied to an operation, this attribute replaces its dispatch invoker with an
' STAOperationInvoker. That invoker runs each call on a new single-threaded apartment thread and
' logs timing. Validate rejects operations that have no synchronous method, because the wrapper
' reads SyncMethod's name.
Imports System.ServiceModel.Description
Imports System.ServiceModel.Channels

Namespace ServiceModel
''' <summary>
''' Applies STA operation invoker
''' </summary>
Public Class STAOperationBehaviorAttribute
    Inherits Attribute
    Implements IOperationBehavior

    Public Sub AddBindingParameters(ByVal operationDescription As OperationDescription, ByVal bindingParameters As BindingParameterCollection) Implements IOperationBehavior.AddBindingParameters
    End Sub

    Public Sub ApplyClientBehavior(ByVal operationDescription As OperationDescription, ByVal clientOperation As System.ServiceModel.Dispatcher.ClientOperation) Implements IOperationBehavior.ApplyClientBehavior
    End Sub

    Public Sub ApplyDispatchBehavior(ByVal operationDescription As OperationDescription, ByVal dispatchOperation As System.ServiceModel.Dispatcher.DispatchOperation) Implements IOperationBehavior.ApplyDispatchBehavior
        ' The existing invoker is wrapped rather than discarded, so argument handling stays with
        ' WCF's own invoker.
        dispatchOperation.Invoker = New STAOperationInvoker(dispatchOperation.Invoker, operationDescription.SyncMethod.Name)
    End Sub

    Public Sub Validate(ByVal operationDescription As OperationDescription) Implements IOperationBehavior.Validate
        If operationDescription.SyncMethod Is Nothing Then
            Throw New InvalidOperationException()
        End If
    End Sub
End Class
End Namespace
