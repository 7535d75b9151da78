' Defines plain data classes that XmlSerializer maps onto XML in the bb_appfx_pagedefinition,
' bb_appfx_queryview and bb_appfx_commontypes namespaces. None of them holds logic: every property
' only reads or writes its private backing field, so all behaviour comes from the attributes,
' which set element and attribute names, namespaces, which concrete type a polymorphic slot holds,
' and which values are left out on write. The largest graph hangs off QueryViewSpec: an Output of
' output fields (each with optional lookup info), one implementation (a view or a table-valued
' function), ordered relationship operations, extensible tables and a business process output,
' while QueryViewSpecExtension adds and removes fields of an existing view. Several constructors
' preset fields to the same values their DefaultValue attributes name, so omitted attributes read
' back as those values.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace NonprofitCentralServiceProxy
    
    ''' <summary>
    ''' Serializable allows runtime serialization of instances, XmlType places the members' XML in
    ''' the bb_appfx_pagedefinition namespace, DebuggerStepThrough makes the debugger step over
    ''' these members, and DesignerCategory("code") opens the class in the code editor rather than a
    ''' designer; the later classes carry the same set with their own namespaces.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Public Class PageActionGroup
        
        ''' <summary>
        ''' Stays Nothing until assigned or until the deserializer meets an Actions wrapper element;
        ''' with no wrapper in the document it is left Nothing rather than an empty array.
        ''' </summary>
        Private actionsField() As PageActionType
        
        Private idField As System.Guid
        
        Private captionField As String
        
        Private imageKeyField As String
        
        Private captionResourceKeyField As String
        
        ''' <summary>
        ''' Visibility and collapse state are held as text, not Boolean, so the serializer never
        ''' parses them: any string, such as "yes", round-trips unchanged, and callers must compare
        ''' text themselves.
        ''' </summary>
        Private visibleField As String
        
        Private defaultCollapsedField As String
        
        ''' <summary>
        ''' Presets the three fields to exactly the texts named in their DefaultValue attributes, so
        ''' a group read from XML that lacks those attributes ends in the same state as a freshly
        ''' built one, and serializing a new, untouched group writes none of CaptionResourceKey,
        ''' Visible or DefaultCollapsed.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.captionResourceKeyField = ""
            Me.visibleField = "True"
            Me.defaultCollapsedField = "False"
        End Sub
        
        ''' <summary>
        ''' Serialized as an Actions wrapper whose children are each named Action; IsNullable false
        ''' means items are never written with an xsi:nil placeholder, and the order of the array is
        ''' the order of the elements.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("Action", IsNullable:=false)>  _
        Public Property Actions() As PageActionType()
            Get
                Return Me.actionsField
            End Get
            Set
                Me.actionsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Guid is a value type and has no DefaultValue or companion flag here, so the ID attribute
        ''' is written on every serialization, even when it was never assigned.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ID() As System.Guid
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Caption and ImageKey have no default, so an attribute is written whenever the string is
        ''' not Nothing, including an empty string, which appears as an empty attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Caption() As String
            Get
                Return Me.captionField
            End Get
            Set
                Me.captionField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ImageKey() As String
            Get
                Return Me.imageKeyField
            End Get
            Set
                Me.imageKeyField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written only when it differs from the empty string, so setting it back to "" drops the
        ''' attribute from the output.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property CaptionResourceKey() As String
            Get
                Return Me.captionResourceKeyField
            End Get
            Set
                Me.captionResourceKeyField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Left out on write while it equals the text "True"; assigning "False" or any other text
        ''' makes the serializer emit Visible with that text.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("True")>  _
        Public Property Visible() As String
            Get
                Return Me.visibleField
            End Get
            Set
                Me.visibleField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Mirror of Visible with the opposite default: only a value different from the text
        ''' "False" is written out.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("False")>  _
        Public Property DefaultCollapsed() As String
            Get
                Return Me.defaultCollapsedField
            End Get
            Set
                Me.defaultCollapsedField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Inherits every member of CatalogBase and adds lists of fields to add and remove plus the
    ''' name of the view it applies to; the inherited members serialize alongside these.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_queryview")>  _
    Public Class QueryViewSpecExtension
        Inherits CatalogBase
        
        ''' <summary>
        ''' Both arrays keep document order; either is Nothing when its wrapper element is absent
        ''' from the source XML.
        ''' </summary>
        Private addFieldsField() As QueryViewSpecExtensionAddField
        
        Private removeFieldsField() As QueryViewSpecExtensionRemoveField
        
        Private extendsViewNameField As String
        
        ''' <summary>
        ''' Written as an AddFields wrapper whose children are each named AddField, each read into a
        ''' QueryViewSpecExtensionAddField.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("AddField", IsNullable:=false)>  _
        Public Property AddFields() As QueryViewSpecExtensionAddField()
            Get
                Return Me.addFieldsField
            End Get
            Set
                Me.addFieldsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written as a RemoveFields wrapper holding RemoveField elements; each one carries only
        ''' the field name or alias to drop.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("RemoveField", IsNullable:=false)>  _
        Public Property RemoveFields() As QueryViewSpecExtensionRemoveField()
            Get
                Return Me.removeFieldsField
            End Get
            Set
                Me.removeFieldsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Plain attribute; when Nothing the attribute is omitted on write and nothing checks that
        ''' the named view exists.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ExtendsViewName() As String
            Get
                Return Me.extendsViewNameField
            End Get
            Set
                Me.extendsViewNameField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One added field pairs a source (a table column or a SELECT fragment, held in Item) with the
    ''' description of the output column it produces.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_queryview")>  _
    Public Class QueryViewSpecExtensionAddField
        
        ''' <summary>
        ''' Typed as Object because it holds one of two unrelated classes; which one is decided by
        ''' the element name in the XML.
        ''' </summary>
        Private itemField As Object
        
        Private outputFieldField As QueryViewOutputField
        
        ''' <summary>
        ''' A choice between two elements: on read a TableField element becomes
        ''' QueryViewSpecExtensionTableField and a SelectClause element becomes
        ''' QueryViewSpecExtensionSelectClause; on write the runtime type picks the element name,
        ''' and a value of any other type makes Serialize throw InvalidOperationException, while
        ''' Nothing writes no element at all.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("TableField", GetType(QueryViewSpecExtensionTableField)),  _
         System.Xml.Serialization.XmlElementAttribute("SelectClause", GetType(QueryViewSpecExtensionSelectClause))>  _
        Public Property Item() As Object
            Get
                Return Me.itemField
            End Get
            Set
                Me.itemField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Carries no XML attribute, so it serializes as a child element named OutputField using
        ''' the full QueryViewOutputField shape, lookup info included.
        ''' </summary>
        Public Property OutputField() As QueryViewOutputField
            Get
                Return Me.outputFieldField
            End Get
            Set
                Me.outputFieldField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds raw SELECT text as element content, with an optional alias attribute for the column it
    ''' yields.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_queryview")>  _
    Public Class QueryViewSpecExtensionSelectClause
        
        Private aliasAsField As String
        
        Private textField() As String
        
        ''' <summary>
        ''' Written as an attribute only when not Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property AliasAs() As String
            Get
                Return Me.aliasAsField
            End Get
            Set
                Me.aliasAsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlText maps the element's character content to this array: each text node read becomes
        ''' one entry, and on write the entries are emitted back to back with no separator, so {"a",
        ''' "b"} produces the content "ab"; characters such as &lt; and &amp; are escaped by the
        ''' writer.
        ''' </summary>
        <System.Xml.Serialization.XmlTextAttribute()>  _
        Public Property Text() As String()
            Get
                Return Me.textField
            End Get
            Set
                Me.textField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Names a column by table name or alias plus field name, with an optional alias; all three are
    ''' attributes and each is omitted when Nothing.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_queryview")>  _
    Public Class QueryViewSpecExtensionTableField
        
        Private tableNameOrAliasField As String
        
        Private fieldNameField As String
        
        Private aliasAsField As String
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property TableNameOrAlias() As String
            Get
                Return Me.tableNameOrAliasField
            End Get
            Set
                Me.tableNameOrAliasField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property FieldName() As String
            Get
                Return Me.fieldNameField
            End Get
            Set
                Me.fieldNameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property AliasAs() As String
            Get
                Return Me.aliasAsField
            End Get
            Set
                Me.aliasAsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes one output column; its constructor and DefaultValue attributes together keep the
    ''' common case, a visible, non-default, non-grouped column, free of attributes in the XML.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_queryview")>  _
    Public Class QueryViewOutputField
        
        ''' <summary>
        ''' Optional; when Nothing no LookupInfo element is written.
        ''' </summary>
        Private lookupInfoField As QueryViewLookupInfo
        
        Private nameField As String
        
        Private captionField As String
        
        Private isHiddenField As Boolean
        
        Private categoryField As String
        
        ''' <summary>
        ''' Enum attribute written using the enum's XML names; the constructor presets it to
        ''' FormFieldDataType.String.
        ''' </summary>
        Private dataTypeField As FormFieldDataType
        
        Private isDefaultOutputField As Boolean
        
        Private formatField As String
        
        Private isGroupByFieldField As Boolean
        
        ''' <summary>
        ''' Presets the Boolean flags and Format to the values their DefaultValue attributes name,
        ''' so a column read without those attributes has them false or empty, and writing an
        ''' untouched column omits them again.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.isHiddenField = false
            Me.dataTypeField = FormFieldDataType.String
            Me.isDefaultOutputField = false
            Me.formatField = ""
            Me.isGroupByFieldField = false
        End Sub
        
        ''' <summary>
        ''' Serialized as a child element, not an attribute, because it wraps one of four lookup
        ''' descriptors.
        ''' </summary>
        Public Property LookupInfo() As QueryViewLookupInfo
            Get
                Return Me.lookupInfoField
            End Get
            Set
                Me.lookupInfoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Name and Caption have no default, so each is written whenever it is not Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Caption() As String
            Get
                Return Me.captionField
            End Get
            Set
                Me.captionField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written only when true; a column read without the attribute stays false from the
        ''' constructor.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property IsHidden() As Boolean
            Get
                Return Me.isHiddenField
            End Get
            Set
                Me.isHiddenField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Category() As String
            Get
                Return Me.categoryField
            End Get
            Set
                Me.categoryField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The DefaultValue here is numeric while the field is an enum; whether a given value is
        ''' left out therefore depends on how FormFieldDataType maps to numbers.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(0)>  _
        Public Property DataType() As FormFieldDataType
            Get
                Return Me.dataTypeField
            End Get
            Set
                Me.dataTypeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written only when true, like IsHidden.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property IsDefaultOutput() As Boolean
            Get
                Return Me.isDefaultOutputField
            End Get
            Set
                Me.isDefaultOutputField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Left out when it equals the empty string preset by the constructor, so only a non-empty
        ''' format string reaches the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property Format() As String
            Get
                Return Me.formatField
            End Get
            Set
                Me.formatField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written only when true; the constructor presets false.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property IsGroupByField() As Boolean
            Get
                Return Me.isGroupByFieldField
            End Get
            Set
                Me.isGroupByFieldField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Wraps exactly one lookup source for an output field; the concrete class in Item tells which
    ''' kind it is.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_queryview")>  _
    Public Class QueryViewLookupInfo
        
        Private itemField As Object
        
        ''' <summary>
        ''' A four-way choice keyed by element name: TranslationList, SearchList, SimpleDataList or
        ''' CodeTable each deserialize into the listed type, and on write the runtime type selects
        ''' the name; any other type makes Serialize throw, and Nothing writes an empty LookupInfo
        ''' element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("TranslationList", GetType(TranslationList)),  _
         System.Xml.Serialization.XmlElementAttribute("SearchList", GetType(QueryViewSearchList)),  _
         System.Xml.Serialization.XmlElementAttribute("SimpleDataList", GetType(FormFieldSimpleDataListDescriptor)),  _
         System.Xml.Serialization.XmlElementAttribute("CodeTable", GetType(FormFieldCodeTableDescriptor))>  _
        Public Property Item() As Object
            Get
                Return Me.itemField
            End Get
            Set
                Me.itemField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Identifies a search list by Guid and lets it carry overrides for its form fields.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_queryview")>  _
    Public Class QueryViewSearchList
        
        Private formFieldOverridesField() As FormFieldOverride
        
        Private idField As System.Guid
        
        ''' <summary>
        ''' The FormFieldOverrides wrapper stays in the bb_appfx_queryview namespace while each item
        ''' element, named after its type since no ElementName is given, is placed in
        ''' bb_appfx_commontypes; a document that puts the items in the wrong namespace yields no
        ''' items.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute([Namespace]:="bb_appfx_commontypes", IsNullable:=false)>  _
        Public Property FormFieldOverrides() As FormFieldOverride()
            Get
                Return Me.formFieldOverridesField
            End Get
            Set
                Me.formFieldOverridesField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Guid value type without a default, so this attribute is written on every serialization.
        ''' </summary>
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
    ''' Lives in the bb_appfx_commontypes namespace, unlike the query view classes around it, so its
    ''' child elements are qualified with that namespace.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Public Class TranslationList
        
        Private optionsField() As TranslationListOption
        
        ''' <summary>
        ''' No ElementName is given, so each item element takes the type name,
        ''' TranslationListOption, inside an Options wrapper.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property Options() As TranslationListOption()
            Get
                Return Me.optionsField
            End Get
            Set
                Me.optionsField = value
            End Set
        End Property
    End Class
    
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Public Class TranslationListOption
        
        Private valueField As String
        
        ''' <summary>
        ''' The only member of an option; written as a Value attribute when not Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Value() As String
            Get
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Refers to the field to drop by either its name or its alias, held in a single attribute.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_queryview")>  _
    Public Class QueryViewSpecExtensionRemoveField
        
        Private fieldNameOrAliasField As String
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property FieldNameOrAlias() As String
            Get
                Return Me.fieldNameOrAliasField
            End Get
            Set
                Me.fieldNameOrAliasField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Inherits CatalogBase and adds the query view's output, implementation, relationships,
    ''' extensibility and security settings; most scalar settings are attributes, the structured
    ''' parts are child elements.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_queryview")>  _
    Public Class QueryViewSpec
        Inherits CatalogBase
        
        ''' <summary>
        ''' Optional; when Nothing no Extensibility element is written.
        ''' </summary>
        Private extensibilityField As QueryViewSpecExtensibility
        
        ''' <summary>
        ''' Holds either a QueryViewTableValuedFunction or a QueryViewView, as selected by the Item
        ''' property's element names.
        ''' </summary>
        Private itemField As Object
        
        Private outputField As QueryViewOutput
        
        ''' <summary>
        ''' Typed by the abstract base so the array can mix the four concrete operation classes in
        ''' document order.
        ''' </summary>
        Private relationshipOperationsField() As RelationshipOperationBase
        
        Private businessProcessOutputField As BusinessProcessOutput
        
        Private isBuiltInField As Boolean
        
        Private primaryKeyFieldField As String
        
        Private recordTypeField As String
        
        Private isRootField As Boolean
        
        Private subgroupField As String
        
        Private enforceRecordAccessSecurityField As Boolean
        
        Private securityUIFolderField As String
        
        ''' <summary>
        ''' Unlike the other Boolean settings, this one starts true; see the constructor.
        ''' </summary>
        Private securityUIDisplayFeatureField As Boolean
        
        Private useInReportModelGeneratorField As Boolean
        
        ''' <summary>
        ''' Presets every Boolean to the value its DefaultValue names; SecurityUIDisplayFeature is
        ''' the one that starts true, so an untouched spec serializes with none of the five Boolean
        ''' attributes present.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.isBuiltInField = false
            Me.isRootField = false
            Me.enforceRecordAccessSecurityField = false
            Me.securityUIDisplayFeatureField = true
            Me.useInReportModelGeneratorField = false
        End Sub
        
        ''' <summary>
        ''' Child element listing the tables that may be extended; Nothing writes no element.
        ''' </summary>
        Public Property Extensibility() As QueryViewSpecExtensibility
            Get
                Return Me.extensibilityField
            End Get
            Set
                Me.extensibilityField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Choice between the TVFImplementation element, read as QueryViewTableValuedFunction, and
        ''' the ViewImplementation element, read as QueryViewView; on write the runtime type picks
        ''' the name and any other type makes Serialize throw.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("TVFImplementation", GetType(QueryViewTableValuedFunction)),  _
         System.Xml.Serialization.XmlElementAttribute("ViewImplementation", GetType(QueryViewView))>  _
        Public Property Item() As Object
            Get
                Return Me.itemField
            End Get
            Set
                Me.itemField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Child element holding the output and identifying field lists.
        ''' </summary>
        Public Property Output() As QueryViewOutput
            Get
                Return Me.outputField
            End Get
            Set
                Me.outputField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each array entry is written under the element name tied to its runtime class, for
        ''' example an AddRelatedViewOperation as AddRelatedView, and read back into that class; an
        ''' entry of a subclass not listed here makes Serialize throw, and the order of operations
        ''' is kept as written.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("AddTVFRelationship", GetType(AddTVFRelationshipOperation), IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayItemAttribute("CloneRelationships", GetType(CloneRelationshipsOperation), IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayItemAttribute("AddRelatedView", GetType(AddRelatedViewOperation), IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayItemAttribute("AddToParentView", GetType(AddToParentViewOperation), IsNullable:=false)>  _
        Public Property RelationshipOperations() As RelationshipOperationBase()
            Get
                Return Me.relationshipOperationsField
            End Get
            Set
                Me.relationshipOperationsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Optional child element; when Nothing it is not written.
        ''' </summary>
        Public Property BusinessProcessOutput() As BusinessProcessOutput
            Get
                Return Me.businessProcessOutputField
            End Get
            Set
                Me.businessProcessOutputField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written only when true.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property IsBuiltIn() As Boolean
            Get
                Return Me.isBuiltInField
            End Get
            Set
                Me.isBuiltInField = value
            End Set
        End Property
        
        ''' <summary>
        ''' PrimaryKeyField, RecordType and Subgroup are plain string attributes, each omitted when
        ''' Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property PrimaryKeyField() As String
            Get
                Return Me.primaryKeyFieldField
            End Get
            Set
                Me.primaryKeyFieldField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property RecordType() As String
            Get
                Return Me.recordTypeField
            End Get
            Set
                Me.recordTypeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written only when true; a spec read without it stays false from the constructor.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property IsRoot() As Boolean
            Get
                Return Me.isRootField
            End Get
            Set
                Me.isRootField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Subgroup() As String
            Get
                Return Me.subgroupField
            End Get
            Set
                Me.subgroupField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written only when true.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property EnforceRecordAccessSecurity() As Boolean
            Get
                Return Me.enforceRecordAccessSecurityField
            End Get
            Set
                Me.enforceRecordAccessSecurityField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The only attribute here marked Qualified and given the bb_appfx_commontypes namespace,
        ''' so it is written with a namespace prefix, and an unprefixed SecurityUIFolder attribute
        ''' in the source XML is not bound to this property.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Qualified, [Namespace]:="bb_appfx_commontypes")>  _
        Public Property SecurityUIFolder() As String
            Get
                Return Me.securityUIFolderField
            End Get
            Set
                Me.securityUIFolderField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Default is true, so the attribute appears in the output only when the value is false.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(true)>  _
        Public Property SecurityUIDisplayFeature() As Boolean
            Get
                Return Me.securityUIDisplayFeatureField
            End Get
            Set
                Me.securityUIDisplayFeatureField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written only when true.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property UseInReportModelGenerator() As Boolean
            Get
                Return Me.useInReportModelGeneratorField
            End Get
            Set
                Me.useInReportModelGeneratorField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Wraps the list of tables that extensions of this view may refer to.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_queryview")>  _
    Public Class QueryViewSpecExtensibility
        
        Private tablesField() As QueryViewSpecExtensibleTable
        
        ''' <summary>
        ''' Each table is written as a Table element inside a Tables wrapper, in array order.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("Table", IsNullable:=false)>  _
        Public Property Tables() As QueryViewSpecExtensibleTable()
            Get
                Return Me.tablesField
            End Get
            Set
                Me.tablesField = value
            End Set
        End Property
    End Class
    
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_queryview")>  _
    Public Class QueryViewSpecExtensibleTable
        
        Private nameField As String
        
        Private aliasField As String
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Bracketed because Alias is a Visual Basic keyword; the XML attribute name is still
        ''' Alias.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property [Alias]() As String
            Get
                Return Me.aliasField
            End Get
            Set
                Me.aliasField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds a table-valued function implementation: the SQL that creates it, its parameter form
    ''' and its name.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_queryview")>  _
    Public Class QueryViewTableValuedFunction
        
        Private createFunctionSQLField As String
        
        Private parametersField As QueryViewParameterInfo
        
        Private functionNameField As String
        
        ''' <summary>
        ''' Serialized as element text, so the SQL keeps its line breaks and the writer escapes
        ''' characters such as &lt; and &amp;.
        ''' </summary>
        Public Property CreateFunctionSQL() As String
            Get
                Return Me.createFunctionSQLField
            End Get
            Set
                Me.createFunctionSQLField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Child element wrapping the form metadata that describes the function's parameters.
        ''' </summary>
        Public Property Parameters() As QueryViewParameterInfo
            Get
                Return Me.parametersField
            End Get
            Set
                Me.parametersField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Attribute; omitted when Nothing.
        ''' </summary>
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
    
    ''' <summary>
    ''' Exists only to wrap the parameter form metadata under a Parameters element.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_queryview")>  _
    Public Class QueryViewParameterInfo
        
        Private formMetaDataField As FormMetaData
        
        ''' <summary>
        ''' The FormMetaData child element is placed in the bb_appfx_commontypes namespace even
        ''' though its parent is in bb_appfx_queryview.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="bb_appfx_commontypes")>  _
        Public Property FormMetaData() As FormMetaData
            Get
                Return Me.formMetaDataField
            End Get
            Set
                Me.formMetaDataField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds a view implementation: the view's SQL text, its name, and whether it is external.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_queryview")>  _
    Public Class QueryViewView
        
        Private viewSQLField As String
        
        Private viewNameField As String
        
        Private isExternalViewField As Boolean
        
        ''' <summary>
        ''' Presets IsExternalView to false to match its DefaultValue, so an untouched view omits
        ''' the attribute.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.isExternalViewField = false
        End Sub
        
        ''' <summary>
        ''' Serialized as element text, like CreateFunctionSQL, rather than as an attribute.
        ''' </summary>
        Public Property ViewSQL() As String
            Get
                Return Me.viewSQLField
            End Get
            Set
                Me.viewSQLField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ViewName() As String
            Get
                Return Me.viewNameField
            End Get
            Set
                Me.viewNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written only when true.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property IsExternalView() As Boolean
            Get
                Return Me.isExternalViewField
            End Get
            Set
                Me.isExternalViewField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Groups the output field descriptions with the names of the fields that identify a row.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_queryview")>  _
    Public Class QueryViewOutput
        
        Private outputFieldsField() As QueryViewOutputField
        
        Private identifyingFieldsField() As QueryViewIdentifyingField
        
        ''' <summary>
        ''' Each entry is written as an OutputField element inside an OutputFields wrapper, in array
        ''' order.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("OutputField", IsNullable:=false)>  _
        Public Property OutputFields() As QueryViewOutputField()
            Get
                Return Me.outputFieldsField
            End Get
            Set
                Me.outputFieldsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each entry is written as an IdentifyingField element inside an IdentifyingFields
        ''' wrapper; entries only carry a name and are not matched against OutputFields here.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("IdentifyingField", IsNullable:=false)>  _
        Public Property IdentifyingFields() As QueryViewIdentifyingField()
            Get
                Return Me.identifyingFieldsField
            End Get
            Set
                Me.identifyingFieldsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Names one identifying field through a single attribute.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_queryview")>  _
    Public Class QueryViewIdentifyingField
        
        Private nameField As String
        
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
    
    ''' <summary>
    ''' Relates a field of this view to a field of another view, with an optional path alias and a
    ''' cardinality.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_queryview")>  _
    Public Class AddRelatedViewOperation
        Inherits RelationshipOperationBase
        
        Private fieldField As String
        
        Private relatedViewField As String
        
        Private relatedFieldField As String
        
        Private pathAliasField As String
        
        Private cardinalityField As QueryViewRelationshipCardinalityType
        
        ''' <summary>
        ''' Presets Cardinality to Auto; the base constructor runs first and sets nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.cardinalityField = QueryViewRelationshipCardinalityType.Auto
        End Sub
        
        ''' <summary>
        ''' Field, RelatedView, RelatedField and PathAlias are plain string attributes, each omitted
        ''' when Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Field() As String
            Get
                Return Me.fieldField
            End Get
            Set
                Me.fieldField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property RelatedView() As String
            Get
                Return Me.relatedViewField
            End Get
            Set
                Me.relatedViewField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property RelatedField() As String
            Get
                Return Me.relatedFieldField
            End Get
            Set
                Me.relatedFieldField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property PathAlias() As String
            Get
                Return Me.pathAliasField
            End Get
            Set
                Me.pathAliasField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Enum attribute written using the enum's XML names; whether a value is left out depends
        ''' on how QueryViewRelationshipCardinalityType maps to the numeric default.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(0)>  _
        Public Property Cardinality() As QueryViewRelationshipCardinalityType
            Get
                Return Me.cardinalityField
            End Get
            Set
                Me.cardinalityField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Abstract and empty; it exists so the four operation classes can share one array type, and
    ''' the XmlInclude attributes register them so the serializer recognises them wherever this base
    ''' type is declared, writing an xsi:type marker when no element name already tells the type.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_queryview"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(AddTVFRelationshipOperation)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(AddToParentViewOperation)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CloneRelationshipsOperation)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(AddRelatedViewOperation))>  _
    Public MustInherit Class RelationshipOperationBase
    End Class
    
    ''' <summary>
    ''' Links this view into a parent view by pairing the parent's related field with a field here,
    ''' plus a path alias and cardinality.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_queryview")>  _
    Public Class AddToParentViewOperation
        Inherits RelationshipOperationBase
        
        Private parentViewField As String
        
        Private parentViewRelatedFieldField As String
        
        Private fieldField As String
        
        Private pathAliasField As String
        
        Private cardinalityField As QueryViewRelationshipCardinalityType
        
        ''' <summary>
        ''' Presets Cardinality to Auto, as AddRelatedViewOperation does.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.cardinalityField = QueryViewRelationshipCardinalityType.Auto
        End Sub
        
        ''' <summary>
        ''' ParentView, ParentViewRelatedField, Field and PathAlias are string attributes, each
        ''' omitted when Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ParentView() As String
            Get
                Return Me.parentViewField
            End Get
            Set
                Me.parentViewField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ParentViewRelatedField() As String
            Get
                Return Me.parentViewRelatedFieldField
            End Get
            Set
                Me.parentViewRelatedFieldField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Field() As String
            Get
                Return Me.fieldField
            End Get
            Set
                Me.fieldField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property PathAlias() As String
            Get
                Return Me.pathAliasField
            End Get
            Set
                Me.pathAliasField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same enum and default handling as AddRelatedViewOperation.Cardinality.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(0)>  _
        Public Property Cardinality() As QueryViewRelationshipCardinalityType
            Get
                Return Me.cardinalityField
            End Get
            Set
                Me.cardinalityField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Relates a field to a table-valued function through a link field, with an optional path alias
    ''' and join parameters; it has no cardinality and no constructor.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_queryview")>  _
    Public Class AddTVFRelationshipOperation
        Inherits RelationshipOperationBase
        
        Private linkFunctionField As String
        
        Private linkFieldField As String
        
        Private fieldField As String
        
        Private pathAliasField As String
        
        Private joinParametersField As String
        
        ''' <summary>
        ''' LinkFunction, LinkField, Field and PathAlias are string attributes, each omitted when
        ''' Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property LinkFunction() As String
            Get
                Return Me.linkFunctionField
            End Get
            Set
                Me.linkFunctionField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property LinkField() As String
            Get
                Return Me.linkFieldField
            End Get
            Set
                Me.linkFieldField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Field() As String
            Get
                Return Me.fieldField
            End Get
            Set
                Me.fieldField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property PathAlias() As String
            Get
                Return Me.pathAliasField
            End Get
            Set
                Me.pathAliasField = value
            End Set
        End Property
        
        ''' <summary>
        ''' All join parameters travel as one attribute string; nothing here parses or checks it.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property JoinParameters() As String
            Get
                Return Me.joinParametersField
            End Get
            Set
                Me.joinParametersField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Carries only the name of a source whose relationships are to be copied.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_queryview")>  _
    Public Class CloneRelationshipsOperation
        Inherits RelationshipOperationBase
        
        Private sourceField As String
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Source() As String
            Get
                Return Me.sourceField
            End Get
            Set
                Me.sourceField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Ties the view to a business process by Guid, with a join field and a caption.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_queryview")>  _
    Public Class BusinessProcessOutput
        
        Private joinFieldField As String
        
        Private businessProcessIDField As System.Guid
        
        Private captionField As String
        
        ''' <summary>
        ''' Unlike the other members, JoinField has no attribute marker, so it serializes as a child
        ''' element with text content.
        ''' </summary>
        Public Property JoinField() As String
            Get
                Return Me.joinFieldField
            End Get
            Set
                Me.joinFieldField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Guid value type without a default, so this attribute is written on every serialization.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property BusinessProcessID() As System.Guid
            Get
                Return Me.businessProcessIDField
            End Get
            Set
                Me.businessProcessIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Attribute; omitted when Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Caption() As String
            Get
                Return Me.captionField
            End Get
            Set
                Me.captionField = value
            End Set
        End Property
    End Class
End Namespace
