' Defines the request message classes for an XML web service and the event-argument classes that
' return its replies from asynchronous calls. Each request class inherits ServiceRequest and holds
' only field-backed properties, which XmlSerializer turns into child elements or XML attributes
' under the namespace named in XmlTypeAttribute. DefaultValueAttribute marks values the serializer
' leaves out of the message, so field initializers and those attributes must stay in step. Each
' event-argument class takes the raw result array, error, cancel flag and caller state from the
' proxy. Its Result property first rethrows any failure and then casts the first array entry to
' the typed reply.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace NonprofitCentralServiceProxy
    
    ''' <summary>
    ''' Request carrying a source and item name plus three flags; XmlSerializer writes the elements
    ''' in declaration order, so moving a property changes the element order the receiving schema
    ''' sees.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class CatalogBrowserLoadCatalogItemRequest
        Inherits ServiceRequest
        
        ''' <summary>
        ''' Null until assigned; XmlSerializer drops a null reference member, so an unset SourceInfo
        ''' or ItemName is absent from the message rather than sent as an empty element.
        ''' </summary>
        Private sourceInfoField As SourceInfo
        
        Private itemNameField As String
        
        ''' <summary>
        ''' Starts true to match DefaultValue(true) on ProcessDependencies; if the initializer and
        ''' the attribute disagreed, a freshly built request would carry a value the serializer
        ''' treats as non-default and would always send it.
        ''' </summary>
        Private processDependenciesField As Boolean = true
        
        Private trackLoadedItemsField As Boolean = true
        
        ''' <summary>
        ''' Starts false, so only an explicit True puts a ForceReload element into the message.
        ''' </summary>
        Private forceReloadField As Boolean = false
        
        Public Property SourceInfo() As SourceInfo
            Get
                Return Me.sourceInfoField
            End Get
            Set
                Me.sourceInfoField = value
            End Set
        End Property
        
        Public Property ItemName() As String
            Get
                Return Me.itemNameField
            End Get
            Set
                Me.itemNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlSerializer omits a member whose value equals this default; for example
        ''' ProcessDependencies=False, TrackLoadedItems=True, ForceReload=True writes
        ''' ProcessDependencies and ForceReload elements and no TrackLoadedItems element.
        ''' </summary>
        <System.ComponentModel.DefaultValueAttribute(true)>  _
        Public Property ProcessDependencies() As Boolean
            Get
                Return Me.processDependenciesField
            End Get
            Set
                Me.processDependenciesField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute(true)>  _
        Public Property TrackLoadedItems() As Boolean
            Get
                Return Me.trackLoadedItemsField
            End Get
            Set
                Me.trackLoadedItemsField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property ForceReload() As Boolean
            Get
                Return Me.forceReloadField
            End Get
            Set
                Me.forceReloadField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Request with three array filters written as child elements and three scalar options written
    ''' as XML attributes on the request element itself.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class CatalogBrowserGetItemsRequest
        Inherits ServiceRequest
        
        ''' <summary>
        ''' A null array produces no element at all, while a non-null empty array produces an empty
        ''' wrapper element, so the two cases reach the service differently.
        ''' </summary>
        Private filterTypesField() As CatalogItemType
        
        Private filterCatalogIDsField() As System.Guid
        
        Private filterInstanceIDsField() As System.Guid
        
        ''' <summary>
        ''' Initial false matches the DefaultValue on IncludeItemXml, so a request left untouched
        ''' carries no IncludeItemXml attribute.
        ''' </summary>
        Private includeItemXmlField As Boolean = false
        
        ''' <summary>
        ''' Initialized to match DefaultValue(""), so an untouched filter emits no attribute; a null
        ''' value is also left out, and any other string appears as a FilterSource attribute.
        ''' </summary>
        Private filterSourceField As String = ""
        
        Private filterAuthorField As String = ""
        
        Public Property FilterTypes() As CatalogItemType()
            Get
                Return Me.filterTypesField
            End Get
            Set
                Me.filterTypesField = value
            End Set
        End Property
        
        Public Property FilterCatalogIDs() As System.Guid()
            Get
                Return Me.filterCatalogIDsField
            End Get
            Set
                Me.filterCatalogIDsField = value
            End Set
        End Property
        
        Public Property FilterInstanceIDs() As System.Guid()
            Get
                Return Me.filterInstanceIDsField
            End Get
            Set
                Me.filterInstanceIDsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlAttributeAttribute moves this value onto the request element; setting it True yields
        ''' IncludeItemXml="true" there, while False is omitted by the default rule.
        ''' </summary>
        <System.ComponentModel.DefaultValueAttribute(false),  _
         System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property IncludeItemXml() As Boolean
            Get
                Return Me.includeItemXmlField
            End Get
            Set
                Me.includeItemXmlField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property FilterSource() As String
            Get
                Return Me.filterSourceField
            End Get
            Set
                Me.filterSourceField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same pattern as FilterSource: only a value other than the declared default, and not
        ''' null, is written as an attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property FilterAuthor() As String
            Get
                Return Me.filterAuthorField
            End Get
            Set
                Me.filterAuthorField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Request for one item; ID and CatalogItemType are value types without DefaultValue, so both
    ''' are written even when never assigned, and only FindByInstanceID can be left out.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class CatalogBrowserGetItemByIDRequest
        Inherits ServiceRequest
        
        ''' <summary>
        ''' Written as a child element here, whereas BatchTemplateGetMetaDataRequest sends its ID as
        ''' an attribute; the two shapes are not interchangeable on the wire.
        ''' </summary>
        Private idField As System.Guid
        
        Private catalogItemTypeField As CatalogItemType
        
        Private findByInstanceIDField As Boolean = false
        
        Public Property ID() As System.Guid
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlSerializer writes an enum value by its member name, so renaming a CatalogItemType
        ''' member changes the text sent.
        ''' </summary>
        Public Property CatalogItemType() As CatalogItemType
            Get
                Return Me.catalogItemTypeField
            End Get
            Set
                Me.catalogItemTypeField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property FindByInstanceID() As Boolean
            Get
                Return Me.findByInstanceIDField
            End Get
            Set
                Me.findByInstanceIDField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Request with the same SourceInfo and ItemName pair as CatalogBrowserLoadCatalogItemRequest
    ''' plus one flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class CatalogBrowserGetDependencyTreeRequest
        Inherits ServiceRequest
        
        Private sourceInfoField As SourceInfo
        
        Private itemNameField As String
        
        ''' <summary>
        ''' Starts false and matches DefaultValue(false) below, so only True is sent.
        ''' </summary>
        Private immediateDependentsOnlyField As Boolean = false
        
        Public Property SourceInfo() As SourceInfo
            Get
                Return Me.sourceInfoField
            End Get
            Set
                Me.sourceInfoField = value
            End Set
        End Property
        
        Public Property ItemName() As String
            Get
                Return Me.itemNameField
            End Get
            Set
                Me.itemNameField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property ImmediateDependentsOnly() As Boolean
            Get
                Return Me.immediateDependentsOnlyField
            End Get
            Set
                Me.immediateDependentsOnlyField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Same members as CatalogBrowserGetCatalogItemRequest; each stays its own class so it maps to
    ''' its own named XML type in the declared namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class CatalogBrowserGetCatalogResourceRequest
        Inherits ServiceRequest
        
        Private sourceInfoField As SourceInfo
        
        Private itemNameField As String
        
        Public Property SourceInfo() As SourceInfo
            Get
                Return Me.sourceInfoField
            End Get
            Set
                Me.sourceInfoField = value
            End Set
        End Property
        
        Public Property ItemName() As String
            Get
                Return Me.itemNameField
            End Get
            Set
                Me.itemNameField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Two nullable references and no defaults: a null member is omitted, and a non-null one is
    ''' always written.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class CatalogBrowserGetCatalogItemRequest
        Inherits ServiceRequest
        
        Private sourceInfoField As SourceInfo
        
        Private itemNameField As String
        
        Public Property SourceInfo() As SourceInfo
            Get
                Return Me.sourceInfoField
            End Get
            Set
                Me.sourceInfoField = value
            End Set
        End Property
        
        Public Property ItemName() As String
            Get
                Return Me.itemNameField
            End Get
            Set
                Me.itemNameField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Request pairing a status Guid with a string key; the Guid is always written, and TableKey,
    ''' lacking DefaultValue, is written for any non-null value, including an empty one.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class BusinessProcessOutputLoadRequest
        Inherits ServiceRequest
        
        Private businessProcessStatusIDField As System.Guid
        
        Private tableKeyField As String
        
        Public Property BusinessProcessStatusID() As System.Guid
            Get
                Return Me.businessProcessStatusIDField
            End Get
            Set
                Me.businessProcessStatusIDField = value
            End Set
        End Property
        
        Public Property TableKey() As String
            Get
                Return Me.tableKeyField
            End Get
            Set
                Me.tableKeyField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Single-member request; the Guid element is written on every call whether or not it was
    ''' assigned.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class BusinessProcessInformationRequest
        Inherits ServiceRequest
        
        Private businessProcessIDField As System.Guid
        
        Public Property BusinessProcessID() As System.Guid
            Get
                Return Me.businessProcessIDField
            End Get
            Set
                Me.businessProcessIDField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' All three members are XML attributes and none has a default, so every serialized request
    ''' carries all three attributes; ScriptType appears as its enum member name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class BusinessProcessGenerateActiveXScriptRequest
        Inherits ServiceRequest
        
        Private businessProcessIDField As System.Guid
        
        Private parameterSetIDField As System.Guid
        
        Private scriptTypeField As ActiveXScriptType
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property BusinessProcessID() As System.Guid
            Get
                Return Me.businessProcessIDField
            End Get
            Set
                Me.businessProcessIDField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ParameterSetID() As System.Guid
            Get
                Return Me.parameterSetIDField
            End Get
            Set
                Me.parameterSetIDField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ScriptType() As ActiveXScriptType
            Get
                Return Me.scriptTypeField
            End Get
            Set
                Me.scriptTypeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Request with one Guid and three flags whose initial values match their DefaultValue
    ''' attributes: two start false and one starts true.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class BatchValidateRequest
        Inherits ServiceRequest
        
        Private batchIDField As System.Guid
        
        Private validateTotalAmountField As Boolean = false
        
        Private validateTotalRecordsField As Boolean = false
        
        ''' <summary>
        ''' Starts true, the opposite of the two validate flags, so turning it off is what adds a
        ''' CheckForDuplicateRecords element; for example ValidateTotalAmount=True with
        ''' CheckForDuplicateRecords=False writes those two elements and omits ValidateTotalRecords.
        ''' </summary>
        Private checkForDuplicateRecordsField As Boolean = true
        
        Public Property BatchID() As System.Guid
            Get
                Return Me.batchIDField
            End Get
            Set
                Me.batchIDField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property ValidateTotalAmount() As Boolean
            Get
                Return Me.validateTotalAmountField
            End Get
            Set
                Me.validateTotalAmountField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property ValidateTotalRecords() As Boolean
            Get
                Return Me.validateTotalRecordsField
            End Get
            Set
                Me.validateTotalRecordsField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute(true)>  _
        Public Property CheckForDuplicateRecords() As Boolean
            Get
                Return Me.checkForDuplicateRecordsField
            End Get
            Set
                Me.checkForDuplicateRecordsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Request whose only member is sent as an attribute on the request element instead of as a
    ''' child element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class BatchTemplateGetMetaDataRequest
        Inherits ServiceRequest
        
        Private idField As System.Guid
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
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
    ''' Request carrying a batch Guid, a Long, an array of rows, an array of strings and a flag,
    ''' written as elements in that order.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class BatchSaveRequest
        Inherits ServiceRequest
        
        Private batchIDField As System.Guid
        
        ''' <summary>
        ''' Starts at 0 to match the DefaultValue on TSLong; a value of 0 is omitted, while for
        ''' example 12345 is written as a TSLong element.
        ''' </summary>
        Private tSLongField As Long = 0
        
        ''' <summary>
        ''' Null leaves Rows out entirely; each BatchDataRow in a non-null array becomes one item
        ''' element under a Rows wrapper.
        ''' </summary>
        Private rowsField() As BatchDataRow
        
        ''' <summary>
        ''' Holds strings rather than row objects; null omits the element and each string becomes
        ''' one item inside a DeletedRows wrapper.
        ''' </summary>
        Private deletedRowsField() As String
        
        Private clearRowMessagesField As Boolean = false
        
        Public Property BatchID() As System.Guid
            Get
                Return Me.batchIDField
            End Get
            Set
                Me.batchIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The type-and-string form has the Long type converter build the default from "0", so the
        ''' default is a Long like the property and the equality test that drops it compares like
        ''' with like.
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
        
        Public Property Rows() As BatchDataRow()
            Get
                Return Me.rowsField
            End Get
            Set
                Me.rowsField = value
            End Set
        End Property
        
        Public Property DeletedRows() As String()
            Get
                Return Me.deletedRowsField
            End Get
            Set
                Me.deletedRowsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Only True is written, since False equals the declared default.
        ''' </summary>
        <System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property ClearRowMessages() As Boolean
            Get
                Return Me.clearRowMessagesField
            End Get
            Set
                Me.clearRowMessagesField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Request with a batch Guid, two Long values and two flags, each of the four non-Guid members
    ''' carrying a default.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class BatchLoadRequest
        Inherits ServiceRequest
        
        Private batchIDField As System.Guid
        
        ''' <summary>
        ''' Both Long fields start at 0 to match their DefaultValue attributes; for example
        ''' StartingSequence=100 with NumberOfRecords=0 writes only a StartingSequence element.
        ''' </summary>
        Private startingSequenceField As Long = 0
        
        Private numberOfRecordsField As Long = 0
        
        Private returnNumberOfRecordsField As Boolean = false
        
        Private returnPropertiesField As Boolean = false
        
        Public Property BatchID() As System.Guid
            Get
                Return Me.batchIDField
            End Get
            Set
                Me.batchIDField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute(GetType(Long), "0")>  _
        Public Property StartingSequence() As Long
            Get
                Return Me.startingSequenceField
            End Get
            Set
                Me.startingSequenceField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same type-and-string default as StartingSequence; a nonzero count such as 50 is written
        ''' and 0 is omitted.
        ''' </summary>
        <System.ComponentModel.DefaultValueAttribute(GetType(Long), "0")>  _
        Public Property NumberOfRecords() As Long
            Get
                Return Me.numberOfRecordsField
            End Get
            Set
                Me.numberOfRecordsField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property ReturnNumberOfRecords() As Boolean
            Get
                Return Me.returnNumberOfRecordsField
            End Get
            Set
                Me.returnNumberOfRecordsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Both return flags are sent only when set to True.
        ''' </summary>
        <System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property ReturnProperties() As Boolean
            Get
                Return Me.returnPropertiesField
            End Get
            Set
                Me.returnPropertiesField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Request with a Guid that is always written and two references without defaults, each omitted
    ''' when null.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class BatchDefaultsLoadRequest
        Inherits ServiceRequest
        
        Private batchTemplateIDField As System.Guid
        
        ''' <summary>
        ''' A null array omits FormFields, and a non-null array writes one item element per
        ''' FormField inside a FormFields wrapper.
        ''' </summary>
        Private formFieldsField() As FormField
        
        Private dataFormItemField As DataFormItem
        
        Public Property BatchTemplateID() As System.Guid
            Get
                Return Me.batchTemplateIDField
            End Get
            Set
                Me.batchTemplateIDField = value
            End Set
        End Property
        
        Public Property FormFields() As FormField()
            Get
                Return Me.formFieldsField
            End Get
            Set
                Me.formFieldsField = value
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
    End Class
    
    ''' <summary>
    ''' Request with six field arrays, two single objects and five attributes; the arrays and
    ''' objects become child elements, while the Guids and strings become attributes on the request
    ''' element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class AdHocQuerySaveDataListRequest
        Inherits ServiceRequest
        
        ''' <summary>
        ''' Like every array in this class, each entry is serialized as an element named "f"
        ''' whatever its type, because of XmlArrayItemAttribute on the property.
        ''' </summary>
        Private selectFieldsField() As AdHocQuerySelectField
        
        Private filterFieldsField() As AdHocQueryFilterField
        
        Private sortFieldsField() As AdHocQuerySortField
        
        Private groupFilterFieldsField() As AdHocQueryGroupFilterField
        
        Private dataListOutputFieldsField() As AdHocQueryDataListOutputField
        
        ''' <summary>
        ''' Shares its element type with SelectFields but is a separate array, so entries placed
        ''' here do not appear under SelectFields.
        ''' </summary>
        Private dataListParametersField() As AdHocQuerySelectField
        
        ''' <summary>
        ''' A single field written as one ContextRecordIDField element, not wrapped in "f" items
        ''' like the arrays above.
        ''' </summary>
        Private contextRecordIDFieldField As AdHocQuerySelectField
        
        Private rssFeedInfoField As AdHocQueryDataListRssFeedInfo
        
        ''' <summary>
        ''' The three Guid attributes have no defaults and are value types, so each serialized
        ''' request carries all three.
        ''' </summary>
        Private dataListIDField As System.Guid
        
        Private adHocQueryIDField As System.Guid
        
        Private queryViewIDField As System.Guid
        
        ''' <summary>
        ''' No DefaultValue, so a null name drops the attribute while an empty name is still written
        ''' as an empty attribute.
        ''' </summary>
        Private dataListNameField As String
        
        ''' <summary>
        ''' Initialized to match DefaultValue(""), so an untouched description adds no attribute.
        ''' </summary>
        Private dataListDescriptionField As String = ""
        
        ''' <summary>
        ''' XmlArrayItemAttribute("f") names each item element; for example two select fields
        ''' serialize as a SelectFields element holding two "f" children, and changing "f" changes
        ''' the wire format for this array.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("f")>  _
        Public Property SelectFields() As AdHocQuerySelectField()
            Get
                Return Me.selectFieldsField
            End Get
            Set
                Me.selectFieldsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlArrayItemAttribute("f")>  _
        Public Property FilterFields() As AdHocQueryFilterField()
            Get
                Return Me.filterFieldsField
            End Get
            Set
                Me.filterFieldsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlArrayItemAttribute("f")>  _
        Public Property SortFields() As AdHocQuerySortField()
            Get
                Return Me.sortFieldsField
            End Get
            Set
                Me.sortFieldsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlArrayItemAttribute("f")>  _
        Public Property GroupFilterFields() As AdHocQueryGroupFilterField()
            Get
                Return Me.groupFilterFieldsField
            End Get
            Set
                Me.groupFilterFieldsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlArrayItemAttribute("f")>  _
        Public Property DataListOutputFields() As AdHocQueryDataListOutputField()
            Get
                Return Me.dataListOutputFieldsField
            End Get
            Set
                Me.dataListOutputFieldsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlArrayItemAttribute("f")>  _
        Public Property DataListParameters() As AdHocQuerySelectField()
            Get
                Return Me.dataListParametersField
            End Get
            Set
                Me.dataListParametersField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Single object element; null leaves it out of the message.
        ''' </summary>
        Public Property ContextRecordIDField() As AdHocQuerySelectField
            Get
                Return Me.contextRecordIDFieldField
            End Get
            Set
                Me.contextRecordIDFieldField = value
            End Set
        End Property
        
        Public Property RssFeedInfo() As AdHocQueryDataListRssFeedInfo
            Get
                Return Me.rssFeedInfoField
            End Get
            Set
                Me.rssFeedInfoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Sent as an attribute on the request element, as are the other two Guids and the two
        ''' strings that follow.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property DataListID() As System.Guid
            Get
                Return Me.dataListIDField
            End Get
            Set
                Me.dataListIDField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property AdHocQueryID() As System.Guid
            Get
                Return Me.adHocQueryIDField
            End Get
            Set
                Me.adHocQueryIDField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property QueryViewID() As System.Guid
            Get
                Return Me.queryViewIDField
            End Get
            Set
                Me.queryViewIDField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property DataListName() As String
            Get
                Return Me.dataListNameField
            End Get
            Set
                Me.dataListNameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property DataListDescription() As String
            Get
                Return Me.dataListDescriptionField
            End Get
            Set
                Me.dataListDescriptionField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Request that wraps one AdHocQuery object; a null AdHocQuery yields a request element with no
    ''' child.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class AdHocQuerySaveRequest
        Inherits ServiceRequest
        
        Private adHocQueryField As AdHocQuery
        
        Public Property AdHocQuery() As AdHocQuery
            Get
                Return Me.adHocQueryField
            End Get
            Set
                Me.adHocQueryField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Request with a Guid and two flags that both start false, matching their defaults.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class AdHocQueryRefreshStaticIDSetRequest
        Inherits ServiceRequest
        
        Private adHocQueryIDField As System.Guid
        
        ''' <summary>
        ''' For example SetUseInQueryDesignerValue=True with UseInQueryDesigner left False writes
        ''' only the SetUseInQueryDesignerValue element, because the second flag equals its default.
        ''' </summary>
        Private setUseInQueryDesignerValueField As Boolean = false
        
        Private useInQueryDesignerField As Boolean = false
        
        Public Property AdHocQueryID() As System.Guid
            Get
                Return Me.adHocQueryIDField
            End Get
            Set
                Me.adHocQueryIDField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property SetUseInQueryDesignerValue() As Boolean
            Get
                Return Me.setUseInQueryDesignerValueField
            End Get
            Set
                Me.setUseInQueryDesignerValueField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property UseInQueryDesigner() As Boolean
            Get
                Return Me.useInQueryDesignerField
            End Get
            Set
                Me.useInQueryDesignerField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Single string request; null omits the Name element, while an empty string is still written.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class AdHocQueryGetIDByNameRequest
        Inherits ServiceRequest
        
        Private nameField As String
        
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Request with a Guid attribute and a flag attribute that starts true.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class AdHocQueryGetDefinitionForDataListRequest
        Inherits ServiceRequest
        
        Private dataListIDField As System.Guid
        
        ''' <summary>
        ''' Starts true to match DefaultValue(true), so the attribute appears only as
        ''' LoadQueryNodesUsed="false".
        ''' </summary>
        Private loadQueryNodesUsedField As Boolean = true
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property DataListID() As System.Guid
            Get
                Return Me.dataListIDField
            End Get
            Set
                Me.dataListIDField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(true)>  _
        Public Property LoadQueryNodesUsed() As Boolean
            Get
                Return Me.loadQueryNodesUsedField
            End Get
            Set
                Me.loadQueryNodesUsedField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Same shape as AdHocQueryGetDefinitionForDataListRequest but keyed by ID; the order in which
    ''' the two attributes are listed on a property has no effect on the output.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class AdHocQueryGetDefinitionRequest
        Inherits ServiceRequest
        
        Private idField As System.Guid
        
        Private loadQueryNodesUsedField As Boolean = true
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ID() As System.Guid
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute(true),  _
         System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property LoadQueryNodesUsed() As Boolean
            Get
                Return Me.loadQueryNodesUsedField
            End Get
            Set
                Me.loadQueryNodesUsedField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Single Guid sent as a child element and written on every call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class AdHocQueryDeleteRequest
        Inherits ServiceRequest
        
        Private idField As System.Guid
        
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
    ''' Carries the outcome of an asynchronous delete call; the constructor is Friend, so only code
    ''' in the same assembly builds it, passing the raw result array together with any error and the
    ''' cancel flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class AdHocQueryDeleteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Results object array from the proxy; only entry 0 is read.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' AsyncCompletedEventArgs keeps these and exposes them as Error, Cancelled and
            ' UserState.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Typed view of the reply that callers read from the completion handler.
        ''' </summary>
        Public ReadOnly Property Result() As AdHocQueryDeleteReply
            Get
                ' Throws first when the call failed or was cancelled, so a failed call surfaces
                ' its own error rather than a cast or index failure on the array.
                Me.RaiseExceptionIfNecessary
                ' CType from Object returns Nothing for a Nothing entry and throws
                ' InvalidCastException for another type; a Nothing array or an empty one fails
                ' here with a null-reference or index exception.
                Return CType(Me.results(0),AdHocQueryDeleteReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for the asynchronous get-definition call, built the same way as
    ''' AdHocQueryDeleteCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class AdHocQueryGetDefinitionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As AdHocQueryGetDefinitionReply
            Get
                ' Reading Result on a cancelled call raises the base class's cancellation
                ' exception instead of returning a value.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),AdHocQueryGetDefinitionReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for fetching a definition by data-list ID; same check-then-cast order
    ''' as the classes above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class AdHocQueryGetDefinitionForDataListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As AdHocQueryGetDefinitionForDataListReply
            Get
                Me.RaiseExceptionIfNecessary
                ' The first results entry is expected to hold the reply; reading Result again
                ' repeats the check and the cast rather than caching.
                Return CType(Me.results(0),AdHocQueryGetDefinitionForDataListReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for the name-to-ID lookup call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class AdHocQueryGetIDByNameCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As AdHocQueryGetIDByNameReply
            Get
                ' A failure stored in Error is rethrown here wrapped in a
                ' TargetInvocationException, so handlers should test Error before reading Result.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),AdHocQueryGetIDByNameReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for the refresh-static-ID-set call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class AdHocQueryRefreshStaticIDSetCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As AdHocQueryRefreshStaticIDSetReply
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),AdHocQueryRefreshStaticIDSetReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for saving an ad-hoc query.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class AdHocQuerySaveCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As AdHocQuerySaveReply
            Get
                ' Rethrows the stored error or cancellation before the cast on the next line can
                ' run.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),AdHocQuerySaveReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for saving a data list, paired with AdHocQuerySaveDataListRequest
    ''' above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class AdHocQuerySaveDataListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As AdHocQuerySaveDataListReply
            Get
                ' As in the other completion classes, the check must come before the cast;
                ' reversing the two lines would let a failed call throw a less informative
                ' exception.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),AdHocQuerySaveDataListReply)
            End Get
        End Property
    End Class
End Namespace
