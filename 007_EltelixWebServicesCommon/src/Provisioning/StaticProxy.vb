' Declares the data shapes exchanged with a provisioning web service, along with the plumbing for
' its event-based asynchronous calls. The record and reply classes are plain property bags that
' XmlSerializer maps to elements in the provisioning XML namespace. Each value-type member is
' paired with an XmlIgnore'd Specified flag, which decides whether the element is written and
' records whether it arrived. Each CompletedEventArgs class wraps the object array that a finished
' call produces, and its getters rethrow the call's error or cancellation before casting an entry.
' The delegates give the handler signature for each operation's completion event, carrying either
' one of those argument classes or the base AsyncCompletedEventArgs.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Provisioning

    ''' <summary>
    ''' Describes one data source record. XmlSerializer pairs each property X with a Boolean
    ''' XSpecified. When writing, the X element appears only if the flag is True; when reading, the
    ''' flag becomes True only if the element was present. So setting DatabaseNumber = 7 while
    ''' leaving DatabaseNumberSpecified False sends no DatabaseNumber element at all.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.33440"),
    System.SerializableAttribute(),
    System.Diagnostics.DebuggerStepThroughAttribute(),
    System.ComponentModel.DesignerCategoryAttribute("code"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.eltelix.com/webservices/provisioning")>
    Public Class DataSource

        ''' <summary>
        ''' Backing store for DatabaseNumber. An Integer cannot be Nothing, so whether the value is
        ''' present on the wire is tracked by the flag below rather than by this value.
        ''' </summary>
        Private databaseNumberField As Integer

        ''' <summary>
        ''' True when DatabaseNumber should be written or was found in the incoming XML, so callers
        ''' must set it together with DatabaseNumber.
        ''' </summary>
        Private databaseNumberFieldSpecified As Boolean

        ''' <summary>
        ''' String members need no Specified flag because Nothing already expresses absence. The
        ''' IsNullable attribute on Key makes a Nothing value go out as an element marked xsi:nil.
        ''' </summary>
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
            Set(ByVal value As Integer)
                Me.databaseNumberField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML, while the serializer still reads and
        ''' writes it through the XSpecified naming pattern.
        ''' </summary>
        <XmlIgnore()>
        Public Property DatabaseNumberSpecified() As Boolean
            Get
                Return Me.databaseNumberFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.databaseNumberFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' With IsNullable True, a Nothing value is written as an empty element carrying xsi:nil.
        ''' Such an element reads back as Nothing rather than as an empty string.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)>
        Public Property Key() As String
            Get
                Return Me.keyField
            End Get
            Set(ByVal value As String)
                Me.keyField = value
            End Set
        End Property

        ''' <summary>
        ''' Sent only when MaxUsersSpecified is True. A receiver that sees no element gets the
        ''' Integer default 0, so without the flag a real 0 cannot be told apart from an absent
        ''' value.
        ''' </summary>
        Public Property MaxUsers() As Integer
            Get
                Return Me.maxUsersField
            End Get
            Set(ByVal value As Integer)
                Me.maxUsersField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property MaxUsersSpecified() As Boolean
            Get
                Return Me.maxUsersFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.maxUsersFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Follows the same rule as MaxUsers: False with the flag unset is not sent at all, while
        ''' False with the flag set is sent as an explicit false.
        ''' </summary>
        Public Property MobileEnterprise() As Boolean
            Get
                Return Me.mobileEnterpriseField
            End Get
            Set(ByVal value As Boolean)
                Me.mobileEnterpriseField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property MobileEnterpriseSpecified() As Boolean
            Get
                Return Me.mobileEnterpriseFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.mobileEnterpriseFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Round-trips Nothing as a nil element, in the same way as Key.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)>
        Public Property OrganizationName() As String
            Get
                Return Me.organizationNameField
            End Get
            Set(ByVal value As String)
                Me.organizationNameField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Record tying a vendor to a data source. Every member is a String, so none has a Specified
    ''' flag. DataSourceID and Id lack IsNullable, so a Nothing value there is simply left out of
    ''' the XML, whereas Name and VendorID go out as nil elements.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.33440"),
    System.SerializableAttribute(),
    System.Diagnostics.DebuggerStepThroughAttribute(),
    System.ComponentModel.DesignerCategoryAttribute("code"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.eltelix.com/webservices/provisioning")>
    Public Class VendorDataSource

        Private dataSourceIDField As String

        Private idField As String

        Private nameField As String

        Private vendorIDField As String

        ''' <summary>
        ''' No IsNullable attribute, so Nothing produces no element, and a missing element leaves
        ''' this property Nothing after reading.
        ''' </summary>
        Public Property DataSourceID() As String
            Get
                Return Me.dataSourceIDField
            End Get
            Set(ByVal value As String)
                Me.dataSourceIDField = value
            End Set
        End Property

        Public Property Id() As String
            Get
                Return Me.idField
            End Get
            Set(ByVal value As String)
                Me.idField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)>
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set(ByVal value As String)
                Me.nameField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)>
        Public Property VendorID() As String
            Get
                Return Me.vendorIDField
            End Get
            Set(ByVal value As String)
                Me.vendorIDField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Reply carrying three settings, each with its own Specified flag. A reader should consult
    ''' each flag before trusting the value, because an absent element leaves 0 or False in place.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.33440"),
    System.SerializableAttribute(),
    System.Diagnostics.DebuggerStepThroughAttribute(),
    System.ComponentModel.DesignerCategoryAttribute("code"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.eltelix.com/webservices/provisioning")>
    Public Class GetAdminSettingsReply

        Private maxUsersField As Integer

        Private maxUsersFieldSpecified As Boolean

        Private mobileEnterpriseField As Boolean

        Private mobileEnterpriseFieldSpecified As Boolean

        ''' <summary>
        ''' Read this together with ValidSiteIDAndSerialSpecified. False with the flag unset means
        ''' the element was absent, while False with the flag set means the reply explicitly said
        ''' false.
        ''' </summary>
        Private validSiteIDAndSerialField As Boolean

        Private validSiteIDAndSerialFieldSpecified As Boolean

        Public Property MaxUsers() As Integer
            Get
                Return Me.maxUsersField
            End Get
            Set(ByVal value As Integer)
                Me.maxUsersField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property MaxUsersSpecified() As Boolean
            Get
                Return Me.maxUsersFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.maxUsersFieldSpecified = value
            End Set
        End Property

        Public Property MobileEnterprise() As Boolean
            Get
                Return Me.mobileEnterpriseField
            End Get
            Set(ByVal value As Boolean)
                Me.mobileEnterpriseField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property MobileEnterpriseSpecified() As Boolean
            Get
                Return Me.mobileEnterpriseFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.mobileEnterpriseFieldSpecified = value
            End Set
        End Property

        Public Property ValidSiteIDAndSerial() As Boolean
            Get
                Return Me.validSiteIDAndSerialField
            End Get
            Set(ByVal value As Boolean)
                Me.validSiteIDAndSerialField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ValidSiteIDAndSerialSpecified() As Boolean
            Get
                Return Me.validSiteIDAndSerialFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.validSiteIDAndSerialFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Reply holding two strings and a database number. Only the number needs a Specified flag, and
    ''' both strings round-trip Nothing as nil elements.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.33440"),
    System.SerializableAttribute(),
    System.Diagnostics.DebuggerStepThroughAttribute(),
    System.ComponentModel.DesignerCategoryAttribute("code"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.eltelix.com/webservices/provisioning")>
    Public Class GetEndpointReply

        Private databaseNumberField As Integer

        Private databaseNumberFieldSpecified As Boolean

        Private endpointField As String

        Private serialNumberField As String

        ''' <summary>
        ''' If DatabaseNumberSpecified is False after reading, this value is just the default 0 and
        ''' not a number sent by the service.
        ''' </summary>
        Public Property DatabaseNumber() As Integer
            Get
                Return Me.databaseNumberField
            End Get
            Set(ByVal value As Integer)
                Me.databaseNumberField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property DatabaseNumberSpecified() As Boolean
            Get
                Return Me.databaseNumberFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.databaseNumberFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)>
        Public Property Endpoint() As String
            Get
                Return Me.endpointField
            End Get
            Set(ByVal value As String)
                Me.endpointField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)>
        Public Property SerialNumber() As String
            Get
                Return Me.serialNumberField
            End Get
            Set(ByVal value As String)
                Me.serialNumberField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Reply with two nullable strings and no value-type members, which is why it has no Specified
    ''' flags.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.33440"),
    System.SerializableAttribute(),
    System.Diagnostics.DebuggerStepThroughAttribute(),
    System.ComponentModel.DesignerCategoryAttribute("code"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.eltelix.com/webservices/provisioning")>
    Public Class SetDataSourceReply

        Private endpointField As String

        Private keyField As String

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)>
        Public Property Endpoint() As String
            Get
                Return Me.endpointField
            End Get
            Set(ByVal value As String)
                Me.endpointField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)>
        Public Property Key() As String
            Get
                Return Me.keyField
            End Get
            Set(ByVal value As String)
                Me.keyField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Completion arguments for the data source listing call. The Friend constructor limits
    ''' creation to this assembly, and the base class stores the error, the cancelled flag and the
    ''' caller's user state.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.33440"),
    System.Diagnostics.DebuggerStepThroughAttribute(),
    System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class GetDataSourcesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Holds the call's return values in order; index 0 is the DataSource array.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' RaiseExceptionIfNecessary throws first if the call failed, wrapping the error in a
        ''' TargetInvocationException, or if it was cancelled, throwing InvalidOperationException.
        ''' The cast therefore runs only for a completed call. It returns Nothing if the entry is
        ''' Nothing and throws InvalidCastException if the entry is some other type.
        ''' </summary>
        Public ReadOnly Property Result() As DataSource()
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), DataSource())
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same pattern as the data source listing arguments, with a SetDataSourceReply at index 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.33440"),
    System.Diagnostics.DebuggerStepThroughAttribute(),
    System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class SetDataSourceCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As SetDataSourceReply
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), SetDataSourceReply)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same pattern again, with a GetEndpointReply at index 0. Check Error or Cancelled first if an
    ''' exception from Result is unwanted.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.33440"),
    System.Diagnostics.DebuggerStepThroughAttribute(),
    System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class GetEndpointCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As GetEndpointReply
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), GetEndpointReply)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Arguments for a Boolean result hold two entries: index 0 is the result and index 1 is its
    ''' Specified flag. This matches the value pair that an XmlSerializer-mapped Boolean return
    ''' produces.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.33440"),
    System.Diagnostics.DebuggerStepThroughAttribute(),
    System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ValidateCustomerInformationCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property ValidateCustomerInformationResult() As Boolean
            Get
                Me.RaiseExceptionIfNecessary()
                ' CBool on Nothing yields False, so a Nothing entry reads as False rather than
                ' throwing.
                Return CBool(Me.results(0))
            End Get
        End Property

        Public ReadOnly Property ValidateCustomerInformationResultSpecified() As Boolean
            Get
                Me.RaiseExceptionIfNecessary()
                ' Reads index 1, so a results array shorter than two entries makes this getter
                ' throw IndexOutOfRangeException. Under the Specified convention, False here means
                ' the result above is only the default and was not supplied.
                Return CBool(Me.results(1))
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Wraps a GetAdminSettingsReply at index 0, whose own Specified flags still need checking
    ''' after Result returns.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.33440"),
    System.Diagnostics.DebuggerStepThroughAttribute(),
    System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class GetAdminSettingsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As GetAdminSettingsReply
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), GetAdminSettingsReply)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Wraps the VendorDataSource array at index 0; a reply with no records can yield Nothing
    ''' rather than an empty array, so callers should test for Nothing before iterating.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.33440"),
    System.Diagnostics.DebuggerStepThroughAttribute(),
    System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class GetVendorDataSourcesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As VendorDataSource()
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), VendorDataSource())
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same two-entry layout as the customer validation arguments: the result at index 0 and its
    ''' Specified flag at index 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.33440"),
    System.Diagnostics.DebuggerStepThroughAttribute(),
    System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ValidateVendorAccessCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property ValidateVendorAccessResult() As Boolean
            Get
                Me.RaiseExceptionIfNecessary()
                Return CBool(Me.results(0))
            End Get
        End Property

        Public ReadOnly Property ValidateVendorAccessResultSpecified() As Boolean
            Get
                Me.RaiseExceptionIfNecessary()
                Return CBool(Me.results(1))
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Serialized by member name under its own data-contract namespace. Renaming a member changes
    ''' the text sent and received, while the numbers matter only in code. An incoming name with no
    ''' matching member makes deserialization throw.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.33440"),
    System.SerializableAttribute(),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.datacontract.org/2004/07/Eltelix.WebServices.CommonComponents")>
    Public Enum Application
        REMobile = 0
        RELO = 1
        REEvents = 2
        EECustom = 3
        EEMobile = 4
        RERP = 5
    End Enum

    ''' <summary>
    ''' Handler signature for the admin settings completion event; sender is the object that raises
    ''' the event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.33440")>
    Public Delegate Sub GetAdminSettingsCompletedEventHandler(ByVal sender As Object, ByVal e As GetAdminSettingsCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.33440")>
    Public Delegate Sub GetDataSourcesCompletedEventHandler(ByVal sender As Object, ByVal e As GetDataSourcesCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.33440")>
    Public Delegate Sub GetEndpointCompletedEventHandler(ByVal sender As Object, ByVal e As GetEndpointCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.33440")>
    Public Delegate Sub GetVendorDataSourcesCompletedEventHandler(ByVal sender As Object, ByVal e As GetVendorDataSourcesCompletedEventArgs)

    ''' <summary>
    ''' Operations whose completion uses the base AsyncCompletedEventArgs carry no result, so a
    ''' handler can only inspect Error, Cancelled and UserState.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.33440")>
    Public Delegate Sub RemoveDataSourceCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.33440")>
    Public Delegate Sub SetAdminSettingsCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    ''' <summary>
    ''' The handler gets the SetDataSourceReply through Result, which rethrows a failed call's
    ''' error.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.33440")>
    Public Delegate Sub SetDataSourceCompletedEventHandler(ByVal sender As Object, ByVal e As SetDataSourceCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.33440")>
    Public Delegate Sub SetDatabaseNumberCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.33440")>
    Public Delegate Sub SetVendorDataSourceCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.33440")>
    Public Delegate Sub ValidateCustomerInformationCompletedEventHandler(ByVal sender As Object, ByVal e As ValidateCustomerInformationCompletedEventArgs)

    ''' <summary>
    ''' Handlers should read ValidateVendorAccessResultSpecified before relying on the result.
    ''' Reading either property rethrows a failed or cancelled call's error.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.33440")>
    Public Delegate Sub ValidateVendorAccessCompletedEventHandler(ByVal sender As Object, ByVal e As ValidateVendorAccessCompletedEventArgs)

End Namespace
