' Defines the message types and asynchronous completion arguments for a client of an XML web
' service, with every data type in one shared XML namespace. The data classes are plain property
' bags that XmlSerializer fills from replies and writes into requests. Each optional value-type
' member is paired with an XmlIgnore'd ...Specified flag, which the serializer checks by name when
' writing and sets when reading. Each ...CompletedEventArgs class carries the outcome of one
' asynchronous call. Its getters first rethrow any error or cancellation recorded in the base
' class and only then cast a slot of the stored results array. No logic here goes beyond this
' casting and flag handling.
Namespace Provisioning
    
    ''' <summary>
    ''' Describes one data source as sent to or returned by the service. The XmlType namespace must
    ''' match the service's schema, or XmlSerializer will not match the incoming elements and will
    ''' leave these members at their defaults.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.eltelix.com/webservices/provisioning")>  _
    Public Class DataSource
        Inherits Object
        
        ''' <summary>
        ''' A value type cannot be Nothing, so a 0 here looks the same as an absent element;
        ''' DatabaseNumberSpecified records which case applies.
        ''' </summary>
        Private databaseNumberField As Integer
        
        ''' <summary>
        ''' While this is False, XmlSerializer leaves the DatabaseNumber element out even if a value
        ''' was assigned, so a caller who sets DatabaseNumber must also set this to True. On
        ''' reading, the serializer sets it to True when the element is present.
        ''' </summary>
        Private databaseNumberFieldSpecified As Boolean
        
        Private keyField As String
        
        Private maxUsersField As Integer
        
        Private maxUsersFieldSpecified As Boolean
        
        Private mobileEnterpriseField As Boolean
        
        Private mobileEnterpriseFieldSpecified As Boolean
        
        Private organizationNameField As String
        
        Public Property DatabaseNumber() As Integer
            Get
                Return Me.databaseNumberField
            End Get
            Set
                Me.databaseNumberField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag itself off the wire, but XmlSerializer still consults it by
        ''' name to decide whether DatabaseNumber is written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property DatabaseNumberSpecified() As Boolean
            Get
                Return Me.databaseNumberFieldSpecified
            End Get
            Set
                Me.databaseNumberFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' With IsNullable, a Nothing key is written as an empty element marked xsi:nil instead of
        ''' being dropped, so the Key element appears in the output either way.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property Key() As String
            Get
                Return Me.keyField
            End Get
            Set
                Me.keyField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Subject to the same pairing rule as DatabaseNumber: a MaxUsers of 0 with
        ''' MaxUsersSpecified False means no element was sent or received.
        ''' </summary>
        Public Property MaxUsers() As Integer
            Get
                Return Me.maxUsersField
            End Get
            Set
                Me.maxUsersField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property MaxUsersSpecified() As Boolean
            Get
                Return Me.maxUsersFieldSpecified
            End Get
            Set
                Me.maxUsersFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' A False here may be an explicit false or an absent element; MobileEnterpriseSpecified
        ''' tells the two apart.
        ''' </summary>
        Public Property MobileEnterprise() As Boolean
            Get
                Return Me.mobileEnterpriseField
            End Get
            Set
                Me.mobileEnterpriseField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property MobileEnterpriseSpecified() As Boolean
            Get
                Return Me.mobileEnterpriseFieldSpecified
            End Get
            Set
                Me.mobileEnterpriseFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Like Key, a Nothing organization name travels as a nil element rather than being
        ''' omitted.
        ''' </summary>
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
    
    ''' <summary>
    ''' Links a vendor to a data source through string identifiers. None of its members is a value
    ''' type, so it needs no ...Specified flags; an absent element simply deserializes to Nothing.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.eltelix.com/webservices/provisioning")>  _
    Public Class VendorDataSource
        Inherits Object
        
        ''' <summary>
        ''' DataSourceID and Id carry no IsNullable setting, so when they are Nothing their elements
        ''' are omitted entirely. Name and VendorID are instead written as nil elements.
        ''' </summary>
        Private dataSourceIDField As String
        
        Private idField As String
        
        Private nameField As String
        
        Private vendorIDField As String
        
        Public Property DataSourceID() As String
            Get
                Return Me.dataSourceIDField
            End Get
            Set
                Me.dataSourceIDField = value
            End Set
        End Property
        
        Public Property Id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property VendorID() As String
            Get
                Return Me.vendorIDField
            End Get
            Set
                Me.vendorIDField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply shape for the admin-settings call. All three members are value types, so each has a
    ''' Specified companion, and a reader should check that flag before trusting a 0 or False.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.eltelix.com/webservices/provisioning")>  _
    Public Class GetAdminSettingsReply
        Inherits Object
        
        Private maxUsersField As Integer
        
        Private maxUsersFieldSpecified As Boolean
        
        Private mobileEnterpriseField As Boolean
        
        Private mobileEnterpriseFieldSpecified As Boolean
        
        Private validSiteIDAndSerialField As Boolean
        
        Private validSiteIDAndSerialFieldSpecified As Boolean
        
        Public Property MaxUsers() As Integer
            Get
                Return Me.maxUsersField
            End Get
            Set
                Me.maxUsersField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property MaxUsersSpecified() As Boolean
            Get
                Return Me.maxUsersFieldSpecified
            End Get
            Set
                Me.maxUsersFieldSpecified = value
            End Set
        End Property
        
        Public Property MobileEnterprise() As Boolean
            Get
                Return Me.mobileEnterpriseField
            End Get
            Set
                Me.mobileEnterpriseField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property MobileEnterpriseSpecified() As Boolean
            Get
                Return Me.mobileEnterpriseFieldSpecified
            End Get
            Set
                Me.mobileEnterpriseFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' False can be an explicit False from the service or the default left by a missing
        ''' element; ValidSiteIDAndSerialSpecified distinguishes them.
        ''' </summary>
        Public Property ValidSiteIDAndSerial() As Boolean
            Get
                Return Me.validSiteIDAndSerialField
            End Get
            Set
                Me.validSiteIDAndSerialField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ValidSiteIDAndSerialSpecified() As Boolean
            Get
                Return Me.validSiteIDAndSerialFieldSpecified
            End Get
            Set
                Me.validSiteIDAndSerialFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply for the endpoint call: two nullable strings plus an optional database number whose
    ''' presence is tracked by DatabaseNumberSpecified.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.eltelix.com/webservices/provisioning")>  _
    Public Class GetEndpointReply
        Inherits Object
        
        Private databaseNumberField As Integer
        
        Private databaseNumberFieldSpecified As Boolean
        
        Private endpointField As String
        
        Private serialNumberField As String
        
        Public Property DatabaseNumber() As Integer
            Get
                Return Me.databaseNumberField
            End Get
            Set
                Me.databaseNumberField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property DatabaseNumberSpecified() As Boolean
            Get
                Return Me.databaseNumberFieldSpecified
            End Get
            Set
                Me.databaseNumberFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' A nil Endpoint element deserializes to Nothing, so callers must handle a reply whose
        ''' Endpoint is Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property Endpoint() As String
            Get
                Return Me.endpointField
            End Get
            Set
                Me.endpointField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property SerialNumber() As String
            Get
                Return Me.serialNumberField
            End Get
            Set
                Me.serialNumberField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply for the set-data-source call. Both members are nullable strings, so either may come
    ''' back as Nothing from a nil element.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.eltelix.com/webservices/provisioning")>  _
    Public Class SetDataSourceReply
        Inherits Object
        
        Private endpointField As String
        
        Private keyField As String
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property Endpoint() As String
            Get
                Return Me.endpointField
            End Get
            Set
                Me.endpointField = value
            End Set
        End Property
        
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
    
    ''' <summary>
    ''' Passed to completion handlers of the asynchronous data-source query. The error, cancellation
    ''' flag and user state live in the base class; this class adds only the raw results.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetDataSourcesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Slot 0 of this array holds the call's return value. The array reference is stored as
        ''' given, without copying.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend limits construction to this assembly. The base constructor records exception,
        ''' cancelled and userState before the results array is kept.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As DataSource()
            Get
                ' RaiseExceptionIfNecessary throws a TargetInvocationException wrapping Error when
                ' the call failed, or an InvalidOperationException when it was cancelled. Result
                ' is therefore returned only for a successful call, and handlers that want to
                ' avoid the throw should test Error and Cancelled first.
                Me.RaiseExceptionIfNecessary
                ' CType throws InvalidCastException if slot 0 holds some other type; a Nothing in
                ' slot 0 comes back as Nothing, not as an empty array.
                Return CType(Me.results(0),DataSource())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for the set-data-source call; Result yields the SetDataSourceReply in
    ''' slot 0 after the same error and cancellation check.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SetDataSourceCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As SetDataSourceReply
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing in slot 0 returns Nothing, so callers must null-check before reading
                ' Endpoint or Key.
                Return CType(Me.results(0),SetDataSourceReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for the endpoint call; Result follows the same check-then-cast steps as
    ''' the other reply-object results.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetEndpointCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As GetEndpointReply
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),GetEndpointReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Unlike the reply-object results, this operation returns a bare Boolean plus its Specified
    ''' flag. The results array therefore uses two slots: 0 for the value and 1 for whether the
    ''' service sent it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ValidateCustomerInformationCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Like every getter here, this rethrows a recorded error or cancellation before reading
        ''' the array.
        ''' </summary>
        Public ReadOnly Property ValidateCustomerInformationResult() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' If slot 0 is Nothing, CType to Boolean yields False instead of throwing, so a
                ' False alone does not prove a negative answer.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        ''' <summary>
        ''' Pair this with the result above. For example, results {False, True} means the service
        ''' explicitly answered False, while {False, False} means no value was sent and the False is
        ''' only a default.
        ''' </summary>
        Public ReadOnly Property ValidateCustomerInformationResultSpecified() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Slot 1 must exist: a one-element results array makes this getter throw
                ' IndexOutOfRangeException after the error check passes.
                Return CType(Me.results(1),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for the admin-settings call. Result returns the GetAdminSettingsReply
    ''' whose own Specified flags still have to be checked member by member.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetAdminSettingsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As GetAdminSettingsReply
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),GetAdminSettingsReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for the vendor data-source query. Result is cast to a VendorDataSource
    ''' array from slot 0 after the error and cancellation check.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetVendorDataSourcesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As VendorDataSource()
            Get
                Me.RaiseExceptionIfNecessary
                ' As with the data-source query, a Nothing in slot 0 gives Nothing here rather
                ' than an empty array, so loops over Result need a null check.
                Return CType(Me.results(0),VendorDataSource())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for the vendor-access check. It uses the same two-slot layout as the
    ''' customer-information check: value in slot 0 and its Specified flag in slot 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ValidateVendorAccessCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Returns False both for an explicit False and for a Nothing in slot 0; consult
        ''' ValidateVendorAccessResultSpecified to tell them apart.
        ''' </summary>
        Public ReadOnly Property ValidateVendorAccessResult() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        ''' <summary>
        ''' Reads slot 1, so the results array must have at least two elements or this throws
        ''' IndexOutOfRangeException. A True here means the Boolean in slot 0 was actually
        ''' transmitted.
        ''' </summary>
        Public ReadOnly Property ValidateVendorAccessResultSpecified() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),Boolean)
            End Get
        End Property
    End Class
End Namespace
