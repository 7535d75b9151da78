' Defines the XML-serializable reply and data types that the web service proxy uses for smart
' queries, smart fields, shell tasks and settings, hosting settings and user home pages. Each
' class keeps private fields behind plain public properties, and XmlSerializer maps each property
' to the XML: properties marked as attributes become attributes, the rest become child elements,
' and array properties become a wrapper element holding one item element per entry. Replies nest
' the smaller types. A list reply holds output rows, the all-tasks reply holds areas that hold
' task entries, and the settings reply holds shell settings that hold a search history. Wherever a
' field initializer is paired with a DefaultValue attribute, the two values match, and they must
' stay equal for values to read back as they were written.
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
    ''' Describes one output column of a smart query. Every property is an XML attribute, so an
    ''' instance serializes as a single empty element. Its type sits in the smart query namespace
    ''' rather than the API namespace used by the reply classes further down. Serializable also
    ''' allows runtime serialization of instances, and DebuggerStepThrough makes the debugger step
    ''' over these accessors.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_smartquery")>  _
    Public Class SmartQueryOutputField
        
        ''' <summary>
        ''' Name and Caption declare no default, so a Nothing value leaves the attribute out and any
        ''' other string, even an empty one, is written.
        ''' </summary>
        Private nameField As String
        
        Private captionField As String
        
        ''' <summary>
        ''' Starts at False to match DefaultValue(False) on IsHidden. The serializer skips the
        ''' attribute while the value is False, and on read an absent attribute leaves this
        ''' initializer in place. If the two ever differed, say an initializer of True, then a False
        ''' written out as "absent" would read back as True.
        ''' </summary>
        Private isHiddenField As Boolean = false
        
        ''' <summary>
        ''' Same pairing as isHiddenField, so only a True primary-key flag ever appears in the XML.
        ''' </summary>
        Private isPrimaryKeyField As Boolean = false
        
        ''' <summary>
        ''' No DefaultValue is declared, so DataType is written on every serialization as the XML
        ''' name of the enum member, including when it was never assigned.
        ''' </summary>
        Private dataTypeField As FormFieldDataType
        
        ''' <summary>
        ''' Held as a string whatever DataType says. Nothing in this class parses or checks it
        ''' against that type.
        ''' </summary>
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
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Caption() As String
            Get
                Return Me.captionField
            End Get
            Set
                Me.captionField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute(false),  _
         System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property IsHidden() As Boolean
            Get
                Return Me.isHiddenField
            End Get
            Set
                Me.isHiddenField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property IsPrimaryKey() As Boolean
            Get
                Return Me.isPrimaryKeyField
            End Get
            Set
                Me.isPrimaryKeyField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property DataType() As FormFieldDataType
            Get
                Return Me.dataTypeField
            End Get
            Set
                Me.dataTypeField = value
            End Set
        End Property
        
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
    ''' Wraps a single FormMetaData element. The type is in the smart query namespace, but its one
    ''' child is qualified with the common types namespace, so a reader must match that element by
    ''' namespace as well as by name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_smartquery")>  _
    Public Class SmartQueryFormDefinition
        
        Private formMetaDataField As FormMetaData
        
        ''' <summary>
        ''' The element-level namespace overrides the class namespace for this child only. Without
        ''' it the element would move into the smart query namespace, and a reader expecting the
        ''' common types namespace would skip it and leave the property Nothing.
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
    ''' Reply holding one SmartQueryInstance as a child element. If the element is absent on read
    ''' the property stays Nothing, so callers should check it before use.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class SmartQueryInstanceGetMetaDataReply
        
        Private smartQueryInstanceField As SmartQueryInstance
        
        Public Property SmartQueryInstance() As SmartQueryInstance
            Get
                Return Me.smartQueryInstanceField
            End Get
            Set
                Me.smartQueryInstanceField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply whose only content is an identifier, written as an attribute on the reply element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class SmartQueryInstanceGetIDByNameReply
        
        ''' <summary>
        ''' Guid is a value type and has no DefaultValue here, so the attribute is always written,
        ''' even when nothing assigned it. The XML alone cannot tell "never set" apart from a real
        ''' identifier.
        ''' </summary>
        Private smartQueryInstanceIDField As System.Guid
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property SmartQueryInstanceID() As System.Guid
            Get
                Return Me.smartQueryInstanceIDField
            End Get
            Set
                Me.smartQueryInstanceIDField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Carries no data at all. It serializes as an empty element and gives the delete operation a
    ''' typed reply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class SmartQueryInstanceDeleteReply
    End Class
    
    ''' <summary>
    ''' Same shape as SmartQueryInstanceGetMetaDataReply, but it holds a SmartQuery rather than an
    ''' instance. A missing child element likewise reads back as Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class SmartQueryGetMetaDataReply
        
        Private smartQueryField As SmartQuery
        
        Public Property SmartQuery() As SmartQuery
            Get
                Return Me.smartQueryField
            End Get
            Set
                Me.smartQueryField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One row of the smart query list. Unlike the attribute-only types above, all four values are
    ''' child elements, written in the order the properties are declared.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class SmartQueryGetListOutputRow
        
        ''' <summary>
        ''' Always written, because a Guid element has no empty state to omit.
        ''' </summary>
        Private idField As System.Guid
        
        Private nameField As String
        
        ''' <summary>
        ''' Starts empty to match DefaultValue("") on Description. An empty description is left out
        ''' of the XML and reads back as empty rather than Nothing. An explicit Nothing is also left
        ''' out, but then reads back as the empty initializer, not Nothing.
        ''' </summary>
        Private descriptionField As String = ""
        
        ''' <summary>
        ''' Name and RecordType have no default, so they appear only when not Nothing and stay
        ''' Nothing on read when absent.
        ''' </summary>
        Private recordTypeField As String
        
        Public Property ID() As System.Guid
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        Public Property RecordType() As String
            Get
                Return Me.recordTypeField
            End Get
            Set
                Me.recordTypeField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class SmartQueryGetListReply
        
        ''' <summary>
        ''' On read, a missing Rows wrapper leaves this Nothing while an empty wrapper gives a
        ''' zero-length array, so callers should handle both before looping.
        ''' </summary>
        Private rowsField() As SmartQueryGetListOutputRow
        
        ''' <summary>
        ''' Each row is written as an element named r inside a Rows wrapper, and renaming it changes
        ''' what readers must match. Because IsNullable is False, a Nothing slot in the array
        ''' produces no element at all instead of a nil marker, so the row count on the wire can be
        ''' lower than the array length. For example, three slots with one Nothing produce two r
        ''' elements.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("r", IsNullable:=false)>  _
        Public Property Rows() As SmartQueryGetListOutputRow()
            Get
                Return Me.rowsField
            End Get
            Set
                Me.rowsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply to a smart field parameter load, with every value as a child element. It repeats the
    ''' members of SmartFieldInformationReply and adds DataformItem. The two classes share no base
    ''' type, so a change meant for both has to be made in each.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class SmartFieldParametersLoadReply
        
        ''' <summary>
        ''' FormMetadata and DataformItem are reference types, so either may be Nothing on read when
        ''' its element is missing.
        ''' </summary>
        Private formMetadataField As FormMetaData
        
        Private dataformItemField As DataFormItem
        
        Private displayNameField As String
        
        ''' <summary>
        ''' An enum with no default is written every time, including the enum's zero value when
        ''' unassigned.
        ''' </summary>
        Private datatypeCodeField As SmartFieldSpecDataType
        
        ''' <summary>
        ''' Value type, so it is always present in the XML even when unset.
        ''' </summary>
        Private catalogIDField As System.Guid
        
        ''' <summary>
        ''' No item name is given, so each entry is written as a CodeTablePerm element inside a
        ''' CodeTablePermissions wrapper. A Nothing array omits the wrapper entirely.
        ''' </summary>
        Private codeTablePermissionsField() As CodeTablePerm
        
        Public Property FormMetadata() As FormMetaData
            Get
                Return Me.formMetadataField
            End Get
            Set
                Me.formMetadataField = value
            End Set
        End Property
        
        Public Property DataformItem() As DataFormItem
            Get
                Return Me.dataformItemField
            End Get
            Set
                Me.dataformItemField = value
            End Set
        End Property
        
        Public Property DisplayName() As String
            Get
                Return Me.displayNameField
            End Get
            Set
                Me.displayNameField = value
            End Set
        End Property
        
        Public Property DatatypeCode() As SmartFieldSpecDataType
            Get
                Return Me.datatypeCodeField
            End Get
            Set
                Me.datatypeCodeField = value
            End Set
        End Property
        
        Public Property CatalogID() As System.Guid
            Get
                Return Me.catalogIDField
            End Get
            Set
                Me.catalogIDField = value
            End Set
        End Property
        
        Public Property CodeTablePermissions() As CodeTablePerm()
            Get
                Return Me.codeTablePermissionsField
            End Get
            Set
                Me.codeTablePermissionsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Permission flags for one code table, identified by ID and name. All five values are
    ''' attributes without defaults, so the three flags are written as true or false on every entry,
    ''' and an absent flag on read becomes False. For example, an entry sent with only
    ''' AllowAdd="true" reads back as add allowed and update and delete denied.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class CodeTablePerm
        
        Private idField As System.Guid
        
        Private codeTableNameField As String
        
        Private allowAddField As Boolean
        
        Private allowUpdateField As Boolean
        
        Private allowDeleteField As Boolean
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ID() As System.Guid
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property CodeTableName() As String
            Get
                Return Me.codeTableNameField
            End Get
            Set
                Me.codeTableNameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property AllowAdd() As Boolean
            Get
                Return Me.allowAddField
            End Get
            Set
                Me.allowAddField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property AllowUpdate() As Boolean
            Get
                Return Me.allowUpdateField
            End Get
            Set
                Me.allowUpdateField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property AllowDelete() As Boolean
            Get
                Return Me.allowDeleteField
            End Get
            Set
                Me.allowDeleteField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Summary of one smart field for listing. With attributes only, each entry is a single element
    ''' whose ID and DataType are always written, while string attributes appear only when not
    ''' Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class SmartFieldDescription
        
        Private idField As System.Guid
        
        Private recordTypeField As String
        
        Private nameField As String
        
        Private dataTypeField As SmartFieldSpecDataType
        
        ''' <summary>
        ''' No default, so a Nothing folder leaves the attribute out and reads back as Nothing
        ''' rather than empty.
        ''' </summary>
        Private smartFieldFolderField As String
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ID() As System.Guid
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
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
        Public Property DataType() As SmartFieldSpecDataType
            Get
                Return Me.dataTypeField
            End Get
            Set
                Me.dataTypeField = value
            End Set
        End Property
        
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class SmartFieldListReply
        
        ''' <summary>
        ''' A missing wrapper on read leaves this Nothing, while an empty one gives a zero-length
        ''' array.
        ''' </summary>
        Private smartFieldsField() As SmartFieldDescription
        
        ''' <summary>
        ''' The item name matches the property name, so the XML nests SmartFields elements inside a
        ''' SmartFields wrapper. The outer element is the list and each inner one is an entry. Null
        ''' entries are written as nil elements, because IsNullable is not turned off.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("SmartFields")>  _
        Public Property SmartFields() As SmartFieldDescription()
            Get
                Return Me.smartFieldsField
            End Get
            Set
                Me.smartFieldsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Carries the same data as SmartFieldParametersLoadReply minus DataformItem. Its properties
    ''' are declared in a different order, with display name and catalog ID first, so the child
    ''' elements of the two replies do not line up one for one.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class SmartFieldInformationReply
        
        Private displayNameField As String
        
        ''' <summary>
        ''' Always written as an element, since Guid has no empty state.
        ''' </summary>
        Private catalogIDField As System.Guid
        
        Private formMetadataField As FormMetaData
        
        Private datatypeCodeField As SmartFieldSpecDataType
        
        ''' <summary>
        ''' Written as a CodeTablePermissions wrapper with CodeTablePerm item elements, the same
        ''' layout as in the parameter load reply.
        ''' </summary>
        Private codeTablePermissionsField() As CodeTablePerm
        
        Public Property DisplayName() As String
            Get
                Return Me.displayNameField
            End Get
            Set
                Me.displayNameField = value
            End Set
        End Property
        
        Public Property CatalogID() As System.Guid
            Get
                Return Me.catalogIDField
            End Get
            Set
                Me.catalogIDField = value
            End Set
        End Property
        
        Public Property FormMetadata() As FormMetaData
            Get
                Return Me.formMetadataField
            End Get
            Set
                Me.formMetadataField = value
            End Set
        End Property
        
        Public Property DatatypeCode() As SmartFieldSpecDataType
            Get
                Return Me.datatypeCodeField
            End Get
            Set
                Me.datatypeCodeField = value
            End Set
        End Property
        
        Public Property CodeTablePermissions() As CodeTablePerm()
            Get
                Return Me.codeTablePermissionsField
            End Get
            Set
                Me.codeTablePermissionsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Returns one task entry. It uses the same type that ShellFunctionalAreaInfo.Tasks nests
    ''' inside each area, so code that handles an entry from the all-tasks reply can handle this one
    ''' too.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class ShellGetTaskReply
        
        ''' <summary>
        ''' A missing Task element on read leaves this Nothing.
        ''' </summary>
        Private taskField As ShellFunctionalAreaTaskInfo
        
        Public Property Task() As ShellFunctionalAreaTaskInfo
            Get
                Return Me.taskField
            End Get
            Set
                Me.taskField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One task in a functional area. Its Action is the only child element, and every other value
    ''' is an attribute. Each string attribute here starts empty and is paired with
    ''' DefaultValue(""), and each flag starts False and is paired with DefaultValue(False). So a
    ''' task with only ID, Name and TaskType set serializes as just those three attributes plus any
    ''' Action element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class ShellFunctionalAreaTaskInfo
        
        ''' <summary>
        ''' Typed as Object, so the serializer can only handle runtime types it already knows. It
        ''' records the concrete type through xsi:type, and the reading side must be able to resolve
        ''' that type.
        ''' </summary>
        Private actionField As System.Object
        
        ''' <summary>
        ''' ID and TaskType declare no default and are always written. Name is written whenever it
        ''' is not Nothing.
        ''' </summary>
        Private idField As System.Guid
        
        Private nameField As String
        
        ''' <summary>
        ''' Each empty-string initializer from here to folderImageKeyField mirrors a
        ''' DefaultValue("") on its property. Empty values are therefore left out of the XML and
        ''' come back as empty, not Nothing.
        ''' </summary>
        Private descriptionField As String = ""
        
        Private taskGroupField As String = ""
        
        Private taskGroupImageKeyField As String = ""
        
        Private imageKeyField As String = ""
        
        Private smallImageKeyField As String = ""
        
        ''' <summary>
        ''' An enum attribute with no default, always written, including its zero value when never
        ''' assigned.
        ''' </summary>
        Private taskTypeField As ActionItemType
        
        ''' <summary>
        ''' These four flags start False to match their DefaultValue(False). Only a True flag
        ''' reaches the XML, and an absent one reads back False.
        ''' </summary>
        Private displayOnHomePageField As Boolean = false
        
        Private displayAsActionField As Boolean = false
        
        Private appendSeparatorField As Boolean = false
        
        Private folderField As String = ""
        
        Private folderImageKeyField As String = ""
        
        Private isCustomizableField As Boolean = false
        
        ''' <summary>
        ''' Written as a child element, while the rest of the task's values are attributes on the
        ''' same element.
        ''' </summary>
        Public Property Action() As Object
            Get
                Return Me.actionField
            End Get
            Set
                Me.actionField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ID() As System.Guid
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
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
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property TaskGroup() As String
            Get
                Return Me.taskGroupField
            End Get
            Set
                Me.taskGroupField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property TaskGroupImageKey() As String
            Get
                Return Me.taskGroupImageKeyField
            End Get
            Set
                Me.taskGroupImageKeyField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property ImageKey() As String
            Get
                Return Me.imageKeyField
            End Get
            Set
                Me.imageKeyField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property SmallImageKey() As String
            Get
                Return Me.smallImageKeyField
            End Get
            Set
                Me.smallImageKeyField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property TaskType() As ActionItemType
            Get
                Return Me.taskTypeField
            End Get
            Set
                Me.taskTypeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property DisplayOnHomePage() As Boolean
            Get
                Return Me.displayOnHomePageField
            End Get
            Set
                Me.displayOnHomePageField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property DisplayAsAction() As Boolean
            Get
                Return Me.displayAsActionField
            End Get
            Set
                Me.displayAsActionField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property AppendSeparator() As Boolean
            Get
                Return Me.appendSeparatorField
            End Get
            Set
                Me.appendSeparatorField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property Folder() As String
            Get
                Return Me.folderField
            End Get
            Set
                Me.folderField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property FolderImageKey() As String
            Get
                Return Me.folderImageKeyField
            End Get
            Set
                Me.folderImageKeyField = value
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
    End Class
    
    ''' <summary>
    ''' A compact task entry for the quick-find list, holding only an ID, a name and an image key.
    ''' All three are attributes with no defaults, so the ID is always written and a Nothing name or
    ''' key is left out.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class ShellQuickFindTask
        
        Private taskIDField As System.Guid
        
        Private taskNameField As String
        
        Private imageKeyField As String
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property TaskID() As System.Guid
            Get
                Return Me.taskIDField
            End Get
            Set
                Me.taskIDField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property TaskName() As String
            Get
                Return Me.taskNameField
            End Get
            Set
                Me.taskNameField = value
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
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class ShellGetQuickFindTasksReply
        
        ''' <summary>
        ''' A missing wrapper on read leaves this Nothing, while an empty wrapper gives a
        ''' zero-length array.
        ''' </summary>
        Private quickFindTasksField() As ShellQuickFindTask
        
        ''' <summary>
        ''' Each entry is an element named t inside the QuickFindTasks wrapper.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("t")>  _
        Public Property QuickFindTasks() As ShellQuickFindTask()
            Get
                Return Me.quickFindTasksField
            End Get
            Set
                Me.quickFindTasksField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Top of the task tree. Areas are written as area elements, and each area's tasks are written
    ''' as tsk elements inside its Tasks wrapper. One area holding two tasks comes out as an Areas
    ''' wrapper containing one area element, and inside that a Description element followed by a
    ''' Tasks wrapper with two tsk elements.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class ShellGetAllTasksReply
        
        ''' <summary>
        ''' Nothing when the Areas wrapper is absent on read. Code walking the tree should check
        ''' this and each area's Tasks.
        ''' </summary>
        Private areasField() As ShellFunctionalAreaInfo
        
        <System.Xml.Serialization.XmlArrayItemAttribute("area")>  _
        Public Property Areas() As ShellFunctionalAreaInfo()
            Get
                Return Me.areasField
            End Get
            Set
                Me.areasField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One functional area and its tasks. Description is a child element here, whereas on the task
    ''' type it is an attribute. It has no default, so it is omitted only when Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class ShellFunctionalAreaInfo
        
        Private descriptionField As String
        
        ''' <summary>
        ''' Written ahead of the attributes' owner's content as the Tasks wrapper of tsk elements. A
        ''' Nothing array omits the wrapper and reads back as Nothing.
        ''' </summary>
        Private tasksField() As ShellFunctionalAreaTaskInfo
        
        ''' <summary>
        ''' ID is always written. Name and both image keys have no defaults and appear only when not
        ''' Nothing.
        ''' </summary>
        Private idField As System.Guid
        
        Private nameField As String
        
        Private imageKeyField As String
        
        Private smallImageKeyField As String
        
        ''' <summary>
        ''' Both flags start False to match DefaultValue(False), so only True values appear in the
        ''' XML.
        ''' </summary>
        Private appendSeparatorField As Boolean = false
        
        Private isCustomizableField As Boolean = false
        
        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlArrayItemAttribute("tsk")>  _
        Public Property Tasks() As ShellFunctionalAreaTaskInfo()
            Get
                Return Me.tasksField
            End Get
            Set
                Me.tasksField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ID() As System.Guid
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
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
        Public Property ImageKey() As String
            Get
                Return Me.imageKeyField
            End Get
            Set
                Me.imageKeyField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property SmallImageKey() As String
            Get
                Return Me.smallImageKeyField
            End Get
            Set
                Me.smallImageKeyField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property AppendSeparator() As Boolean
            Get
                Return Me.appendSeparatorField
            End Get
            Set
                Me.appendSeparatorField = value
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
    End Class
    
    ''' <summary>
    ''' Two identifiers and a link, all attributes. The Guid attributes are always written, while
    ''' LinkURL is written only when it is non-empty, because its initializer and DefaultValue are
    ''' both empty strings.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class HostingSettings
        
        Private databaseIDField As System.Guid
        
        Private siteInfoIDField As System.Guid
        
        ''' <summary>
        ''' Starts empty so that an absent attribute reads back as empty rather than Nothing. An
        ''' explicit Nothing is also omitted and reads back as empty.
        ''' </summary>
        Private linkURLField As String = ""
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property DatabaseID() As System.Guid
            Get
                Return Me.databaseIDField
            End Get
            Set
                Me.databaseIDField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property SiteInfoID() As System.Guid
            Get
                Return Me.siteInfoIDField
            End Get
            Set
                Me.siteInfoIDField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property LinkURL() As String
            Get
                Return Me.linkURLField
            End Get
            Set
                Me.linkURLField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Wraps the user's shell settings as one child element. If it is absent on read, Settings
    ''' stays Nothing instead of holding the defaults below.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class ShellSettingsGetReply
        
        Private settingsField As ShellSettings
        
        Public Property Settings() As ShellSettings
            Get
                Return Me.settingsField
            End Get
            Set
                Me.settingsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Shell layout preferences. Each initializer here matches its DefaultValue, so a new instance
    ''' has the menu, status, explorer, favorites and search bars on and the history bar, toolbar
    ''' text and maximized flags off. Only values that differ from those defaults reach the XML. For
    ''' example, turning only HistoryBar on serializes a single HistoryBar="true" attribute, plus a
    ''' RecentSearchHistory element if one is set.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class ShellSettings
        
        ''' <summary>
        ''' The only child element of the settings. It stays Nothing on read when absent.
        ''' </summary>
        Private recentSearchHistoryField As SearchHistory
        
        ''' <summary>
        ''' Each True initializer from here through favoritesBarField mirrors a DefaultValue(True).
        ''' A bar that is on is left out of the XML, and a bar that is off is written as "false".
        ''' </summary>
        Private menuBarField As Boolean = true
        
        Private statusBarField As Boolean = true
        
        Private explorerBarField As Boolean = true
        
        Private favoritesBarField As Boolean = true
        
        ''' <summary>
        ''' These three False initializers mirror DefaultValue(False), so each appears in the XML
        ''' only when it is True.
        ''' </summary>
        Private historyBarField As Boolean = false
        
        Private showToolbarTextField As Boolean = false
        
        Private maximizedField As Boolean = false
        
        ''' <summary>
        ''' Declared after the False group but defaults to True like the other bars. Its
        ''' DefaultValue(True) must stay in step with this initializer, or a visible search bar
        ''' would read back hidden.
        ''' </summary>
        Private searchBarField As Boolean = true
        
        Public Property RecentSearchHistory() As SearchHistory
            Get
                Return Me.recentSearchHistoryField
            End Get
            Set
                Me.recentSearchHistoryField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(true)>  _
        Public Property MenuBar() As Boolean
            Get
                Return Me.menuBarField
            End Get
            Set
                Me.menuBarField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(true)>  _
        Public Property StatusBar() As Boolean
            Get
                Return Me.statusBarField
            End Get
            Set
                Me.statusBarField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(true)>  _
        Public Property ExplorerBar() As Boolean
            Get
                Return Me.explorerBarField
            End Get
            Set
                Me.explorerBarField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(true)>  _
        Public Property FavoritesBar() As Boolean
            Get
                Return Me.favoritesBarField
            End Get
            Set
                Me.favoritesBarField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property HistoryBar() As Boolean
            Get
                Return Me.historyBarField
            End Get
            Set
                Me.historyBarField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property ShowToolbarText() As Boolean
            Get
                Return Me.showToolbarTextField
            End Get
            Set
                Me.showToolbarTextField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property Maximized() As Boolean
            Get
                Return Me.maximizedField
            End Get
            Set
                Me.maximizedField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(true)>  _
        Public Property SearchBar() As Boolean
            Get
                Return Me.searchBarField
            End Get
            Set
                Me.searchBarField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' The user's recent searches, together with the find mode and the quick-find task in use.
    ''' Items is a child element, and the other two values are attributes that are always written.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class SearchHistory
        
        ''' <summary>
        ''' With no item name given, each entry is written as an element named string inside the
        ''' Items wrapper, in array order. A Nothing entry is written as a nil element.
        ''' </summary>
        Private itemsField() As String
        
        ''' <summary>
        ''' An enum attribute with no default, always written, including its zero value when never
        ''' set.
        ''' </summary>
        Private searchTypeField As ShellFindType
        
        ''' <summary>
        ''' Always written, because Guid attributes cannot be omitted without a default, even when
        ''' no quick-find task has been chosen.
        ''' </summary>
        Private quickFindTaskIDField As System.Guid
        
        Public Property Items() As String()
            Get
                Return Me.itemsField
            End Get
            Set
                Me.itemsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property SearchType() As ShellFindType
            Get
                Return Me.searchTypeField
            End Get
            Set
                Me.searchTypeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property QuickFindTaskID() As System.Guid
            Get
                Return Me.quickFindTaskIDField
            End Get
            Set
                Me.quickFindTaskIDField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds the single favorite shown as the home page. The XML element name chooses which
    ''' subclass the property holds.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class UserHomePage
        
        ''' <summary>
        ''' Typed as the base UserFavorite, so assigning a subclass is allowed. Only the two element
        ''' names listed on the property are mapped to it when reading.
        ''' </summary>
        Private itemField As UserFavorite
        
        ''' <summary>
        ''' On write, the element name follows the runtime type, UserFavoritePage or
        ''' UserFavoriteFunctionalArea. On read, that name decides which class is created, so
        ''' renaming either element breaks reading older XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("UserFavoritePage", GetType(UserFavoritePage)),  _
         System.Xml.Serialization.XmlElementAttribute("UserFavoriteFunctionalArea", GetType(UserFavoriteFunctionalArea))>  _
        Public Property Item() As UserFavorite
            Get
                Return Me.itemField
            End Get
            Set
                Me.itemField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A favorite that points to a functional area and optionally a folder within it, adding two
    ''' attributes to whatever UserFavorite itself serializes. It is one of the two types
    ''' UserHomePage.Item accepts, under the element name UserFavoriteFunctionalArea.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class UserFavoriteFunctionalArea
        Inherits UserFavorite
        
        ''' <summary>
        ''' Always written as an attribute, since a Guid has no default to skip.
        ''' </summary>
        Private functionalAreaIDField As System.Guid
        
        ''' <summary>
        ''' Starts empty to match DefaultValue(""). A favorite with no folder therefore carries no
        ''' Folder attribute and reads back with an empty folder rather than Nothing.
        ''' </summary>
        Private folderField As String = ""
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property FunctionalAreaID() As System.Guid
            Get
                Return Me.functionalAreaIDField
            End Get
            Set
                Me.functionalAreaIDField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property Folder() As String
            Get
                Return Me.folderField
            End Get
            Set
                Me.folderField = value
            End Set
        End Property
    End Class
    
End Namespace
