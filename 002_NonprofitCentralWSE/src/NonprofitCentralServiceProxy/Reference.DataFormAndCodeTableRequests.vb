' Defines the request messages a client sends to the web service for dashboards, module unlocking,
' product checks, ID mapping, global changes, data lists, data forms, country lookups and
' code-table entries. Each type derives from ServiceRequest and holds private fields behind public
' read/write properties. XmlSerializer reads and writes the state only through those properties.
' Each property becomes a child element unless XmlAttributeAttribute makes it an attribute, and
' all types share one XML namespace. Where a field's initial value equals its
' DefaultValueAttribute, an untouched instance leaves that member out of the XML. No method
' depends on another: a caller creates an instance, sets what the operation needs, and the
' instance is serialized as it stands.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace NonprofitCentralServiceProxy
    
    ''' <summary>
    ''' Sends a whole set of dashboard pages in one request. With no XmlElement or XmlArray
    ''' attribute on Pages, the serializer writes a Pages wrapper element holding one child per
    ''' KpiDashboardPage, in array order. DebuggerStepThroughAttribute on every class here makes the
    ''' debugger step over their accessors rather than into them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class KpiDashboardSaveRequest
        Inherits ServiceRequest
        
        ''' <summary>
        ''' Keeps the array reference the caller assigns, with no copy, so editing that array after
        ''' assignment changes what is serialized. Nothing and an empty array differ on the wire:
        ''' Nothing leaves Pages out, while an empty array writes an empty Pages element.
        ''' </summary>
        Private pagesField() As KpiDashboardPage
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            ' MyBase.New runs the ServiceRequest constructor before control returns, so base state
            ' exists before any property here is assigned. XmlSerializer also needs this public
            ' parameterless constructor to rebuild the object when reading XML.
            MyBase.New
        End Sub
        
        Public Property Pages() As KpiDashboardPage()
            Get
                Return Me.pagesField
            End Get
            Set
                Me.pagesField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Adds no members of its own, so its XML carries only what ServiceRequest defines.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class KpiDashboardGetMetaDataRequest
        Inherits ServiceRequest
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
    End Class
    
    ''' <summary>
    ''' Pairs an activation key string with an expiration date, both written as child elements with
    ''' no DefaultValueAttribute.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class UnlockModuleRequest
        Inherits ServiceRequest
        
        ''' <summary>
        ''' Stored exactly as assigned, with no trimming, format check or length check here; any
        ''' validation belongs to whoever sets it. When it is Nothing, the ActivationKey element is
        ''' omitted.
        ''' </summary>
        Private activationKeyField As String
        
        ''' <summary>
        ''' Date is a value type, so this field is never Nothing and the serializer writes it every
        ''' time. An instance whose ExpirationDate was never assigned still sends the type's default
        ''' date rather than omitting the element.
        ''' </summary>
        Private expirationDateField As Date
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Property ActivationKey() As String
            Get
                Return Me.activationKeyField
            End Get
            Set
                Me.activationKeyField = value
            End Set
        End Property
        
        Public Property ExpirationDate() As Date
            Get
                Return Me.expirationDateField
            End Get
            Set
                Me.expirationDateField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Asks about one feature, identified by a Guid carried as an attribute on the request element
    ''' rather than as a child element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class ProductIsRequest
        Inherits ServiceRequest
        
        ''' <summary>
        ''' As a value type with no DefaultValueAttribute, the Guid is written even when the caller
        ''' never set it.
        ''' </summary>
        Private featureIDField As System.Guid
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' XmlAttributeAttribute only works with simple types such as Guid or String. Changing
        ''' FeatureID to a complex type would make XmlSerializer throw when it builds the serializer
        ''' for this class.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property FeatureID() As System.Guid
            Get
                Return Me.featureIDField
            End Get
            Set
                Me.featureIDField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Adds no members, so only the ServiceRequest state is serialized for it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class InstalledProductCountRequest
        Inherits ServiceRequest
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
    End Class
    
    ''' <summary>
    ''' Adds no members of its own. The request body is whatever ServiceRequest defines.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class GetInstalledProductListRequest
        Inherits ServiceRequest
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
    End Class
    
    ''' <summary>
    ''' Adds no members. Like the two classes before it, it relies entirely on the base class for
    ''' content.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class AllProductsExpiredRequest
        Inherits ServiceRequest
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
    End Class
    
    ''' <summary>
    ''' Describes one ID translation: the mapper spec to use, the kind of source value, and the
    ''' source value itself, all written as attributes of a single element. It declares no
    ''' constructor, so Visual Basic supplies the public parameterless one that XmlSerializer
    ''' requires.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class IDMapRequest
        Inherits ServiceRequest
        
        Private iDMapperSpecCatalogIDField As System.Guid
        
        ''' <summary>
        ''' Starts at CurrentAppUserID, so a new request names that source kind until a caller
        ''' changes it. The DefaultValueAttribute on SourceValueType decides when the attribute is
        ''' left out, so keep this initializer and that attribute in step when either changes.
        ''' </summary>
        Private sourceValueTypeField As IDMapSourceValue = IDMapSourceValue.CurrentAppUserID
        
        ''' <summary>
        ''' A String rather than a Guid, so the source value can be any text; it is passed through
        ''' unparsed. When it is Nothing, XmlSerializer writes no SourceID attribute at all.
        ''' </summary>
        Private sourceIDField As String
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property IDMapperSpecCatalogID() As System.Guid
            Get
                Return Me.iDMapperSpecCatalogIDField
            End Get
            Set
                Me.iDMapperSpecCatalogIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The serializer skips the SourceValueType attribute whenever the value equals the default
        ''' named here. A receiver must therefore treat a missing attribute as that default, not as
        ''' "unspecified".
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(0)>  _
        Public Property SourceValueType() As IDMapSourceValue
            Get
                Return Me.sourceValueTypeField
            End Get
            Set
                Me.sourceValueTypeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written as an attribute, which suits a plain string. An attribute cannot carry child
        ''' markup, so any structure inside the value must already be encoded as text.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property SourceID() As String
            Get
                Return Me.sourceIDField
            End Get
            Set
                Me.sourceIDField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Names one global-change instance by Guid. The Guid goes out as a child element, unlike
    ''' ProductIsRequest, where the Guid is an attribute.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class GlobalChangeParametersLoadRequest
        Inherits ServiceRequest
        
        Private instanceIDField As System.Guid
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The property has no DefaultValueAttribute and Guid cannot be Nothing, so InstanceID is
        ''' written on every request, whether or not it was set.
        ''' </summary>
        Public Property InstanceID() As System.Guid
            Get
                Return Me.instanceIDField
            End Get
            Set
                Me.instanceIDField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Adds no members; the base-class state is the whole payload.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class GlobalChangeListRequest
        Inherits ServiceRequest
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
    End Class
    
    ''' <summary>
    ''' Identifies a global change by a catalog Guid, sent as a child element that is always present
    ''' because Guid is a value type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class GlobalChangeInformationRequest
        Inherits ServiceRequest
        
        Private catalogIDField As System.Guid
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Property CatalogID() As System.Guid
            Get
                Return Me.catalogIDField
            End Get
            Set
                Me.catalogIDField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Loads a simple data list chosen by Guid or by name, optionally with parameter values in a
    ''' DataFormItem and a security context for this one call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class SimpleDataListLoadRequest
        Inherits ServiceRequest
        
        Private dataListIDField As System.Guid
        
        ''' <summary>
        ''' Starts at the same value as the DefaultValueAttribute on DataListName, so a request
        ''' whose name was never set writes no DataListName element. Assigning Nothing omits it too,
        ''' leaving DataListID as the only identifier sent.
        ''' </summary>
        Private dataListNameField As String = ""
        
        ''' <summary>
        ''' Holds the caller's DataFormItem by reference, without copying. Nothing leaves the
        ''' Parameters element out.
        ''' </summary>
        Private parametersField As DataFormItem
        
        ''' <summary>
        ''' The security context belongs to this single request and is not shared with other
        ''' instances. It stays Nothing, and so is omitted, until a caller assigns one.
        ''' </summary>
        Private securityContextField As RequestSecurityContext
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Property DataListID() As System.Guid
            Get
                Return Me.dataListIDField
            End Get
            Set
                Me.dataListIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The literal in DefaultValueAttribute must match the field initializer above. If they
        ''' differ, a fresh instance starts writing DataListName even though no caller set it.
        ''' </summary>
        <System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property DataListName() As String
            Get
                Return Me.dataListNameField
            End Get
            Set
                Me.dataListNameField = value
            End Set
        End Property
        
        Public Property Parameters() As DataFormItem
            Get
                Return Me.parametersField
            End Get
            Set
                Me.parametersField = value
            End Set
        End Property
        
        Public Property SecurityContext() As RequestSecurityContext
            Get
                Return Me.securityContextField
            End Get
            Set
                Me.securityContextField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Asks for the translation of one entry value within a simple data list, again chosen by Guid
    ''' or by name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class SimpleDataListGetTranslationRequest
        Inherits ServiceRequest
        
        Private dataListIDField As System.Guid
        
        ''' <summary>
        ''' Same pairing as in SimpleDataListLoadRequest: the initializer equals DataListName's
        ''' DefaultValueAttribute, so an untouched name is not serialized.
        ''' </summary>
        Private dataListNameField As String = ""
        
        ''' <summary>
        ''' EntryValue has neither initializer nor DefaultValueAttribute, so only Nothing suppresses
        ''' the element; any other string is written as given.
        ''' </summary>
        Private entryValueField As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Property DataListID() As System.Guid
            Get
                Return Me.dataListIDField
            End Get
            Set
                Me.dataListIDField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property DataListName() As String
            Get
                Return Me.dataListNameField
            End Get
            Set
                Me.dataListNameField = value
            End Set
        End Property
        
        Public Property EntryValue() As String
            Get
                Return Me.entryValueField
            End Get
            Set
                Me.entryValueField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Requests a range of rows named by a range-key string, a start index and a row count, plus
    ''' two switches that both start False.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class DataListLoadMoreRequest
        Inherits ServiceRequest
        
        ''' <summary>
        ''' Passed through as opaque text; nothing here checks it, so a Nothing key simply omits the
        ''' element.
        ''' </summary>
        Private moreRowsRangeKeyField As String
        
        ''' <summary>
        ''' StartRowIndex and NumRows are Integers with no DefaultValueAttribute, so both are always
        ''' written, 0 included. No range check happens here. For example, StartRowIndex 100 and
        ''' NumRows 50 send exactly those two numbers, and a negative value is sent unchanged.
        ''' </summary>
        Private startRowIndexField As Integer
        
        Private numRowsField As Integer
        
        ''' <summary>
        ''' Both switches start False, matching their DefaultValueAttribute(false), so a request
        ''' that leaves them alone sends neither. Setting only ResultsAsXml to True adds just that
        ''' one element.
        ''' </summary>
        Private discardRowsWhenCompleteField As Boolean = false
        
        Private resultsAsXmlField As Boolean = false
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Property MoreRowsRangeKey() As String
            Get
                Return Me.moreRowsRangeKeyField
            End Get
            Set
                Me.moreRowsRangeKeyField = value
            End Set
        End Property
        
        Public Property StartRowIndex() As Integer
            Get
                Return Me.startRowIndexField
            End Get
            Set
                Me.startRowIndexField = value
            End Set
        End Property
        
        Public Property NumRows() As Integer
            Get
                Return Me.numRowsField
            End Get
            Set
                Me.numRowsField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property DiscardRowsWhenComplete() As Boolean
            Get
                Return Me.discardRowsWhenCompleteField
            End Get
            Set
                Me.discardRowsWhenCompleteField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property ResultsAsXml() As Boolean
            Get
                Return Me.resultsAsXmlField
            End Get
            Set
                Me.resultsAsXmlField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Looks up a data list's metadata by name or Guid. ReturnDataListSpec is the only one of its
    ''' three members written as an attribute.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class DataListGetMetaDataRequest
        Inherits ServiceRequest
        
        ''' <summary>
        ''' Matches the DefaultValueAttribute on DataListName, so an untouched name is left out and
        ''' DataListID alone identifies the list in the XML.
        ''' </summary>
        Private dataListNameField As String = ""
        
        Private dataListIDField As System.Guid
        
        ''' <summary>
        ''' Starts False like its DefaultValueAttribute, so the attribute appears on the request
        ''' element only once set to True.
        ''' </summary>
        Private returnDataListSpecField As Boolean = false
        
        Public Sub New()
            MyBase.New
        End Sub
        
        <System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property DataListName() As String
            Get
                Return Me.dataListNameField
            End Get
            Set
                Me.dataListNameField = value
            End Set
        End Property
        
        Public Property DataListID() As System.Guid
            Get
                Return Me.dataListIDField
            End Get
            Set
                Me.dataListIDField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property ReturnDataListSpec() As Boolean
            Get
                Return Me.returnDataListSpecField
            End Get
            Set
                Me.returnDataListSpecField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Carries a data form's values for saving. It names the form by Guid or name, the record and
    ''' context record as strings, and adds an upload Guid, the values in a DataFormItem, a security
    ''' context, a Long and a process-name string.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class DataFormSaveRequest
        Inherits ServiceRequest
        
        Private formIDField As System.Guid
        
        Private formNameField As String
        
        ''' <summary>
        ''' ID and ContextRecordID are Strings while FormID and FileUploadKey are Guids, so record
        ''' identifiers travel as text with no parsing in this class. Unlike in DataFormLoadRequest,
        ''' ContextRecordID here has neither initializer nor default, so only Nothing omits it.
        ''' </summary>
        Private idField As String
        
        Private contextRecordIDField As String
        
        ''' <summary>
        ''' A value-type Guid without DefaultValueAttribute, so FileUploadKey is written even when
        ''' the caller has nothing to upload.
        ''' </summary>
        Private fileUploadKeyField As System.Guid
        
        ''' <summary>
        ''' Referenced, not copied: the DataFormItem the caller assigns is the one serialized,
        ''' including any edits made to it afterwards.
        ''' </summary>
        Private dataFormItemField As DataFormItem
        
        Private securityContextField As RequestSecurityContext
        
        ''' <summary>
        ''' The explicit 0 matches the default on TSLong, so a fresh request omits the TSLong
        ''' element until a non-zero value is assigned.
        ''' </summary>
        Private tSLongField As Long = 0
        
        Private changeAgentProcessNameField As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Property FormID() As System.Guid
            Get
                Return Me.formIDField
            End Get
            Set
                Me.formIDField = value
            End Set
        End Property
        
        Public Property FormName() As String
            Get
                Return Me.formNameField
            End Get
            Set
                Me.formNameField = value
            End Set
        End Property
        
        Public Property ID() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property ContextRecordID() As String
            Get
                Return Me.contextRecordIDField
            End Get
            Set
                Me.contextRecordIDField = value
            End Set
        End Property
        
        Public Property FileUploadKey() As System.Guid
            Get
                Return Me.fileUploadKeyField
            End Get
            Set
                Me.fileUploadKeyField = value
            End Set
        End Property
        
        Public Property DataFormItem() As DataFormItem
            Get
                Return Me.dataFormItemField
            End Get
            Set
                Me.dataFormItemField = value
            End Set
        End Property
        
        Public Property SecurityContext() As RequestSecurityContext
            Get
                Return Me.securityContextField
            End Get
            Set
                Me.securityContextField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The type-and-string form of DefaultValueAttribute states the default as a Long, exactly
        ''' matching the property type. With TSLong at 0 the element is left out; at 42 it is
        ''' written as 42.
        ''' </summary>
        <System.ComponentModel.DefaultValueAttribute(GetType(Long), "0")>  _
        Public Property TSLong() As Long
            Get
                Return Me.tSLongField
            End Get
            Set
                Me.tSLongField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Sent as given when not Nothing; no format or length rule is applied here.
        ''' </summary>
        Public Property ChangeAgentProcessName() As String
            Get
                Return Me.changeAgentProcessNameField
            End Get
            Set
                Me.changeAgentProcessNameField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Loads one record into a data form, identified by form Guid or name and a record ID string.
    ''' It also has an optional context record and two switches for metadata and value translations.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class DataFormLoadRequest
        Inherits ServiceRequest
        
        Private formIDField As System.Guid
        
        Private formNameField As String
        
        Private recordIDField As String
        
        ''' <summary>
        ''' Matches the DefaultValueAttribute on ContextRecordID, so an untouched instance sends no
        ''' ContextRecordID element; assigning Nothing omits it as well.
        ''' </summary>
        Private contextRecordIDField As String = ""
        
        ''' <summary>
        ''' IncludeMetaData and ExcludeValueTranslations both start False and stay out of the XML
        ''' until set True. They are independent, so a request may set either, both or neither.
        ''' </summary>
        Private includeMetaDataField As Boolean = false
        
        Private securityContextField As RequestSecurityContext
        
        Private excludeValueTranslationsField As Boolean = false
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Property FormID() As System.Guid
            Get
                Return Me.formIDField
            End Get
            Set
                Me.formIDField = value
            End Set
        End Property
        
        Public Property FormName() As String
            Get
                Return Me.formNameField
            End Get
            Set
                Me.formNameField = value
            End Set
        End Property
        
        Public Property RecordID() As String
            Get
                Return Me.recordIDField
            End Get
            Set
                Me.recordIDField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property ContextRecordID() As String
            Get
                Return Me.contextRecordIDField
            End Get
            Set
                Me.contextRecordIDField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property IncludeMetaData() As Boolean
            Get
                Return Me.includeMetaDataField
            End Get
            Set
                Me.includeMetaDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Nothing until assigned, and then omitted from the XML; the class does not fill it from
        ''' the base class or anywhere else.
        ''' </summary>
        Public Property SecurityContext() As RequestSecurityContext
            Get
                Return Me.securityContextField
            End Get
            Set
                Me.securityContextField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property ExcludeValueTranslations() As Boolean
            Get
                Return Me.excludeValueTranslationsField
            End Get
            Set
                Me.excludeValueTranslationsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Requests metadata for a data form by Guid or name, with two opt-in switches that start
    ''' False.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class DataFormInstanceGetMetaDataRequest
        Inherits ServiceRequest
        
        Private formIDField As System.Guid
        
        Private formNameField As String
        
        ''' <summary>
        ''' ReturnTemplateSpec and SkipLocalization each match their DefaultValueAttribute(false).
        ''' Each element appears only when its value is True, so a plain metadata request carries
        ''' just FormID and any FormName.
        ''' </summary>
        Private returnTemplateSpecField As Boolean = false
        
        Private skipLocalizationField As Boolean = false
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Property FormID() As System.Guid
            Get
                Return Me.formIDField
            End Get
            Set
                Me.formIDField = value
            End Set
        End Property
        
        Public Property FormName() As String
            Get
                Return Me.formNameField
            End Get
            Set
                Me.formNameField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property ReturnTemplateSpec() As Boolean
            Get
                Return Me.returnTemplateSpecField
            End Get
            Set
                Me.returnTemplateSpecField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property SkipLocalization() As Boolean
            Get
                Return Me.skipLocalizationField
            End Get
            Set
                Me.skipLocalizationField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Asks for the value list of one drop-down field. It carries the catalog item type, the
    ''' instance Guid, the field's string ID and the current parameter values of the form.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class DataFormGetDropDownValueListRequest
        Inherits ServiceRequest
        
        ''' <summary>
        ''' An enum field with no initializer or DefaultValueAttribute. It holds the enum's zero
        ''' value until set and is written on every request.
        ''' </summary>
        Private dataFormCatalogItemTypeField As DataFormCatalogItemTypes
        
        Private catalogItemInstanceIDField As System.Guid
        
        ''' <summary>
        ''' The field is addressed by a string ID, not a Guid, and the value is passed through
        ''' unchecked.
        ''' </summary>
        Private fieldIDField As String
        
        ''' <summary>
        ''' Carries values the drop-down may depend on. Because the reference is kept rather than
        ''' copied, the DataFormItem must not be changed between assignment and serialization unless
        ''' the change is meant to be sent.
        ''' </summary>
        Private parameterValuesField As DataFormItem
        
        Private securityContextField As RequestSecurityContext
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Property DataFormCatalogItemType() As DataFormCatalogItemTypes
            Get
                Return Me.dataFormCatalogItemTypeField
            End Get
            Set
                Me.dataFormCatalogItemTypeField = value
            End Set
        End Property
        
        Public Property CatalogItemInstanceID() As System.Guid
            Get
                Return Me.catalogItemInstanceIDField
            End Get
            Set
                Me.catalogItemInstanceIDField = value
            End Set
        End Property
        
        Public Property FieldID() As String
            Get
                Return Me.fieldIDField
            End Get
            Set
                Me.fieldIDField = value
            End Set
        End Property
        
        Public Property ParameterValues() As DataFormItem
            Get
                Return Me.parameterValuesField
            End Get
            Set
                Me.parameterValuesField = value
            End Set
        End Property
        
        Public Property SecurityContext() As RequestSecurityContext
            Get
                Return Me.securityContextField
            End Get
            Set
                Me.securityContextField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Names one dashboard by Guid and carries no other input beyond the base class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class DashboardGetMetaDataRequest
        Inherits ServiceRequest
        
        Private dashboardIDField As System.Guid
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Property DashboardID() As System.Guid
            Get
                Return Me.dashboardIDField
            End Get
            Set
                Me.dashboardIDField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Resolves a country and a state from text. Each text comes with a Boolean that says whether
    ''' it is to be read as an abbreviation.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class CountryStateGetIDRequest
        Inherits ServiceRequest
        
        Private countryDescriptionField As String
        
        ''' <summary>
        ''' UseCountryAbbreviation and UseStateAbbreviation are plain Booleans with neither
        ''' initializer nor DefaultValueAttribute. False is therefore written explicitly rather than
        ''' omitted, unlike the DefaultValue(false) switches in other classes here.
        ''' </summary>
        Private useCountryAbbreviationField As Boolean
        
        ''' <summary>
        ''' The state text is independent of the country text in this class; each may be Nothing, in
        ''' which case its element is omitted.
        ''' </summary>
        Private stateDescriptionField As String
        
        Private useStateAbbreviationField As Boolean
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Property CountryDescription() As String
            Get
                Return Me.countryDescriptionField
            End Get
            Set
                Me.countryDescriptionField = value
            End Set
        End Property
        
        Public Property UseCountryAbbreviation() As Boolean
            Get
                Return Me.useCountryAbbreviationField
            End Get
            Set
                Me.useCountryAbbreviationField = value
            End Set
        End Property
        
        Public Property StateDescription() As String
            Get
                Return Me.stateDescriptionField
            End Get
            Set
                Me.stateDescriptionField = value
            End Set
        End Property
        
        Public Property UseStateAbbreviation() As Boolean
            Get
                Return Me.useStateAbbreviationField
            End Get
            Set
                Me.useStateAbbreviationField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Adds no members, so the request is the base-class state alone.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class CountryGetFormatsRequest
        Inherits ServiceRequest
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
    End Class
    
    ''' <summary>
    ''' Identifies a code table by name or Guid and states whether its entry list should be returned
    ''' as well.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class CodeTableGetLookupInfoRequest
        Inherits ServiceRequest
        
        Private codeTableNameField As String
        
        Private codeTableIDField As System.Guid
        
        ''' <summary>
        ''' ReturnEntryList has no DefaultValueAttribute, so True and False are both always written.
        ''' The switches in CodeTableEntryGetListRequest, by contrast, drop out of the XML while
        ''' False.
        ''' </summary>
        Private returnEntryListField As Boolean
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Property CodeTableName() As String
            Get
                Return Me.codeTableNameField
            End Get
            Set
                Me.codeTableNameField = value
            End Set
        End Property
        
        Public Property CodeTableID() As System.Guid
            Get
                Return Me.codeTableIDField
            End Get
            Set
                Me.codeTableIDField = value
            End Set
        End Property
        
        Public Property ReturnEntryList() As Boolean
            Get
                Return Me.returnEntryListField
            End Get
            Set
                Me.returnEntryListField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Looks up a code table by its name alone; a Nothing name omits the only member this class
    ''' adds.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class CodeTableGetDescriptionRequest
        Inherits ServiceRequest
        
        Private codeTableNameField As String
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Property CodeTableName() As String
            Get
                Return Me.codeTableNameField
            End Get
            Set
                Me.codeTableNameField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Updates one code-table entry. It names the entry by Guid and its table by Guid or name, with
    ''' the same members and defaults as CodeTableEntryAddRequest.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class CodeTableEntryUpdateRequest
        Inherits ServiceRequest
        
        Private idField As System.Guid
        
        Private codeTableIDField As System.Guid
        
        Private codeTableNameField As String
        
        Private descriptionField As String
        
        ''' <summary>
        ''' -1 matches DefaultValueAttribute(-1), so an unchanged Sequence is left out of the XML.
        ''' Setting Sequence = 3 writes 3, setting 0 writes 0, and setting -1 writes nothing.
        ''' </summary>
        Private sequenceField As Integer = -1
        
        ''' <summary>
        ''' Stays out of the XML while False and is written only as True, so a request cannot
        ''' explicitly send Inactive = False.
        ''' </summary>
        Private inactiveField As Boolean = false
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Property ID() As System.Guid
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property CodeTableID() As System.Guid
            Get
                Return Me.codeTableIDField
            End Get
            Set
                Me.codeTableIDField = value
            End Set
        End Property
        
        Public Property CodeTableName() As String
            Get
                Return Me.codeTableNameField
            End Get
            Set
                Me.codeTableNameField = value
            End Set
        End Property
        
        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        ''' <summary>
        ''' This literal must stay equal to the field initializer. If the initializer changed to 0
        ''' while this stayed -1, every fresh instance would start writing Sequence.
        ''' </summary>
        <System.ComponentModel.DefaultValueAttribute(-1)>  _
        Public Property Sequence() As Integer
            Get
                Return Me.sequenceField
            End Get
            Set
                Me.sequenceField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property Inactive() As Boolean
            Get
                Return Me.inactiveField
            End Get
            Set
                Me.inactiveField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Lists the entries of a code table named by string, with three opt-in switches.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class CodeTableEntryGetListRequest
        Inherits ServiceRequest
        
        Private codeTableNameField As String
        
        ''' <summary>
        ''' IncludeInactive, RefreshCache and ReturnListSortMethod all start False, match their
        ''' defaults, and are written only when True. A request that sets just IncludeInactive
        ''' therefore carries one switch element.
        ''' </summary>
        Private includeInactiveField As Boolean = false
        
        Private refreshCacheField As Boolean = false
        
        Private returnListSortMethodField As Boolean = false
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Property CodeTableName() As String
            Get
                Return Me.codeTableNameField
            End Get
            Set
                Me.codeTableNameField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property IncludeInactive() As Boolean
            Get
                Return Me.includeInactiveField
            End Get
            Set
                Me.includeInactiveField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property RefreshCache() As Boolean
            Get
                Return Me.refreshCacheField
            End Get
            Set
                Me.refreshCacheField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property ReturnListSortMethod() As Boolean
            Get
                Return Me.returnListSortMethodField
            End Get
            Set
                Me.returnListSortMethodField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Looks up an entry's Guid from its table name and description text, the reverse of
    ''' CodeTableEntryGetDescriptionRequest.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class CodeTableEntryGetIDRequest
        Inherits ServiceRequest
        
        Private codeTableNameField As String
        
        ''' <summary>
        ''' The description is sent exactly as given; this class applies no case folding or trimming
        ''' before serialization.
        ''' </summary>
        Private descriptionField As String
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Property CodeTableName() As String
            Get
                Return Me.codeTableNameField
            End Get
            Set
                Me.codeTableNameField = value
            End Set
        End Property
        
        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Given a table name and an entry Guid, asks for that entry's description. The Guid is always
    ''' written, while the name is omitted when Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class CodeTableEntryGetDescriptionRequest
        Inherits ServiceRequest
        
        Private codeTableNameField As String
        
        Private idField As System.Guid
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Property CodeTableName() As String
            Get
                Return Me.codeTableNameField
            End Get
            Set
                Me.codeTableNameField = value
            End Set
        End Property
        
        Public Property ID() As System.Guid
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Takes the same two inputs as the description lookup, an entry Guid and a table name, but
    ''' asks for the entry's data instead.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class CodeTableEntryGetDataRequest
        Inherits ServiceRequest
        
        Private idField As System.Guid
        
        Private codeTableNameField As String
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Property ID() As System.Guid
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property CodeTableName() As String
            Get
                Return Me.codeTableNameField
            End Get
            Set
                Me.codeTableNameField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Deletes one entry by Guid. The table can be named by Guid, by name or by both, since each
    ''' member is written whenever it holds a value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class CodeTableEntryDeleteRequest
        Inherits ServiceRequest
        
        Private idField As System.Guid
        
        ''' <summary>
        ''' Written on every request because Guid cannot be Nothing. A caller naming the table only
        ''' by CodeTableName still sends this member with the type's default value.
        ''' </summary>
        Private codeTableIDField As System.Guid
        
        Private codeTableNameField As String
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Property ID() As System.Guid
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property CodeTableID() As System.Guid
            Get
                Return Me.codeTableIDField
            End Get
            Set
                Me.codeTableIDField = value
            End Set
        End Property
        
        Public Property CodeTableName() As String
            Get
                Return Me.codeTableNameField
            End Get
            Set
                Me.codeTableNameField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Creates one code-table entry. Its ID Guid is always written because Guid is a value type, so
    ''' a caller that sets no ID still sends the type's default Guid.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class CodeTableEntryAddRequest
        Inherits ServiceRequest
        
        Private idField As System.Guid
        
        Private codeTableIDField As System.Guid
        
        Private codeTableNameField As String
        
        Private descriptionField As String
        
        ''' <summary>
        ''' Uses the same -1 initializer and DefaultValueAttribute(-1) as
        ''' CodeTableEntryUpdateRequest. An unset Sequence is omitted in both classes, so keep the
        ''' two classes in step if that value changes.
        ''' </summary>
        Private sequenceField As Integer = -1
        
        ''' <summary>
        ''' Like the update request, Inactive is omitted while False, so a new entry added without
        ''' touching this property sends no Inactive element.
        ''' </summary>
        Private inactiveField As Boolean = false
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Property ID() As System.Guid
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property CodeTableID() As System.Guid
            Get
                Return Me.codeTableIDField
            End Get
            Set
                Me.codeTableIDField = value
            End Set
        End Property
        
        Public Property CodeTableName() As String
            Get
                Return Me.codeTableNameField
            End Get
            Set
                Me.codeTableNameField = value
            End Set
        End Property
        
        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute(-1)>  _
        Public Property Sequence() As Integer
            Get
                Return Me.sequenceField
            End Get
            Set
                Me.sequenceField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property Inactive() As Boolean
            Get
                Return Me.inactiveField
            End Get
            Set
                Me.inactiveField = value
            End Set
        End Property
    End Class
    
End Namespace
