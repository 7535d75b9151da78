' Holds XML-serializable data classes that describe catalog items as trees of plain properties:
' record-operation prompts, merge tasks, flash dashboards, and table definitions with their typed
' fields. None of the classes carries logic; each property just stores and returns its backing
' field. XmlSerializer does all the work by reflecting over the attributes. XmlType namespaces
' decide which XML namespace each type's elements land in, XmlAttribute properties become
' attributes rather than child elements, and DefaultValue attributes paired with matching field
' initializers let default values be left out of the XML and restored on reading. Polymorphic
' members rely on XmlElement, XmlArrayItem and XmlInclude mappings from element names to concrete
' classes.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace NonprofitCentralServiceProxy
    
    ''' <summary>
    ''' Prompt description in the bb_appfx_recordoperation namespace. The nested PromptData becomes
    ''' a child element, while Text and TextResourceKey are written as attributes on the same
    ''' element. Like every class here it is marked Serializable, so binary serialization also
    ''' copies all its private backing fields, and DebuggerStepThrough makes the debugger step over
    ''' its accessors.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_recordoperation")>  _
    Public Class StandardPrompt
        
        Private promptDataField As PromptData
        
        Private textField As String
        
        ''' <summary>
        ''' Initialized to match the DefaultValue("") on TextResourceKey. When the attribute is
        ''' absent from incoming XML, the serializer leaves this initial value in place, so a read
        ''' object reports "" rather than Nothing. Changing one without the other would make a
        ''' write-then-read round trip alter the value.
        ''' </summary>
        Private textResourceKeyField As String = ""
        
        Public Property PromptData() As PromptData
            Get
                Return Me.promptDataField
            End Get
            Set
                Me.promptDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Has no initializer and no DefaultValue. A missing Text attribute therefore reads back as
        ''' Nothing, and a Nothing value is simply not written, whereas an empty string is written
        ''' as Text="".
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Text() As String
            Get
                Return Me.textField
            End Get
            Set
                Me.textField = value
            End Set
        End Property
        
        ''' <summary>
        ''' When the value equals the declared default, the serializer omits the attribute entirely.
        ''' Reading such XML then relies on the field initializer above to supply the same value
        ''' again.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property TextResourceKey() As String
            Get
                Return Me.textResourceKeyField
            End Get
            Set
                Me.textResourceKeyField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Arguments and provider for a prompt, carried inside StandardPrompt.PromptData; it shares the
    ''' bb_appfx_recordoperation namespace with its parent.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_recordoperation")>  _
    Public Class PromptData
        
        Private argumentsField() As String
        
        Private providerField As SPCatalogImplementation
        
        ''' <summary>
        ''' Serialized as a wrapper element named Arguments containing one Argument element per
        ''' string. IsNullable false means Nothing entries are not written as nil elements, so a
        ''' reader gets back only the non-null strings, and the positions after a skipped entry
        ''' shift down. A Nothing array produces no wrapper at all and reads back as Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("Argument", IsNullable:=false)>  _
        Public Property Arguments() As String()
            Get
                Return Me.argumentsField
            End Get
            Set
                Me.argumentsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written as a child element holding an SPCatalogImplementation. The element takes the
        ''' property name because no XmlElement attribute renames it.
        ''' </summary>
        Public Property Provider() As SPCatalogImplementation
            Get
                Return Me.providerField
            End Get
            Set
                Me.providerField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Merge task catalog entry in the bb_appfx_mergetask namespace, extending CatalogBase so the
    ''' base class's serializable members are written alongside these. The stored procedure and form
    ''' definition become child elements, while RecordType, UIFolder and SecurityUIFolder become
    ''' attributes on the root element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_mergetask")>  _
    Public Class MergeTaskSpec
        Inherits CatalogBase
        
        Private spImplementationField As MergeTaskStoredProcedure
        
        Private mergeTaskFormDefinitionField As MergeTaskFormDefinition
        
        Private recordTypeField As String
        
        Private uIFolderField As String
        
        Private securityUIFolderField As String
        
        ''' <summary>
        ''' Child element whose content is a MergeTaskStoredProcedure, which holds the procedure's
        ''' SQL text as an element and its name as an attribute.
        ''' </summary>
        Public Property SpImplementation() As MergeTaskStoredProcedure
            Get
                Return Me.spImplementationField
            End Get
            Set
                Me.spImplementationField = value
            End Set
        End Property
        
        Public Property MergeTaskFormDefinition() As MergeTaskFormDefinition
            Get
                Return Me.mergeTaskFormDefinitionField
            End Get
            Set
                Me.mergeTaskFormDefinitionField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Unqualified attribute, so it carries no namespace prefix, unlike SecurityUIFolder below.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property RecordType() As String
            Get
                Return Me.recordTypeField
            End Get
            Set
                Me.recordTypeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property UIFolder() As String
            Get
                Return Me.uIFolderField
            End Get
            Set
                Me.uIFolderField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Form Qualified with the bb_appfx_commontypes namespace makes the serializer write this
        ''' attribute with a prefix bound to that namespace. On reading, only an attribute in that
        ''' namespace matches; an unprefixed SecurityUIFolder attribute is ignored and the property
        ''' stays Nothing.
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
    End Class
    
    ''' <summary>
    ''' Pairs SQL text with a procedure name: CreateProcedureSql is written as a child element and
    ''' SpName as an attribute. The class only stores the text; nothing here runs or checks it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_mergetask")>  _
    Public Class MergeTaskStoredProcedure
        
        Private createProcedureSqlField As String
        
        Private spNameField As String
        
        Public Property CreateProcedureSql() As String
            Get
                Return Me.createProcedureSqlField
            End Get
            Set
                Me.createProcedureSqlField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property SpName() As String
            Get
                Return Me.spNameField
            End Get
            Set
                Me.spNameField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Wrapper whose only content is a FormMetaData element. The wrapper stays in
    ''' bb_appfx_mergetask while its child switches namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_mergetask")>  _
    Public Class MergeTaskFormDefinition
        
        Private formMetaDataField As FormMetaData
        
        ''' <summary>
        ''' The element is placed in bb_appfx_commontypes, so incoming XML must put FormMetaData in
        ''' that namespace. One in the mergetask namespace would not bind, and the property would
        ''' stay Nothing.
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
    ''' Flash dashboard catalog entry in bb_appfx_flashdash, extending CatalogBase. Each
    ''' XmlDataItems entry bundles data lists with its own UI descriptor, and the top-level UI holds
    ''' either a flash file or a component. AlterExistingPages lives in the page-definition
    ''' namespace, while ContextRecordType and SecurityUIFolder are root attributes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_flashdash")>  _
    Public Class FlashDashSpec
        Inherits CatalogBase
        
        Private xmlDataItemsField() As FlashDashSpecXmlDataDescriptor
        
        Private uiField As FlashDashSpecUIDescriptor
        
        Private alterExistingPagesField As AlterExistingPagesDescriptor
        
        Private contextRecordTypeField As String
        
        Private securityUIFolderField As String
        
        ''' <summary>
        ''' Each descriptor is written as an XmlData element inside an XmlDataItems wrapper; Nothing
        ''' entries are skipped because IsNullable is false.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("XmlData", IsNullable:=false)>  _
        Public Property XmlDataItems() As FlashDashSpecXmlDataDescriptor()
            Get
                Return Me.xmlDataItemsField
            End Get
            Set
                Me.xmlDataItemsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Top-level UI descriptor. FlashDashSpecXmlDataDescriptor has a property of the same type,
        ''' so the same choice between FlashFile and Component can appear at both levels.
        ''' </summary>
        Public Property UI() As FlashDashSpecUIDescriptor
            Get
                Return Me.uiField
            End Get
            Set
                Me.uiField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written in bb_appfx_pagedefinition even though the surrounding element is in
        ''' bb_appfx_flashdash, so this child element carries that other namespace.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
        Public Property AlterExistingPages() As AlterExistingPagesDescriptor
            Get
                Return Me.alterExistingPagesField
            End Get
            Set
                Me.alterExistingPagesField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Plain unqualified attribute with no default: Nothing omits it on write, and absence
        ''' reads back as Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ContextRecordType() As String
            Get
                Return Me.contextRecordTypeField
            End Get
            Set
                Me.contextRecordTypeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same qualified bb_appfx_commontypes attribute as on MergeTaskSpec, so both specs expose
        ''' the folder under one shared namespace rather than their own.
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
    End Class
    
    ''' <summary>
    ''' One named XML data item of a flash dashboard, grouping its data lists with a UI descriptor
    ''' of its own.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_flashdash")>  _
    Public Class FlashDashSpecXmlDataDescriptor
        
        Private dataListsField() As FlashDashSpecDataListDescriptor
        
        Private uiField As FlashDashSpecUIDescriptor
        
        Private nameField As String
        
        ''' <summary>
        ''' Serialized as DataList elements inside a DataLists wrapper. As with the other arrays, a
        ''' Nothing array omits the wrapper and reads back as Nothing, so code that loops over it
        ''' needs a null check.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("DataList", IsNullable:=false)>  _
        Public Property DataLists() As FlashDashSpecDataListDescriptor()
            Get
                Return Me.dataListsField
            End Get
            Set
                Me.dataListsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Per-item UI descriptor, separate from the spec-level UI; either one may be Nothing
        ''' independently of the other.
        ''' </summary>
        Public Property UI() As FlashDashSpecUIDescriptor
            Get
                Return Me.uiField
            End Get
            Set
                Me.uiField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The property name is lower-case, and since the XmlAttribute gives no name, the attribute
        ''' is written as name, matching the member exactly. Renaming the property would rename the
        ''' XML attribute and stop existing documents from binding.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes one data list entry: a data list GUID, a variable name, and the parameter ID/value
    ''' pairs attached to it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_flashdash")>  _
    Public Class FlashDashSpecDataListDescriptor
        
        Private parameterValuesField() As FlashDashSpecDataListParameter
        
        Private dataListIDField As System.Guid
        
        Private variableNameField As String
        
        ''' <summary>
        ''' Written as ParameterValue elements inside a ParameterValues wrapper, each one an
        ''' ID/Value pair.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("ParameterValue", IsNullable:=false)>  _
        Public Property ParameterValues() As FlashDashSpecDataListParameter()
            Get
                Return Me.parameterValuesField
            End Get
            Set
                Me.parameterValuesField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Guid is a value type and has no DefaultValue here, so the attribute is always written,
        ''' even for a never-assigned instance, in the hyphenated Guid string form. A DataListID
        ''' attribute that is not a valid Guid string makes deserialization fail.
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
        
        ''' <summary>
        ''' Unqualified string attribute; nothing here checks that it is unique across the data
        ''' lists of an item.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property VariableName() As String
            Get
                Return Me.variableNameField
            End Get
            Set
                Me.variableNameField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Name/value pair for a data list parameter. Both ID and Value are child elements rather than
    ''' attributes, and both are plain strings, so values are kept exactly as text with no type
    ''' conversion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_flashdash")>  _
    Public Class FlashDashSpecDataListParameter
        
        Private idField As String
        
        Private valueField As String
        
        Public Property ID() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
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
    ''' Holds exactly one of two shapes in an Object-typed Item: a FlashFile element maps to
    ''' FlashDashSpecFlashFileDescriptor, and a Component element maps to
    ''' FlashDashSpecComponentDescriptor.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_flashdash")>  _
    Public Class FlashDashSpecUIDescriptor
        
        Private itemField As Object
        
        ''' <summary>
        ''' On read, the element name picks the class; on write, the runtime type picks the element
        ''' name. Assigning any other type to Item makes serialization throw, and Nothing writes no
        ''' child element at all, so readers need a TypeOf test before casting.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("FlashFile", GetType(FlashDashSpecFlashFileDescriptor)),  _
         System.Xml.Serialization.XmlElementAttribute("Component", GetType(FlashDashSpecComponentDescriptor))>  _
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
    ''' Component form of the UI choice; it only wraps a ComponentIdentifier, written as a
    ''' ComponentID child element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_flashdash")>  _
    Public Class FlashDashSpecComponentDescriptor
        
        Private componentIDField As ComponentIdentifier
        
        Public Property ComponentID() As ComponentIdentifier
            Get
                Return Me.componentIDField
            End Get
            Set
                Me.componentIDField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Flash-file form of the UI choice, carrying just the file reference in a File child element.
    ''' The string is stored as given, with no path check.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_flashdash")>  _
    Public Class FlashDashSpecFlashFileDescriptor
        
        Private fileField As String
        
        Public Property File() As String
            Get
                Return Me.fileField
            End Get
            Set
                Me.fileField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Table definition catalog entry in bb_appfx_table, extending CatalogBase. Child collections
    ''' describe fields, check constraints, indexes and triggers, while table-level settings are
    ''' attributes. The Boolean and FileGroup settings each pair a field initializer with a matching
    ''' DefaultValue, so only non-default values appear in the XML.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_table")>  _
    Public Class TableSpec
        Inherits CatalogBase
        
        ''' <summary>
        ''' Declared with the abstract FieldBaseType, so every element stored here is one of the
        ''' concrete field classes mapped on Fields.
        ''' </summary>
        Private fieldsField() As FieldBaseType
        
        Private checkConstraintsField() As CheckConstraintType
        
        Private indexesField() As IndexType
        
        Private triggersField() As Trigger
        
        Private tablenameField As String
        
        Private translationFieldField As String
        
        ''' <summary>
        ''' These three initializers must stay equal to the DefaultValue(false) on CustomIdentifier,
        ''' IsBuiltIn and IsCustomizable, because an attribute left out on write is restored from
        ''' the initializer on read.
        ''' </summary>
        Private customIdentifierField As Boolean = false
        
        Private isBuiltInField As Boolean = false
        
        Private isCustomizableField As Boolean = false
        
        Private primaryKeyAsForeignKeyTablenameField As String
        
        ''' <summary>
        ''' The only Boolean default here that is true. A spec with auditing left on omits
        ''' EnableAuditTrail, and one read without the attribute gets true, not false.
        ''' </summary>
        Private enableAuditTrailField As Boolean = true
        
        ''' <summary>
        ''' Starts at DEFGROUP to agree with the DefaultValue on FileGroup.
        ''' </summary>
        Private fileGroupField As TableSpecFileGroup = TableSpecFileGroup.DEFGROUP
        
        ''' <summary>
        ''' Each XmlArrayItem maps one element name to one concrete subclass. For example, a
        ''' DateField element inside Fields becomes a DateFieldType, and a TableSpecYearField
        ''' instance is written as YearField. Array order is kept, so field kinds can interleave
        ''' freely. A FieldBaseType subclass without an entry here makes writing a spec that
        ''' contains it throw.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("MoneyField", GetType(MoneyFieldType), IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayItemAttribute("EnumField", GetType(EnumFieldType), IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayItemAttribute("FuzzyDateField", GetType(FuzzyDateFieldType), IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayItemAttribute("YearField", GetType(TableSpecYearField), IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayItemAttribute("XMLField", GetType(XMLFieldType), IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayItemAttribute("ForeignKeyField", GetType(ForeignKeyFieldType), IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayItemAttribute("TextField", GetType(TextFieldType), IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayItemAttribute("SequenceField", GetType(SequenceFieldType), IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayItemAttribute("NumberField", GetType(NumberFieldType), IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayItemAttribute("MonthDayField", GetType(MonthDayFieldType), IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayItemAttribute("MemoField", GetType(MemoFieldType), IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayItemAttribute("ImageField", GetType(ImageFieldType), IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayItemAttribute("HourMinuteField", GetType(HourMinuteFieldType), IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayItemAttribute("GuidField", GetType(GuidFieldType), IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayItemAttribute("DateField", GetType(DateFieldType), IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayItemAttribute("BinaryField", GetType(TableSpecBinaryField), IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayItemAttribute("EncryptedField", GetType(EncryptedFieldType), IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayItemAttribute("EmailAddressField", GetType(EmailAddressFieldType), IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayItemAttribute("DecimalField", GetType(DecimalFieldType), IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayItemAttribute("WebAddressField", GetType(WebAddressFieldType), IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayItemAttribute("ComputedColumnField", GetType(ComputedColumnFieldType), IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayItemAttribute("CodeTableField", GetType(CodeTableFieldType), IsNullable:=false),  _
         System.Xml.Serialization.XmlArrayItemAttribute("BooleanField", GetType(BooleanFieldType), IsNullable:=false)>  _
        Public Property Fields() As FieldBaseType()
            Get
                Return Me.fieldsField
            End Get
            Set
                Me.fieldsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written as CheckConstraint elements inside a CheckConstraints wrapper.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("CheckConstraint", IsNullable:=false)>  _
        Public Property CheckConstraints() As CheckConstraintType()
            Get
                Return Me.checkConstraintsField
            End Get
            Set
                Me.checkConstraintsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each IndexType becomes an Index element inside an Indexes wrapper.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("Index", IsNullable:=false)>  _
        Public Property Indexes() As IndexType()
            Get
                Return Me.indexesField
            End Get
            Set
                Me.indexesField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlArrayItem gives no name, so each item element takes the type name Trigger.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property Triggers() As Trigger()
            Get
                Return Me.triggersField
            End Get
            Set
                Me.triggersField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Unqualified attribute; Nothing omits it on write.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Tablename() As String
            Get
                Return Me.tablenameField
            End Get
            Set
                Me.tablenameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Stored as a plain string attribute; nothing here checks it against the names in Fields.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property TranslationField() As String
            Get
                Return Me.translationFieldField
            End Get
            Set
                Me.translationFieldField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property CustomIdentifier() As Boolean
            Get
                Return Me.customIdentifierField
            End Get
            Set
                Me.customIdentifierField = value
            End Set
        End Property
        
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
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property IsCustomizable() As Boolean
            Get
                Return Me.isCustomizableField
            End Get
            Set
                Me.isCustomizableField = value
            End Set
        End Property
        
        ''' <summary>
        ''' String attribute with no default; nothing here checks that the named table exists.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property PrimaryKeyAsForeignKeyTablename() As String
            Get
                Return Me.primaryKeyAsForeignKeyTablenameField
            End Get
            Set
                Me.primaryKeyAsForeignKeyTablenameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' With the value left at true, the attribute is omitted; setting it to false writes
        ''' EnableAuditTrail="false", the lower-case xsd Boolean form.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(true)>  _
        Public Property EnableAuditTrail() As Boolean
            Get
                Return Me.enableAuditTrailField
            End Get
            Set
                Me.enableAuditTrailField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Enum attribute written as the member name. A value that is not a named member of
        ''' TableSpecFileGroup makes serialization throw, and an unrecognized name on read makes
        ''' deserialization fail.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(TableSpecFileGroup.DEFGROUP)>  _
        Public Property FileGroup() As TableSpecFileGroup
            Get
                Return Me.fileGroupField
            End Get
            Set
                Me.fileGroupField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Binary field entry, written as a BinaryField element inside TableSpec.Fields. Name,
    ''' Required, Size and IsUnique are all attributes, and the last three are omitted while at
    ''' their defaults.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_table")>  _
    Public Class TableSpecBinaryField
        Inherits FieldBaseType
        
        Private nameField As String
        
        Private requiredField As Boolean = false
        
        ''' <summary>
        ''' Zero matches the DefaultValue on Size, so a Size of 0 is never written and a missing
        ''' Size reads back as 0.
        ''' </summary>
        Private sizeField As Integer = CType(0,Integer)
        
        Private isUniqueField As Boolean = false
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property Required() As Boolean
            Get
                Return Me.requiredField
            End Get
            Set
                Me.requiredField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The DefaultValue uses the same CType(0,Integer) form as the initializer. For Size=8000
        ''' the element gets Size="8000"; for 0 it gets no Size attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(CType(0,Integer))>  _
        Public Property Size() As Integer
            Get
                Return Me.sizeField
            End Get
            Set
                Me.sizeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property IsUnique() As Boolean
            Get
                Return Me.isUniqueField
            End Get
            Set
                Me.isUniqueField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Abstract root of every field kind in a table spec. The XmlInclude list tells the serializer
    ''' about each concrete subclass, so an instance typed as FieldBaseType can still be written and
    ''' read. Only Description lives here, so each subclass declares its own Name and, where
    ''' present, Required.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_table"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ImageFieldType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(BooleanFieldType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ComputedColumnFieldType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(MoneyFieldType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EmailAddressFieldType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WebAddressFieldType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EnumFieldType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FuzzyDateFieldType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ForeignKeyFieldType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SequenceFieldType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(NumberFieldType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(MonthDayFieldType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(MemoFieldType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(XMLFieldType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(HourMinuteFieldType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(GuidFieldType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DateFieldType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(TableSpecBinaryField)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EncryptedFieldType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(TextFieldType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DecimalFieldType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CodeTableFieldType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(TableSpecYearField))>  _
    Public MustInherit Class FieldBaseType
        
        ''' <summary>
        ''' Shared by every field class and written as an attribute on each field element.
        ''' </summary>
        Private descriptionField As String
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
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
    ''' Foreign key field description. Besides a name and required flag, it records the target table
    ''' by name and two enum settings whose defaults, RaiseError and ManyToOne, are omitted from the
    ''' XML.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_table")>  _
    Public Class ForeignKeyFieldType
        Inherits FieldBaseType
        
        Private nameField As String
        
        Private requiredField As Boolean = false
        
        Private foreignTableField As String
        
        ''' <summary>
        ''' The initializers for OnDelete and Cardinality mirror their DefaultValue attributes, so a
        ''' field read without those attributes gets RaiseError and ManyToOne.
        ''' </summary>
        Private onDeleteField As OnDeleteEnumType = OnDeleteEnumType.RaiseError
        
        Private cardinalityField As CardinalityEnumType = CardinalityEnumType.ManyToOne
        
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
        ''' Written only when true, as with Required on every field class here.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property Required() As Boolean
            Get
                Return Me.requiredField
            End Get
            Set
                Me.requiredField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Table name kept as a string; nothing here verifies that it names an existing TableSpec.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ForeignTable() As String
            Get
                Return Me.foreignTableField
            End Get
            Set
                Me.foreignTableField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(OnDeleteEnumType.RaiseError)>  _
        Public Property OnDelete() As OnDeleteEnumType
            Get
                Return Me.onDeleteField
            End Get
            Set
                Me.onDeleteField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(CardinalityEnumType.ManyToOne)>  _
        Public Property Cardinality() As CardinalityEnumType
            Get
                Return Me.cardinalityField
            End Get
            Set
                Me.cardinalityField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Boolean field description whose DefaultValue property is itself a Boolean with default
    ''' false.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_table")>  _
    Public Class BooleanFieldType
        Inherits FieldBaseType
        
        Private nameField As String
        
        Private defaultValueField As Boolean = false
        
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
        ''' The default false leaves the attribute out; set to true, the element gains
        ''' DefaultValue="true".
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property DefaultValue() As Boolean
            Get
                Return Me.defaultValueField
            End Get
            Set
                Me.defaultValueField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Computed column description holding an expression string and a Persisted flag. Unlike most
    ''' field classes, it has no Required property.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_table")>  _
    Public Class ComputedColumnFieldType
        Inherits FieldBaseType
        
        Private nameField As String
        
        Private expressionField As String
        
        Private persistedField As Boolean = false
        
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
        ''' Expression text is stored verbatim as an attribute value; XmlSerializer escapes
        ''' characters such as &lt; and &amp; when writing.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Expression() As String
            Get
                Return Me.expressionField
            End Get
            Set
                Me.expressionField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property Persisted() As Boolean
            Get
                Return Me.persistedField
            End Get
            Set
                Me.persistedField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Date field description whose DefaultValue is a string rather than a date, so any format is
    ''' kept as text.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_table")>  _
    Public Class DateFieldType
        Inherits FieldBaseType
        
        Private nameField As String
        
        Private requiredField As Boolean = false
        
        Private defaultValueField As String
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property Required() As Boolean
            Get
                Return Me.requiredField
            End Get
            Set
                Me.requiredField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Has no DefaultValue attribute, so a Nothing value is omitted while any non-null string,
        ''' even an empty one, is written.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property DefaultValue() As String
            Get
                Return Me.defaultValueField
            End Get
            Set
                Me.defaultValueField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Decimal field description with Precision defaulting to 20, Scale to 4, and DefaultValue to
    ''' 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_table")>  _
    Public Class DecimalFieldType
        Inherits FieldBaseType
        
        Private nameField As String
        
        ''' <summary>
        ''' 20 and 4 must stay equal to the DefaultValue attributes on Precision and Scale. A field
        ''' read with neither attribute gets Precision 20 and Scale 4, and setting Precision to 18
        ''' writes Precision="18".
        ''' </summary>
        Private precisionField As Integer = CType(20,Integer)
        
        Private scaleField As Integer = CType(4,Integer)
        
        Private defaultValueField As Decimal = CType(0,Decimal)
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(CType(20,Integer))>  _
        Public Property Precision() As Integer
            Get
                Return Me.precisionField
            End Get
            Set
                Me.precisionField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(CType(4,Integer))>  _
        Public Property Scale() As Integer
            Get
                Return Me.scaleField
            End Get
            Set
                Me.scaleField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Decimal cannot appear as an attribute argument, so the default is given as the type plus
        ''' the string "0", which is converted to Decimal 0. Values 0 and 0.00 both equal Decimal 0
        ''' and are omitted, while 12.5 is written as DefaultValue="12.5".
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(GetType(Decimal), "0")>  _
        Public Property DefaultValue() As Decimal
            Get
                Return Me.defaultValueField
            End Get
            Set
                Me.defaultValueField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Fuzzy date field description with only a name and a Required flag; the class keeps no format
    ''' or default of its own.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_table")>  _
    Public Class FuzzyDateFieldType
        Inherits FieldBaseType
        
        Private nameField As String
        
        Private requiredField As Boolean = false
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property Required() As Boolean
            Get
                Return Me.requiredField
            End Get
            Set
                Me.requiredField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' GUID field description, again limited to a name and a Required flag, so no default GUID
    ''' value can be declared here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_table")>  _
    Public Class GuidFieldType
        Inherits FieldBaseType
        
        Private nameField As String
        
        Private requiredField As Boolean = false
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property Required() As Boolean
            Get
                Return Me.requiredField
            End Get
            Set
                Me.requiredField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Hour-minute field description with the same two attributes as GuidFieldType; this class
    ''' enforces no range for hours or minutes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_table")>  _
    Public Class HourMinuteFieldType
        Inherits FieldBaseType
        
        Private nameField As String
        
        Private requiredField As Boolean = false
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property Required() As Boolean
            Get
                Return Me.requiredField
            End Get
            Set
                Me.requiredField = value
            End Set
        End Property
    End Class
    
End Namespace
