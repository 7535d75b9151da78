' Lets a service class set the binding namespace of its endpoints through an attribute, since WCF
' applies service behaviors placed as attributes on the service type. Only Validate does any work.
' It runs while the host opens and overwrites each endpoint binding's Namespace, which then
' appears in generated metadata.
Imports System.CodeDom
Imports System.ServiceModel.Description
Imports System.ServiceModel.Channels
Imports System.Collections.ObjectModel
Imports System.ServiceModel

Namespace ServiceModel
''' <summary>
''' Specifies a custom binding namespace for the service
''' </summary>
<AttributeUsage(AttributeTargets.Class)> _
Public NotInheritable Class BindingNamespaceBehaviorAttribute
    Inherits Attribute
    Implements IServiceBehavior

    Private ReadOnly m_bindingNamespace As String

    Public Sub New(ByVal bindingNamespace As String)
        m_bindingNamespace = bindingNamespace
    End Sub

    Public ReadOnly Property BindingNamespace() As String
        Get
            Return m_bindingNamespace
        End Get
    End Property


    Public Sub AddBindingParameters(ByVal serviceDescription As ServiceDescription, ByVal serviceHostBase As ServiceHostBase, ByVal endpoints As Collection(Of ServiceEndpoint), ByVal bindingParameters As BindingParameterCollection) Implements IServiceBehavior.AddBindingParameters
        ' Do nothing

    End Sub 'AddBindingParameters

    Public Sub ApplyDispatchBehavior(ByVal serviceDescription As ServiceDescription, ByVal serviceHostBase As ServiceHostBase) Implements IServiceBehavior.ApplyDispatchBehavior
        ' Do nothing

    End Sub 'ApplyDispatchBehavior


    Public Sub Validate(ByVal serviceDescription As ServiceDescription, ByVal serviceHostBase As ServiceHostBase) Implements IServiceBehavior.Validate
        If serviceHostBase Is Nothing Then
            Throw New ArgumentNullException("serviceHostBase")
        End If
        ' Every endpoint on the host is updated, so a binding namespace set in configuration is
        ' replaced by this one.
        For Each endpoint As ServiceEndpoint In serviceHostBase.Description.Endpoints
            endpoint.Binding.Namespace = m_bindingNamespace
        Next
    End Sub 'Validate
End Class 'BindingNamespaceBehaviorAttribute
End Namespace
