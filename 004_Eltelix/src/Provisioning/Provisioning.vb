' Defines the XML message shapes exchanged with the provisioning web service, plus the
' event-argument types that deliver the results of its asynchronous calls. The data classes are
' plain property bags that XmlSerializer maps to elements in the provisioning namespace. Each
' optional Integer or Boolean is paired with an XmlIgnore'd Specified flag: the flag decides
' whether the element is written, and it records whether the element was present when read. The
' completed-event classes keep the raw results array handed to their Friend constructors and
' expose typed views of its entries. Each of those views re-throws the call's error or
' cancellation before returning anything, so callers check Error and Cancelled first or let the
' getter throw.
Option Strict On
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WebServices.WSE.RE.Provisioning
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.eltelix.com/webservices/provisioning")>  _
    Public Class DataSource
        
        ''' <summary>
        ''' XmlSerializer writes the database number only when DatabaseNumberSpecified is True, so
        ''' assigning a number alone leaves it out of the serialized XML.
        ''' </summary>
        Private databaseNumberField As Integer
        
        ''' <summary>
        ''' Defaults to False, so a new DataSource serializes without a database number even though
        ''' the field holds 0; after deserialization it is True only if the element was present.
        ''' </summary>
        Private databaseNumberFieldSpecified As Boolean
        
        ''' <summary>
        ''' Because Key is marked IsNullable, a Nothing key is written as an explicit nil element
        ''' instead of being dropped.
        ''' </summary>
        Private keyField As String
        
        ''' <summary>
        ''' Same pairing as the database number: 0 with the flag False is absent from the XML, while
        ''' 0 with the flag True is sent as 0. The flag is the only way to tell unset from zero.
        ''' </summary>
        Private maxUsersField As Integer
        
        Private maxUsersFieldSpecified As Boolean
        
        ''' <summary>
        ''' A Boolean cannot say "not given" by itself, so False here together with
        ''' MobileEnterpriseSpecified False means no element was sent or read.
        ''' </summary>
        Private mobileEnterpriseField As Boolean
        
        Private mobileEnterpriseFieldSpecified As Boolean
        
        Private organizationNameField As String
        
        '''<remarks/>
        Public Property DatabaseNumber() As Integer
            Get
                Return Me.databaseNumberField
            End Get
            Set
                ' Setting the value leaves DatabaseNumberSpecified untouched; that flag must also
                ' be set for the number to reach the XML.
                Me.databaseNumberField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property DatabaseNumberSpecified() As Boolean
            Get
                ' XmlIgnore keeps the flag itself out of the document; the serializer only
                ' consults it to decide about the DatabaseNumber element.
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
                ' The same rule applies here: MaxUsers is serialized only after this flag is set
                ' to True.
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
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.eltelix.com/webservices/provisioning")>  _
    Public Class VendorDataSource
        
        ''' <summary>
        ''' DataSourceID and Id have no IsNullable setting, so a Nothing value is simply omitted,
        ''' whereas Name and VendorID are written as nil elements.
        ''' </summary>
        Private dataSourceIDField As String
        
        Private idField As String
        
        Private nameField As String
        
        Private vendorIDField As String
        
        '''<remarks/>
        Public Property DataSourceID() As String
            Get
                Return Me.dataSourceIDField
            End Get
            Set
                Me.dataSourceIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        '''<remarks/>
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
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.eltelix.com/webservices/provisioning")>  _
    Public Class GetAdminSettingsReply
        
        ''' <summary>
        ''' Every value in this reply is optional. Absent elements leave MaxUsers at 0 and both
        ''' Booleans at False, so each Specified flag must be checked before its value is trusted.
        ''' </summary>
        Private maxUsersField As Integer
        
        Private maxUsersFieldSpecified As Boolean
        
        Private mobileEnterpriseField As Boolean
        
        Private mobileEnterpriseFieldSpecified As Boolean
        
        ''' <summary>
        ''' When ValidSiteIDAndSerialSpecified is False, a False here does not by itself mean a
        ''' negative answer, only that the element was missing.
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
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.eltelix.com/webservices/provisioning")>  _
    Public Class GetEndpointReply
        
        ''' <summary>
        ''' DatabaseNumber is optional here too. Endpoint and SerialNumber come back as Nothing both
        ''' when the element is absent and when it is sent as nil.
        ''' </summary>
        Private databaseNumberField As Integer
        
        Private databaseNumberFieldSpecified As Boolean
        
        Private endpointField As String
        
        Private serialNumberField As String
        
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
        
        '''<remarks/>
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
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.eltelix.com/webservices/provisioning")>  _
    Public Class SetDataSourceReply
        
        ''' <summary>
        ''' Both values are nullable strings, so a reply without an endpoint or key yields Nothing
        ''' rather than an empty string.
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
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetDataSourcesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results of the completed call; index 0 holds the returned DataSource array.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly creates these arguments. Exception, cancelled and
        ''' userState go to the base class, which exposes them as Error, Cancelled and UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As DataSource()
            Get
                ' Throws instead of returning when the call failed (TargetInvocationException
                ' wrapping Error) or was cancelled (InvalidOperationException), so results(0) is
                ' read only for a completed call.
                Me.RaiseExceptionIfNecessary
                ' The conversion is checked at run time: an entry of another type raises
                ' InvalidCastException, and a Nothing entry is returned as Nothing.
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
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' As with the other completed-event types, the array is stored as given and read
            ' lazily by Result.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As SetDataSourceReply
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 0 is the SetDataSourceReply; reading it after a failed or cancelled call
                ' is prevented by the check above.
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
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Index 0 of this array carries the GetEndpointReply.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As GetEndpointReply
            Get
                Me.RaiseExceptionIfNecessary
                ' Only a completed call reaches this cast; errors and cancellation surface as
                ' exceptions from RaiseExceptionIfNecessary.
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
        ''' Holds two entries: index 0 is the Boolean answer, and index 1 is its Specified flag,
        ''' saying whether the service returned a value at all.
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
                ' A False at index 0 is ambiguous unless
                ' ValidateCustomerInformationResultSpecified is also read, since an absent answer
                ' also reads as False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property ValidateCustomerInformationResultSpecified() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Needs a second entry; a results array with only one element makes this getter
                ' throw IndexOutOfRangeException.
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
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Index 0 of this array carries the GetAdminSettingsReply, whose own Specified flags
            ' still have to be checked.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As GetAdminSettingsReply
            Get
                Me.RaiseExceptionIfNecessary
                ' Errors and cancellation surface as exceptions here before the reply is cast.
                Return CType(Me.results(0),GetAdminSettingsReply)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetVendorDataSourcesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Index 0 of this array carries the VendorDataSource array.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As VendorDataSource()
            Get
                Me.RaiseExceptionIfNecessary
                ' Like the DataSource variant, a Nothing entry is returned as Nothing rather than
                ' as an empty array.
                Return CType(Me.results(0),VendorDataSource())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ValidateVendorAccessCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Same two-entry layout as the customer validation: the answer at index 0 and its
            ' Specified flag at index 1.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property ValidateVendorAccessResult() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Read together with ValidateVendorAccessResultSpecified, because an absent answer
                ' and a negative one both read as False here.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property ValidateVendorAccessResultSpecified() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Like the answer getter, this throws on error or cancellation before reading
                ' index 1.
                Return CType(Me.results(1),Boolean)
            End Get
        End Property
    End Class
    
End Namespace
