' Carries the replies a web service returns for query-view trees, field metadata and lookup
' values, page definitions, merge tasks, and KPI instance saves and trees, as property bags that
' XmlSerializer reads from and writes to XML. Each value sits in a private backing field behind a
' get/set property with no logic, so the attributes alone decide the wire shape: XmlAttribute
' members travel as XML attributes, the rest as child elements, and XmlArrayItem renames the
' entries of an array. DefaultValue is paired with a matching field initializer, so a member equal
' to its default is left out on write and reads back as that same value when absent.
' QueryViewTreeNode and KpiInstanceTreeFolder hold arrays of their own type, so one reply can
' carry a whole tree that callers walk recursively.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace NonprofitCentralServiceProxy
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="Eltelix.AppFx.WebService.API.1"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class QueryViewGetTreeNodeReply
        
        ''' <summary>
        ''' The single node of the reply, written as an element named QueryViewTreeNode after the
        ''' property. XmlSerializer writes nothing for it when it is Nothing, so code that reads the
        ''' reply must check for Nothing before walking the node.
        ''' </summary>
        Private queryViewTreeNodeField As QueryViewTreeNode
        
        '''<remarks/>
        Public Property QueryViewTreeNode() As QueryViewTreeNode
            Get
                Return Me.queryViewTreeNodeField
            End Get
            Set
                Me.queryViewTreeNodeField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="Eltelix.AppFx.WebService.API.1"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class QueryViewTreeNode
        
        ''' <summary>
        ''' Guid is a value type and has no DefaultValue here, so ID is written as a child element
        ''' on every serialization, even when it was never set.
        ''' </summary>
        Private idField As System.Guid
        
        ''' <summary>
        ''' These five strings have no initializer and no DefaultValue, so each starts as Nothing,
        ''' is left out of the XML while Nothing, and reads back as Nothing (not "") when its
        ''' element is missing.
        ''' </summary>
        Private parentObjectNameField As String
        
        Private objectNameField As String
        
        Private pathAliasField As String
        
        Private viewPathField As String
        
        Private parentColumnField As String
        
        Private linkColumnField As String
        
        ''' <summary>
        ''' The initializer False matches DefaultValue(false) on IsRoot. While the two agree, a node
        ''' built in code and a node read from XML without an IsRoot element hold the same value. If
        ''' only the initializer changed to True, a False value would be omitted on write and then
        ''' read back as True.
        ''' </summary>
        Private isRootField As Boolean = false
        
        ''' <summary>
        ''' Unlike ObjectName above, Category starts as "" and carries DefaultValue(""), so an empty
        ''' category is not written and a missing element reads back as "" rather than Nothing.
        ''' </summary>
        Private categoryField As String = ""
        
        ''' <summary>
        ''' A node whose ObjectType is View is written with no ObjectType element at all; only the
        ''' other enum values appear in the XML, and a missing element reads back as View.
        ''' </summary>
        Private objectTypeField As QueryObjectType = QueryObjectType.View
        
        ''' <summary>
        ''' Same pairing as ObjectType: Left is both the starting value and the DefaultValue of
        ''' JoinType, so only non-Left joins are written.
        ''' </summary>
        Private joinTypeField As JoinType = JoinType.Left
        
        ''' <summary>
        ''' Empty join parameters are not written, and a missing element reads back as "", so
        ''' callers never see Nothing here after a read.
        ''' </summary>
        Private joinParametersField As String = ""
        
        ''' <summary>
        ''' Without XmlArrayItem, each entry is written as a QueryViewField element inside a Fields
        ''' wrapper. Nothing writes no wrapper and reads back as Nothing, while an empty wrapper
        ''' reads back as a zero-length array, so callers must handle both forms.
        ''' </summary>
        Private fieldsField() As QueryViewField
        
        ''' <summary>
        ''' Children of this node, each a full QueryViewTreeNode with its own Nodes, so nesting
        ''' depth is set only by the XML. Code that walks the tree needs recursion or an explicit
        ''' stack, and must treat a Nothing array as having no children.
        ''' </summary>
        Private nodesField() As QueryViewTreeNode
        
        ''' <summary>
        ''' Follows the same array rules as Fields: entries are named after their type, and a
        ''' missing wrapper leaves Nothing.
        ''' </summary>
        Private identifyingFieldsField() As QueryViewIdentifyingField
        
        ''' <summary>
        ''' Written as an XML attribute and omitted when 0. Nothing in this class ties it to the
        ''' length of Nodes, so a node can report a count of 3 while Nodes is Nothing or holds some
        ''' other number of entries.
        ''' </summary>
        Private childNodeCountField As Integer = 0
        
        ''' <summary>
        ''' An XML attribute, written only when True, because False is both its initializer and its
        ''' DefaultValue.
        ''' </summary>
        Private useInReportModelGeneratorField As Boolean = false
        
        ''' <summary>
        ''' An XML attribute that starts at Auto and is written only when it holds another value.
        ''' </summary>
        Private cardinalityField As QueryViewRelationshipCardinalityType = QueryViewRelationshipCardinalityType.Auto
        
        ''' <summary>
        ''' An XML attribute with no DefaultValue, so it is written on every serialization, whether
        ''' or not it was set.
        ''' </summary>
        Private recordTypeIDField As System.Guid
        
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
        Public Property ParentObjectName() As String
            Get
                Return Me.parentObjectNameField
            End Get
            Set
                Me.parentObjectNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ObjectName() As String
            Get
                Return Me.objectNameField
            End Get
            Set
                Me.objectNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PathAlias() As String
            Get
                Return Me.pathAliasField
            End Get
            Set
                Me.pathAliasField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ViewPath() As String
            Get
                Return Me.viewPathField
            End Get
            Set
                Me.viewPathField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ParentColumn() As String
            Get
                Return Me.parentColumnField
            End Get
            Set
                Me.parentColumnField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LinkColumn() As String
            Get
                Return Me.linkColumnField
            End Get
            Set
                Me.linkColumnField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property IsRoot() As Boolean
            Get
                Return Me.isRootField
            End Get
            Set
                Me.isRootField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property Category() As String
            Get
                Return Me.categoryField
            End Get
            Set
                Me.categoryField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute(QueryObjectType.View)>  _
        Public Property ObjectType() As QueryObjectType
            Get
                Return Me.objectTypeField
            End Get
            Set
                Me.objectTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute(JoinType.Left)>  _
        Public Property JoinType() As JoinType
            Get
                Return Me.joinTypeField
            End Get
            Set
                Me.joinTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property JoinParameters() As String
            Get
                Return Me.joinParametersField
            End Get
            Set
                Me.joinParametersField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Fields() As QueryViewField()
            Get
                ' Returns the stored array itself rather than a copy, so changing an element
                ' through this property changes the node.
                Return Me.fieldsField
            End Get
            Set
                Me.fieldsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Nodes() As QueryViewTreeNode()
            Get
                Return Me.nodesField
            End Get
            Set
                ' Stores whatever array it is given, Nothing included, with no check against
                ' ChildNodeCount or for repeated nodes.
                Me.nodesField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IdentifyingFields() As QueryViewIdentifyingField()
            Get
                Return Me.identifyingFieldsField
            End Get
            Set
                Me.identifyingFieldsField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute(0),  _
         System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ChildNodeCount() As Integer
            Get
                Return Me.childNodeCountField
            End Get
            Set
                ' Any Integer is stored as given, including negative values, which are then
                ' written as the attribute.
                Me.childNodeCountField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute(false),  _
         System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property UseInReportModelGenerator() As Boolean
            Get
                Return Me.useInReportModelGeneratorField
            End Get
            Set
                Me.useInReportModelGeneratorField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute(QueryViewRelationshipCardinalityType.Auto),  _
         System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Cardinality() As QueryViewRelationshipCardinalityType
            Get
                Return Me.cardinalityField
            End Get
            Set
                Me.cardinalityField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property RecordTypeID() As System.Guid
            Get
                Return Me.recordTypeIDField
            End Get
            Set
                Me.recordTypeIDField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="Eltelix.AppFx.WebService.API.1"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class QueryViewField
        
        ''' <summary>
        ''' Starts as Nothing and is omitted from the XML until it is set.
        ''' </summary>
        Private objectNameField As String
        
        ''' <summary>
        ''' Written only when True; a missing element reads back as False.
        ''' </summary>
        Private primaryKeyField As Boolean = false
        
        ''' <summary>
        ''' Written only when True. Nothing here links it to LookupInfo, so either one can be set
        ''' without the other.
        ''' </summary>
        Private allowLookupField As Boolean = false
        
        ''' <summary>
        ''' Written only when nonzero. The setter does no range check, so a negative length is kept
        ''' and written as given.
        ''' </summary>
        Private maxLengthField As Integer = 0
        
        ''' <summary>
        ''' A nested element that is omitted while Nothing, so fields without ID-set details carry
        ''' no IDSetInfo element.
        ''' </summary>
        Private iDSetInfoField As QueryViewFieldIDSetInfo
        
        ''' <summary>
        ''' Same False default as PrimaryKey: written only when True.
        ''' </summary>
        Private isDefaultOutputField As Boolean = false
        
        Private nameField As String
        
        Private captionField As String
        
        ''' <summary>
        ''' Unlike QueryViewTreeNode.Category, this field has no "" initializer or DefaultValue, so
        ''' a missing element reads back as Nothing here but as "" there.
        ''' </summary>
        Private categoryField As String
        
        ''' <summary>
        ''' An enum with no DefaultValue, so DataType is written on every serialization.
        ''' </summary>
        Private dataTypeField As FormFieldDataType
        
        ''' <summary>
        ''' Unlike PrimaryKey and AllowLookup, IsHidden has no DefaultValue, so it is written even
        ''' when False.
        ''' </summary>
        Private isHiddenField As Boolean
        
        ''' <summary>
        ''' A nested element that is omitted while Nothing.
        ''' </summary>
        Private lookupInfoField As QueryViewLookupInfo
        
        ''' <summary>
        ''' Starts as Nothing and is omitted until it is set.
        ''' </summary>
        Private formatField As String
        
        '''<remarks/>
        Public Property ObjectName() As String
            Get
                Return Me.objectNameField
            End Get
            Set
                Me.objectNameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property PrimaryKey() As Boolean
            Get
                Return Me.primaryKeyField
            End Get
            Set
                Me.primaryKeyField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property AllowLookup() As Boolean
            Get
                Return Me.allowLookupField
            End Get
            Set
                Me.allowLookupField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute(0)>  _
        Public Property MaxLength() As Integer
            Get
                Return Me.maxLengthField
            End Get
            Set
                ' Stores any Integer without a range check.
                Me.maxLengthField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IDSetInfo() As QueryViewFieldIDSetInfo
            Get
                Return Me.iDSetInfoField
            End Get
            Set
                Me.iDSetInfoField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property IsDefaultOutput() As Boolean
            Get
                Return Me.isDefaultOutputField
            End Get
            Set
                Me.isDefaultOutputField = value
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
        Public Property Caption() As String
            Get
                Return Me.captionField
            End Get
            Set
                Me.captionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Category() As String
            Get
                Return Me.categoryField
            End Get
            Set
                Me.categoryField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DataType() As FormFieldDataType
            Get
                Return Me.dataTypeField
            End Get
            Set
                Me.dataTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IsHidden() As Boolean
            Get
                Return Me.isHiddenField
            End Get
            Set
                Me.isHiddenField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LookupInfo() As QueryViewLookupInfo
            Get
                Return Me.lookupInfoField
            End Get
            Set
                Me.lookupInfoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Format() As String
            Get
                Return Me.formatField
            End Get
            Set
                Me.formatField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="Eltelix.AppFx.WebService.API.1"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class QueryViewFieldIDSetInfo
        
        ''' <summary>
        ''' The only member of this class written as a child element; all the others are XML
        ''' attributes. It is omitted when "" and reads back as "" when missing.
        ''' </summary>
        Private descriptionField As String = ""
        
        ''' <summary>
        ''' An XML attribute with no DefaultValue, so it is written on every serialization.
        ''' </summary>
        Private idField As System.Guid
        
        ''' <summary>
        ''' Like ID, written as an attribute on every serialization.
        ''' </summary>
        Private adHocQueryIDField As System.Guid
        
        ''' <summary>
        ''' Starts as Nothing, and an attribute that is Nothing is not written.
        ''' </summary>
        Private nameField As String
        
        ''' <summary>
        ''' Written only when it is not "", and reads back as "" when the attribute is missing.
        ''' </summary>
        Private dbObjectNameField As String = ""
        
        ''' <summary>
        ''' An enum attribute with no DefaultValue, so it is written on every serialization.
        ''' </summary>
        Private objectTypeField As IDSetObjectType
        
        ''' <summary>
        ''' Written as an attribute on every serialization, like the other Guid members.
        ''' </summary>
        Private queryViewIDField As System.Guid
        
        ''' <summary>
        ''' Has no "" default, so a missing attribute reads back as Nothing, unlike DbObjectName.
        ''' </summary>
        Private categoryField As String
        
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
        Public Property AdHocQueryID() As System.Guid
            Get
                Return Me.adHocQueryIDField
            End Get
            Set
                Me.adHocQueryIDField = value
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
        <System.ComponentModel.DefaultValueAttribute(""),  _
         System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property DbObjectName() As String
            Get
                Return Me.dbObjectNameField
            End Get
            Set
                Me.dbObjectNameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ObjectType() As IDSetObjectType
            Get
                Return Me.objectTypeField
            End Get
            Set
                Me.objectTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property QueryViewID() As System.Guid
            Get
                Return Me.queryViewIDField
            End Get
            Set
                Me.queryViewIDField = value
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
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="Eltelix.AppFx.WebService.API.1"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class QueryViewGetTreeReply
        
        ''' <summary>
        ''' Same node type as QueryViewGetTreeNodeReply, but the element is named Node after this
        ''' property, so XML shaped for one reply does not fill the other.
        ''' </summary>
        Private nodeField As QueryViewTreeNode
        
        '''<remarks/>
        Public Property Node() As QueryViewTreeNode
            Get
                Return Me.nodeField
            End Get
            Set
                Me.nodeField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="Eltelix.AppFx.WebService.API.1"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class QueryViewGetRootListReply
        
        ''' <summary>
        ''' Has no XmlArrayItem, so each row is written as a QueryView element inside Rows, not as
        ''' the short "r" name that other replies here use.
        ''' </summary>
        Private rowsField() As QueryView
        
        '''<remarks/>
        Public Property Rows() As QueryView()
            Get
                Return Me.rowsField
            End Get
            Set
                Me.rowsField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="Eltelix.AppFx.WebService.API.1"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class QueryView
        
        ''' <summary>
        ''' Written as a child element, omitted when "", and read back as "" when missing.
        ''' </summary>
        Private descriptionField As String = ""
        
        ''' <summary>
        ''' A nested element that is omitted while Nothing.
        ''' </summary>
        Private outputDefinitionField As QueryViewOutput
        
        ''' <summary>
        ''' A nested element that is omitted while Nothing.
        ''' </summary>
        Private parameterInfoField As QueryViewParameterInfo
        
        ''' <summary>
        ''' An XML attribute with no DefaultValue, so it is written on every serialization.
        ''' </summary>
        Private idField As System.Guid
        
        ''' <summary>
        ''' Here ObjectName is an attribute that defaults to "", whereas on QueryViewTreeNode it is
        ''' an element that defaults to Nothing. Code that copies between the two types can
        ''' therefore see "" on one side and Nothing on the other.
        ''' </summary>
        Private objectNameField As String = ""
        
        ''' <summary>
        ''' Written as an attribute on every serialization, like ID.
        ''' </summary>
        Private recordTypeIDField As System.Guid
        
        ''' <summary>
        ''' Omitted when "", and read back as "" when missing.
        ''' </summary>
        Private displayNameField As String = ""
        
        ''' <summary>
        ''' Here IsRoot is an XML attribute, whereas on QueryViewTreeNode it is a child element; the
        ''' default is False in both.
        ''' </summary>
        Private isRootField As Boolean = false
        
        ''' <summary>
        ''' Omitted when "", and read back as "" when missing.
        ''' </summary>
        Private recordTypeField As String = ""
        
        ''' <summary>
        ''' Starts at View, and the attribute appears only for other object types.
        ''' </summary>
        Private objectTypeField As QueryObjectType = QueryObjectType.View
        
        ''' <summary>
        ''' Has no initializer or DefaultValue, so it is omitted while Nothing but written even when
        ''' it holds "".
        ''' </summary>
        Private primaryKeyFieldField As String
        
        ''' <summary>
        ''' Written only when nonzero. As on the tree node, nothing keeps it in step with any child
        ''' collection.
        ''' </summary>
        Private childNodeCountField As Integer = 0
        
        ''' <summary>
        ''' An attribute written only when True.
        ''' </summary>
        Private useInReportModelGeneratorField As Boolean = false
        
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
        Public Property OutputDefinition() As QueryViewOutput
            Get
                Return Me.outputDefinitionField
            End Get
            Set
                Me.outputDefinitionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ParameterInfo() As QueryViewParameterInfo
            Get
                Return Me.parameterInfoField
            End Get
            Set
                Me.parameterInfoField = value
            End Set
        End Property
        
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
        <System.ComponentModel.DefaultValueAttribute(""),  _
         System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ObjectName() As String
            Get
                Return Me.objectNameField
            End Get
            Set
                Me.objectNameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property RecordTypeID() As System.Guid
            Get
                Return Me.recordTypeIDField
            End Get
            Set
                Me.recordTypeIDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute(""),  _
         System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property DisplayName() As String
            Get
                Return Me.displayNameField
            End Get
            Set
                Me.displayNameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute(false),  _
         System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property IsRoot() As Boolean
            Get
                Return Me.isRootField
            End Get
            Set
                Me.isRootField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute(""),  _
         System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property RecordType() As String
            Get
                Return Me.recordTypeField
            End Get
            Set
                Me.recordTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute(QueryObjectType.View),  _
         System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ObjectType() As QueryObjectType
            Get
                Return Me.objectTypeField
            End Get
            Set
                Me.objectTypeField = value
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
        <System.ComponentModel.DefaultValueAttribute(0),  _
         System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ChildNodeCount() As Integer
            Get
                Return Me.childNodeCountField
            End Get
            Set
                Me.childNodeCountField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute(false),  _
         System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property UseInReportModelGenerator() As Boolean
            Get
                Return Me.useInReportModelGeneratorField
            End Get
            Set
                Me.useInReportModelGeneratorField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="Eltelix.AppFx.WebService.API.1"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class QueryViewGetMetaDataReply
        
        ''' <summary>
        ''' An element, not an attribute, and with no DefaultValue it is written on every
        ''' serialization.
        ''' </summary>
        Private idField As System.Guid
        
        ''' <summary>
        ''' The full query view, omitted while Nothing.
        ''' </summary>
        Private queryViewField As QueryView
        
        Private objectNameField As String
        
        ''' <summary>
        ''' This reply carries its own OutputDefinition next to QueryView.OutputDefinition, and
        ''' nothing here keeps the two in step.
        ''' </summary>
        Private outputDefinitionField As QueryViewOutput
        
        ''' <summary>
        ''' Starts as Nothing and is omitted until it is set.
        ''' </summary>
        Private subgroupField As String
        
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
        Public Property QueryView() As QueryView
            Get
                Return Me.queryViewField
            End Get
            Set
                Me.queryViewField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ObjectName() As String
            Get
                Return Me.objectNameField
            End Get
            Set
                Me.objectNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property OutputDefinition() As QueryViewOutput
            Get
                Return Me.outputDefinitionField
            End Get
            Set
                Me.outputDefinitionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Subgroup() As String
            Get
                Return Me.subgroupField
            End Get
            Set
                Me.subgroupField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="Eltelix.AppFx.WebService.API.1"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class QueryViewFieldLookupOutputRow
        
        ''' <summary>
        ''' Starts as Nothing, and the attribute is not written while Nothing.
        ''' </summary>
        Private nameField As String
        
        ''' <summary>
        ''' ID is a String here rather than a Guid, so any text is carried as given with no format
        ''' check.
        ''' </summary>
        Private idField As String
        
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
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="Eltelix.AppFx.WebService.API.1"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class QueryViewGetLookUpValuesReply
        
        ''' <summary>
        ''' With XmlArrayItem("r"), two rows are written as a Values element that holds two r
        ''' elements, each with Name and ID attributes. A missing Values element leaves Nothing.
        ''' </summary>
        Private valuesField() As QueryViewFieldLookupOutputRow
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("r")>  _
        Public Property Values() As QueryViewFieldLookupOutputRow()
            Get
                Return Me.valuesField
            End Get
            Set
                Me.valuesField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="Eltelix.AppFx.WebService.API.1"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class PageDefinitionGetMetaDataReply
        
        ''' <summary>
        ''' A nested element that is omitted while Nothing.
        ''' </summary>
        Private pageDataField As DataFormItem
        
        ''' <summary>
        ''' A nested element that is omitted while Nothing.
        ''' </summary>
        Private headerField As PageHeader
        
        ''' <summary>
        ''' A nested element that is omitted while Nothing.
        ''' </summary>
        Private summarySectionField As SectionType
        
        ''' <summary>
        ''' Each tab is written as a "t" element inside a Tabs wrapper.
        ''' </summary>
        Private tabsField() As PageTab
        
        ''' <summary>
        ''' Each group is written as a "grp" element inside a PageActionGroups wrapper.
        ''' </summary>
        Private pageActionGroupsField() As PageActionGroup
        
        ''' <summary>
        ''' Each entry is written as an "h" element inside a History wrapper.
        ''' </summary>
        Private historyField() As UserPageHistoryItem
        
        ''' <summary>
        ''' A nested element that is omitted while Nothing.
        ''' </summary>
        Private navigationTreeField As PageNavigationTree
        
        ''' <summary>
        ''' Starts as Nothing, and the attribute is not written while Nothing.
        ''' </summary>
        Private pageNameField As String
        
        ''' <summary>
        ''' Starts as Nothing, and the attribute is not written while Nothing.
        ''' </summary>
        Private contextRecordTypeField As String
        
        ''' <summary>
        ''' A Long attribute with no DefaultValue, so it is written on every serialization and is 0
        ''' when never set.
        ''' </summary>
        Private catalogTimeStampField As Long
        
        ''' <summary>
        ''' Written only when it is not "", and reads back as "" when missing.
        ''' </summary>
        Private helpKeyField As String = ""
        
        ''' <summary>
        ''' A Guid attribute written on every serialization.
        ''' </summary>
        Private expressionDataFormIDField As System.Guid
        
        ''' <summary>
        ''' Has no DefaultValue, so IsCustomizable is written even when False, unlike most Boolean
        ''' members in this namespace.
        ''' </summary>
        Private isCustomizableField As Boolean
        
        '''<remarks/>
        Public Property PageData() As DataFormItem
            Get
                Return Me.pageDataField
            End Get
            Set
                Me.pageDataField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Header() As PageHeader
            Get
                Return Me.headerField
            End Get
            Set
                Me.headerField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SummarySection() As SectionType
            Get
                Return Me.summarySectionField
            End Get
            Set
                Me.summarySectionField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("t")>  _
        Public Property Tabs() As PageTab()
            Get
                Return Me.tabsField
            End Get
            Set
                Me.tabsField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("grp")>  _
        Public Property PageActionGroups() As PageActionGroup()
            Get
                Return Me.pageActionGroupsField
            End Get
            Set
                Me.pageActionGroupsField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("h")>  _
        Public Property History() As UserPageHistoryItem()
            Get
                Return Me.historyField
            End Get
            Set
                Me.historyField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NavigationTree() As PageNavigationTree
            Get
                Return Me.navigationTreeField
            End Get
            Set
                Me.navigationTreeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property PageName() As String
            Get
                Return Me.pageNameField
            End Get
            Set
                Me.pageNameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ContextRecordType() As String
            Get
                Return Me.contextRecordTypeField
            End Get
            Set
                Me.contextRecordTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property CatalogTimeStamp() As Long
            Get
                Return Me.catalogTimeStampField
            End Get
            Set
                ' The setter stores any Long with no range check.
                Me.catalogTimeStampField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute(""),  _
         System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property HelpKey() As String
            Get
                Return Me.helpKeyField
            End Get
            Set
                Me.helpKeyField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ExpressionDataFormID() As System.Guid
            Get
                Return Me.expressionDataFormIDField
            End Get
            Set
                Me.expressionDataFormIDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property IsCustomizable() As Boolean
            Get
                Return Me.isCustomizableField
            End Get
            Set
                Me.isCustomizableField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="Eltelix.AppFx.WebService.API.1"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class PageDefinitionGetListByRecordTypeResultRow
        
        ''' <summary>
        ''' A Guid attribute written on every serialization.
        ''' </summary>
        Private idField As System.Guid
        
        ''' <summary>
        ''' Starts as Nothing, and the attribute is not written while Nothing.
        ''' </summary>
        Private nameField As String
        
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
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="Eltelix.AppFx.WebService.API.1"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class PageDefinitionGetListByRecordTypeReply
        
        ''' <summary>
        ''' Each row is written as an "r" element inside a Rows wrapper, each with ID and Name
        ''' attributes.
        ''' </summary>
        Private rowsField() As PageDefinitionGetListByRecordTypeResultRow
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("r")>  _
        Public Property Rows() As PageDefinitionGetListByRecordTypeResultRow()
            Get
                Return Me.rowsField
            End Get
            Set
                Me.rowsField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="Eltelix.AppFx.WebService.API.1"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class MergeTaskGetMetaDataReply
        
        ''' <summary>
        ''' The only child element of this reply; every other member is an attribute. It is omitted
        ''' while Nothing.
        ''' </summary>
        Private formDefinitionField As MergeTaskFormDefinition
        
        ''' <summary>
        ''' A Guid attribute written on every serialization.
        ''' </summary>
        Private idField As System.Guid
        
        ''' <summary>
        ''' Starts as Nothing, and the attribute is not written while Nothing.
        ''' </summary>
        Private nameField As String
        
        ''' <summary>
        ''' Here Description is an attribute, whereas QueryView and KpiInstanceTreeNode write it as
        ''' an element; the "" default behaves the same in all three.
        ''' </summary>
        Private descriptionField As String = ""
        
        ''' <summary>
        ''' Starts as Nothing, and the attribute is not written while Nothing.
        ''' </summary>
        Private contextRecordTypeField As String
        
        ''' <summary>
        ''' Starts as Nothing, and the attribute is not written while Nothing.
        ''' </summary>
        Private spNameField As String
        
        '''<remarks/>
        Public Property FormDefinition() As MergeTaskFormDefinition
            Get
                Return Me.formDefinitionField
            End Get
            Set
                Me.formDefinitionField = value
            End Set
        End Property
        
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
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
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
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ContextRecordType() As String
            Get
                Return Me.contextRecordTypeField
            End Get
            Set
                Me.contextRecordTypeField = value
            End Set
        End Property
        
        '''<remarks/>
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
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="Eltelix.AppFx.WebService.API.1"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class KpiInstanceSaveReply
        
        ''' <summary>
        ''' A Guid attribute written on every serialization.
        ''' </summary>
        Private idField As System.Guid
        
        ''' <summary>
        ''' Written on every serialization, even when no ID was set.
        ''' </summary>
        Private addedByIDField As System.Guid
        
        ''' <summary>
        ''' AddedByUserName and ChangedByUserName have a "" default and start as "", so an empty
        ''' name is not written and a missing attribute reads back as "".
        ''' </summary>
        Private addedByUserNameField As String = ""
        
        ''' <summary>
        ''' Written on every serialization, like AddedByID.
        ''' </summary>
        Private changedByIDField As System.Guid
        
        Private changedByUserNameField As String = ""
        
        ''' <summary>
        ''' An unset Date field holds Date.MinValue, which equals the DefaultValue on DateAdded, so
        ''' a date that was never set is not written. A missing attribute then reads back as
        ''' Date.MinValue.
        ''' </summary>
        Private dateAddedField As Date
        
        ''' <summary>
        ''' Follows the same rule as DateAdded: Date.MinValue is neither written nor distinguishable
        ''' from a missing attribute.
        ''' </summary>
        Private dateChangedField As Date
        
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
        Public Property AddedByID() As System.Guid
            Get
                Return Me.addedByIDField
            End Get
            Set
                Me.addedByIDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property AddedByUserName() As String
            Get
                Return Me.addedByUserNameField
            End Get
            Set
                Me.addedByUserNameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ChangedByID() As System.Guid
            Get
                Return Me.changedByIDField
            End Get
            Set
                Me.changedByIDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property ChangedByUserName() As String
            Get
                Return Me.changedByUserNameField
            End Get
            Set
                Me.changedByUserNameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(GetType(Date), "0001-01-01T00:00:00")>  _
        Public Property DateAdded() As Date
            Get
                Return Me.dateAddedField
            End Get
            Set
                ' The setter stores any Date as given; only a value equal to the DefaultValue is
                ' dropped on write.
                Me.dateAddedField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(GetType(Date), "0001-01-01T00:00:00")>  _
        Public Property DateChanged() As Date
            Get
                Return Me.dateChangedField
            End Get
            Set
                Me.dateChangedField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="Eltelix.AppFx.WebService.API.1"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class KpiInstanceTreeNode
        
        ''' <summary>
        ''' A child element, omitted when "", and read back as "" when missing.
        ''' </summary>
        Private descriptionField As String = ""
        
        ''' <summary>
        ''' A Guid attribute written on every serialization.
        ''' </summary>
        Private idField As System.Guid
        
        ''' <summary>
        ''' A Guid attribute written on every serialization.
        ''' </summary>
        Private kpiCatalogIDField As System.Guid
        
        ''' <summary>
        ''' Starts as Nothing, and the attribute is not written while Nothing.
        ''' </summary>
        Private nameField As String
        
        ''' <summary>
        ''' An enum attribute with no DefaultValue, so it is written on every serialization.
        ''' </summary>
        Private goalTypeField As KpiGoalType
        
        ''' <summary>
        ''' A Decimal attribute with no DefaultValue, so it is written on every serialization and is
        ''' 0 when never set.
        ''' </summary>
        Private goalValueField As Decimal
        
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
        Public Property KpiCatalogID() As System.Guid
            Get
                Return Me.kpiCatalogIDField
            End Get
            Set
                Me.kpiCatalogIDField = value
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
        Public Property GoalType() As KpiGoalType
            Get
                Return Me.goalTypeField
            End Get
            Set
                Me.goalTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property GoalValue() As Decimal
            Get
                Return Me.goalValueField
            End Get
            Set
                Me.goalValueField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="Eltelix.AppFx.WebService.API.1"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class KpiInstanceTreeFolder
        
        ''' <summary>
        ''' Leaf entries of this folder, each written as an "n" element inside a Nodes wrapper.
        ''' </summary>
        Private nodesField() As KpiInstanceTreeNode
        
        ''' <summary>
        ''' Subfolders, each a full KpiInstanceTreeFolder with its own Nodes and Folders. With no
        ''' XmlArrayItem, each entry is written as a KpiInstanceTreeFolder element.
        ''' </summary>
        Private foldersField() As KpiInstanceTreeFolder
        
        ''' <summary>
        ''' Starts as Nothing, and the attribute is not written while Nothing.
        ''' </summary>
        Private nameField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("n")>  _
        Public Property Nodes() As KpiInstanceTreeNode()
            Get
                Return Me.nodesField
            End Get
            Set
                Me.nodesField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Folders() As KpiInstanceTreeFolder()
            Get
                ' Returns the stored array itself, so walking it visits the live subfolders.
                ' Nothing means this folder has no subfolders.
                Return Me.foldersField
            End Get
            Set
                Me.foldersField = value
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
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="Eltelix.AppFx.WebService.API.1"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class KpiInstanceGetTreeReply
        
        ''' <summary>
        ''' The top of the KPI tree. A full walk visits Nodes at each folder and then recurses into
        ''' Folders, treating a Nothing array as empty at that level.
        ''' </summary>
        Private rootFolderField As KpiInstanceTreeFolder
        
        '''<remarks/>
        Public Property RootFolder() As KpiInstanceTreeFolder
            Get
                Return Me.rootFolderField
            End Get
            Set
                Me.rootFolderField = value
            End Set
        End Property
    End Class
End Namespace
