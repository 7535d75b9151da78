' Defines the data classes that XmlSerializer maps to and from XML web service messages. They
' cover specification documents for smart queries, batch types and smart fields, plus reply
' payloads for search list, report, report model, report folder and record operation calls. Each
' property reads and writes a private backing field with no checks, so any value, including
' Nothing, passes through unchanged. The serialization attributes set the wire shape: attribute
' versus element, XML names and namespaces, defaults that suppress output, and Specified flags for
' optional Guid members. The spec classes nest, so one BatchTypeSpec carries BatchRowSpec,
' CommitRowSpecs, RowContextWindowSpec and BatchReportInfo objects as child elements.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace NonprofitCentralServiceProxy
    
    ''' <summary>
    ''' The type-level attributes make SmartQuerySpec binary serializable, make the debugger step
    ''' over its accessors, and place it in the smart query XML namespace. Members inherited from
    ''' CatalogBase are serialized together with the ones declared here. Properties without
    ''' XmlAttributeAttribute become child elements, while RecordType, PrimaryKeyField and
    ''' SecurityUIFolder become attributes on the SmartQuerySpec element itself.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_smartquery")>  _
    Public Class SmartQuerySpec
        Inherits CatalogBase
        
        ''' <summary>
        ''' Holds the table-valued function description as a nested object. When it is Nothing,
        ''' XmlSerializer writes no TVFImplementation element, because the element is not marked
        ''' nullable.
        ''' </summary>
        Private tVFImplementationField As SmartQueryTableValuedFunction
        
        Private smartQueryFormDefinitionField As SmartQueryFormDefinition
        
        ''' <summary>
        ''' Output and SmartQueryFormDefinition are complex child elements whose shape comes from
        ''' their own classes; this class only stores the references.
        ''' </summary>
        Private outputField As SmartQueryOutput
        
        ''' <summary>
        ''' A single string, not an array, so whatever field list it carries travels as the text of
        ''' one OrderByFields element, with no splitting or checking here.
        ''' </summary>
        Private orderByFieldsField As String
        
        ''' <summary>
        ''' Serialized in a different namespace from its siblings because of the XmlElementAttribute
        ''' on AlterExistingPages. Changing that attribute changes the element's qualified name, and
        ''' XML that uses the old namespace no longer binds to this member.
        ''' </summary>
        Private alterExistingPagesField As AlterExistingPagesDescriptor
        
        Private recordTypeField As String
        
        Private primaryKeyFieldField As String
        
        ''' <summary>
        ''' Written as a namespace-qualified attribute, so the output carries a prefix bound to the
        ''' common types namespace. RecordType and PrimaryKeyField, by contrast, are plain
        ''' unprefixed attributes.
        ''' </summary>
        Private securityUIFolderField As String
        
        '''<remarks/>
        Public Property TVFImplementation() As SmartQueryTableValuedFunction
            Get
                ' Getters return the stored object reference itself, so a caller that changes the
                ' returned SmartQueryTableValuedFunction changes this spec directly.
                Return Me.tVFImplementationField
            End Get
            Set
                ' No validation or null check: assigning Nothing clears the member, which then
                ' drops out of the serialized XML.
                Me.tVFImplementationField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SmartQueryFormDefinition() As SmartQueryFormDefinition
            Get
                Return Me.smartQueryFormDefinitionField
            End Get
            Set
                Me.smartQueryFormDefinitionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Output() As SmartQueryOutput
            Get
                Return Me.outputField
            End Get
            Set
                Me.outputField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property OrderByFields() As String
            Get
                ' The string is returned exactly as it was stored or read from XML, including
                ' Nothing when the element was absent.
                Return Me.orderByFieldsField
            End Get
            Set
                Me.orderByFieldsField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
        Public Property AlterExistingPages() As AlterExistingPagesDescriptor
            Get
                Return Me.alterExistingPagesField
            End Get
            Set
                Me.alterExistingPagesField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property RecordType() As String
            Get
                ' RecordType is a plain string attribute; it is omitted when Nothing and is not
                ' checked against any list of known record types.
                Return Me.recordTypeField
            End Get
            Set
                Me.recordTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property PrimaryKeyField() As String
            Get
                Return Me.primaryKeyFieldField
            End Get
            Set
                Me.primaryKeyFieldField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Qualified, [Namespace]:="bb_appfx_commontypes")>  _
        Public Property SecurityUIFolder() As String
            Get
                Return Me.securityUIFolderField
            End Get
            Set
                Me.securityUIFolderField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_smartquery")>  _
    Public Class SmartQueryTableValuedFunction
        
        ''' <summary>
        ''' Pairs the SQL text that creates the function, written as a child element, with the
        ''' function name, written as an attribute. Nothing here checks that the name matches the
        ''' SQL.
        ''' </summary>
        Private createFunctionSQLField As String
        
        Private functionNameField As String
        
        '''<remarks/>
        Public Property CreateFunctionSQL() As String
            Get
                Return Me.createFunctionSQLField
            End Get
            Set
                Me.createFunctionSQLField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property FunctionName() As String
            Get
                Return Me.functionNameField
            End Get
            Set
                Me.functionNameField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_batchtype")>  _
    Public Class BatchTypeSpec
        Inherits CatalogBase
        
        ''' <summary>
        ''' BatchTypeSpec gathers the pieces of a batch type definition. Several members are
        ''' BatchRowSpec objects that carry only a CatalogItemID, so the XML refers to those items
        ''' by ID rather than embedding them. ComponentIdentifier members such as this one become
        ''' child elements whose content is set by that class.
        ''' </summary>
        Private resourceFileField As ComponentIdentifier
        
        ''' <summary>
        ''' The add and edit row templates share BatchRowSpec, so each becomes its own element
        ''' holding only a CatalogItemID attribute.
        ''' </summary>
        Private addRowDataFormTemplateField As BatchRowSpec
        
        Private editRowDataFormTemplateField As BatchRowSpec
        
        ''' <summary>
        ''' Groups the two commit templates in one CommitRowForms element. Its edit side uses
        ''' BatchEditRowSpec, which adds EditLoadField next to the ID.
        ''' </summary>
        Private commitRowDataFormsField As CommitRowSpecs
        
        ''' <summary>
        ''' Both delete operations reuse BatchRowSpec, so each is written the same way as a row
        ''' template: an element with a CatalogItemID attribute.
        ''' </summary>
        Private batchDeleteRowRecordOperationField As BatchRowSpec
        
        Private deleteBatchRecordOperationField As BatchRowSpec
        
        Private rowContextWindowField As RowContextWindowSpec
        
        ''' <summary>
        ''' ValidationReport is a BatchRowSpec, while ControlReport and ExceptionReport use
        ''' BatchReportInfo. Only the latter two can name a query view join field and an optional
        ''' report spec ID.
        ''' </summary>
        Private validationReportField As BatchRowSpec
        
        Private controlReportField As BatchReportInfo
        
        Private exceptionReportField As BatchReportInfo
        
        Private summaryPanelHandlerField As ComponentIdentifier
        
        ''' <summary>
        ''' The XmlArrayItemAttribute on EventHandlers writes this array as an EventHandlers wrapper
        ''' element with one BatchEventHandler child per entry. IsNullable False means entries are
        ''' not written as nil elements.
        ''' </summary>
        Private eventHandlersField() As ComponentIdentifier
        
        Private commitHandlerField As BatchCommitHandler
        
        ''' <summary>
        ''' Two string arrays use the item name Field: DefaultSelectedFields and
        ''' FieldsRequiredByDesign. Their items look alike on the wire and differ only by the
        ''' wrapper element name.
        ''' </summary>
        Private defaultSelectedFieldsField() As String
        
        Private netCommunityProcessorField As ComponentIdentifier
        
        Private fieldsRequiredByDesignField() As String
        
        ''' <summary>
        ''' Items use the same Field element name as the string arrays, but each item carries a
        ''' CanBeHidden attribute and text taken from BatchFieldToInclude. For example, an entry
        ''' with CanBeHidden set to True and Value Amount becomes a Field element with that
        ''' attribute and the text Amount.
        ''' </summary>
        Private fieldsToIncludeField() As BatchFieldToInclude
        
        ''' <summary>
        ''' An enum member without a default or Specified flag, so it is always written as a
        ''' DuplicateRecordCheck element, even when never assigned.
        ''' </summary>
        Private duplicateRecordCheckField As BatchDuplicateRecordCheckType
        
        ''' <summary>
        ''' A Guid cannot be Nothing, so absence is tracked by batchTemplateIDFieldSpecified.
        ''' XmlSerializer writes the BatchTemplateID attribute only when that flag is True, and it
        ''' sets the flag to True when it reads the attribute.
        ''' </summary>
        Private batchTemplateIDField As System.Guid
        
        ''' <summary>
        ''' Starts False, so setting BatchTemplateID alone is not enough. Assigning a new Guid while
        ''' leaving this flag False produces XML with no BatchTemplateID attribute.
        ''' </summary>
        Private batchTemplateIDFieldSpecified As Boolean
        
        Private baseTableNameField As String
        
        Private categoryField As String
        
        Private projectedAmountColumnField As String
        
        ''' <summary>
        ''' This initializer must match DefaultValueAttribute(true) on AllowImport. XmlSerializer
        ''' omits the attribute when the value equals the declared default, and a reader that finds
        ''' it absent keeps the initializer. If the two disagreed, for example a True initializer
        ''' with a False default, a False value would be omitted and then read back as True.
        ''' </summary>
        Private allowImportField As Boolean = true
        
        ''' <summary>
        ''' The initializer and the DefaultValueAttribute are both False, so only a True value is
        ''' ever written as UseReviewWorkflow. XML without the attribute reads back as False.
        ''' </summary>
        Private useReviewWorkflowField As Boolean = false
        
        ''' <summary>
        ''' Same pairing as UseReviewWorkflow: False is never written, and a missing
        ''' DisableAddNewRow attribute leaves this False.
        ''' </summary>
        Private disableAddNewRowField As Boolean = false
        
        '''<remarks/>
        Public Property ResourceFile() As ComponentIdentifier
            Get
                Return Me.resourceFileField
            End Get
            Set
                Me.resourceFileField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AddRowDataFormTemplate() As BatchRowSpec
            Get
                Return Me.addRowDataFormTemplateField
            End Get
            Set
                Me.addRowDataFormTemplateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property EditRowDataFormTemplate() As BatchRowSpec
            Get
                Return Me.editRowDataFormTemplateField
            End Get
            Set
                Me.editRowDataFormTemplateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CommitRowDataForms() As CommitRowSpecs
            Get
                Return Me.commitRowDataFormsField
            End Get
            Set
                Me.commitRowDataFormsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BatchDeleteRowRecordOperation() As BatchRowSpec
            Get
                Return Me.batchDeleteRowRecordOperationField
            End Get
            Set
                Me.batchDeleteRowRecordOperationField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DeleteBatchRecordOperation() As BatchRowSpec
            Get
                Return Me.deleteBatchRecordOperationField
            End Get
            Set
                Me.deleteBatchRecordOperationField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property RowContextWindow() As RowContextWindowSpec
            Get
                Return Me.rowContextWindowField
            End Get
            Set
                Me.rowContextWindowField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ValidationReport() As BatchRowSpec
            Get
                Return Me.validationReportField
            End Get
            Set
                Me.validationReportField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ControlReport() As BatchReportInfo
            Get
                Return Me.controlReportField
            End Get
            Set
                Me.controlReportField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ExceptionReport() As BatchReportInfo
            Get
                Return Me.exceptionReportField
            End Get
            Set
                Me.exceptionReportField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SummaryPanelHandler() As ComponentIdentifier
            Get
                Return Me.summaryPanelHandlerField
            End Get
            Set
                Me.summaryPanelHandlerField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("BatchEventHandler", IsNullable:=false)>  _
        Public Property EventHandlers() As ComponentIdentifier()
            Get
                Return Me.eventHandlersField
            End Get
            Set
                ' Storing a new array replaces the old one whole. There is no copy, so later
                ' changes to the caller's array show up here and in the next serialization.
                Me.eventHandlersField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CommitHandler() As BatchCommitHandler
            Get
                Return Me.commitHandlerField
            End Get
            Set
                Me.commitHandlerField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("Field", IsNullable:=false)>  _
        Public Property DefaultSelectedFields() As String()
            Get
                Return Me.defaultSelectedFieldsField
            End Get
            Set
                Me.defaultSelectedFieldsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NetCommunityProcessor() As ComponentIdentifier
            Get
                Return Me.netCommunityProcessorField
            End Get
            Set
                Me.netCommunityProcessorField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("Field", IsNullable:=false)>  _
        Public Property FieldsRequiredByDesign() As String()
            Get
                Return Me.fieldsRequiredByDesignField
            End Get
            Set
                Me.fieldsRequiredByDesignField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("Field", IsNullable:=false)>  _
        Public Property FieldsToInclude() As BatchFieldToInclude()
            Get
                Return Me.fieldsToIncludeField
            End Get
            Set
                Me.fieldsToIncludeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DuplicateRecordCheck() As BatchDuplicateRecordCheckType
            Get
                Return Me.duplicateRecordCheckField
            End Get
            Set
                Me.duplicateRecordCheckField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property BatchTemplateID() As System.Guid
            Get
                Return Me.batchTemplateIDField
            End Get
            Set
                ' Setting the ID does not touch BatchTemplateIDSpecified; callers that want the
                ' attribute written must set both.
                Me.batchTemplateIDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property BatchTemplateIDSpecified() As Boolean
            Get
                ' Marked XmlIgnore so the flag itself never appears in the XML. XmlSerializer
                ' finds it by the pattern member name plus Specified, so renaming either
                ' BatchTemplateID or this property breaks the pairing.
                Return Me.batchTemplateIDFieldSpecified
            End Get
            Set
                Me.batchTemplateIDFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property BaseTableName() As String
            Get
                Return Me.baseTableNameField
            End Get
            Set
                Me.baseTableNameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Category() As String
            Get
                Return Me.categoryField
            End Get
            Set
                Me.categoryField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ProjectedAmountColumn() As String
            Get
                Return Me.projectedAmountColumnField
            End Get
            Set
                Me.projectedAmountColumnField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(true)>  _
        Public Property AllowImport() As Boolean
            Get
                Return Me.allowImportField
            End Get
            Set
                ' Assigning True here stores the default, so the next serialization omits
                ' AllowImport entirely rather than writing it as true.
                Me.allowImportField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property UseReviewWorkflow() As Boolean
            Get
                Return Me.useReviewWorkflowField
            End Get
            Set
                Me.useReviewWorkflowField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property DisableAddNewRow() As Boolean
            Get
                Return Me.disableAddNewRowField
            End Get
            Set
                Me.disableAddNewRowField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_batchtype")>  _
    Public Class BatchRowSpec
        
        ''' <summary>
        ''' The only content is one Guid attribute, so the element carries CatalogItemID and nothing
        ''' else. With no Specified flag, the attribute is written even when it was never assigned.
        ''' </summary>
        Private catalogItemIDField As System.Guid
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property CatalogItemID() As System.Guid
            Get
                Return Me.catalogItemIDField
            End Get
            Set
                Me.catalogItemIDField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_batchtype")>  _
    Public Class CommitRowSpecs
        
        ''' <summary>
        ''' Either template may be Nothing. A null member is simply left out, so a commit section
        ''' can hold just one of the two child elements, or neither.
        ''' </summary>
        Private commitRowAddDataFormTemplateField As BatchRowSpec
        
        Private commitRowEditDataFormTemplateField As BatchEditRowSpec
        
        '''<remarks/>
        Public Property CommitRowAddDataFormTemplate() As BatchRowSpec
            Get
                Return Me.commitRowAddDataFormTemplateField
            End Get
            Set
                Me.commitRowAddDataFormTemplateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CommitRowEditDataFormTemplate() As BatchEditRowSpec
            Get
                Return Me.commitRowEditDataFormTemplateField
            End Get
            Set
                Me.commitRowEditDataFormTemplateField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_batchtype")>  _
    Public Class BatchEditRowSpec
        
        Private catalogItemIDField As System.Guid
        
        ''' <summary>
        ''' The member that sets BatchEditRowSpec apart from BatchRowSpec. It is an unchecked string
        ''' attribute, written only when not Nothing.
        ''' </summary>
        Private editLoadFieldField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property CatalogItemID() As System.Guid
            Get
                Return Me.catalogItemIDField
            End Get
            Set
                Me.catalogItemIDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property EditLoadField() As String
            Get
                Return Me.editLoadFieldField
            End Get
            Set
                Me.editLoadFieldField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_batchtype")>  _
    Public Class RowContextWindowSpec
        
        ''' <summary>
        ''' Every member of RowContextWindowSpec is an attribute, so the whole window description
        ''' sits on a single element with no children. Caption has no declared default and is
        ''' written whenever it is not Nothing.
        ''' </summary>
        Private captionField As String
        
        ''' <summary>
        ''' CaptionResourceKey, MenuCaption and MenuCaptionResourceKey each start at the same value
        ''' their DefaultValueAttribute names. They stay out of the XML until changed, and read back
        ''' as that starting value when absent.
        ''' </summary>
        Private captionResourceKeyField As String = ""
        
        ''' <summary>
        ''' The view and edit template IDs and PageID are Guid attributes without Specified flags,
        ''' so all three are always written, even when left unassigned.
        ''' </summary>
        Private viewDataFormTemplateIDField As System.Guid
        
        Private editDataFormTemplateIDField As System.Guid
        
        Private contextFieldIDField As String
        
        Private imageKeyField As String
        
        ''' <summary>
        ''' DockLocationType.Bottom is both the initializer and the DefaultValueAttribute. Bottom is
        ''' therefore never written, and a missing DockLocation attribute reads back as Bottom; any
        ''' other value is written out.
        ''' </summary>
        Private dockLocationField As DockLocationType = DockLocationType.Bottom
        
        Private recordTypeField As String
        
        Private pageIDField As System.Guid
        
        Private menuCaptionField As String = ""
        
        Private menuCaptionResourceKeyField As String = ""
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Caption() As String
            Get
                Return Me.captionField
            End Get
            Set
                Me.captionField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property CaptionResourceKey() As String
            Get
                Return Me.captionResourceKeyField
            End Get
            Set
                ' Setting the key back to its starting value makes the attribute vanish from the
                ' next serialization, which readers treat the same as never having set it.
                Me.captionResourceKeyField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ViewDataFormTemplateID() As System.Guid
            Get
                Return Me.viewDataFormTemplateIDField
            End Get
            Set
                Me.viewDataFormTemplateIDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property EditDataFormTemplateID() As System.Guid
            Get
                Return Me.editDataFormTemplateIDField
            End Get
            Set
                Me.editDataFormTemplateIDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ContextFieldID() As String
            Get
                Return Me.contextFieldIDField
            End Get
            Set
                Me.contextFieldIDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ImageKey() As String
            Get
                Return Me.imageKeyField
            End Get
            Set
                Me.imageKeyField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(DockLocationType.Bottom)>  _
        Public Property DockLocation() As DockLocationType
            Get
                Return Me.dockLocationField
            End Get
            Set
                ' Accepts any DockLocationType value without a range check; the serializer decides
                ' how the value appears on the wire.
                Me.dockLocationField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property RecordType() As String
            Get
                Return Me.recordTypeField
            End Get
            Set
                Me.recordTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property PageID() As System.Guid
            Get
                Return Me.pageIDField
            End Get
            Set
                Me.pageIDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property MenuCaption() As String
            Get
                Return Me.menuCaptionField
            End Get
            Set
                Me.menuCaptionField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property MenuCaptionResourceKey() As String
            Get
                Return Me.menuCaptionResourceKeyField
            End Get
            Set
                Me.menuCaptionResourceKeyField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_batchtype")>  _
    Public Class BatchReportInfo
        
        ''' <summary>
        ''' QueryViewSpecID has no Specified flag and is always written. ReportSpecID is written
        ''' only when ReportSpecIDSpecified is True, so a report entry can name a query view without
        ''' a report spec.
        ''' </summary>
        Private queryViewSpecIDField As System.Guid
        
        Private queryViewJoinFieldField As String
        
        Private reportSpecIDField As System.Guid
        
        ''' <summary>
        ''' Defaults to False; when the XML carries ReportSpecID, the serializer sets this flag to
        ''' True while reading it.
        ''' </summary>
        Private reportSpecIDFieldSpecified As Boolean
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property QueryViewSpecID() As System.Guid
            Get
                Return Me.queryViewSpecIDField
            End Get
            Set
                Me.queryViewSpecIDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property QueryViewJoinField() As String
            Get
                Return Me.queryViewJoinFieldField
            End Get
            Set
                Me.queryViewJoinFieldField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ReportSpecID() As System.Guid
            Get
                Return Me.reportSpecIDField
            End Get
            Set
                Me.reportSpecIDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ReportSpecIDSpecified() As Boolean
            Get
                ' XmlIgnore keeps the flag out of the XML; it only steers whether ReportSpecID is
                ' written.
                Return Me.reportSpecIDFieldSpecified
            End Get
            Set
                Me.reportSpecIDFieldSpecified = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_batchtype")>  _
    Public Class BatchFieldToInclude
        
        ''' <summary>
        ''' The initializer and the DefaultValueAttribute are both False, so only a True CanBeHidden
        ''' attribute ever appears.
        ''' </summary>
        Private canBeHiddenField As Boolean = false
        
        ''' <summary>
        ''' Bound by XmlTextAttribute, so it becomes the text content of the item element rather
        ''' than a child element or attribute.
        ''' </summary>
        Private valueField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property CanBeHidden() As Boolean
            Get
                Return Me.canBeHiddenField
            End Get
            Set
                Me.canBeHiddenField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlTextAttribute()>  _
        Public Property Value() As String
            Get
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_smartfield")>  _
    Public Class SmartFieldSpec
        Inherits CatalogBase
        
        ''' <summary>
        ''' Like SmartQuerySpec, SmartFieldSpec inherits CatalogBase. The SQL that creates the
        ''' procedure is a child element, while SPName is an attribute, and nothing here ties the
        ''' two together.
        ''' </summary>
        Private createProcedureSQLField As String
        
        ''' <summary>
        ''' The XmlElementAttribute places this element in the common types namespace, apart from
        ''' the smart field namespace of its siblings.
        ''' </summary>
        Private formMetaDataField As FormMetaData
        
        Private sPNameField As String
        
        ''' <summary>
        ''' An enum attribute with no Specified flag or default, so DataType is always written.
        ''' </summary>
        Private dataTypeField As SmartFieldSpecDataType
        
        Private recordTypeField As String
        
        Private displayNameField As String
        
        ''' <summary>
        ''' The XML attribute is named Description although the property is Description1. Renaming
        ''' the property leaves the wire name alone, but changing the attribute argument would
        ''' change it.
        ''' </summary>
        Private description1Field As String
        
        Private smartFieldFolderField As String
        
        '''<remarks/>
        Public Property CreateProcedureSQL() As String
            Get
                Return Me.createProcedureSQLField
            End Get
            Set
                Me.createProcedureSQLField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="bb_appfx_commontypes")>  _
        Public Property FormMetaData() As FormMetaData
            Get
                Return Me.formMetaDataField
            End Get
            Set
                Me.formMetaDataField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property SPName() As String
            Get
                Return Me.sPNameField
            End Get
            Set
                Me.sPNameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property DataType() As SmartFieldSpecDataType
            Get
                Return Me.dataTypeField
            End Get
            Set
                Me.dataTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property RecordType() As String
            Get
                Return Me.recordTypeField
            End Get
            Set
                Me.recordTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property DisplayName() As String
            Get
                Return Me.displayNameField
            End Get
            Set
                Me.displayNameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute("Description")>  _
        Public Property Description1() As String
            Get
                Return Me.description1Field
            End Get
            Set
                Me.description1Field = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property SmartFieldFolder() As String
            Get
                Return Me.smartFieldFolderField
            End Get
            Set
                Me.smartFieldFolderField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class SearchListGetListOutputRow
        
        ''' <summary>
        ''' No member of SearchListGetListOutputRow carries XmlAttributeAttribute, so every value is
        ''' a child element of the row. ID is a Guid and is always written.
        ''' </summary>
        Private idField As System.Guid
        
        Private nameField As String
        
        ''' <summary>
        ''' Starts at the same value its DefaultValueAttribute declares. A row with an unchanged
        ''' description has no Description element, and reading such a row yields that starting
        ''' value instead of Nothing.
        ''' </summary>
        Private descriptionField As String = ""
        
        Private recordTypeField As String
        
        '''<remarks/>
        Public Property ID() As System.Guid
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property RecordType() As String
            Get
                Return Me.recordTypeField
            End Get
            Set
                Me.recordTypeField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class SearchListGetListReply
        
        ''' <summary>
        ''' Each row is written as a short element named r inside a Rows wrapper. IsNullable False
        ''' means Nothing entries are not emitted as nil elements.
        ''' </summary>
        Private rowsField() As SearchListGetListOutputRow
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("r", IsNullable:=false)>  _
        Public Property Rows() As SearchListGetListOutputRow()
            Get
                Return Me.rowsField
            End Get
            Set
                Me.rowsField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class ReportsPublishServerReportToCatalogReply
        
        ''' <summary>
        ''' ReportsPublishServerReportToCatalogReply carries a single Guid attribute, always written
        ''' because there is no Specified flag.
        ''' </summary>
        Private specIDField As System.Guid
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property SpecID() As System.Guid
            Get
                Return Me.specIDField
            End Get
            Set
                Me.specIDField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class ReportsGetURLsReply
        
        ''' <summary>
        ''' Both addresses arrive as plain strings without URI parsing, so callers receive them
        ''' exactly as sent and must check them before use.
        ''' </summary>
        Private webServiceURLField As String
        
        Private renderingEngineURLField As String
        
        '''<remarks/>
        Public Property WebServiceURL() As String
            Get
                Return Me.webServiceURLField
            End Get
            Set
                Me.webServiceURLField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property RenderingEngineURL() As String
            Get
                Return Me.renderingEngineURLField
            End Get
            Set
                Me.renderingEngineURLField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class ReportsGetReportSpecByNameReply
        
        ''' <summary>
        ''' ReportsGetReportSpecByNameReply and ReportsGetReportSpecReply have the same single
        ''' member but distinct type names, so each maps to its own XML type. Code handling both can
        ''' read ReportSpec the same way.
        ''' </summary>
        Private reportSpecField As ReportSpec
        
        '''<remarks/>
        Public Property ReportSpec() As ReportSpec
            Get
                Return Me.reportSpecField
            End Get
            Set
                Me.reportSpecField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class ReportsGetReportSpecReply
        
        ''' <summary>
        ''' Same shape as the by-name reply; a missing ReportSpec element leaves this Nothing, so
        ''' callers need a null check.
        ''' </summary>
        Private reportSpecField As ReportSpec
        
        '''<remarks/>
        Public Property ReportSpec() As ReportSpec
            Get
                Return Me.reportSpecField
            End Get
            Set
                Me.reportSpecField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class ReportsGetDataSourceReply
        
        ''' <summary>
        ''' The path is an element string taken as is, with no path parsing here.
        ''' </summary>
        Private dataSourcePathField As String
        
        '''<remarks/>
        Public Property DataSourcePath() As String
            Get
                Return Me.dataSourcePathField
            End Get
            Set
                Me.dataSourcePathField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class ReportsGenerateReportModelReply
        
        ''' <summary>
        ''' ReportModel travels as element text, while ModelID is an attribute on the reply element,
        ''' so the two are read from different places.
        ''' </summary>
        Private reportModelField As String
        
        Private modelIDField As String
        
        '''<remarks/>
        Public Property ReportModel() As String
            Get
                Return Me.reportModelField
            End Get
            Set
                Me.reportModelField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ModelID() As String
            Get
                Return Me.modelIDField
            End Get
            Set
                Me.modelIDField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class ReportModelQueryViewField
        
        ''' <summary>
        ''' ReportModelQueryViewField's only value is its Name attribute.
        ''' </summary>
        Private nameField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class ReportModelQueryViewNode
        
        ''' <summary>
        ''' Fields and Nodes have no item attributes. Each array is written as a wrapper element
        ''' whose children are named after the item type, and Nodes nests the same type, so a node
        ''' tree can go as deep as the data does.
        ''' </summary>
        Private fieldsField() As ReportModelQueryViewField
        
        Private nodesField() As ReportModelQueryViewNode
        
        ''' <summary>
        ''' ViewPath is an unchecked string attribute on the node element.
        ''' </summary>
        Private viewPathField As String
        
        ''' <summary>
        ''' A Guid attribute without a Specified flag, so every node writes IDSetFilterID, even when
        ''' none was set.
        ''' </summary>
        Private iDSetFilterIDField As System.Guid
        
        '''<remarks/>
        Public Property Fields() As ReportModelQueryViewField()
            Get
                Return Me.fieldsField
            End Get
            Set
                Me.fieldsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Nodes() As ReportModelQueryViewNode()
            Get
                Return Me.nodesField
            End Get
            Set
                Me.nodesField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ViewPath() As String
            Get
                Return Me.viewPathField
            End Get
            Set
                Me.viewPathField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property IDSetFilterID() As System.Guid
            Get
                Return Me.iDSetFilterIDField
            End Get
            Set
                Me.iDSetFilterIDField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class ReportRootFolderListOutputRow
        
        ''' <summary>
        ''' Every member of ReportRootFolderListOutputRow is an attribute, so each row is one
        ''' element with no children.
        ''' </summary>
        Private idField As System.Guid
        
        Private folderPathField As String
        
        Private displayNameField As String
        
        ''' <summary>
        ''' An Integer with no Specified flag or default, so every row writes a Sequence attribute.
        ''' This class does not sort rows by it.
        ''' </summary>
        Private sequenceField As Integer
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ID() As System.Guid
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property FolderPath() As String
            Get
                Return Me.folderPathField
            End Get
            Set
                Me.folderPathField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property DisplayName() As String
            Get
                Return Me.displayNameField
            End Get
            Set
                Me.displayNameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Sequence() As Integer
            Get
                Return Me.sequenceField
            End Get
            Set
                Me.sequenceField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class ReportRootFoldersGetListReply
        
        ''' <summary>
        ''' Items are named r as in the search list reply, but IsNullable is not set to False here.
        ''' The handling of Nothing entries therefore follows the serializer's default.
        ''' </summary>
        Private rowsField() As ReportRootFolderListOutputRow
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("r")>  _
        Public Property Rows() As ReportRootFolderListOutputRow()
            Get
                Return Me.rowsField
            End Get
            Set
                Me.rowsField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class RecordOperationPerformReply
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class RecordOperationGetPromptReply
        
        ''' <summary>
        ''' PromptText and TimeOutSeconds are both child elements. TimeOutSeconds is a plain
        ''' Integer, so it is always present in the output.
        ''' </summary>
        Private promptTextField As String
        
        Private timeOutSecondsField As Integer
        
        '''<remarks/>
        Public Property PromptText() As String
            Get
                Return Me.promptTextField
            End Get
            Set
                Me.promptTextField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TimeOutSeconds() As Integer
            Get
                Return Me.timeOutSecondsField
            End Get
            Set
                Me.timeOutSecondsField = value
            End Set
        End Property
    End Class
    
End Namespace
