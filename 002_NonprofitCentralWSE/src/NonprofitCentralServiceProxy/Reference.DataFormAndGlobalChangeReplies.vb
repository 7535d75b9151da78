' Defines data classes that XmlSerializer maps to and from reply messages in the
' Eltelix.AppFx.WebService.API.1 XML type namespace. They cover global change lists and
' parameters, simple data lists, data list metadata, data form load, save, metadata and drop-down
' lists, a request security context, dashboard metadata, country and state lookups, and code table
' lookup information. Each class holds only private fields behind get/set properties with no
' logic, so values come in through deserialization and go out through serialization unchanged.
' Several classes nest others from this file: DataFormLoadReply holds a DataFormLoadMetaData, and
' RequestSecurityContext holds a RecordContext and an AttributeContext. The wire shape is set by
' attributes. XmlAttributeAttribute makes a member an XML attribute, XmlArrayItemAttribute names
' array entries, and DefaultValueAttribute, paired with a matching field initializer, lets a
' default value be left off the wire and restored when it is absent.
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
    ''' Every class in this file carries this same set of five attributes. SerializableAttribute
    ''' also permits runtime serialization of the private fields, DebuggerStepThroughAttribute makes
    ''' the debugger step over the accessors, and DesignerCategory("code") opens the class in the
    ''' code editor. XmlTypeAttribute puts the type in the Eltelix.AppFx.WebService.API.1 namespace,
    ''' so changing that string changes the namespace the serializer reads and writes for this type.
    ''' This class groups form metadata, an item, a display name, a catalog Guid and code table
    ''' permissions into one reply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class GlobalChangeParametersLoadReply
        
        ''' <summary>
        ''' None of these five members has XmlAttributeAttribute, so each travels as a child
        ''' element. A reference-typed member that is Nothing is left out of the XML, and it stays
        ''' Nothing after reading if its element is absent.
        ''' </summary>
        Private formMetadataField As FormMetaData
        
        Private dataformItemField As DataFormItem
        
        Private displayNameField As String
        
        ''' <summary>
        ''' A Guid cannot be Nothing, so CatalogID is written even when it equals Guid.Empty. When
        ''' the element is missing, the value reads back as Guid.Empty, which cannot be told apart
        ''' from an empty ID that was sent.
        ''' </summary>
        Private catalogIDField As System.Guid
        
        ''' <summary>
        ''' With no XmlArrayItemAttribute, entries go under a CodeTablePermissions wrapper as
        ''' elements named after their type, CodeTablePerm. DataFormLoadMetaData.CodeTablePerms
        ''' holds the same type but names its entries perm, so XML for one array does not bind to
        ''' the other.
        ''' </summary>
        Private codeTablePermissionsField() As CodeTablePerm
        
        '''<remarks/>
        Public Property FormMetadata() As FormMetaData
            Get
                ' Every accessor in this file reads or writes its backing field directly, with no
                ' checks, so Nothing and any value are stored exactly as given.
                Return Me.formMetadataField
            End Get
            Set
                Me.formMetadataField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DataformItem() As DataFormItem
            Get
                Return Me.dataformItemField
            End Get
            Set
                Me.dataformItemField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DisplayName() As String
            Get
                Return Me.displayNameField
            End Get
            Set
                Me.displayNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CatalogID() As System.Guid
            Get
                Return Me.catalogIDField
            End Get
            Set
                Me.catalogIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CodeTablePermissions() As CodeTablePerm()
            Get
                ' The getter hands back the stored array itself, so a caller that changes an
                ' element changes what this reply will serialize next.
                Return Me.codeTablePermissionsField
            End Get
            Set
                Me.codeTablePermissionsField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class GlobalChangeDescription
        
        ''' <summary>
        ''' All three members here are XML attributes. Inside GlobalChangeListReply, one description
        ''' is therefore a single empty element, for example &lt;GlobalChanges ID="..." Name="..."
        ''' GlobalChangeFolder="..."/&gt;.
        ''' </summary>
        Private idField As System.Guid
        
        ''' <summary>
        ''' Name and GlobalChangeFolder have no initializer. When either is Nothing its attribute is
        ''' omitted, and a missing attribute reads back as Nothing rather than as an empty string.
        ''' </summary>
        Private nameField As String
        
        Private globalChangeFolderField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ID() As System.Guid
            Get
                Return Me.idField
            End Get
            Set
                ' ID is a Guid attribute, so the incoming text must parse as a Guid, or
                ' deserialization of the reply fails.
                Me.idField = value
            End Set
        End Property
        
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property GlobalChangeFolder() As String
            Get
                Return Me.globalChangeFolderField
            End Get
            Set
                Me.globalChangeFolderField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class GlobalChangeListReply
        
        ''' <summary>
        ''' The item name given to XmlArrayItemAttribute equals the property name, so the wrapper
        ''' and each entry share the element name GlobalChanges. Two descriptions come out as
        ''' &lt;GlobalChanges&gt;&lt;GlobalChanges .../&gt;&lt;GlobalChanges
        ''' .../&gt;&lt;/GlobalChanges&gt;, and renaming either the property or the item name
        ''' changes that shape.
        ''' </summary>
        Private globalChangesField() As GlobalChangeDescription
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("GlobalChanges")>  _
        Public Property GlobalChanges() As GlobalChangeDescription()
            Get
                ' When the reply has no GlobalChanges element, this returns Nothing rather than an
                ' empty array, so a loop over it needs a Nothing check first.
                Return Me.globalChangesField
            End Get
            Set
                Me.globalChangesField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class GlobalChangeInformationReply
        
        ''' <summary>
        ''' This class carries the DisplayName, CatalogID, FormMetadata and CodeTablePermissions
        ''' members of GlobalChangeParametersLoadReply but has no DataformItem. It is still a
        ''' separate type, so code that handles both replies must read each one's properties on its
        ''' own.
        ''' </summary>
        Private displayNameField As String
        
        Private catalogIDField As System.Guid
        
        Private formMetadataField As FormMetaData
        
        ''' <summary>
        ''' Like the array in GlobalChangeParametersLoadReply, this one has no item name, so each
        ''' entry is an element named CodeTablePerm inside a CodeTablePermissions wrapper.
        ''' </summary>
        Private codeTablePermissionsField() As CodeTablePerm
        
        '''<remarks/>
        Public Property DisplayName() As String
            Get
                Return Me.displayNameField
            End Get
            Set
                Me.displayNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CatalogID() As System.Guid
            Get
                Return Me.catalogIDField
            End Get
            Set
                Me.catalogIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FormMetadata() As FormMetaData
            Get
                Return Me.formMetadataField
            End Get
            Set
                Me.formMetadataField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CodeTablePermissions() As CodeTablePerm()
            Get
                Return Me.codeTablePermissionsField
            End Get
            Set
                Me.codeTablePermissionsField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class SimpleDataListResultRow
        
        ''' <summary>
        ''' Value has no initializer and no DefaultValueAttribute, so it is written whenever it is
        ''' not Nothing, even when it is empty text. The other three fields start empty and are
        ''' dropped while they stay empty. DataFormDropDownValueListItem holds the same four fields,
        ''' but as XML attributes instead of elements.
        ''' </summary>
        Private valueField As String
        
        ''' <summary>
        ''' This initializer must keep matching the DefaultValueAttribute on Label. An empty Label
        ''' is skipped when writing, and a missing Label element reads back as the initializer's
        ''' value because the field is never assigned. If the two disagreed, an omitted value would
        ''' come back different from what was sent.
        ''' </summary>
        Private labelField As String = ""
        
        ''' <summary>
        ''' Description and ImageKey follow the same pairing of initializer and
        ''' DefaultValueAttribute as Label, so each one's XML element exists only when it holds
        ''' non-empty text.
        ''' </summary>
        Private descriptionField As String = ""
        
        Private imageKeyField As String = ""
        
        '''<remarks/>
        Public Property Value() As String
            Get
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property Label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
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
        <System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property ImageKey() As String
            Get
                Return Me.imageKeyField
            End Get
            Set
                Me.imageKeyField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class SimpleDataListLoadReply
        
        ''' <summary>
        ''' Each row is serialized as an element named r inside a Rows wrapper. IsNullable false
        ''' means no xsi:nil placeholder form is used for an entry.
        ''' </summary>
        Private rowsField() As SimpleDataListResultRow
        
        ''' <summary>
        ''' ValueDataType has no DefaultValueAttribute, so it is serialized on every write, unlike
        ''' the three attribute members that follow.
        ''' </summary>
        Private valueDataTypeField As FormFieldDataType
        
        ''' <summary>
        ''' HasLabel, HasTranslationFunction and DefaultImageKey are attributes of the reply
        ''' element, and each is omitted while it keeps its initial value of false, false or empty
        ''' text. A reply whose only change from the defaults is HasLabel set to True therefore
        ''' carries HasLabel="true" and nothing for the other two.
        ''' </summary>
        Private hasLabelField As Boolean = False
        
        Private hasTranslationFunctionField As Boolean = False
        
        ''' <summary>
        ''' DefaultImageKey sits on the reply element as one attribute, while each row has its own
        ''' ImageKey element. Neither appears on the wire while it is empty.
        ''' </summary>
        Private defaultImageKeyField As String = ""
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("r", IsNullable:=false)>  _
        Public Property Rows() As SimpleDataListResultRow()
            Get
                Return Me.rowsField
            End Get
            Set
                Me.rowsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ValueDataType() As FormFieldDataType
            Get
                Return Me.valueDataTypeField
            End Get
            Set
                Me.valueDataTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute(false),  _
         System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property HasLabel() As Boolean
            Get
                Return Me.hasLabelField
            End Get
            Set
                Me.hasLabelField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property HasTranslationFunction() As Boolean
            Get
                Return Me.hasTranslationFunctionField
            End Get
            Set
                Me.hasTranslationFunctionField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property DefaultImageKey() As String
            Get
                Return Me.defaultImageKeyField
            End Get
            Set
                Me.defaultImageKeyField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class SimpleDataListGetTranslationReply
        
        ''' <summary>
        ''' Translation is the only member of this reply. Nothing omits its element, and a reply
        ''' without one reads back as Nothing, not as an empty string.
        ''' </summary>
        Private translationField As String
        
        '''<remarks/>
        Public Property Translation() As String
            Get
                Return Me.translationField
            End Get
            Set
                Me.translationField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class DataListLoadMoreReply
        
        ''' <summary>
        ''' Rows and XmlResults are independent members, so one reply can carry r row entries, an
        ''' XML fragment, or both. The class does nothing to make them exclusive.
        ''' </summary>
        Private rowsField() As DataListResultRow
        
        ''' <summary>
        ''' DataNoLongerAvailable starts False and carries DefaultValueAttribute(false), but it is a
        ''' child element, not an attribute. It appears in the XML only when it is True, and a reply
        ''' without it reads as False.
        ''' </summary>
        Private dataNoLongerAvailableField As Boolean = False
        
        ''' <summary>
        ''' XmlResults holds an untyped System.Xml DOM node rather than typed objects, so callers
        ''' navigate it with XmlElement members. It is Nothing when the reply carries none.
        ''' </summary>
        Private xmlResultsField As System.Xml.XmlElement
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("r", IsNullable:=false)>  _
        Public Property Rows() As DataListResultRow()
            Get
                Return Me.rowsField
            End Get
            Set
                Me.rowsField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property DataNoLongerAvailable() As Boolean
            Get
                Return Me.dataNoLongerAvailableField
            End Get
            Set
                Me.dataNoLongerAvailableField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property XmlResults() As System.Xml.XmlElement
            Get
                Return Me.xmlResultsField
            End Get
            Set
                Me.xmlResultsField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class DataListGetMetaDataReply
        
        ''' <summary>
        ''' This reply combines a name and a Guid, output and parameter definitions, context, a spec
        ''' and several flags. The typed members are child elements, while ImplementationType, the
        ''' three Has flags and TSLong are attributes of the reply element.
        ''' </summary>
        Private nameField As String
        
        Private dataListIDField As System.Guid
        
        Private outputDefinitionField As DataListOutputType
        
        ''' <summary>
        ''' ParameterDefinition uses FormMetaData, the same type that the global change and data
        ''' form replies in this file expose as FormMetadata or FormDefinition.
        ''' </summary>
        Private parameterDefinitionField As FormMetaData
        
        Private contextField As ContextInformation
        
        Private dataListSpecField As DataListSpec
        
        ''' <summary>
        ''' The field starts at CatalogImplementationType.SP, and its DefaultValueAttribute names
        ''' the same member. So SP is left off the wire and an absent attribute reads back as SP,
        ''' while any other value is written out.
        ''' </summary>
        Private implementationTypeField As CatalogImplementationType = CatalogImplementationType.SP
        
        ''' <summary>
        ''' The lowercase false literal is the same value as False because VB is case-insensitive.
        ''' Like the two flags after it, this flag is written as an attribute only when True.
        ''' </summary>
        Private hasAppUserField As Boolean = false
        
        Private hasRSSFeedField As Boolean = false
        
        Private hasMaxRecordsField As Boolean = false
        
        ''' <summary>
        ''' TSLong has no initializer and no DefaultValueAttribute, so it is written as an attribute
        ''' on every serialization, 0 included. DataFormLoadReply.TSLong, by contrast, is dropped
        ''' when it is 0.
        ''' </summary>
        Private tSLongField As Long
        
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
        Public Property DataListID() As System.Guid
            Get
                Return Me.dataListIDField
            End Get
            Set
                Me.dataListIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property OutputDefinition() As DataListOutputType
            Get
                Return Me.outputDefinitionField
            End Get
            Set
                Me.outputDefinitionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ParameterDefinition() As FormMetaData
            Get
                Return Me.parameterDefinitionField
            End Get
            Set
                Me.parameterDefinitionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Context() As ContextInformation
            Get
                Return Me.contextField
            End Get
            Set
                Me.contextField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DataListSpec() As DataListSpec
            Get
                Return Me.dataListSpecField
            End Get
            Set
                Me.dataListSpecField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute(CatalogImplementationType.SP), _
         System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ImplementationType() As CatalogImplementationType
            Get
                Return Me.implementationTypeField
            End Get
            Set
                Me.implementationTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute(false),  _
         System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property HasAppUser() As Boolean
            Get
                Return Me.hasAppUserField
            End Get
            Set
                Me.hasAppUserField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute(false),  _
         System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property HasRSSFeed() As Boolean
            Get
                Return Me.hasRSSFeedField
            End Get
            Set
                Me.hasRSSFeedField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property HasMaxRecords() As Boolean
            Get
                Return Me.hasMaxRecordsField
            End Get
            Set
                Me.hasMaxRecordsField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property TSLong() As Long
            Get
                Return Me.tSLongField
            End Get
            Set
                Me.tSLongField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class DataFormSaveReply
        
        ''' <summary>
        ''' ID is a String here, not a Guid as in GlobalChangeDescription and the country format
        ''' rows. Deserialization therefore does no Guid parsing and accepts any text.
        ''' </summary>
        Private idField As String
        
        '''<remarks/>
        Public Property ID() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class DataFormLoadMetaData
        
        ''' <summary>
        ''' DataFormLoadReply.MetaData holds this class. It repeats FormDefinition, FormMode,
        ''' HelpKey and DuplicateRecordCheck from DataFormInstanceGetMetaDataReply and adds code
        ''' table permissions.
        ''' </summary>
        Private formDefinitionField As FormMetaData
        
        Private formModeField As DataFormMode
        
        ''' <summary>
        ''' HelpKey pairs an empty initializer with DefaultValueAttribute(""), so an empty key is
        ''' not written and a missing element restores the initializer's value.
        ''' </summary>
        Private helpKeyField As String = ""
        
        ''' <summary>
        ''' Entries are written as perm elements under a CodeTablePerms wrapper. The global change
        ''' replies store the same CodeTablePerm type under the type-name default, so renaming this
        ''' item would stop existing perm XML from binding.
        ''' </summary>
        Private codeTablePermsField() As CodeTablePerm
        
        ''' <summary>
        ''' FormMode and DuplicateRecordCheck have no DefaultValueAttribute, so both are serialized
        ''' on every write whatever their value.
        ''' </summary>
        Private duplicateRecordCheckField As DuplicateRecordCheckType
        
        '''<remarks/>
        Public Property FormDefinition() As FormMetaData
            Get
                Return Me.formDefinitionField
            End Get
            Set
                Me.formDefinitionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FormMode() As DataFormMode
            Get
                Return Me.formModeField
            End Get
            Set
                Me.formModeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property HelpKey() As String
            Get
                Return Me.helpKeyField
            End Get
            Set
                Me.helpKeyField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("perm")>  _
        Public Property CodeTablePerms() As CodeTablePerm()
            Get
                Return Me.codeTablePermsField
            End Get
            Set
                Me.codeTablePermsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DuplicateRecordCheck() As DuplicateRecordCheckType
            Get
                Return Me.duplicateRecordCheckField
            End Get
            Set
                Me.duplicateRecordCheckField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class DataFormLoadReply
        
        ''' <summary>
        ''' This reply holds a loaded DataFormItem, a TSLong value, a form Guid and the nested
        ''' DataFormLoadMetaData. MetaData is Nothing when the reply has no MetaData element.
        ''' </summary>
        Private dataFormItemField As DataFormItem
        
        ''' <summary>
        ''' The 0 initializer pairs with DefaultValueAttribute(GetType(Long), "0"), which converts
        ''' the text "0" to the Long 0 for comparison. A TSLong of 0 is therefore omitted and reads
        ''' back as 0, while 5, for example, is written as &lt;TSLong&gt;5&lt;/TSLong&gt;.
        ''' </summary>
        Private tSLongField As Long = 0
        
        ''' <summary>
        ''' FormID is a Guid with no default, so it is written even when it equals Guid.Empty.
        ''' </summary>
        Private formIDField As System.Guid
        
        Private metaDataField As DataFormLoadMetaData
        
        '''<remarks/>
        Public Property DataFormItem() As DataFormItem
            Get
                Return Me.dataFormItemField
            End Get
            Set
                Me.dataFormItemField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute(GetType(Long), "0")>  _
        Public Property TSLong() As Long
            Get
                Return Me.tSLongField
            End Get
            Set
                Me.tSLongField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FormID() As System.Guid
            Get
                Return Me.formIDField
            End Get
            Set
                Me.formIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MetaData() As DataFormLoadMetaData
            Get
                Return Me.metaDataField
            End Get
            Set
                Me.metaDataField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class DataFormInstanceGetMetaDataReply
        
        ''' <summary>
        ''' Every member of this reply is a child element. It carries the form Guid, mode and
        ''' definition, a help key, a CatalogBase template spec, a TSLong value, four flags and the
        ''' duplicate record check setting.
        ''' </summary>
        Private formIDField As System.Guid
        
        Private formModeField As DataFormMode
        
        Private formDefinitionField As FormMetaData
        
        Private helpKeyField As String = ""
        
        Private templateSpecField As CatalogBase
        
        ''' <summary>
        ''' This TSLong has no DefaultValueAttribute, so a 0 is written here, whereas
        ''' DataFormLoadReply omits a 0.
        ''' </summary>
        Private tSLongField As Long
        
        ''' <summary>
        ''' HasIDForLoad is the only flag here that starts True, matching its
        ''' DefaultValueAttribute(true). True is left out, only False is written, as
        ''' &lt;HasIDForLoad&gt;false&lt;/HasIDForLoad&gt;, and a reply without the element reads
        ''' back True. Changing the initializer alone would flip the meaning of every omitted value.
        ''' </summary>
        Private hasIDForLoadField As Boolean = true
        
        ''' <summary>
        ''' The other three flags start False with DefaultValueAttribute(false), so each appears
        ''' only when True. Unlike the flags of DataListGetMetaDataReply, they are child elements
        ''' rather than attributes.
        ''' </summary>
        Private isCLRImplementationField As Boolean = false
        
        Private hasLoadProcedureField As Boolean = false
        
        Private hasContextParameterField As Boolean = false
        
        ''' <summary>
        ''' DuplicateRecordCheck has no default attribute and is written on every serialization, the
        ''' same as in DataFormLoadMetaData.
        ''' </summary>
        Private duplicateRecordCheckField As DuplicateRecordCheckType
        
        '''<remarks/>
        Public Property FormID() As System.Guid
            Get
                Return Me.formIDField
            End Get
            Set
                Me.formIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FormMode() As DataFormMode
            Get
                Return Me.formModeField
            End Get
            Set
                Me.formModeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FormDefinition() As FormMetaData
            Get
                Return Me.formDefinitionField
            End Get
            Set
                Me.formDefinitionField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property HelpKey() As String
            Get
                Return Me.helpKeyField
            End Get
            Set
                Me.helpKeyField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TemplateSpec() As CatalogBase
            Get
                Return Me.templateSpecField
            End Get
            Set
                Me.templateSpecField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TSLong() As Long
            Get
                Return Me.tSLongField
            End Get
            Set
                Me.tSLongField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute(true)>  _
        Public Property HasIDForLoad() As Boolean
            Get
                Return Me.hasIDForLoadField
            End Get
            Set
                Me.hasIDForLoadField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property IsCLRImplementation() As Boolean
            Get
                Return Me.isCLRImplementationField
            End Get
            Set
                Me.isCLRImplementationField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property HasLoadProcedure() As Boolean
            Get
                Return Me.hasLoadProcedureField
            End Get
            Set
                Me.hasLoadProcedureField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property HasContextParameter() As Boolean
            Get
                Return Me.hasContextParameterField
            End Get
            Set
                Me.hasContextParameterField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DuplicateRecordCheck() As DuplicateRecordCheckType
            Get
                Return Me.duplicateRecordCheckField
            End Get
            Set
                Me.duplicateRecordCheckField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class DataFormDropDownValueListItem
        
        ''' <summary>
        ''' This class has the same four fields as SimpleDataListResultRow, but here all four are
        ''' XML attributes. An item is one element such as &lt;li Value="1" Label="One"/&gt; inside
        ''' DataFormGetDropDownValueListReply.Items, with empty Label, Description and ImageKey
        ''' attributes left out.
        ''' </summary>
        Private valueField As String
        
        Private labelField As String = ""
        
        Private descriptionField As String = ""
        
        Private imageKeyField As String = ""
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Value() As String
            Get
                ' Value has no default attribute, so any non-Nothing value, including empty text,
                ' produces a Value attribute.
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property Label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
        
        '''<remarks/>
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
        
        '''<remarks/>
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
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class DataFormGetDropDownValueListReply
        
        ''' <summary>
        ''' Compared with SimpleDataListLoadReply, HasLabel here is a child element rather than an
        ''' attribute, DefaultImageKey remains an attribute, and there is no HasTranslationFunction
        ''' member.
        ''' </summary>
        Private valueDataTypeField As FormFieldDataType
        
        Private hasLabelField As Boolean = false
        
        ''' <summary>
        ''' Each item is written as li inside an Items wrapper. IsNullable false means entries have
        ''' no xsi:nil form, and a missing Items element leaves this array Nothing.
        ''' </summary>
        Private itemsField() As DataFormDropDownValueListItem
        
        ''' <summary>
        ''' DefaultImageKey is an attribute of the reply and is dropped while it is empty, matching
        ''' its initializer.
        ''' </summary>
        Private defaultImageKeyField As String = ""
        
        '''<remarks/>
        Public Property ValueDataType() As FormFieldDataType
            Get
                Return Me.valueDataTypeField
            End Get
            Set
                Me.valueDataTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property HasLabel() As Boolean
            Get
                Return Me.hasLabelField
            End Get
            Set
                Me.hasLabelField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("li", IsNullable:=false)>  _
        Public Property Items() As DataFormDropDownValueListItem()
            Get
                Return Me.itemsField
            End Get
            Set
                Me.itemsField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property DefaultImageKey() As String
            Get
                Return Me.defaultImageKeyField
            End Get
            Set
                Me.defaultImageKeyField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class AttributeContext
        
        ''' <summary>
        ''' AttributeCategoryID is a String with no default, so it is written when not Nothing. A
        ''' missing element leaves it Nothing.
        ''' </summary>
        Private attributeCategoryIDField As String
        
        '''<remarks/>
        Public Property AttributeCategoryID() As String
            Get
                Return Me.attributeCategoryIDField
            End Get
            Set
                Me.attributeCategoryIDField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class RecordContext
        
        ''' <summary>
        ''' RecordID and RecordType are plain strings. This class places no Guid or other format
        ''' rule on RecordID.
        ''' </summary>
        Private recordIDField As String
        
        Private recordTypeField As String
        
        '''<remarks/>
        Public Property RecordID() As String
            Get
                Return Me.recordIDField
            End Get
            Set
                Me.recordIDField = value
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
    Public Class RequestSecurityContext
        
        ''' <summary>
        ''' SecurityFeatureID is a Guid, so it is written even when it equals Guid.Empty.
        ''' </summary>
        Private securityFeatureIDField As System.Guid
        
        ''' <summary>
        ''' The initializer and the DefaultValueAttribute spell out
        ''' NonprofitCentralWSE.NonprofitCentralServiceProxy.SecurityFeatureType because the class
        ''' also has a property with that name, and the full name points at the type itself. Both
        ''' name the same member, None, so None is omitted when writing and an absent element reads
        ''' back as None.
        ''' </summary>
        Private securityFeatureTypeField As SecurityFeatureType = NonprofitCentralWSE.NonprofitCentralServiceProxy.SecurityFeatureType.None
        
        ''' <summary>
        ''' RecordContext and AttributeContext are the two small classes defined just above. Either
        ''' may be Nothing, and its element is then left out of the XML.
        ''' </summary>
        Private recordContextField As RecordContext
        
        Private attributeContextField As AttributeContext
        
        '''<remarks/>
        Public Property SecurityFeatureID() As System.Guid
            Get
                Return Me.securityFeatureIDField
            End Get
            Set
                Me.securityFeatureIDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute(NonprofitCentralWSE.NonprofitCentralServiceProxy.SecurityFeatureType.None)>  _
        Public Property SecurityFeatureType() As SecurityFeatureType
            Get
                Return Me.securityFeatureTypeField
            End Get
            Set
                Me.securityFeatureTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property RecordContext() As RecordContext
            Get
                Return Me.recordContextField
            End Get
            Set
                Me.recordContextField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AttributeContext() As AttributeContext
            Get
                Return Me.attributeContextField
            End Get
            Set
                Me.attributeContextField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class DashboardGetMetaDataReply
        
        ''' <summary>
        ''' UI is a child element of its declared type, FlashDashSpecUIDescriptor, and is Nothing
        ''' when absent.
        ''' </summary>
        Private uiField As FlashDashSpecUIDescriptor
        
        ''' <summary>
        ''' XmlDataItems has no XmlArrayItemAttribute, so each entry is named after its type,
        ''' FlashDashSpecXmlDataDescriptor, inside an XmlDataItems wrapper.
        ''' </summary>
        Private xmlDataItemsField() As FlashDashSpecXmlDataDescriptor
        
        '''<remarks/>
        Public Property UI() As FlashDashSpecUIDescriptor
            Get
                Return Me.uiField
            End Get
            Set
                Me.uiField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property XmlDataItems() As FlashDashSpecXmlDataDescriptor()
            Get
                Return Me.xmlDataItemsField
            End Get
            Set
                Me.xmlDataItemsField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class CountryStateGetIDReply
        
        ''' <summary>
        ''' Both IDs are Guids, so each is written even when it equals Guid.Empty, and each reads
        ''' back as Guid.Empty when absent. From this class alone a caller cannot tell a missing ID
        ''' from an empty one.
        ''' </summary>
        Private countryIDField As System.Guid
        
        Private stateIDField As System.Guid
        
        '''<remarks/>
        Public Property CountryID() As System.Guid
            Get
                Return Me.countryIDField
            End Get
            Set
                Me.countryIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property StateID() As System.Guid
            Get
                Return Me.stateIDField
            End Get
            Set
                Me.stateIDField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class CountryGetFormatsFormatRow
        
        ''' <summary>
        ''' Every member of this row is an XML attribute, so a format row is one r element carrying
        ''' ID and up to eleven string attributes. String members that are Nothing are omitted and
        ''' read back as Nothing.
        ''' </summary>
        Private idField As System.Guid
        
        Private cityField As String
        
        Private stateField As String
        
        Private postCodeField As String
        
        ''' <summary>
        ''' Dpc, Cart and Lot are plain string attributes like the others in this row, and this
        ''' class checks no format for them.
        ''' </summary>
        Private dpcField As String
        
        Private cartField As String
        
        Private lotField As String
        
        Private countyField As String
        
        ''' <summary>
        ''' The three district attributes and LocalPrecinct are optional strings. Any of them may be
        ''' Nothing independently of City, State and PostCode.
        ''' </summary>
        Private congressionalDistrictField As String
        
        Private stateHouseDistrictField As String
        
        Private stateSenateDistrictField As String
        
        Private localPrecinctField As String
        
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
        Public Property City() As String
            Get
                Return Me.cityField
            End Get
            Set
                Me.cityField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property State() As String
            Get
                Return Me.stateField
            End Get
            Set
                Me.stateField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property PostCode() As String
            Get
                Return Me.postCodeField
            End Get
            Set
                Me.postCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Dpc() As String
            Get
                Return Me.dpcField
            End Get
            Set
                Me.dpcField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Cart() As String
            Get
                Return Me.cartField
            End Get
            Set
                Me.cartField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Lot() As String
            Get
                Return Me.lotField
            End Get
            Set
                Me.lotField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property County() As String
            Get
                Return Me.countyField
            End Get
            Set
                Me.countyField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property CongressionalDistrict() As String
            Get
                Return Me.congressionalDistrictField
            End Get
            Set
                Me.congressionalDistrictField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property StateHouseDistrict() As String
            Get
                Return Me.stateHouseDistrictField
            End Get
            Set
                Me.stateHouseDistrictField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property StateSenateDistrict() As String
            Get
                Return Me.stateSenateDistrictField
            End Get
            Set
                Me.stateSenateDistrictField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property LocalPrecinct() As String
            Get
                Return Me.localPrecinctField
            End Get
            Set
                Me.localPrecinctField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class CountryGetFormatsCountryRow
        
        ''' <summary>
        ''' A country row is an r element with two Guid attributes, ID and FormatID. Both are
        ''' written even when they equal Guid.Empty.
        ''' </summary>
        Private idField As System.Guid
        
        Private formatIDField As System.Guid
        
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
        Public Property FormatID() As System.Guid
            Get
                Return Me.formatIDField
            End Get
            Set
                Me.formatIDField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class CountryGetFormatsReply
        
        ''' <summary>
        ''' Countries and Formats both name their entries r. The wrapper elements Countries and
        ''' Formats keep them apart, so a parser must track which wrapper it is inside. This class
        ''' does no matching between a country row's FormatID and the ID values of the format rows.
        ''' </summary>
        Private countriesField() As CountryGetFormatsCountryRow
        
        ''' <summary>
        ''' Formats and Countries are separate arrays, and either can be Nothing when its wrapper
        ''' element is missing from the reply.
        ''' </summary>
        Private formatsField() As CountryGetFormatsFormatRow
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("r")>  _
        Public Property Countries() As CountryGetFormatsCountryRow()
            Get
                Return Me.countriesField
            End Get
            Set
                Me.countriesField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("r")>  _
        Public Property Formats() As CountryGetFormatsFormatRow()
            Get
                Return Me.formatsField
            End Get
            Set
                Me.formatsField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class CodeTableGetLookupInfoReply
        
        ''' <summary>
        ''' Description is a String with no default, so it is written whenever it is not Nothing.
        ''' </summary>
        Private descriptionField As String
        
        ''' <summary>
        ''' The three CurrentUserCan flags have neither an initializer nor a DefaultValueAttribute.
        ''' Each is written as true or false on every serialization, and one missing from the reply
        ''' reads as False.
        ''' </summary>
        Private currentUserCanAddField As Boolean
        
        Private currentUserCanDeleteField As Boolean
        
        Private currentUserCanUpdateField As Boolean
        
        ''' <summary>
        ''' Entries nests a CodeTableEntryGetListReply as a child element and is Nothing when the
        ''' reply has none.
        ''' </summary>
        Private entriesField As CodeTableEntryGetListReply
        
        '''<remarks/>
        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CurrentUserCanAdd() As Boolean
            Get
                Return Me.currentUserCanAddField
            End Get
            Set
                Me.currentUserCanAddField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CurrentUserCanDelete() As Boolean
            Get
                Return Me.currentUserCanDeleteField
            End Get
            Set
                Me.currentUserCanDeleteField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CurrentUserCanUpdate() As Boolean
            Get
                Return Me.currentUserCanUpdateField
            End Get
            Set
                Me.currentUserCanUpdateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Entries() As CodeTableEntryGetListReply
            Get
                Return Me.entriesField
            End Get
            Set
                Me.entriesField = value
            End Set
        End Property
    End Class
    
End Namespace
