' Maps XML documents in the bb_appfx_commontypes, bb_appfx_pagedefinition, bb_appfx_package and
' bb_appfx_idmapper namespaces onto plain classes for XmlSerializer. Every class only stores state
' behind property accessors, and the serialization attributes alone decide what becomes an
' element, an attribute, text content or an omitted default. PackageSpec leads through
' AlterExistingPagesDescriptor and AlterPageDescriptor to section and action alterations.
' PageActionType holds one of nine action descriptors in its Item property. That nesting recurses
' through ActionGroup and AlterActionGroupDescriptor. There is no shared state and no required
' call order, but Object-typed Item members must hold one of the types their XmlElement choices
' list.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace NonprofitCentralServiceProxy

    ''' <summary>
    ''' This class has no members, so it is written as an empty element; an element of this type
    ''' with children still reads into a bare instance. The attribute block shared by every class
    ''' here sets the XML namespace of the type. SerializableAttribute also allows binary
    ''' serialization of the private fields, and DebuggerStepThrough makes the debugger skip the
    ''' accessors.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
         System.SerializableAttribute(),  _
         System.Diagnostics.DebuggerStepThroughAttribute(),  _
         System.ComponentModel.DesignerCategoryAttribute("code"),  _
         System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Public Class RefreshPageEvent

    End Class

    ''' <summary>
    ''' Also memberless, so it is told apart from RefreshPageEvent only by its element name and CLR
    ''' type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
         System.SerializableAttribute(),  _
         System.Diagnostics.DebuggerStepThroughAttribute(),  _
         System.ComponentModel.DesignerCategoryAttribute("code"),  _
         System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Public Class RefreshSectionEvent

    End Class

    ''' <summary>
    ''' Runs a record operation chosen by RecordOperationID. The three reference-typed members
    ''' become child elements and are left out of the output while Nothing. ShowPrompt and
    ''' RecordOperationID are written as unqualified attributes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
         System.SerializableAttribute(),  _
         System.Diagnostics.DebuggerStepThroughAttribute(),  _
         System.ComponentModel.DesignerCategoryAttribute("code"),  _
         System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Public Class ExecuteRecordOperationActionDescriptor

        ''' <summary>
        ''' XmlSerializer names the child element after the public property, so renaming
        ''' ActionContext changes the XML. Renaming this private field instead breaks previously
        ''' binary-serialized instances.
        ''' </summary>
        Private actionContextField As ActionContext

        Private postActionEventField As PostActionEvent

        ''' <summary>
        ''' Despite its name this is an object, not a Boolean. Its presence as a child element
        ''' carries the optional Prompt defined in RecordOperationMultiSelectOption, and Nothing
        ''' means no element at all.
        ''' </summary>
        Private allowsMultiSelectField As RecordOperationMultiSelectOption

        ''' <summary>
        ''' Value types without a DefaultValueAttribute are always emitted, so this attribute is
        ''' written even if never assigned. A missing attribute on read leaves the field at its
        ''' default.
        ''' </summary>
        Private recordOperationIDField As System.Guid

        ''' <summary>
        ''' This initializer must agree with DefaultValueAttribute(True) on ShowPrompt. The
        ''' serializer omits the attribute when the value equals True, and XML without the attribute
        ''' relies on this initializer to read back as True.
        ''' </summary>
        Private showPromptField As Boolean = True

        Public Property ActionContext() As ActionContext
            Get
                Return Me.actionContextField
            End Get
            Set(ByVal value As ActionContext)
                Me.actionContextField = value
            End Set
        End Property

        Public Property PostActionEvent() As PostActionEvent
            Get
                Return Me.postActionEventField
            End Get
            Set(ByVal value As PostActionEvent)
                Me.postActionEventField = value
            End Set
        End Property

        Public Property AllowsMultiSelect() As RecordOperationMultiSelectOption
            Get
                Return Me.allowsMultiSelectField
            End Get
            Set(ByVal value As RecordOperationMultiSelectOption)
                Me.allowsMultiSelectField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property RecordOperationID() As System.Guid
            Get
                Return Me.recordOperationIDField
            End Get
            Set(ByVal value As System.Guid)
                Me.recordOperationIDField = value
            End Set
        End Property

        ''' <summary>
        ''' Booleans are written as xsd:boolean text, so only the False case appears, as
        ''' ShowPrompt="false". An explicit "true" or "1" in the input also reads as True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(True)>  _
        Public Property ShowPrompt() As Boolean
            Get
                Return Me.showPromptField
            End Get
            Set(ByVal value As Boolean)
                Me.showPromptField = value
            End Set
        End Property
      End Class

    ''' <summary>
    ''' Wraps a single optional Prompt element. With Prompt Nothing, an instance still serializes as
    ''' an empty AllowsMultiSelect element, which differs from the parent's AllowsMultiSelect being
    ''' Nothing and producing no element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
         System.SerializableAttribute(),  _
         System.Diagnostics.DebuggerStepThroughAttribute(),  _
         System.ComponentModel.DesignerCategoryAttribute("code"),  _
         System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Public Class RecordOperationMultiSelectOption

        Private promptField As RecordOperationPrompt

        Public Property Prompt() As RecordOperationPrompt
            Get
                Return Me.promptField
            End Get
            Set(ByVal value As RecordOperationPrompt)
                Me.promptField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Maps to an element whose character data is Value and whose optional PromptResourceKey
    ''' attribute carries a key string. Both strings pass through unchanged in each direction.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
         System.SerializableAttribute(),  _
         System.Diagnostics.DebuggerStepThroughAttribute(),  _
         System.ComponentModel.DesignerCategoryAttribute("code"),  _
         System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Public Class RecordOperationPrompt

        ''' <summary>
        ''' Starts empty to match DefaultValue(""). An empty key is therefore never written, and a
        ''' missing attribute reads back as an empty string rather than Nothing.
        ''' </summary>
        Private promptResourceKeyField As String = ""

        Private valueField As String

        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property PromptResourceKey() As String
            Get
                Return Me.promptResourceKeyField
            End Get
            Set(ByVal value As String)
                Me.promptResourceKeyField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlText puts this string in the element's own text instead of a child element. For
        ''' example, setting Value to "X" yields a Prompt element whose content is X, alongside any
        ''' PromptResourceKey attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlTextAttribute()>  _
        Public Property Value() As String
            Get
                Return Me.valueField
            End Get
            Set(ByVal value As String)
                Me.valueField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Only three Guid attributes and no child elements. Each instance is written as one empty
    ''' element carrying BusinessProcessParameterSetID, PageID and TabID, all always present.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
         System.SerializableAttribute(),  _
         System.Diagnostics.DebuggerStepThroughAttribute(),  _
         System.ComponentModel.DesignerCategoryAttribute("code"),  _
         System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Public Class RunBusinessProcessDescriptor

        Private businessProcessParameterSetIDField As System.Guid

        Private pageIDField As System.Guid

        Private tabIDField As System.Guid

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property BusinessProcessParameterSetID() As System.Guid
            Get
                Return Me.businessProcessParameterSetIDField
            End Get
            Set(ByVal value As System.Guid)
                Me.businessProcessParameterSetIDField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property PageID() As System.Guid
            Get
                Return Me.pageIDField
            End Get
            Set(ByVal value As System.Guid)
                Me.pageIDField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property TabID() As System.Guid
            Get
                Return Me.tabIDField
            End Get
            Set(ByVal value As System.Guid)
                Me.tabIDField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Same shape as ShowDataFormActionDescriptor: context and post-action event as child elements,
    ''' and the data form ID as an attribute. PageActionType.Item chooses the element name
    ''' ShowAddDataForm or ShowDataForm from which of the two runtime types it holds.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
         System.SerializableAttribute(),  _
         System.Diagnostics.DebuggerStepThroughAttribute(),  _
         System.ComponentModel.DesignerCategoryAttribute("code"),  _
         System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Public Class ShowAddDataFormActionDescriptor

        Private actionContextField As ActionContext

        Private postActionEventField As PostActionEvent

        Private dataFormIDField As System.Guid

        Public Property ActionContext() As ActionContext
            Get
                Return Me.actionContextField
            End Get
            Set(ByVal value As ActionContext)
                Me.actionContextField = value
            End Set
        End Property

        Public Property PostActionEvent() As PostActionEvent
            Get
                Return Me.postActionEventField
            End Get
            Set(ByVal value As PostActionEvent)
                Me.postActionEventField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property DataFormID() As System.Guid
            Get
                Return Me.dataFormIDField
            End Get
            Set(ByVal value As System.Guid)
                Me.dataFormIDField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Structurally identical to ShowAddDataFormActionDescriptor. Only the CLR type, and therefore
    ''' the ShowDataForm element name chosen in PageActionType.Item, tells the two apart.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
         System.SerializableAttribute(),  _
         System.Diagnostics.DebuggerStepThroughAttribute(),  _
         System.ComponentModel.DesignerCategoryAttribute("code"),  _
         System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Public Class ShowDataFormActionDescriptor

        Private actionContextField As ActionContext

        Private postActionEventField As PostActionEvent

        Private dataFormIDField As System.Guid

        Public Property ActionContext() As ActionContext
            Get
                Return Me.actionContextField
            End Get
            Set(ByVal value As ActionContext)
                Me.actionContextField = value
            End Set
        End Property

        Public Property PostActionEvent() As PostActionEvent
            Get
                Return Me.postActionEventField
            End Get
            Set(ByVal value As PostActionEvent)
                Me.postActionEventField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property DataFormID() As System.Guid
            Get
                Return Me.dataFormIDField
            End Get
            Set(ByVal value As System.Guid)
                Me.dataFormIDField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A report action with a parameter-list child element and seven attributes. All but ReportID
    ''' and Caption carry defaults, so an otherwise untouched instance serializes to a ReportID
    ''' attribute plus Caption if it is not Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
         System.SerializableAttribute(),  _
         System.Diagnostics.DebuggerStepThroughAttribute(),  _
         System.ComponentModel.DesignerCategoryAttribute("code"),  _
         System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Public Class ShowReportActionDescriptor

        ''' <summary>
        ''' Array field; the property returns and accepts this same array reference, so changes a
        ''' caller makes to its elements show up in the descriptor.
        ''' </summary>
        Private parameterValuesField() As ParameterValueDescriptor

        Private reportIDField As System.Guid

        Private captionField As String

        ''' <summary>
        ''' ShowInNewWindow, DisplayPromptArea and DisplayDocumentMap start at False to match their
        ''' DefaultValue(False), so each is written only when set to True.
        ''' </summary>
        Private showInNewWindowField As Boolean = False

        Private displayPromptAreaField As Boolean = False

        Private displayDocumentMapField As Boolean = False

        ''' <summary>
        ''' DisplayToolbar starts at True, the opposite of the three flags above, matching its
        ''' DefaultValue(True).
        ''' </summary>
        Private displayToolbarField As Boolean = True

        ''' <summary>
        ''' Initialized to ExportType.none to match the DefaultValueAttribute on ExportType. A
        ''' report with no export setting therefore writes no ExportType attribute, and one without
        ''' the attribute reads back as none.
        ''' </summary>
        Private exportTypeField As ExportType = NonprofitCentralServiceProxy.ExportType.none

        Private captionResourceKeyField As String = ""

        ''' <summary>
        ''' Written as a ParameterValues wrapper element holding one ParameterValue element per
        ''' entry, in array order. IsNullable false means a Nothing entry gets no xsi:nil
        ''' placeholder. A missing wrapper leaves the array Nothing rather than empty.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("ParameterValue", IsNullable:=false)>  _
        Public Property ParameterValues() As ParameterValueDescriptor()
            Get
                Return Me.parameterValuesField
            End Get
            Set(ByVal value() As ParameterValueDescriptor)
                Me.parameterValuesField = value
            End Set
        End Property

        ''' <summary>
        ''' Always written, because Guid is a value type and has no DefaultValueAttribute here.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ReportID() As System.Guid
            Get
                Return Me.reportIDField
            End Get
            Set(ByVal value As System.Guid)
                Me.reportIDField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Caption() As String
            Get
                Return Me.captionField
            End Get
            Set(ByVal value As String)
                Me.captionField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(False)>  _
        Public Property ShowInNewWindow() As Boolean
            Get
                Return Me.showInNewWindowField
            End Get
            Set(ByVal value As Boolean)
                Me.showInNewWindowField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(False)>  _
        Public Property DisplayPromptArea() As Boolean
            Get
                Return Me.displayPromptAreaField
            End Get
            Set(ByVal value As Boolean)
                Me.displayPromptAreaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(False)>  _
        Public Property DisplayDocumentMap() As Boolean
            Get
                Return Me.displayDocumentMapField
            End Get
            Set(ByVal value As Boolean)
                Me.displayDocumentMapField = value
            End Set
        End Property

        ''' <summary>
        ''' Only DisplayToolbar="false" ever appears in the output, since the True default is
        ''' suppressed.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(True)>  _
        Public Property DisplayToolbar() As Boolean
            Get
                Return Me.displayToolbarField
            End Get
            Set(ByVal value As Boolean)
                Me.displayToolbarField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(NonprofitCentralServiceProxy.ExportType.none)>  _
        Public Property ExportType() As ExportType
            Get
                Return Me.exportTypeField
            End Get
            Set(ByVal value As ExportType)
                Me.exportTypeField = value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to the empty string like the other resource-key attributes in this namespace,
        ''' so an unset key is omitted on write and restored as empty on read.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property CaptionResourceKey() As String
            Get
                Return Me.captionResourceKeyField
            End Get
            Set(ByVal value As String)
                Me.captionResourceKeyField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Starts a business process. It carries four Guid attributes plus the ActionContext and
    ''' PostActionEvent child elements shared with the other action descriptors. Each Guid attribute
    ''' is written even when unassigned.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
         System.SerializableAttribute(),  _
         System.Diagnostics.DebuggerStepThroughAttribute(),  _
         System.ComponentModel.DesignerCategoryAttribute("code"),  _
         System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Public Class StartBusinessProcessAction

        Private actionContextField As ActionContext

        Private postActionEventField As PostActionEvent

        Private businessProcessIDField As System.Guid

        Private statusPageIDField As System.Guid

        Private statusTabIDField As System.Guid

        ''' <summary>
        ''' Like the other Guid fields here, this has no default marker, so readers of the XML see
        ''' the attribute on every instance.
        ''' </summary>
        Private preprocessEditFormIDField As System.Guid

        Public Property ActionContext() As ActionContext
            Get
                Return Me.actionContextField
            End Get
            Set(ByVal value As ActionContext)
                Me.actionContextField = value
            End Set
        End Property

        Public Property PostActionEvent() As PostActionEvent
            Get
                Return Me.postActionEventField
            End Get
            Set(ByVal value As PostActionEvent)
                Me.postActionEventField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property BusinessProcessID() As System.Guid
            Get
                Return Me.businessProcessIDField
            End Get
            Set(ByVal value As System.Guid)
                Me.businessProcessIDField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property StatusPageID() As System.Guid
            Get
                Return Me.statusPageIDField
            End Get
            Set(ByVal value As System.Guid)
                Me.statusPageIDField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property StatusTabID() As System.Guid
            Get
                Return Me.statusTabIDField
            End Get
            Set(ByVal value As System.Guid)
                Me.statusTabIDField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property PreprocessEditFormID() As System.Guid
            Get
                Return Me.preprocessEditFormIDField
            End Get
            Set(ByVal value As System.Guid)
                Me.preprocessEditFormIDField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A spec in the bb_appfx_idmapper namespace that builds on CatalogBase. It pairs
    ''' SourceRecordType and TargetRecordType string attributes with a single implementation element
    ''' held in Item.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
         System.SerializableAttribute(),  _
         System.Diagnostics.DebuggerStepThroughAttribute(),  _
         System.ComponentModel.DesignerCategoryAttribute("code"),  _
         System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_idmapper")>  _
    Public Class IDMapperSpec
        Inherits CatalogBase

        ''' <summary>
        ''' Typed as Object so it can hold either implementation class listed on Item; the runtime
        ''' type decides the element name.
        ''' </summary>
        Private itemField As Object

        Private sourceRecordTypeField As String

        Private targetRecordTypeField As String

        ''' <summary>
        ''' An SPIDMapper element reads into an SPCatalogImplementation, and a CLRIDMapper element
        ''' into a CLRCatalogImplementation. On write, Nothing produces no element, and any other
        ''' type makes serialization fail with an InvalidOperationException.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("SPIDMapper", GetType(SPCatalogImplementation)),  _
         System.Xml.Serialization.XmlElementAttribute("CLRIDMapper", GetType(CLRCatalogImplementation))>  _
        Public Property Item() As Object
            Get
                Return Me.itemField
            End Get
            Set(ByVal value As Object)
                Me.itemField = value
            End Set
        End Property

        ''' <summary>
        ''' A plain string attribute with no default: Nothing omits it, and any other text is
        ''' written as given, including an empty string.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property SourceRecordType() As String
            Get
                Return Me.sourceRecordTypeField
            End Get
            Set(ByVal value As String)
                Me.sourceRecordTypeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property TargetRecordType() As String
            Get
                Return Me.targetRecordTypeField
            End Get
            Set(ByVal value As String)
                Me.targetRecordTypeField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Builds on CatalogBase. Its only own member, AlterExistingPages, is the entry point of the
    ''' page-alteration tree that runs through AlterExistingPagesDescriptor to AlterPageDescriptor
    ''' and then to section, tab and action-group alterations.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
         System.SerializableAttribute(),  _
         System.Diagnostics.DebuggerStepThroughAttribute(),  _
         System.ComponentModel.DesignerCategoryAttribute("code"),  _
         System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_package")>  _
    Public Class PackageSpec
        Inherits CatalogBase

        Private alterExistingPagesField As AlterExistingPagesDescriptor

        ''' <summary>
        ''' The element namespace is overridden to bb_appfx_pagedefinition. The AlterExistingPages
        ''' child is therefore qualified differently from its bb_appfx_package parent, and an input
        ''' using the parent namespace for it would not bind here.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
        Public Property AlterExistingPages() As AlterExistingPagesDescriptor
            Get
                Return Me.alterExistingPagesField
            End Get
            Set(ByVal value As AlterExistingPagesDescriptor)
                Me.alterExistingPagesField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds nothing but the list of per-page alterations.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
         System.SerializableAttribute(),  _
         System.Diagnostics.DebuggerStepThroughAttribute(),  _
         System.ComponentModel.DesignerCategoryAttribute("code"),  _
         System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Public Class AlterExistingPagesDescriptor

        Private alterPagesField() As AlterPageDescriptor

        ''' <summary>
        ''' Produces an AlterPages wrapper with one AlterPage child per entry, in array order. A
        ''' missing wrapper on read leaves the property Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("AlterPage", IsNullable:=false)>  _
        Public Property AlterPages() As AlterPageDescriptor()
            Get
                Return Me.alterPagesField
            End Get
            Set(ByVal value() As AlterPageDescriptor)
                Me.alterPagesField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Alterations to one page, keyed by the PageID attribute. Each of the four alteration kinds is
    ''' optional and is left out of the output while Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
         System.SerializableAttribute(),  _
         System.Diagnostics.DebuggerStepThroughAttribute(),  _
         System.ComponentModel.DesignerCategoryAttribute("code"),  _
         System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Public Class AlterPageDescriptor

        Private alterPageSummarySectionField As AlterPageSummarySectionDescriptor

        ''' <summary>
        ''' Kept as its own list, separate from alterOrAddPageActionGroupsField. Each list gets its
        ''' own wrapper element, AlterPageActionGroups or AlterOrAddPageActionGroups.
        ''' </summary>
        Private alterPageActionGroupsField() As AlterPageActionGroupDescriptor

        Private alterTabsField As AlterTabsDescriptor

        Private alterOrAddPageActionGroupsField() As AlterOrAddPageActionGroupDescriptor

        Private pageIDField As System.Guid

        Public Property AlterPageSummarySection() As AlterPageSummarySectionDescriptor
            Get
                Return Me.alterPageSummarySectionField
            End Get
            Set(ByVal value As AlterPageSummarySectionDescriptor)
                Me.alterPageSummarySectionField = value
            End Set
        End Property

        ''' <summary>
        ''' Wrapper AlterPageActionGroups with AlterPageActionGroup items. No xsi:nil is emitted for
        ''' Nothing entries because IsNullable is false.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("AlterPageActionGroup", IsNullable:=false)>  _
        Public Property AlterPageActionGroups() As AlterPageActionGroupDescriptor()
            Get
                Return Me.alterPageActionGroupsField
            End Get
            Set(ByVal value() As AlterPageActionGroupDescriptor)
                Me.alterPageActionGroupsField = value
            End Set
        End Property

        Public Property AlterTabs() As AlterTabsDescriptor
            Get
                Return Me.alterTabsField
            End Get
            Set(ByVal value As AlterTabsDescriptor)
                Me.alterTabsField = value
            End Set
        End Property

        ''' <summary>
        ''' Same wrapper-and-item layout as AlterPageActionGroups, under the
        ''' AlterOrAddPageActionGroups and AlterOrAddPageActionGroup element names.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("AlterOrAddPageActionGroup", IsNullable:=false)>  _
        Public Property AlterOrAddPageActionGroups() As AlterOrAddPageActionGroupDescriptor()
            Get
                Return Me.alterOrAddPageActionGroupsField
            End Get
            Set(ByVal value() As AlterOrAddPageActionGroupDescriptor)
                Me.alterOrAddPageActionGroupsField = value
            End Set
        End Property

        ''' <summary>
        ''' Always written; this is the only attribute on the AlterPage element.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property PageID() As System.Guid
            Get
                Return Me.pageIDField
            End Get
            Set(ByVal value As System.Guid)
                Me.pageIDField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A mixed list of section alterations held as Object so one array can carry five different
    ''' descriptor types.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
         System.SerializableAttribute(),  _
         System.Diagnostics.DebuggerStepThroughAttribute(),  _
         System.ComponentModel.DesignerCategoryAttribute("code"),  _
         System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Public Class AlterPageSummarySectionDescriptor

        Private itemsField() As Object

        ''' <summary>
        ''' With several XmlElement choices on an Object array, the entries are written flat, with
        ''' no wrapper, each named after its runtime type. An AlterReportSectionDescriptor followed
        ''' by an AlterDataListSectionDescriptor becomes an AlterReportSection element then an
        ''' AlterDataListSection element. Reading rebuilds the array in document order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("AlterDataFormSection", GetType(AlterDataFormSectionDescriptor)),  _
         System.Xml.Serialization.XmlElementAttribute("AlterReportSection", GetType(AlterReportSectionDescriptor)),  _
         System.Xml.Serialization.XmlElementAttribute("AlterDashboardSection", GetType(AlterDashboardSectionDescriptor)),  _
         System.Xml.Serialization.XmlElementAttribute("AlterCustomComponentSection", GetType(AlterCustomComponentSectionDescriptor)),  _
         System.Xml.Serialization.XmlElementAttribute("AlterDataListSection", GetType(AlterDataListSectionDescriptor))>  _
        Public Property Items() As Object()
            Get
                Return Me.itemsField
            End Get
            Set(ByVal value() As Object)
                Me.itemsField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Alters a custom-component section named by the SectionID, AssemblyName and ClassName
    ''' attributes. Its action changes sit in the optional AlterActions child.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
         System.SerializableAttribute(),  _
         System.Diagnostics.DebuggerStepThroughAttribute(),  _
         System.ComponentModel.DesignerCategoryAttribute("code"),  _
         System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Public Class AlterCustomComponentSectionDescriptor

        Private alterActionsField As AlterActionsDescriptor

        Private sectionIDField As System.Guid

        ''' <summary>
        ''' Both strings are stored and serialized as given; nothing in this class resolves or
        ''' checks the assembly or class they name.
        ''' </summary>
        Private assemblyNameField As String

        Private classNameField As String

        Public Property AlterActions() As AlterActionsDescriptor
            Get
                Return Me.alterActionsField
            End Get
            Set(ByVal value As AlterActionsDescriptor)
                Me.alterActionsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property SectionID() As System.Guid
            Get
                Return Me.sectionIDField
            End Get
            Set(ByVal value As System.Guid)
                Me.sectionIDField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property AssemblyName() As String
            Get
                Return Me.assemblyNameField
            End Get
            Set(ByVal value As String)
                Me.assemblyNameField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ClassName() As String
            Get
                Return Me.classNameField
            End Get
            Set(ByVal value As String)
                Me.classNameField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Collects ten lists of action changes. AlterActionGroups uses a wrapper element, while the
    ''' other nine are written as repeated bare elements directly under the parent. Two AddAction
    ''' entries therefore give two sibling AddAction elements.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
         System.SerializableAttribute(),  _
         System.Diagnostics.DebuggerStepThroughAttribute(),  _
         System.ComponentModel.DesignerCategoryAttribute("code"),  _
         System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Public Class AlterActionsDescriptor

        ''' <summary>
        ''' Recursive through AlterActionGroupDescriptor, whose AlterActions is again this type, so
        ''' the nesting depth follows whatever the XML contains.
        ''' </summary>
        Private alterActionGroupsField() As AlterActionGroupDescriptor

        Private addActionField() As AddActionDescriptor

        Private removeActionGroupActionField() As RemoveActionGroupActionDescriptor

        Private removeCLRActionField() As RemoveCLRActionDescriptor

        Private removeRecordOperationActionField() As RemoveRecordOperationActionDescriptor

        Private removeAddDataFormActionField() As RemoveAddDataFormActionDescriptor

        Private removeShowDataFormActionField() As RemoveShowDataFormActionDescriptor

        Private removeShowPageActionField() As RemoveShowPageActionDescriptor

        Private removeShowReportActionField() As RemoveShowReportActionDescriptor

        Private removeStartBusinessProcessActionField() As RemoveStartBusinessProcessActionDescriptor

        <System.Xml.Serialization.XmlArrayItemAttribute("AlterActionGroup", IsNullable:=false)>  _
        Public Property AlterActionGroups() As AlterActionGroupDescriptor()
            Get
                Return Me.alterActionGroupsField
            End Get
            Set(ByVal value() As AlterActionGroupDescriptor)
                Me.alterActionGroupsField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlElement on an array removes the wrapper: each entry becomes its own AddAction
        ''' element. On read, every AddAction element found is appended to the array, and none at
        ''' all leaves it Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("AddAction")>  _
        Public Property AddAction() As AddActionDescriptor()
            Get
                Return Me.addActionField
            End Get
            Set(ByVal value() As AddActionDescriptor)
                Me.addActionField = value
            End Set
        End Property

        ''' <summary>
        ''' Follows the same flat, wrapperless pattern as AddAction. This holds for this and the
        ''' remaining Remove lists, each using its property name as the repeated element name.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("RemoveActionGroupAction")>  _
        Public Property RemoveActionGroupAction() As RemoveActionGroupActionDescriptor()
            Get
                Return Me.removeActionGroupActionField
            End Get
            Set(ByVal value() As RemoveActionGroupActionDescriptor)
                Me.removeActionGroupActionField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("RemoveCLRAction")>  _
        Public Property RemoveCLRAction() As RemoveCLRActionDescriptor()
            Get
                Return Me.removeCLRActionField
            End Get
            Set(ByVal value() As RemoveCLRActionDescriptor)
                Me.removeCLRActionField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("RemoveRecordOperationAction")>  _
        Public Property RemoveRecordOperationAction() As RemoveRecordOperationActionDescriptor()
            Get
                Return Me.removeRecordOperationActionField
            End Get
            Set(ByVal value() As RemoveRecordOperationActionDescriptor)
                Me.removeRecordOperationActionField = value
            End Set
        End Property

        ''' <summary>
        ''' The element type and name here mirror the ShowAddDataForm action kind, kept separate
        ''' from RemoveShowDataFormAction below.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("RemoveAddDataFormAction")>  _
        Public Property RemoveAddDataFormAction() As RemoveAddDataFormActionDescriptor()
            Get
                Return Me.removeAddDataFormActionField
            End Get
            Set(ByVal value() As RemoveAddDataFormActionDescriptor)
                Me.removeAddDataFormActionField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("RemoveShowDataFormAction")>  _
        Public Property RemoveShowDataFormAction() As RemoveShowDataFormActionDescriptor()
            Get
                Return Me.removeShowDataFormActionField
            End Get
            Set(ByVal value() As RemoveShowDataFormActionDescriptor)
                Me.removeShowDataFormActionField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("RemoveShowPageAction")>  _
        Public Property RemoveShowPageAction() As RemoveShowPageActionDescriptor()
            Get
                Return Me.removeShowPageActionField
            End Get
            Set(ByVal value() As RemoveShowPageActionDescriptor)
                Me.removeShowPageActionField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("RemoveShowReportAction")>  _
        Public Property RemoveShowReportAction() As RemoveShowReportActionDescriptor()
            Get
                Return Me.removeShowReportActionField
            End Get
            Set(ByVal value() As RemoveShowReportActionDescriptor)
                Me.removeShowReportActionField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("RemoveStartBusinessProcessAction")>  _
        Public Property RemoveStartBusinessProcessAction() As RemoveStartBusinessProcessActionDescriptor()
            Get
                Return Me.removeStartBusinessProcessActionField
            End Get
            Set(ByVal value() As RemoveStartBusinessProcessActionDescriptor)
                Me.removeStartBusinessProcessActionField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Targets one existing action group by ActionID and nests a further AlterActionsDescriptor for
    ''' the changes inside that group.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
         System.SerializableAttribute(),  _
         System.Diagnostics.DebuggerStepThroughAttribute(),  _
         System.ComponentModel.DesignerCategoryAttribute("code"),  _
         System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Public Class AlterActionGroupDescriptor

        Private alterActionsField As AlterActionsDescriptor

        Private actionIDField As System.Guid

        Public Property AlterActions() As AlterActionsDescriptor
            Get
                Return Me.alterActionsField
            End Get
            Set(ByVal value As AlterActionsDescriptor)
                Me.alterActionsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ActionID() As System.Guid
            Get
                Return Me.actionIDField
            End Get
            Set(ByVal value As System.Guid)
                Me.actionIDField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Adds one page action, given as a PageActionType child element, with an integer Sequence
    ''' attribute.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
         System.SerializableAttribute(),  _
         System.Diagnostics.DebuggerStepThroughAttribute(),  _
         System.ComponentModel.DesignerCategoryAttribute("code"),  _
         System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Public Class AddActionDescriptor

        Private actionField As PageActionType

        ''' <summary>
        ''' Matches DefaultValue(0): Sequence 0 is omitted on write and restored when the attribute
        ''' is absent, while Sequence 5 is written as Sequence="5".
        ''' </summary>
        Private sequenceField As Integer = 0

        Public Property Action() As PageActionType
            Get
                Return Me.actionField
            End Get
            Set(ByVal value As PageActionType)
                Me.actionField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(0)>  _
        Public Property Sequence() As Integer
            Get
                Return Me.sequenceField
            End Get
            Set(ByVal value As Integer)
                Me.sequenceField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Describes one page action. Item holds the concrete action descriptor and HelpKey is a child
    ''' element; every other member is an attribute, most with defaults that keep the XML short.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
         System.SerializableAttribute(),  _
         System.Diagnostics.DebuggerStepThroughAttribute(),  _
         System.ComponentModel.DesignerCategoryAttribute("code"),  _
         System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Public Class PageActionType

        ''' <summary>
        ''' Holds the chosen action descriptor; assigning a type outside the nine listed on Item
        ''' makes serialization fail.
        ''' </summary>
        Private itemField As Object

        Private helpKeyField As String

        Private idField As System.Guid

        Private captionField As String

        ''' <summary>
        ''' Matches DefaultValue(True) on ShowCaptionOnToolbar, so only a False value appears in the
        ''' output.
        ''' </summary>
        Private showCaptionOnToolbarField As Boolean = True

        Private imageKeyField As String

        Private toolTipTextField As String

        ''' <summary>
        ''' DefaultAction, Visible, Enabled and AppendSeparator are strings, not Booleans, so their
        ''' XML text is kept exactly as read. Each initializer matches its DefaultValue string.
        ''' </summary>
        Private defaultActionField As String = "False"

        Private visibleField As String = "True"

        Private enabledField As String = "True"

        Private appendSeparatorField As String = "False"

        Private linkFieldIDField As String

        Private captionResourceKeyField As String = ""

        Private toolTipResourceKeyField As String = ""

        ''' <summary>
        ''' Nine element choices. ActionGroup has no namespace override, so it is qualified with
        ''' this class's bb_appfx_pagedefinition namespace, while the other eight use
        ''' bb_appfx_commontypes. Holding an ActionGroup here lets actions nest recursively.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("ShowPage", GetType(ShowPageActionDescriptor), [Namespace]:="bb_appfx_commontypes"),  _
         System.Xml.Serialization.XmlElementAttribute("ShowReport", GetType(ShowReportActionDescriptor), [Namespace]:="bb_appfx_commontypes"),  _
         System.Xml.Serialization.XmlElementAttribute("ActionGroup", GetType(ActionGroup)),  _
         System.Xml.Serialization.XmlElementAttribute("ShowDataForm", GetType(ShowDataFormActionDescriptor), [Namespace]:="bb_appfx_commontypes"),  _
         System.Xml.Serialization.XmlElementAttribute("ShowAddDataForm", GetType(ShowAddDataFormActionDescriptor), [Namespace]:="bb_appfx_commontypes"),  _
         System.Xml.Serialization.XmlElementAttribute("ExecuteRecordOperation", GetType(ExecuteRecordOperationActionDescriptor), [Namespace]:="bb_appfx_commontypes"),  _
         System.Xml.Serialization.XmlElementAttribute("ExecuteCustomSectionMethod", GetType(ExecuteCustomSectionMethodDescriptor), [Namespace]:="bb_appfx_commontypes"),  _
         System.Xml.Serialization.XmlElementAttribute("ExecuteCLRAction", GetType(ExecuteCLRActionDescriptor), [Namespace]:="bb_appfx_commontypes"),  _
         System.Xml.Serialization.XmlElementAttribute("StartBusinessProcess", GetType(StartBusinessProcessAction), [Namespace]:="bb_appfx_commontypes")>  _
        Public Property Item() As Object
            Get
                Return Me.itemField
            End Get
            Set(ByVal value As Object)
                Me.itemField = value
            End Set
        End Property

        ''' <summary>
        ''' With no XmlAttribute marker this becomes a HelpKey child element rather than an
        ''' attribute, and it is omitted while Nothing.
        ''' </summary>
        Public Property HelpKey() As String
            Get
                Return Me.helpKeyField
            End Get
            Set(ByVal value As String)
                Me.helpKeyField = value
            End Set
        End Property

        ''' <summary>
        ''' Always written, since Guid has no default marker here.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ID() As System.Guid
            Get
                Return Me.idField
            End Get
            Set(ByVal value As System.Guid)
                Me.idField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Caption() As String
            Get
                Return Me.captionField
            End Get
            Set(ByVal value As String)
                Me.captionField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(True)>  _
        Public Property ShowCaptionOnToolbar() As Boolean
            Get
                Return Me.showCaptionOnToolbarField
            End Get
            Set(ByVal value As Boolean)
                Me.showCaptionOnToolbarField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ImageKey() As String
            Get
                Return Me.imageKeyField
            End Get
            Set(ByVal value As String)
                Me.imageKeyField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ToolTipText() As String
            Get
                Return Me.toolTipTextField
            End Get
            Set(ByVal value As String)
                Me.toolTipTextField = value
            End Set
        End Property

        ''' <summary>
        ''' The DefaultValue check is exact string equality. DefaultAction="False" is dropped on
        ''' write, but "false" or "FALSE" is written out as is, because neither equals the default.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("False")>  _
        Public Property DefaultAction() As String
            Get
                Return Me.defaultActionField
            End Get
            Set(ByVal value As String)
                Me.defaultActionField = value
            End Set
        End Property

        ''' <summary>
        ''' An unassigned Visible stays "True" and is omitted. Setting it to "False" writes
        ''' Visible="False". A missing attribute on read restores "True" from the initializer.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("True")>  _
        Public Property Visible() As String
            Get
                Return Me.visibleField
            End Get
            Set(ByVal value As String)
                Me.visibleField = value
            End Set
        End Property

        ''' <summary>
        ''' Same string default handling as Visible: only values other than exactly "True" reach the
        ''' XML.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("True")>  _
        Public Property Enabled() As String
            Get
                Return Me.enabledField
            End Get
            Set(ByVal value As String)
                Me.enabledField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("False")>  _
        Public Property AppendSeparator() As String
            Get
                Return Me.appendSeparatorField
            End Get
            Set(ByVal value As String)
                Me.appendSeparatorField = value
            End Set
        End Property

        ''' <summary>
        ''' A plain string attribute with no default, so Nothing omits it and an empty string is
        ''' still written.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property LinkFieldID() As String
            Get
                Return Me.linkFieldIDField
            End Get
            Set(ByVal value As String)
                Me.linkFieldIDField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property CaptionResourceKey() As String
            Get
                Return Me.captionResourceKeyField
            End Get
            Set(ByVal value As String)
                Me.captionResourceKeyField = value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to the empty string, so the attribute appears only when a non-empty key is
        ''' assigned.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property ToolTipResourceKey() As String
            Get
                Return Me.toolTipResourceKeyField
            End Get
            Set(ByVal value As String)
                Me.toolTipResourceKeyField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Names a method by string and carries an action context. Unlike most other action descriptors
    ''' in this namespace, it has no PostActionEvent member.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
         System.SerializableAttribute(),  _
         System.Diagnostics.DebuggerStepThroughAttribute(),  _
         System.ComponentModel.DesignerCategoryAttribute("code"),  _
         System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Public Class ExecuteCustomSectionMethodDescriptor

        Private actionContextField As ActionContext

        Private methodField As String

        Public Property ActionContext() As ActionContext
            Get
                Return Me.actionContextField
            End Get
            Set(ByVal value As ActionContext)
                Me.actionContextField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Method() As String
            Get
                Return Me.methodField
            End Get
            Set(ByVal value As String)
                Me.methodField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Groups page actions. Because a PageActionType can itself hold an ActionGroup in Item, groups
    ''' can nest to whatever depth the XML has.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
         System.SerializableAttribute(),  _
         System.Diagnostics.DebuggerStepThroughAttribute(),  _
         System.ComponentModel.DesignerCategoryAttribute("code"),  _
         System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Public Class ActionGroup

        Private actionsField() As PageActionType

        ''' <summary>
        ''' Written as an Actions wrapper holding one Action element per PageActionType, in array
        ''' order. A missing wrapper leaves Actions Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("Action", IsNullable:=false)>  _
        Public Property Actions() As PageActionType()
            Get
                Return Me.actionsField
            End Get
            Set(ByVal value() As PageActionType)
                Me.actionsField = value
            End Set
        End Property
    End Class
End Namespace
