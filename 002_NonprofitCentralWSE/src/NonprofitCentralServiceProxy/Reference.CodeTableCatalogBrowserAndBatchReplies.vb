' Defines the reply and row objects that a SOAP web-service client in this namespace reads back
' from the server for code table entries, the catalog browser, business processes and data
' batches, plus the batch row and property objects that travel with them. Each class is a passive
' set of private fields behind read/write properties, and XmlSerializer maps the properties to XML
' through the attributes on them: XmlAttribute turns a scalar into an attribute, XmlArrayItem
' names the child elements of an array, and DefaultValue lets a matching value be left out.
' Replies nest the row types, so a list reply holds an array of rows and a catalog row holds a
' SourceInfo, while DependencyTreeNode contains further DependencyTreeNode objects to any depth.
' No method here calls another, instances share no state, and nothing checks the values a caller
' stores.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace NonprofitCentralServiceProxy
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class CodeTableEntryGetListReply
        
        ''' <summary>
        ''' Holds the list entries as a plain array that starts as Nothing. Because the class is
        ''' marked Serializable, binary serialization records this private field by its name, so
        ''' renaming the field breaks data already written that way.
        ''' </summary>
        Private rowsField() As TableEntryListOutputRow
        
        ''' <summary>
        ''' Starting at Alpha matches the DefaultValue on SortMethod, and that match keeps the round
        ''' trip consistent. XmlSerializer skips writing SortMethod when it equals Alpha, and a
        ''' reply that omits it still reads back as Alpha because the initializer has already set
        ''' it. Change both values together, or an omitted element would read back as something
        ''' else.
        ''' </summary>
        Private sortMethodField As ListSortMethod = ListSortMethod.Alpha
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("r")>  _
        Public Property Rows() As TableEntryListOutputRow()
            Get
                ' Returns the stored array reference itself, so editing an element through the
                ' result changes this reply. DebuggerStepThrough on the class makes the debugger
                ' step over this accessor.
                Return Me.rowsField
            End Get
            Set
                ' Stores whatever array it is given, Nothing included. With Nothing the serializer
                ' writes no Rows element; with two entries it writes a Rows element holding two
                ' children named r.
                Me.rowsField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute(ListSortMethod.Alpha)>  _
        Public Property SortMethod() As ListSortMethod
            Get
                ' After deserialization this is Alpha whenever the XML carried no SortMethod
                ' element, which cannot be told apart from a sent Alpha.
                Return Me.sortMethodField
            End Get
            Set
                Me.sortMethodField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class TableEntryListOutputRow
        
        ''' <summary>
        ''' Held in a Guid field but written as an XML attribute on each r element, so a row reads
        ''' like r ID="..." Code="..." Sequence="3". It has no DefaultValue, so it is written on
        ''' every row.
        ''' </summary>
        Private idField As System.Guid
        
        ''' <summary>
        ''' A Nothing code produces no Code attribute at all. When an r element without that
        ''' attribute is read, the field stays Nothing rather than becoming an empty string.
        ''' </summary>
        Private codeField As String
        
        ''' <summary>
        ''' Has no initializer and no DefaultValue, so Sequence is always written. A row built
        ''' without setting it goes out as Sequence="0", and a missing attribute on input also
        ''' leaves 0.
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
        Public Property Code() As String
            Get
                Return Me.codeField
            End Get
            Set
                Me.codeField = value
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
    Public Class CodeTableGetDescriptionReply
        
        ''' <summary>
        ''' Unlike the attribute-mapped row fields above, Description has no XmlAttribute, so it
        ''' travels as a child element of the reply; a Nothing value leaves the element out.
        ''' </summary>
        Private descriptionField As String
        
        '''<remarks/>
        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class CodeTableEntryUpdateReply
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class CodeTableEntryGetIDReply
        
        ''' <summary>
        ''' Here ID is a child element, while CodeTableEntryAddReply maps its ID as an attribute.
        ''' The two replies therefore use different XML shapes for the same property name.
        ''' </summary>
        Private idField As System.Guid
        
        '''<remarks/>
        Public Property ID() As System.Guid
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
    Public Class CodeTableEntryGetDescriptionReply
        
        ''' <summary>
        ''' Declared as its own XML type in the service namespace, even though its one member
        ''' matches CodeTableGetDescriptionReply; it is mapped to a child element in the same way.
        ''' </summary>
        Private descriptionField As String
        
        '''<remarks/>
        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class CodeTableEntryGetDataReply
        
        ''' <summary>
        ''' Has neither an initializer nor a DefaultValue, so Description is omitted when Nothing
        ''' and comes back as Nothing when absent.
        ''' </summary>
        Private descriptionField As String
        
        ''' <summary>
        ''' The false initializer and DefaultValue(false) on InActive work as a pair. An active
        ''' entry is written with no InActive element, and the reader fills the gap from the
        ''' initializer, so false survives the round trip without being sent.
        ''' </summary>
        Private inActiveField As Boolean = false
        
        ''' <summary>
        ''' Uses the same pairing with 0 for Sequence. For example, Sequence 0 is not written, while
        ''' Sequence 5 produces an element holding 5.
        ''' </summary>
        Private sequenceField As Integer = 0
        
        ''' <summary>
        ''' The DefaultValue on TSLong uses the type-and-string form, which converts "0" to a Long
        ''' 0. That converted value must equal this initializer, or an omitted TSLong would read
        ''' back differently from what was sent.
        ''' </summary>
        Private tSLongField As Long = 0
        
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
        <System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property InActive() As Boolean
            Get
                Return Me.inActiveField
            End Get
            Set
                Me.inActiveField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute(0)>  _
        Public Property Sequence() As Integer
            Get
                Return Me.sequenceField
            End Get
            Set
                Me.sequenceField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute(GetType(Long), "0")>  _
        Public Property TSLong() As Long
            Get
                ' Returns 0 when the reply carried no TSLong element, and that cannot be told
                ' apart from a sent 0, because 0 is never written.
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
    Public Class CodeTableEntryDeleteReply
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class CodeTableEntryAddReply
        
        ''' <summary>
        ''' ID is an XmlAttribute on the reply's own element here, so the new entry's Guid arrives
        ''' as an attribute value rather than as a child element.
        ''' </summary>
        Private idField As System.Guid
        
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
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class CatalogBrowserLoadCatalogItemReply
        
        ''' <summary>
        ''' Uses the same row type and the same r item name as CatalogBrowserGetItemsReply.Rows, so
        ''' code that reads catalog rows can take either array. Nothing means no LoadedItems element
        ''' was present.
        ''' </summary>
        Private loadedItemsField() As CatalogItemsListOutputRow
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("r")>  _
        Public Property LoadedItems() As CatalogItemsListOutputRow()
            Get
                Return Me.loadedItemsField
            End Get
            Set
                Me.loadedItemsField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class CatalogItemsListOutputRow
        
        ''' <summary>
        ''' Source is a class, so it is written as a nested Source element carrying its own Name and
        ''' Type attributes, while every other member of this row is an attribute.
        ''' </summary>
        Private sourceField As SourceInfo
        
        ''' <summary>
        ''' Has no initializer and no DefaultValue, so ItemType is written on every row. That
        ''' includes a row whose type was never set and still holds the enum's default value.
        ''' </summary>
        Private itemTypeField As CatalogItemType
        
        ''' <summary>
        ''' The string attributes from ItemID through ItemResourceName are left out of the XML when
        ''' Nothing and read back as Nothing when missing, so callers must test for Nothing before
        ''' using them.
        ''' </summary>
        Private itemIDField As String
        
        Private itemNameField As String
        
        Private itemDescriptionField As String
        
        Private itemAuthorField As String
        
        Private itemResourceNameField As String
        
        ''' <summary>
        ''' The initializer and DefaultValue both use SP, so SP is never written and an absent
        ''' ImplementationType attribute reads back as SP. A row with any other value carries it
        ''' explicitly.
        ''' </summary>
        Private implementationTypeField As CatalogImplementationType = CatalogImplementationType.SP
        
        ''' <summary>
        ''' ItemExists defaults to false through the same pairing of initializer and DefaultValue,
        ''' so only rows where it is true carry the attribute.
        ''' </summary>
        Private itemExistsField As Boolean = false
        
        ''' <summary>
        ''' The two report strings have no default, so a Nothing value is simply not written, and an
        ''' absent attribute leaves the field Nothing.
        ''' </summary>
        Private reportDeployLocationField As String
        
        Private reportFileNameField As String
        
        ''' <summary>
        ''' Uses the same false pairing as ItemExists, so a row without dependencies carries no
        ''' HasDependencies attribute.
        ''' </summary>
        Private hasDependenciesField As Boolean = false
        
        ''' <summary>
        ''' Starts as an empty string to match DefaultValue(""), so an empty ItemXml is not written.
        ''' A Nothing value is not written either, so the receiver reads back the empty string
        ''' rather than Nothing, and the two states cannot be told apart after a round trip.
        ''' </summary>
        Private itemXmlField As String = ""
        
        '''<remarks/>
        Public Property Source() As SourceInfo
            Get
                ' Returns Nothing when the row arrived without a Source element; callers reading
                ' Name or Type through it must test for that first.
                Return Me.sourceField
            End Get
            Set
                Me.sourceField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ItemType() As CatalogItemType
            Get
                Return Me.itemTypeField
            End Get
            Set
                Me.itemTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ItemID() As String
            Get
                Return Me.itemIDField
            End Get
            Set
                Me.itemIDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ItemName() As String
            Get
                Return Me.itemNameField
            End Get
            Set
                Me.itemNameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ItemDescription() As String
            Get
                Return Me.itemDescriptionField
            End Get
            Set
                Me.itemDescriptionField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ItemAuthor() As String
            Get
                Return Me.itemAuthorField
            End Get
            Set
                Me.itemAuthorField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ItemResourceName() As String
            Get
                Return Me.itemResourceNameField
            End Get
            Set
                Me.itemResourceNameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(CatalogImplementationType.SP)>  _
        Public Property ImplementationType() As CatalogImplementationType
            Get
                Return Me.implementationTypeField
            End Get
            Set
                ' Storing SP here means the attribute disappears from the next serialized form of
                ' this row.
                Me.implementationTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property ItemExists() As Boolean
            Get
                Return Me.itemExistsField
            End Get
            Set
                Me.itemExistsField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ReportDeployLocation() As String
            Get
                Return Me.reportDeployLocationField
            End Get
            Set
                Me.reportDeployLocationField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ReportFileName() As String
            Get
                Return Me.reportFileNameField
            End Get
            Set
                Me.reportFileNameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property HasDependencies() As Boolean
            Get
                Return Me.hasDependenciesField
            End Get
            Set
                Me.hasDependenciesField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property ItemXml() As String
            Get
                ' Returns the empty string rather than Nothing for any row whose ItemXml attribute
                ' was missing.
                Return Me.itemXmlField
            End Get
            Set
                Me.itemXmlField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class SourceInfo
        
        ''' <summary>
        ''' Name is an attribute of the Source element and stays Nothing when absent.
        ''' </summary>
        Private nameField As String
        
        ''' <summary>
        ''' The initializer and DefaultValue both use Assembly, so that value is left off the wire
        ''' and restored on read; only other SourceType values appear as a Type attribute.
        ''' </summary>
        Private typeField As SourceType = SourceType.Assembly
        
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
         System.ComponentModel.DefaultValueAttribute(SourceType.Assembly)>  _
        Public Property Type() As SourceType
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class CatalogBrowserGetItemsReply
        
        ''' <summary>
        ''' The four arrays of this reply are independent. No code here keeps Authors, ItemTypes or
        ''' Sources in step with the rows in Rows, and any of them may be Nothing on its own.
        ''' </summary>
        Private rowsField() As CatalogItemsListOutputRow
        
        ''' <summary>
        ''' Written as an Authors element whose children are named a, one per string in the array.
        ''' </summary>
        Private authorsField() As String
        
        ''' <summary>
        ''' Items are named t, and IsNullable false means no nil marker is written for them; an enum
        ''' entry cannot be Nothing anyway.
        ''' </summary>
        Private itemTypesField() As CatalogItemType
        
        ''' <summary>
        ''' Each SourceInfo becomes an s element with a Name attribute and a Type attribute, and
        ''' Type is left off when it is Assembly.
        ''' </summary>
        Private sourcesField() As SourceInfo
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("r")>  _
        Public Property Rows() As CatalogItemsListOutputRow()
            Get
                Return Me.rowsField
            End Get
            Set
                Me.rowsField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("a")>  _
        Public Property Authors() As String()
            Get
                Return Me.authorsField
            End Get
            Set
                Me.authorsField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("t", IsNullable:=false)>  _
        Public Property ItemTypes() As CatalogItemType()
            Get
                Return Me.itemTypesField
            End Get
            Set
                Me.itemTypesField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("s")>  _
        Public Property Sources() As SourceInfo()
            Get
                Return Me.sourcesField
            End Get
            Set
                Me.sourcesField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class CatalogBrowserGetItemByIDReply
        
        ''' <summary>
        ''' CatalogBase is written as a nested element according to its own type's mapping, and
        ''' Nothing leaves it out.
        ''' </summary>
        Private catalogBaseField As CatalogBase
        
        ''' <summary>
        ''' Has no DefaultValue, so HasBeenLoaded is written as true or false in every reply and
        ''' reads back false when missing.
        ''' </summary>
        Private hasBeenLoadedField As Boolean
        
        '''<remarks/>
        Public Property CatalogBase() As CatalogBase
            Get
                Return Me.catalogBaseField
            End Get
            Set
                Me.catalogBaseField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property HasBeenLoaded() As Boolean
            Get
                Return Me.hasBeenLoadedField
            End Get
            Set
                Me.hasBeenLoadedField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class DependencyTreeNode
        
        ''' <summary>
        ''' A node carries one catalog row in OutputRow and its children in Nodes, which makes this
        ''' type recursive.
        ''' </summary>
        Private outputRowField As CatalogItemsListOutputRow
        
        ''' <summary>
        ''' Without an XmlArrayItem, each child is written inside Nodes as an element named
        ''' DependencyTreeNode, so the XML nests one level deeper for each level of the tree. A leaf
        ''' may arrive with Nothing, when Nodes was absent, or with an empty array, when an empty
        ''' Nodes element was sent, so code that walks the tree must treat both as having no
        ''' children.
        ''' </summary>
        Private nodesField() As DependencyTreeNode
        
        '''<remarks/>
        Public Property OutputRow() As CatalogItemsListOutputRow
            Get
                Return Me.outputRowField
            End Get
            Set
                Me.outputRowField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Nodes() As DependencyTreeNode()
            Get
                Return Me.nodesField
            End Get
            Set
                ' Stores the array as given. If a node is placed among its own descendants, the
                ' structure becomes circular, and XmlSerializer throws an exception when it meets
                ' such a reference while writing.
                Me.nodesField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class DependencyTree
        
        ''' <summary>
        ''' Root is the only way into the tree; Nothing means the reply carried no nodes.
        ''' </summary>
        Private rootField As DependencyTreeNode
        
        '''<remarks/>
        Public Property Root() As DependencyTreeNode
            Get
                Return Me.rootField
            End Get
            Set
                Me.rootField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class CatalogBrowserGetDependencyTreeReply
        
        ''' <summary>
        ''' Wraps the tree in one more level, so a reader goes from the reply to DependencyTree,
        ''' then Root, then each Nodes array in turn.
        ''' </summary>
        Private dependencyTreeField As DependencyTree
        
        '''<remarks/>
        Public Property DependencyTree() As DependencyTree
            Get
                Return Me.dependencyTreeField
            End Get
            Set
                Me.dependencyTreeField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class CatalogBrowserGetCatalogResourceReply
        
        ''' <summary>
        ''' A plain string element that is omitted when Nothing; no code here parses or checks its
        ''' content.
        ''' </summary>
        Private catalogResourceField As String
        
        '''<remarks/>
        Public Property CatalogResource() As String
            Get
                Return Me.catalogResourceField
            End Get
            Set
                Me.catalogResourceField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class CatalogBrowserGetCatalogItemReply
        
        ''' <summary>
        ''' Holds the same CatalogBase type as CatalogBrowserGetItemByIDReply, but this reply has no
        ''' HasBeenLoaded flag beside it.
        ''' </summary>
        Private catalogBaseField As CatalogBase
        
        '''<remarks/>
        Public Property CatalogBase() As CatalogBase
            Get
                Return Me.catalogBaseField
            End Get
            Set
                Me.catalogBaseField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class BusinessProcessOutputLoadReply
        
        ''' <summary>
        ''' DataSet implements IXmlSerializable, so XmlSerializer lets the DataSet write and read
        ''' its own XML instead of mapping its public properties one by one.
        ''' </summary>
        Private dataSetField As System.Data.DataSet
        
        '''<remarks/>
        Public Property DataSet() As System.Data.DataSet
            Get
                Return Me.dataSetField
            End Get
            Set
                Me.dataSetField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class BusinessProcessInformationReply
        
        ''' <summary>
        ''' The process name and BusinessProcessID are held in separate fields, and nothing here
        ''' checks that they describe the same process.
        ''' </summary>
        Private businessProcessNameField As String
        
        ''' <summary>
        ''' A plain string element that is left out when Nothing.
        ''' </summary>
        Private parameterTableNameField As String
        
        Private businessProcessIDField As System.Guid
        
        ''' <summary>
        ''' The property is spelled FormMetadata, while BatchTemplateGetMetaDataReply spells it
        ''' FormMetaData. Element names follow property names, so the two replies use differently
        ''' cased elements for the same type.
        ''' </summary>
        Private formMetadataField As FormMetaData
        
        ''' <summary>
        ''' ProcessorComponent is written as a nested element whose content follows the
        ''' CLRCatalogImplementation type's mapping, and Nothing leaves it out.
        ''' </summary>
        Private processorComponentField As CLRCatalogImplementation
        
        '''<remarks/>
        Public Property BusinessProcessName() As String
            Get
                Return Me.businessProcessNameField
            End Get
            Set
                Me.businessProcessNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ParameterTableName() As String
            Get
                Return Me.parameterTableNameField
            End Get
            Set
                Me.parameterTableNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BusinessProcessID() As System.Guid
            Get
                Return Me.businessProcessIDField
            End Get
            Set
                Me.businessProcessIDField = value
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
        Public Property ProcessorComponent() As CLRCatalogImplementation
            Get
                Return Me.processorComponentField
            End Get
            Set
                Me.processorComponentField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class BusinessProcessGenerateActiveXScriptReply
        
        ''' <summary>
        ''' A plain string element; Nothing omits it, and its text is passed through without any
        ''' checks here.
        ''' </summary>
        Private scriptField As String
        
        '''<remarks/>
        Public Property Script() As String
            Get
                Return Me.scriptField
            End Get
            Set
                Me.scriptField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class BatchValidateReply
        
        ''' <summary>
        ''' Items are named e and IsNullable is false, so a Nothing entry in the array produces no e
        ''' element. The receiving array can then be shorter than the one that was set.
        ''' </summary>
        Private exceptionsField() As BatchRowException
        
        ''' <summary>
        ''' None of the counts or totals in this reply has a DefaultValue, so each is written every
        ''' time, and a missing element reads back as zero or false.
        ''' </summary>
        Private numberValidatedSuccessfullyField As Integer
        
        ''' <summary>
        ''' TotalsBalance is stored as given; no code here works it out from TotalAmount,
        ''' TotalProjectedAmount or the record counts.
        ''' </summary>
        Private totalsBalanceField As Boolean
        
        ''' <summary>
        ''' Decimal values are written as XML decimal text in invariant form, so the two amounts do
        ''' not depend on the client's culture settings.
        ''' </summary>
        Private totalAmountField As Decimal
        
        Private totalProjectedAmountField As Decimal
        
        ''' <summary>
        ''' TotalNumber and ProjectedNumber are independent integers with no check that either
        ''' relates to NumberValidatedSuccessfully or to the length of Exceptions.
        ''' </summary>
        Private totalNumberField As Integer
        
        Private projectedNumberField As Integer
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("e", IsNullable:=false)>  _
        Public Property Exceptions() As BatchRowException()
            Get
                Return Me.exceptionsField
            End Get
            Set
                Me.exceptionsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NumberValidatedSuccessfully() As Integer
            Get
                Return Me.numberValidatedSuccessfullyField
            End Get
            Set
                Me.numberValidatedSuccessfullyField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TotalsBalance() As Boolean
            Get
                Return Me.totalsBalanceField
            End Get
            Set
                Me.totalsBalanceField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TotalAmount() As Decimal
            Get
                Return Me.totalAmountField
            End Get
            Set
                Me.totalAmountField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TotalProjectedAmount() As Decimal
            Get
                Return Me.totalProjectedAmountField
            End Get
            Set
                Me.totalProjectedAmountField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TotalNumber() As Integer
            Get
                Return Me.totalNumberField
            End Get
            Set
                Me.totalNumberField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ProjectedNumber() As Integer
            Get
                Return Me.projectedNumberField
            End Get
            Set
                Me.projectedNumberField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class BatchRowException
        
        ''' <summary>
        ''' ID is a String here, unlike the Guid IDs in the other replies, so it is copied as text
        ''' without any format check.
        ''' </summary>
        Private idField As String
        
        Private errorMessageField As String
        
        ''' <summary>
        ''' An Integer without a DefaultValue, so RowNumber is written on every exception and reads
        ''' back 0 when missing.
        ''' </summary>
        Private rowNumberField As Integer
        
        ''' <summary>
        ''' The enum has no initializer and no DefaultValue, so ErrorMessageTypeCode is always
        ''' written, even when it was never set.
        ''' </summary>
        Private errorMessageTypeCodeField As BatchMessageType
        
        '''<remarks/>
        Public Property ID() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ErrorMessage() As String
            Get
                Return Me.errorMessageField
            End Get
            Set
                Me.errorMessageField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property RowNumber() As Integer
            Get
                Return Me.rowNumberField
            End Get
            Set
                Me.rowNumberField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ErrorMessageTypeCode() As BatchMessageType
            Get
                Return Me.errorMessageTypeCodeField
            End Get
            Set
                Me.errorMessageTypeCodeField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class BatchTemplateGetMetaDataReply
        
        ''' <summary>
        ''' Holds the same FormMetaData type as BusinessProcessInformationReply, written as a nested
        ''' element that is omitted when Nothing.
        ''' </summary>
        Private formMetaDataField As FormMetaData
        
        '''<remarks/>
        Public Property FormMetaData() As FormMetaData
            Get
                Return Me.formMetaDataField
            End Get
            Set
                Me.formMetaDataField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class BatchSaveReply
        
        ''' <summary>
        ''' A Guid with no DefaultValue, so BatchID is written in every reply, including one where
        ''' DataSaved is false.
        ''' </summary>
        Private batchIDField As System.Guid
        
        ''' <summary>
        ''' DataSaved is always written and reads back false when missing, so an absent element
        ''' looks the same as a reported failure.
        ''' </summary>
        Private dataSavedField As Boolean
        
        ''' <summary>
        ''' Uses the same e item name and IsNullable false as BatchValidateReply.Exceptions, so both
        ''' replies share one BatchRowException layout.
        ''' </summary>
        Private exceptionsField() As BatchRowException
        
        '''<remarks/>
        Public Property BatchID() As System.Guid
            Get
                Return Me.batchIDField
            End Get
            Set
                Me.batchIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DataSaved() As Boolean
            Get
                Return Me.dataSavedField
            End Get
            Set
                Me.dataSavedField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("e", IsNullable:=false)>  _
        Public Property Exceptions() As BatchRowException()
            Get
                Return Me.exceptionsField
            End Get
            Set
                Me.exceptionsField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class BatchProperties
        
        ''' <summary>
        ''' The projected and current record counts and amounts are separate fields, and
        ''' HasProjectedTotals is stored on its own; nothing here keeps them consistent with one
        ''' another.
        ''' </summary>
        Private projectedNumberOfRecordsField As Integer
        
        Private projectedAmountField As Decimal
        
        ''' <summary>
        ''' ProcessorID and the Processor string are stored independently, so changing one does not
        ''' update the other.
        ''' </summary>
        Private processorIDField As System.Guid
        
        Private processorField As String
        
        Private currentNumberOfRecordsField As Integer
        
        Private currentTotalAmountField As Decimal
        
        Private hasProjectedTotalsField As Boolean
        
        Private batchNumberField As String
        
        ''' <summary>
        ''' WorkflowStateID and WorkflowState are likewise independent, and no code here looks up
        ''' one from the other.
        ''' </summary>
        Private workflowStateIDField As System.Guid
        
        Private workflowStateField As String
        
        Private hasNetCommunityProcessorField As Boolean
        
        ''' <summary>
        ''' A Guid with no DefaultValue, so ValidationReportID is written on every serialization,
        ''' whether or not it was set.
        ''' </summary>
        Private validationReportIDField As System.Guid
        
        Private useReviewWorkflowField As Boolean
        
        Private disableAddNewRowField As Boolean
        
        ''' <summary>
        ''' Settings is a nested BatchSettings element that is omitted when Nothing, so readers must
        ''' test for Nothing before using it.
        ''' </summary>
        Private settingsField As BatchSettings
        
        '''<remarks/>
        Public Property ProjectedNumberOfRecords() As Integer
            Get
                Return Me.projectedNumberOfRecordsField
            End Get
            Set
                Me.projectedNumberOfRecordsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ProjectedAmount() As Decimal
            Get
                Return Me.projectedAmountField
            End Get
            Set
                Me.projectedAmountField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ProcessorID() As System.Guid
            Get
                Return Me.processorIDField
            End Get
            Set
                Me.processorIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Processor() As String
            Get
                Return Me.processorField
            End Get
            Set
                Me.processorField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CurrentNumberOfRecords() As Integer
            Get
                Return Me.currentNumberOfRecordsField
            End Get
            Set
                Me.currentNumberOfRecordsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CurrentTotalAmount() As Decimal
            Get
                Return Me.currentTotalAmountField
            End Get
            Set
                Me.currentTotalAmountField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property HasProjectedTotals() As Boolean
            Get
                Return Me.hasProjectedTotalsField
            End Get
            Set
                Me.hasProjectedTotalsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BatchNumber() As String
            Get
                Return Me.batchNumberField
            End Get
            Set
                Me.batchNumberField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property WorkflowStateID() As System.Guid
            Get
                Return Me.workflowStateIDField
            End Get
            Set
                Me.workflowStateIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property WorkflowState() As String
            Get
                Return Me.workflowStateField
            End Get
            Set
                Me.workflowStateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property HasNetCommunityProcessor() As Boolean
            Get
                Return Me.hasNetCommunityProcessorField
            End Get
            Set
                Me.hasNetCommunityProcessorField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ValidationReportID() As System.Guid
            Get
                Return Me.validationReportIDField
            End Get
            Set
                Me.validationReportIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property UseReviewWorkflow() As Boolean
            Get
                Return Me.useReviewWorkflowField
            End Get
            Set
                Me.useReviewWorkflowField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DisableAddNewRow() As Boolean
            Get
                Return Me.disableAddNewRowField
            End Get
            Set
                Me.disableAddNewRowField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Settings() As BatchSettings
            Get
                Return Me.settingsField
            End Get
            Set
                Me.settingsField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class BatchDataRow
        
        ''' <summary>
        ''' Row ID is a String, matching BatchRowException.ID, so the same text value can be carried
        ''' in both types.
        ''' </summary>
        Private idField As String
        
        ''' <summary>
        ''' Every Boolean flag on this row lacks a DefaultValue, so AddRow and the flags after it
        ''' are always written and read back false when missing.
        ''' </summary>
        Private addRowField As Boolean
        
        ''' <summary>
        ''' DataFormItem is a nested element whose mapping belongs to its own type, and Nothing
        ''' leaves it out.
        ''' </summary>
        Private dataFormItemField As DataFormItem
        
        ''' <summary>
        ''' ExceptionMessage and ExceptionMessageTypeCode are stored separately; setting one does
        ''' not set or clear the other.
        ''' </summary>
        Private exceptionMessageField As String
        
        Private exceptionMessageTypeCodeField As BatchMessageType
        
        ''' <summary>
        ''' UserMessage is stored apart from the two clear flags; nothing here empties it when
        ''' ClearUserMessage is true.
        ''' </summary>
        Private userMessageField As String
        
        Private clearUserMessageField As Boolean
        
        ''' <summary>
        ''' ClearSystemMessage is a stored flag only; no code here acts on it or touches
        ''' ExceptionMessage.
        ''' </summary>
        Private clearSystemMessageField As Boolean
        
        ''' <summary>
        ''' IgnoreDuplicate is held as given; nothing in this type reads it.
        ''' </summary>
        Private ignoreDuplicateField As Boolean
        
        '''<remarks/>
        Public Property ID() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AddRow() As Boolean
            Get
                Return Me.addRowField
            End Get
            Set
                Me.addRowField = value
            End Set
        End Property
        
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
        Public Property ExceptionMessage() As String
            Get
                Return Me.exceptionMessageField
            End Get
            Set
                Me.exceptionMessageField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ExceptionMessageTypeCode() As BatchMessageType
            Get
                Return Me.exceptionMessageTypeCodeField
            End Get
            Set
                Me.exceptionMessageTypeCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property UserMessage() As String
            Get
                Return Me.userMessageField
            End Get
            Set
                Me.userMessageField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ClearUserMessage() As Boolean
            Get
                Return Me.clearUserMessageField
            End Get
            Set
                Me.clearUserMessageField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ClearSystemMessage() As Boolean
            Get
                Return Me.clearSystemMessageField
            End Get
            Set
                Me.clearSystemMessageField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IgnoreDuplicate() As Boolean
            Get
                Return Me.ignoreDuplicateField
            End Get
            Set
                ' Stores the flag with no checks, like every setter in these classes.
                Me.ignoreDuplicateField = value
            End Set
        End Property
    End Class
End Namespace
