' Holds the message types and asynchronous-completion types for a mobile provisioning SOAP
' service, serialized by XmlSerializer under the service's XML namespace. Each reply or record
' class keeps one private field per element. Each Integer or Boolean value is paired with a
' Specified flag, and strings are marked nullable. The delegates and completion-argument classes
' carry the outcome of an asynchronous call. Each argument object stores the returned values in an
' Object array and exposes them through typed properties. Those properties rethrow the call's
' error or cancellation before any value is read, so callers should handle that exception or check
' Error and Cancelled first.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace MobileProvisioning
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.eltelix.com/mobile/provisioning")>  _
    Public Class DataSource
        
        ''' <summary>
        ''' A value type cannot be Nothing, so XmlSerializer relies on databaseNumberFieldSpecified
        ''' to decide whether this element is written; setting DatabaseNumber without also setting
        ''' DatabaseNumberSpecified to True sends nothing.
        ''' </summary>
        Private databaseNumberField As Integer
        
        ''' <summary>
        ''' Backs the XmlIgnore DatabaseNumberSpecified property, so the flag steers serialization
        ''' but never appears as an element itself.
        ''' </summary>
        Private databaseNumberFieldSpecified As Boolean
        
        ''' <summary>
        ''' IsNullable on Key makes a Nothing value serialize as an empty element with
        ''' xsi:nil="true" instead of being left out.
        ''' </summary>
        Private keyField As String
        
        Private maxUsersField As Integer
        
        ''' <summary>
        ''' Same pairing as the database number: MaxUsers only reaches the wire when this flag is
        ''' True.
        ''' </summary>
        Private maxUsersFieldSpecified As Boolean
        
        Private mobileEnterpriseField As Boolean
        
        ''' <summary>
        ''' Because a Boolean defaults to False, this flag is the only way to tell an explicit False
        ''' MobileEnterprise from one that was never sent.
        ''' </summary>
        Private mobileEnterpriseFieldSpecified As Boolean
        
        ''' <summary>
        ''' Like Key, a Nothing OrganizationName is written as a nil element rather than omitted.
        ''' </summary>
        Private organizationNameField As String
        
        '''<remarks/>
        Public Property DatabaseNumber() As Integer
            Get
                Return Me.databaseNumberField
            End Get
            Set
                Me.databaseNumberField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property DatabaseNumberSpecified() As Boolean
            Get
                ' On deserialization XmlSerializer sets this flag to True when the element was
                ' present. False therefore means DatabaseNumber is just the default 0, not a value
                ' from the service.
                Return Me.databaseNumberFieldSpecified
            End Get
            Set
                Me.databaseNumberFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property Key() As String
            Get
                Return Me.keyField
            End Get
            Set
                Me.keyField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MaxUsers() As Integer
            Get
                Return Me.maxUsersField
            End Get
            Set
                Me.maxUsersField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property MaxUsersSpecified() As Boolean
            Get
                Return Me.maxUsersFieldSpecified
            End Get
            Set
                Me.maxUsersFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MobileEnterprise() As Boolean
            Get
                Return Me.mobileEnterpriseField
            End Get
            Set
                Me.mobileEnterpriseField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property MobileEnterpriseSpecified() As Boolean
            Get
                Return Me.mobileEnterpriseFieldSpecified
            End Get
            Set
                Me.mobileEnterpriseFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property OrganizationName() As String
            Get
                Return Me.organizationNameField
            End Get
            Set
                Me.organizationNameField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.eltelix.com/mobile/provisioning")>  _
    Public Class GetAdminSettingsReply
        
        ''' <summary>
        ''' GetAdminSettingsReply follows the same value-plus-flag pattern for all three of its
        ''' fields, so every reading of this reply should check the matching Specified property
        ''' first.
        ''' </summary>
        Private maxUsersField As Integer
        
        Private maxUsersFieldSpecified As Boolean
        
        Private mobileEnterpriseField As Boolean
        
        Private mobileEnterpriseFieldSpecified As Boolean
        
        ''' <summary>
        ''' A reply with ValidSiteIDAndSerial False and its flag True is an explicit rejection. With
        ''' the flag False, the service said nothing and the False is only the default.
        ''' </summary>
        Private validSiteIDAndSerialField As Boolean
        
        Private validSiteIDAndSerialFieldSpecified As Boolean
        
        '''<remarks/>
        Public Property MaxUsers() As Integer
            Get
                Return Me.maxUsersField
            End Get
            Set
                Me.maxUsersField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property MaxUsersSpecified() As Boolean
            Get
                Return Me.maxUsersFieldSpecified
            End Get
            Set
                Me.maxUsersFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MobileEnterprise() As Boolean
            Get
                Return Me.mobileEnterpriseField
            End Get
            Set
                Me.mobileEnterpriseField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property MobileEnterpriseSpecified() As Boolean
            Get
                Return Me.mobileEnterpriseFieldSpecified
            End Get
            Set
                Me.mobileEnterpriseFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ValidSiteIDAndSerial() As Boolean
            Get
                Return Me.validSiteIDAndSerialField
            End Get
            Set
                Me.validSiteIDAndSerialField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ValidSiteIDAndSerialSpecified() As Boolean
            Get
                ' Set by XmlSerializer only when the reply actually contained the
                ' ValidSiteIDAndSerial element.
                Return Me.validSiteIDAndSerialFieldSpecified
            End Get
            Set
                Me.validSiteIDAndSerialFieldSpecified = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.eltelix.com/mobile/provisioning")>  _
    Public Class GetEndpointReply
        
        ''' <summary>
        ''' GetEndpointReply pairs its Integer with a flag, while Endpoint below needs none because
        ''' a String can hold Nothing.
        ''' </summary>
        Private databaseNumberField As Integer
        
        Private databaseNumberFieldSpecified As Boolean
        
        ''' <summary>
        ''' An absent element and a nil element both leave Endpoint as Nothing after
        ''' deserialization, so callers cannot tell the two apart.
        ''' </summary>
        Private endpointField As String
        
        '''<remarks/>
        Public Property DatabaseNumber() As Integer
            Get
                Return Me.databaseNumberField
            End Get
            Set
                Me.databaseNumberField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property DatabaseNumberSpecified() As Boolean
            Get
                Return Me.databaseNumberFieldSpecified
            End Get
            Set
                Me.databaseNumberFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property Endpoint() As String
            Get
                Return Me.endpointField
            End Get
            Set
                Me.endpointField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.eltelix.com/mobile/provisioning")>  _
    Public Class SetDataSourceReply
        
        ''' <summary>
        ''' SetDataSourceReply has only String members, so it carries no Specified flags. Nothing in
        ''' Endpoint or Key stands for a missing or nil element.
        ''' </summary>
        Private endpointField As String
        
        Private keyField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property Endpoint() As String
            Get
                Return Me.endpointField
            End Get
            Set
                Me.endpointField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property Key() As String
            Get
                Return Me.keyField
            End Get
            Set
                Me.keyField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")>  _
    Public Delegate Sub GetAdminSettingsCompletedEventHandler(ByVal sender As Object, ByVal e As GetAdminSettingsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")>  _
    Public Delegate Sub GetDataSourcesCompletedEventHandler(ByVal sender As Object, ByVal e As GetDataSourcesCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")>  _
    Public Delegate Sub GetEndpointCompletedEventHandler(ByVal sender As Object, ByVal e As GetEndpointCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")>  _
    Public Delegate Sub RemoveDataSourceCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")>  _
    Public Delegate Sub SetAdminSettingsCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")>  _
    Public Delegate Sub SetDataSourceCompletedEventHandler(ByVal sender As Object, ByVal e As SetDataSourceCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")>  _
    Public Delegate Sub SetDatabaseNumberCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")>  _
    Public Delegate Sub ValidateCustomerInformationCompletedEventHandler(ByVal sender As Object, ByVal e As ValidateCustomerInformationCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetDataSourcesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the unpacked return values of the call, with the single typed result at index 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend restricts construction to this assembly. Exception, cancellation and user state
        ''' go to AsyncCompletedEventArgs, which exposes them as Error, Cancelled and UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As DataSource()
            Get
                ' RaiseExceptionIfNecessary throws a TargetInvocationException wrapping Error when
                ' the call failed, or an InvalidOperationException when it was cancelled. Reading
                ' Result after a failed call therefore throws instead of returning Nothing.
                Me.RaiseExceptionIfNecessary
                ' The cast assumes index 0 holds a DataSource array. A Nothing entry yields
                ' Nothing, so an empty reply must be checked before enumerating.
                Return CType(Me.results(0),DataSource())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SetDataSourceCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Index 0 of this array is the SetDataSourceReply returned by the service.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As SetDataSourceReply
            Get
                ' Guards Result the same way as the other completion types, so an error or
                ' cancellation surfaces here.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),SetDataSourceReply)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetEndpointCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Index 0 of this array is the GetEndpointReply returned by the service.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As GetEndpointReply
            Get
                Me.RaiseExceptionIfNecessary
                ' The cast yields Nothing if index 0 is Nothing. The reply's own
                ' DatabaseNumberSpecified still has to be checked before DatabaseNumber is
                ' trusted.
                Return CType(Me.results(0),GetEndpointReply)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ValidateCustomerInformationCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Unlike the other completion types, this array carries two entries: index 0 is the
        ''' Boolean outcome and index 1 is its Specified flag.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property ValidateCustomerInformationResult() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Converting a Nothing entry to Boolean gives False. A False here therefore proves
                ' nothing until the Specified property confirms it.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property ValidateCustomerInformationResultSpecified() As Boolean
            Get
                ' Also calls RaiseExceptionIfNecessary, so checking the flag first does not avoid
                ' the exception on a failed or cancelled call.
                Me.RaiseExceptionIfNecessary
                ' True only when the response actually carried the validation result. When it is
                ' False, the Boolean at index 0 is just a default.
                Return CType(Me.results(1),Boolean)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetAdminSettingsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Index 0 of this array is the GetAdminSettingsReply returned by the service.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As GetAdminSettingsReply
            Get
                Me.RaiseExceptionIfNecessary
                ' The reply's fields still carry their own Specified flags, which must be checked
                ' after this cast succeeds.
                Return CType(Me.results(0),GetAdminSettingsReply)
            End Get
        End Property
    End Class
End Namespace
