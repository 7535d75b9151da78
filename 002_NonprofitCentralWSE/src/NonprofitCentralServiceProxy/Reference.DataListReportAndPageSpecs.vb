' Defines the objects that XmlSerializer maps to and from XML specification documents for data
' lists, reports and page definitions, plus a KPI form definition, with each group tied to its own
' XML namespace. A spec object such as DataListSpec, ReportSpec or PageDefinitionSpec is the root.
' Its object-valued properties become nested elements, such as RSS feed and channel settings,
' report data retrieval entries, and page headers and links. Scalar properties become attributes
' or text content. Each property only stores and returns its backing field, so the serialization
' attributes alone decide the XML shape, with defaults and Specified flags deciding which optional
' values appear. Option Strict Off permits implicit narrowing and late-bound member calls, which
' matters where values are held as Object.
Option Strict Off
Option Explicit On

Imports System
Imports System.CodeDom.Compiler
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace NonprofitCentralServiceProxy
    
    ''' <summary>
    ''' KpiFormDefinition wraps one FormMetaData child. The class belongs to the KPI namespace, but
    ''' that element is written qualified with the common types namespace, so one element mixes two
    ''' namespaces.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="bb_appfx_kpi")>  _
    Public Class KpiFormDefinition
        
        ''' <summary>
        ''' The element is not declared nullable, so a null value leaves the FormMetaData element
        ''' out of the output entirely, and an absent element reads back as Nothing.
        ''' </summary>
        Private formMetaDataField As FormMetaData
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Namespace:="bb_appfx_commontypes")>  _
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
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="bb_appfx_datalist"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DataListSpec
        Inherits CatalogBase
        
        ''' <summary>
        ''' DataListSpec is the root of a data list document and extends CatalogBase, whose public
        ''' members XmlSerializer writes together with those declared here. Elements follow the
        ''' declaration order of the properties, so reordering them changes the layout of the
        ''' written document. ResourceFile holds a ComponentIdentifier and is omitted when null.
        ''' </summary>
        Private resourceFileField As ComponentIdentifier
        
        ''' <summary>
        ''' RSSFeed is optional. When set, its DataListRSSFeedType writes nested Channel and Item
        ''' elements and a style attribute beneath an RSSFeed element.
        ''' </summary>
        Private rSSFeedField As DataListRSSFeedType
        
        ''' <summary>
        ''' Item is a choice between two element names. Reading SPDataList stores an
        ''' SPCatalogImplementation, and reading CLRDataList stores a CLRCatalogImplementation. On
        ''' write, the runtime type picks the element name, and a value of any other type makes
        ''' serialization fail with an InvalidOperationException.
        ''' </summary>
        Private itemField As Object
        
        ''' <summary>
        ''' Context holds a ContextInformation child. Like the other reference-typed children here,
        ''' it writes no element when null and stays Nothing when the element is missing on read.
        ''' </summary>
        Private contextField As ContextInformation
        
        ''' <summary>
        ''' Parameters wraps a FormMetaData inside DataListParameterInfo, giving the data list the
        ''' same parameter shape that KpiFormDefinition uses directly.
        ''' </summary>
        Private parametersField As DataListParameterInfo
        
        ''' <summary>
        ''' Output holds a DataListOutputType child, omitted when null.
        ''' </summary>
        Private outputField As DataListOutputType
        
        ''' <summary>
        ''' AlterExistingPages is written in the page definition namespace, the same namespace
        ''' PageDefinitionSpec uses for its own AlterExistingPages element, so both spec kinds
        ''' produce that element in one namespace.
        ''' </summary>
        Private alterExistingPagesField As AlterExistingPagesDescriptor
        
        ''' <summary>
        ''' SecurityUIFolder is the only attribute in this class with a namespace. It is written
        ''' qualified in the common types namespace, so an unprefixed SecurityUIFolder attribute in
        ''' input does not bind to this property.
        ''' </summary>
        Private securityUIFolderField As String
        
        ''' <summary>
        ''' Initialized to True to match DefaultValue(true). The serializer leaves the attribute out
        ''' while the value equals that default. On read it does not apply DefaultValue itself, so
        ''' the initializer is what keeps the value True when the attribute is absent. Example: a
        ''' fresh spec writes no SecurityUIDisplayFeature attribute, while setting it to False
        ''' writes SecurityUIDisplayFeature="false".
        ''' </summary>
        Private securityUIDisplayFeatureField As Boolean = true
        
        ''' <summary>
        ''' Starts False, matching DefaultValue(false), so this attribute appears in output only
        ''' after the property is set to True.
        ''' </summary>
        Private bPSecurityContextIDIsParameterSetIDField As Boolean = False
        
        ''' <summary>
        ''' Same default pattern: SkipOutputSchemaValidation="true" is written only once the
        ''' property is True, and a document without the attribute reads back as False.
        ''' </summary>
        Private skipOutputSchemaValidationField As Boolean = False
        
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
        Public Property RSSFeed() As DataListRSSFeedType
            Get
                Return Me.rSSFeedField
            End Get
            Set
                Me.rSSFeedField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("SPDataList", GetType(SPCatalogImplementation)),  _
         System.Xml.Serialization.XmlElementAttribute("CLRDataList", GetType(CLRCatalogImplementation))>  _
        Public Property Item() As Object
            Get
                ' Returns whichever implementation object was read or assigned. Test its type
                ' before casting; under Option Strict Off a direct member call on it is late-bound
                ' and fails at run time if the object lacks that member.
                Return Me.itemField
            End Get
            Set
                Me.itemField = value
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
        Public Property Parameters() As DataListParameterInfo
            Get
                Return Me.parametersField
            End Get
            Set
                Me.parametersField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Output() As DataListOutputType
            Get
                Return Me.outputField
            End Get
            Set
                Me.outputField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Namespace:="bb_appfx_pagedefinition")>  _
        Public Property AlterExistingPages() As AlterExistingPagesDescriptor
            Get
                Return Me.alterExistingPagesField
            End Get
            Set
                Me.alterExistingPagesField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Qualified, Namespace:="bb_appfx_commontypes")>  _
        Public Property SecurityUIFolder() As String
            Get
                Return Me.securityUIFolderField
            End Get
            Set
                Me.securityUIFolderField = value
            End Set
        End Property
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property BPSecurityContextIDIsParameterSetID() As Boolean
            Get
                Return Me.bPSecurityContextIDIsParameterSetIDField
            End Get
            Set
                Me.bPSecurityContextIDIsParameterSetIDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property SkipOutputSchemaValidation() As Boolean
            Get
                Return Me.skipOutputSchemaValidationField
            End Get
            Set
                Me.skipOutputSchemaValidationField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="bb_appfx_datalist"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DataListRSSFeedType
        
        ''' <summary>
        ''' DataListRSSFeedType groups an optional Channel element, an optional Item element and a
        ''' style attribute. Channel and Item are each omitted when null.
        ''' </summary>
        Private channelField As RSSChannelType
        
        Private itemField As RSSItemType
        
        ''' <summary>
        ''' The initializer supplies RSSFeedType.feed when a document has no style attribute. On
        ''' write, the serializer leaves the attribute out when the value matches the
        ''' DefaultValue(0) given on the property.
        ''' </summary>
        Private styleField As RSSFeedType = RSSFeedType.feed
        
        '''<remarks/>
        Public Property Channel() As RSSChannelType
            Get
                Return Me.channelField
            End Get
            Set
                Me.channelField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Item() As RSSItemType
            Get
                Return Me.itemField
            End Get
            Set
                Me.itemField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(0)>  _
        Public Property style() As RSSFeedType
            Get
                ' The property is spelled in lower case, and that exact spelling is the XML
                ' attribute name, so renaming it changes the document format that readers expect.
                Return Me.styleField
            End Get
            Set
                Me.styleField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="bb_appfx_datalist"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class RSSChannelType
        
        ''' <summary>
        ''' ViewDataFormID is a value type and cannot be null, so ViewDataFormIDSpecified alone
        ''' decides whether its element is written. Setting only ViewDataFormID leaves the flag
        ''' False, and the element is dropped from output.
        ''' </summary>
        Private viewDataFormIDField As System.Guid
        
        ''' <summary>
        ''' XmlSerializer consults this flag on write and sets it to True on read when a
        ''' ViewDataFormID element is present. XmlIgnore on its property keeps the flag itself out
        ''' of the XML.
        ''' </summary>
        Private viewDataFormIDFieldSpecified As Boolean
        
        ''' <summary>
        ''' Title, Description and Author share FormattedStringType, so each can carry a caption, a
        ''' resource key and field arguments in the same nested shape.
        ''' </summary>
        Private titleField As FormattedStringType
        
        Private descriptionField As FormattedStringType
        
        Private authorField As FormattedStringType
        
        ''' <summary>
        ''' Image is an RSSImage child element, omitted when null.
        ''' </summary>
        Private imageField As RSSImage
        
        ''' <summary>
        ''' Groups is written as a Groups wrapper element holding one Group child per array entry. A
        ''' null array writes no wrapper, and an empty array writes an empty wrapper element.
        ''' </summary>
        Private groupsField() As FeedGroupType
        
        ''' <summary>
        ''' Categories uses the same wrapped pattern with Category children. IsNullable false means
        ''' no entry is ever written with an xsi:nil marker.
        ''' </summary>
        Private categoriesField() As FormattedStringType
        
        '''<remarks/>
        Public Property ViewDataFormID() As System.Guid
            Get
                Return Me.viewDataFormIDField
            End Get
            Set
                Me.viewDataFormIDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ViewDataFormIDSpecified() As Boolean
            Get
                Return Me.viewDataFormIDFieldSpecified
            End Get
            Set
                Me.viewDataFormIDFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Title() As FormattedStringType
            Get
                Return Me.titleField
            End Get
            Set
                Me.titleField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Description() As FormattedStringType
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Author() As FormattedStringType
            Get
                Return Me.authorField
            End Get
            Set
                Me.authorField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Image() As RSSImage
            Get
                Return Me.imageField
            End Get
            Set
                Me.imageField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("Group", IsNullable:=false)>  _
        Public Property Groups() As FeedGroupType()
            Get
                ' The getter hands back the stored array itself, so changing an element of the
                ' returned array changes this object without going through the setter.
                Return Me.groupsField
            End Get
            Set
                Me.groupsField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("Category", IsNullable:=false)>  _
        Public Property Categories() As FormattedStringType()
            Get
                Return Me.categoriesField
            End Get
            Set
                Me.categoriesField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="bb_appfx_datalist"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class FormattedStringType
        
        ''' <summary>
        ''' FormattedStringType keeps Caption and ResourceKey as attributes, plus an optional
        ''' FieldArguments wrapper whose Field children each hold one string. Null strings leave
        ''' their attributes out.
        ''' </summary>
        Private fieldArgumentsField() As String
        
        Private captionField As String
        
        Private resourceKeyField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("Field", IsNullable:=false)>  _
        Public Property FieldArguments() As String()
            Get
                ' Returned by reference like the other arrays here. A null array omits the
                ' FieldArguments wrapper element completely.
                Return Me.fieldArgumentsField
            End Get
            Set
                Me.fieldArgumentsField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Caption() As String
            Get
                ' Caption and ResourceKey are independent attributes. Nothing in this class
                ' chooses between them, so both, either or neither may be present.
                Return Me.captionField
            End Get
            Set
                Me.captionField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ResourceKey() As String
            Get
                Return Me.resourceKeyField
            End Get
            Set
                Me.resourceKeyField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="bb_appfx_datalist"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class RSSImage
        
        ''' <summary>
        ''' RSSImage writes ImageKey, Title and Description as child elements and Height and Width
        ''' as attributes. The two integers rely on Specified flags, so an image with no size writes
        ''' no size attributes.
        ''' </summary>
        Private imageKeyField As String
        
        Private titleField As FormattedStringType
        
        Private descriptionField As FormattedStringType
        
        ''' <summary>
        ''' Example: after reading an Image element with Height="32", Height is 32 and
        ''' HeightSpecified is True. A document without Height leaves both Height and
        ''' HeightSpecified at their unset values.
        ''' </summary>
        Private heightField As Integer
        
        Private heightFieldSpecified As Boolean
        
        ''' <summary>
        ''' Width pairs with WidthSpecified exactly as Height does with HeightSpecified. The two
        ''' flags are independent, so one dimension can be written without the other.
        ''' </summary>
        Private widthField As Integer
        
        Private widthFieldSpecified As Boolean
        
        '''<remarks/>
        Public Property ImageKey() As String
            Get
                Return Me.imageKeyField
            End Get
            Set
                Me.imageKeyField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Title() As FormattedStringType
            Get
                Return Me.titleField
            End Get
            Set
                Me.titleField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Description() As FormattedStringType
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Height() As Integer
            Get
                Return Me.heightField
            End Get
            Set
                ' The setter does not touch HeightSpecified. Assigning Height = 32 while the flag
                ' stays False still writes no Height attribute, so set both together.
                Me.heightField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property HeightSpecified() As Boolean
            Get
                ' Hidden from the XML by XmlIgnore. It exists only so the serializer can tell an
                ' unset Height from one that should be written.
                Return Me.heightFieldSpecified
            End Get
            Set
                Me.heightFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Width() As Integer
            Get
                Return Me.widthField
            End Get
            Set
                Me.widthField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property WidthSpecified() As Boolean
            Get
                Return Me.widthFieldSpecified
            End Get
            Set
                Me.widthFieldSpecified = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="bb_appfx_datalist"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class FeedGroupType
        
        ''' <summary>
        ''' FeedGroupType is the shape of each Group entry in RSSChannelType.Groups, reduced to a
        ''' single Field attribute that is omitted when null.
        ''' </summary>
        Private fieldField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Field() As String
            Get
                Return Me.fieldField
            End Get
            Set
                Me.fieldField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="bb_appfx_datalist"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class RSSItemType
        
        ''' <summary>
        ''' RSSItemType holds IDField and PublicationDateField as string child elements, together
        ''' with formatted Title and Author, a DefaultLink, a DescriptionRenderer and a Categories
        ''' list. Each child is optional and is dropped from output when null.
        ''' </summary>
        Private iDFieldField As String
        
        Private titleField As FormattedStringType
        
        ''' <summary>
        ''' Kept as a string, so the serializer writes and reads its text unchanged and performs no
        ''' date conversion on it.
        ''' </summary>
        Private publicationDateFieldField As String
        
        ''' <summary>
        ''' DefaultLink is an ItemLink child that carries a LinkContext, a PageID and an optional
        ''' TabID.
        ''' </summary>
        Private defaultLinkField As ItemLink
        
        ''' <summary>
        ''' DescriptionRenderer is an RSSDescriptionRenderer child, omitted when null.
        ''' </summary>
        Private descriptionRendererField As RSSDescriptionRenderer
        
        Private authorField As FormattedStringType
        
        ''' <summary>
        ''' Item-level Categories uses the same Category item name and wrapper rule as
        ''' RSSChannelType.Categories, so both levels produce an identical XML shape.
        ''' </summary>
        Private categoriesField() As FormattedStringType
        
        '''<remarks/>
        Public Property IDField() As String
            Get
                Return Me.iDFieldField
            End Get
            Set
                Me.iDFieldField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Title() As FormattedStringType
            Get
                Return Me.titleField
            End Get
            Set
                Me.titleField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PublicationDateField() As String
            Get
                Return Me.publicationDateFieldField
            End Get
            Set
                Me.publicationDateFieldField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DefaultLink() As ItemLink
            Get
                Return Me.defaultLinkField
            End Get
            Set
                Me.defaultLinkField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DescriptionRenderer() As RSSDescriptionRenderer
            Get
                Return Me.descriptionRendererField
            End Get
            Set
                Me.descriptionRendererField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Author() As FormattedStringType
            Get
                Return Me.authorField
            End Get
            Set
                Me.authorField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("Category", IsNullable:=false)>  _
        Public Property Categories() As FormattedStringType()
            Get
                Return Me.categoriesField
            End Get
            Set
                Me.categoriesField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="bb_appfx_datalist"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ItemLink
        
        ''' <summary>
        ''' ContextID is a LinkContext child element, not an identifier value. Its content takes one
        ''' of two element forms decided by LinkContext.Item.
        ''' </summary>
        Private contextIDField As LinkContext
        
        ''' <summary>
        ''' PageID has no Specified flag, so a PageID element is written on every serialization,
        ''' even when the property was never assigned.
        ''' </summary>
        Private pageIDField As System.Guid
        
        ''' <summary>
        ''' TabID, by contrast, is written only while TabIDSpecified is True. Supplying a tab
        ''' requires setting both properties.
        ''' </summary>
        Private tabIDField As System.Guid
        
        Private tabIDFieldSpecified As Boolean
        
        '''<remarks/>
        Public Property ContextID() As LinkContext
            Get
                Return Me.contextIDField
            End Get
            Set
                Me.contextIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PageID() As System.Guid
            Get
                Return Me.pageIDField
            End Get
            Set
                Me.pageIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TabID() As System.Guid
            Get
                Return Me.tabIDField
            End Get
            Set
                Me.tabIDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property TabIDSpecified() As Boolean
            Get
                ' The serializer sets this to True on read when a TabID element was present and
                ' leaves it False otherwise.
                Return Me.tabIDFieldSpecified
            End Get
            Set
                Me.tabIDFieldSpecified = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="bb_appfx_datalist"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class LinkContext
        
        ''' <summary>
        ''' Item is a choice. A ListContextID element reads into a PageContext, and a ListField
        ''' element reads into a String. On write, a String value produces ListField, a PageContext
        ''' produces ListContextID, and any other type makes serialization fail.
        ''' </summary>
        Private itemField As Object
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("ListContextID", GetType(PageContext)),  _
         System.Xml.Serialization.XmlElementAttribute("ListField", GetType(String))>  _
        Public Property Item() As Object
            Get
                ' Check the runtime type before use. A Nothing value writes neither ListContextID
                ' nor ListField.
                Return Me.itemField
            End Get
            Set
                Me.itemField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="bb_appfx_datalist"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class RSSDescriptionRenderer
        
        ''' <summary>
        ''' CustomComponentID refers to a component through a ComponentIdentifier child and is
        ''' omitted when null. RendererType sits beside it as an attribute.
        ''' </summary>
        Private customComponentIDField As ComponentIdentifier
        
        ''' <summary>
        ''' Starts as DefaultRenderer. That is the value a document without a RendererType attribute
        ''' reads back as, because the field initializer runs before the serializer fills in what it
        ''' finds.
        ''' </summary>
        Private rendererTypeField As RSSDescriptionRendererType = RSSDescriptionRendererType.DefaultRenderer
        
        '''<remarks/>
        Public Property CustomComponentID() As ComponentIdentifier
            Get
                Return Me.customComponentIDField
            End Get
            Set
                Me.customComponentIDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(0)>  _
        Public Property RendererType() As RSSDescriptionRendererType
            Get
                Return Me.rendererTypeField
            End Get
            Set
                Me.rendererTypeField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="bb_appfx_datalist"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DataListParameterInfo
        
        ''' <summary>
        ''' Holds the same single FormMetaData child as KpiFormDefinition, with the element
        ''' qualified in the common types namespace while the class sits in the data list namespace.
        ''' </summary>
        Private formMetaDataField As FormMetaData
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Namespace:="bb_appfx_commontypes")>  _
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
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="bb_appfx_report"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReportSpec
        Inherits CatalogBase
        
        ''' <summary>
        ''' ReportSpec is the root of a report document and extends CatalogBase. RDLFileName, Folder
        ''' and HelpKey are string child elements that are omitted when null. The remaining members
        ''' are nested objects.
        ''' </summary>
        Private rDLFileNameField As String
        
        Private folderField As String
        
        ''' <summary>
        ''' DataRetrieval is written inside a DataRetrieval wrapper. The item attribute gives no
        ''' name, so each entry is written as a CreateSQL element, named after its type.
        ''' </summary>
        Private dataRetrievalField() As CreateSQL
        
        ''' <summary>
        ''' IDSetFilterParameter is an IDSetFilter child that mixes attributes with text content,
        ''' omitted when null.
        ''' </summary>
        Private iDSetFilterParameterField As IDSetFilter
        
        Private helpKeyField As String
        
        ''' <summary>
        ''' FormMetaData sits directly on the report spec, rather than inside a parameter wrapper as
        ''' in DataListSpec, and is qualified in the common types namespace.
        ''' </summary>
        Private formMetaDataField As FormMetaData
        
        ''' <summary>
        ''' DataSource is a ReportSpecDataSourceDescriptor child carrying one relative path string.
        ''' </summary>
        Private dataSourceField As ReportSpecDataSourceDescriptor
        
        ''' <summary>
        ''' Written in the page definition namespace, matching the AlterExistingPages element that
        ''' DataListSpec writes.
        ''' </summary>
        Private alterExistingPagesField As AlterExistingPagesDescriptor
        
        '''<remarks/>
        Public Property RDLFileName() As String
            Get
                Return Me.rDLFileNameField
            End Get
            Set
                Me.rDLFileNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Folder() As String
            Get
                Return Me.folderField
            End Get
            Set
                Me.folderField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property DataRetrieval() As CreateSQL()
            Get
                ' Like the other array getters, this returns the stored array itself. Edits to its
                ' entries therefore change what the next serialization writes.
                Return Me.dataRetrievalField
            End Get
            Set
                Me.dataRetrievalField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IDSetFilterParameter() As IDSetFilter
            Get
                Return Me.iDSetFilterParameterField
            End Get
            Set
                Me.iDSetFilterParameterField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property HelpKey() As String
            Get
                Return Me.helpKeyField
            End Get
            Set
                Me.helpKeyField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Namespace:="bb_appfx_commontypes")>  _
        Public Property FormMetaData() As FormMetaData
            Get
                Return Me.formMetaDataField
            End Get
            Set
                Me.formMetaDataField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DataSource() As ReportSpecDataSourceDescriptor
            Get
                Return Me.dataSourceField
            End Get
            Set
                Me.dataSourceField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Namespace:="bb_appfx_pagedefinition")>  _
        Public Property AlterExistingPages() As AlterExistingPagesDescriptor
            Get
                Return Me.alterExistingPagesField
            End Get
            Set
                Me.alterExistingPagesField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="bb_appfx_report"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CreateSQL
        
        ''' <summary>
        ''' CreateSQL writes ObjectType and ObjectName as attributes on the CreateSQL element and
        ''' puts Value into the element's text content.
        ''' </summary>
        Private objectTypeField As sqlobjecttype
        
        Private objectNameField As String
        
        Private valueField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ObjectType() As sqlobjecttype
            Get
                Return Me.objectTypeField
            End Get
            Set
                Me.objectTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ObjectName() As String
            Get
                Return Me.objectNameField
            End Get
            Set
                Me.objectNameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlTextAttribute()>  _
        Public Property Value() As String
            Get
                ' Because of XmlText, this string appears between the CreateSQL tags rather than
                ' as a child element. Example: ObjectName "A" with Value "body" writes a CreateSQL
                ' element with ObjectName="A" and the text body inside it.
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="bb_appfx_report"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class IDSetFilter
        
        ''' <summary>
        ''' SearchListID is a Guid attribute with no Specified flag, so it is written on every
        ''' serialization, even when never assigned.
        ''' </summary>
        Private searchListIDField As System.Guid
        
        Private recordTypeField As String
        
        ''' <summary>
        ''' Initialized False to match DefaultValue(false), so EnableQuickFind="true" appears only
        ''' after the property is set. An absent attribute reads back as False.
        ''' </summary>
        Private enableQuickFindField As Boolean = False
        
        Private captionField As String
        
        Private valueField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property SearchListID() As System.Guid
            Get
                Return Me.searchListIDField
            End Get
            Set
                Me.searchListIDField = value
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
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property EnableQuickFind() As Boolean
            Get
                Return Me.enableQuickFindField
            End Get
            Set
                Me.enableQuickFindField = value
            End Set
        End Property
        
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
        <System.Xml.Serialization.XmlTextAttribute()>  _
        Public Property Value() As String
            Get
                ' Value becomes the IDSetFilterParameter element's text content, written alongside
                ' the SearchListID, RecordType, EnableQuickFind and Caption attributes.
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="bb_appfx_report"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReportSpecDataSourceDescriptor
        
        ''' <summary>
        ''' A ReportSpec.DataSource set to an instance whose path is null still writes a DataSource
        ''' element, just without a DataSourceRelativePath child.
        ''' </summary>
        Private dataSourceRelativePathField As String
        
        '''<remarks/>
        Public Property DataSourceRelativePath() As String
            Get
                Return Me.dataSourceRelativePathField
            End Get
            Set
                Me.dataSourceRelativePathField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="bb_appfx_pagedefinition"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PageDefinitionSpec
        Inherits CatalogBase
        
        ''' <summary>
        ''' PageDefinitionSpec is the root of a page document and extends CatalogBase. Its child
        ''' elements describe navigation, the header, a summary section, tabs and action groups, and
        ''' its attribute-level settings follow them.
        ''' </summary>
        Private resourceFileField As ComponentIdentifier
        
        ''' <summary>
        ''' PageNavigationTree, PageHeader and SummarySection are single optional children, each
        ''' omitted when null.
        ''' </summary>
        Private pageNavigationTreeField As PageNavigationTree
        
        Private pageHeaderField As PageHeader
        
        Private summarySectionField As SectionType
        
        ''' <summary>
        ''' Tabs writes a Tabs wrapper with one Tab element per PageTab entry.
        ''' </summary>
        Private tabsField() As PageTab
        
        ''' <summary>
        ''' No item name is given, so each entry is written as a PageActionGroup element inside a
        ''' PageActionGroups wrapper.
        ''' </summary>
        Private pageActionGroupsField() As PageActionGroup
        
        Private helpKeyField As String
        
        ''' <summary>
        ''' No namespace override is needed here, because this class already belongs to the page
        ''' definition namespace that DataListSpec and ReportSpec name explicitly for this element.
        ''' </summary>
        Private alterExistingPagesField As AlterExistingPagesDescriptor
        
        ''' <summary>
        ''' A Guid attribute with no Specified flag, so ExpressionDataFormID is written every time,
        ''' even if never set.
        ''' </summary>
        Private expressionDataFormIDField As System.Guid
        
        Private contextRecordTypeField As String
        
        ''' <summary>
        ''' The three Boolean attributes that start here follow the default pattern. Each
        ''' initializer matches its DefaultValue, so a new page spec writes none of them, and an
        ''' absent attribute reads back as the initializer's value.
        ''' </summary>
        Private allowNonExistentFeaturesField As Boolean = false
        
        Private autoGenerateKpiActionsField As Boolean = false
        
        ''' <summary>
        ''' IsCustomizable starts True, so IsCustomizable="false" is the only form in which it is
        ''' ever written.
        ''' </summary>
        Private isCustomizableField As Boolean = true
        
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
        Public Property PageNavigationTree() As PageNavigationTree
            Get
                Return Me.pageNavigationTreeField
            End Get
            Set
                Me.pageNavigationTreeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PageHeader() As PageHeader
            Get
                Return Me.pageHeaderField
            End Get
            Set
                Me.pageHeaderField = value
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
        <System.Xml.Serialization.XmlArrayItemAttribute("Tab", IsNullable:=false)>  _
        Public Property Tabs() As PageTab()
            Get
                ' Returns the stored Tab array itself. A null array writes no Tabs wrapper, and an
                ' empty one writes an empty wrapper.
                Return Me.tabsField
            End Get
            Set
                Me.tabsField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property PageActionGroups() As PageActionGroup()
            Get
                Return Me.pageActionGroupsField
            End Get
            Set
                Me.pageActionGroupsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property HelpKey() As String
            Get
                Return Me.helpKeyField
            End Get
            Set
                Me.helpKeyField = value
            End Set
        End Property
        
        '''<remarks/>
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
        Public Property ContextRecordType() As String
            Get
                Return Me.contextRecordTypeField
            End Get
            Set
                Me.contextRecordTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property AllowNonExistentFeatures() As Boolean
            Get
                Return Me.allowNonExistentFeaturesField
            End Get
            Set
                Me.allowNonExistentFeaturesField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property AutoGenerateKpiActions() As Boolean
            Get
                Return Me.autoGenerateKpiActionsField
            End Get
            Set
                Me.autoGenerateKpiActionsField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(true)>  _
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
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="bb_appfx_pagedefinition"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PageNavigationTree
        
        ''' <summary>
        ''' Context is a SectionContext child element. Every other member of the navigation tree is
        ''' an attribute.
        ''' </summary>
        Private contextField As SectionContext
        
        ''' <summary>
        ''' Starts as "Navigation", matching DefaultValue("Navigation"). While unchanged, the
        ''' attribute is omitted, and a document without it reads back as "Navigation". Example:
        ''' setting Caption to "Menu" writes Caption="Menu".
        ''' </summary>
        Private captionField As String = "Navigation"
        
        Private imageKeyField As String
        
        ''' <summary>
        ''' Visible is held as the string "True", not as a Boolean, so the serializer passes its
        ''' text through unchanged. Only the exact text "True" matches the default and is left out.
        ''' </summary>
        Private visibleField As String = "True"
        
        Private dataListIDField As String
        
        ''' <summary>
        ''' Starts equal to its DefaultValue, so CaptionResourceKey is omitted until it is given a
        ''' different value.
        ''' </summary>
        Private captionResourceKeyField As String = ""
        
        '''<remarks/>
        Public Property Context() As SectionContext
            Get
                Return Me.contextField
            End Get
            Set
                Me.contextField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("Navigation")>  _
        Public Property Caption() As String
            Get
                Return Me.captionField
            End Get
            Set
                Me.captionField = value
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
         System.ComponentModel.DefaultValueAttribute("True")>  _
        Public Property Visible() As String
            Get
                Return Me.visibleField
            End Get
            Set
                Me.visibleField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property DataListID() As String
            Get
                Return Me.dataListIDField
            End Get
            Set
                Me.dataListIDField = value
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
                Me.captionResourceKeyField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="bb_appfx_pagedefinition"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PageHeader
        
        ''' <summary>
        ''' ContextLinks writes a wrapper holding one ContextLink element per entry, named after the
        ''' type because no item name is given.
        ''' </summary>
        Private contextLinksField() As ContextLink
        
        ''' <summary>
        ''' Caption and ImageKey have no default and are simply omitted when null.
        ''' </summary>
        Private captionField As String
        
        Private imageKeyField As String
        
        ''' <summary>
        ''' CaptionResourceKey, FavoriteCaption and FavoriteCaptionResourceKey each start equal to
        ''' their DefaultValue, so a fresh header writes none of these three attributes.
        ''' </summary>
        Private captionResourceKeyField As String = ""
        
        Private favoriteCaptionField As String = ""
        
        Private favoriteCaptionResourceKeyField As String = ""
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property ContextLinks() As ContextLink()
            Get
                Return Me.contextLinksField
            End Get
            Set
                Me.contextLinksField = value
            End Set
        End Property
        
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
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property CaptionResourceKey() As String
            Get
                Return Me.captionResourceKeyField
            End Get
            Set
                Me.captionResourceKeyField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property FavoriteCaption() As String
            Get
                Return Me.favoriteCaptionField
            End Get
            Set
                Me.favoriteCaptionField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property FavoriteCaptionResourceKey() As String
            Get
                Return Me.favoriteCaptionResourceKeyField
            End Get
            Set
                Me.favoriteCaptionResourceKeyField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="bb_appfx_pagedefinition"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ContextLink
        
        ''' <summary>
        ''' Caption is a ContextLinkCaption child element. Every other member of a context link is
        ''' an attribute.
        ''' </summary>
        Private captionField As ContextLinkCaption
        
        ''' <summary>
        ''' ID is a Guid attribute without a Specified flag, so it is written on each serialization.
        ''' </summary>
        Private idField As System.Guid
        
        ''' <summary>
        ''' PageID and ContextID are strings here, unlike the Guid PageID on ItemLink, so their text
        ''' is not parsed as a Guid when read.
        ''' </summary>
        Private pageIDField As String
        
        Private contextIDField As String
        
        ''' <summary>
        ''' Same string default as PageNavigationTree.Visible: the text "True" is omitted on write
        ''' and supplied by the initializer on read.
        ''' </summary>
        Private visibleField As String = "True"
        
        Private imageKeyField As String
        
        '''<remarks/>
        Public Property Caption() As ContextLinkCaption
            Get
                Return Me.captionField
            End Get
            Set
                Me.captionField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ID() As System.Guid
            Get
                ' Returns the Guid by value, so changing the returned copy does not alter this
                ' link.
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property PageID() As String
            Get
                Return Me.pageIDField
            End Get
            Set
                Me.pageIDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ContextID() As String
            Get
                Return Me.contextIDField
            End Get
            Set
                Me.contextIDField = value
            End Set
        End Property
        
        '''<remarks/>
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
    End Class
    
    '''<remarks/>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="bb_appfx_pagedefinition"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ContextLinkCaption
        
        ''' <summary>
        ''' ContextLinkCaption combines a Label attribute and two resource key attributes with the
        ''' caption text itself, which is held as element content.
        ''' </summary>
        Private labelField As String
        
        ''' <summary>
        ''' Both resource keys start at their DefaultValue, so each appears in output only when set
        ''' to something else.
        ''' </summary>
        Private captionResourceKeyField As String = ""
        
        Private labelResourceKeyField As String = ""
        
        Private valueField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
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
        Public Property CaptionResourceKey() As String
            Get
                Return Me.captionResourceKeyField
            End Get
            Set
                Me.captionResourceKeyField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property LabelResourceKey() As String
            Get
                Return Me.labelResourceKeyField
            End Get
            Set
                Me.labelResourceKeyField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlTextAttribute()>  _
        Public Property Value() As String
            Get
                ' XmlText puts this string between the Caption tags. Example: Label "Type" with
                ' Value "Details" writes a Caption element with Label="Type" and the text Details
                ' inside it.
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
    End Class
    
End Namespace
