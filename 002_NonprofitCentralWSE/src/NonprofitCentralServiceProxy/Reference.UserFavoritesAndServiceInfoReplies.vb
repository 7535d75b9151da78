' Defines the XML-serializable reply and helper types used with the service proxy in this
' namespace: user favorites, navigation, session start and end, user and service information,
' ping, service invocation and a few single-setting replies. Each class is a plain property bag.
' Its attributes tell XmlSerializer how members map to XML, so the element and attribute names on
' the wire come from property names unless an attribute gives another name. Replies nest:
' SessionStartReply holds other reply objects whole, and ServiceInfoGetReply holds version,
' database and config parts. Favorites arrive as an array of the abstract UserFavorite, and the
' concrete subtype is chosen per element. No member validates, converts or links its value to
' another; the only logic is in field initializers paired with DefaultValue attributes, which
' decide when an attribute is left out.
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
    ''' Abstract base for every favorite kind: MustInherit means only subclasses are ever created.
    ''' The XmlInclude list lets XmlSerializer recognise the six listed subclasses when a
    ''' UserFavorite-typed slot holds one, writing an xsi:type marker on that element and reading it
    ''' back to choose which subclass to build. A subclass missing from this list cannot be
    ''' serialized through a UserFavorite reference, so adding a favorite kind means adding it here
    ''' too.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UserFavoriteSmartQueryInstance)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UserFavoriteTask)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UserFavoriteReport)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UserFavoritePage)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UserFavoriteAdhocQuery)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UserFavoriteFunctionalArea))>  _
    Public MustInherit Class UserFavorite
        
        ''' <summary>
        ''' Name has no initializer and no DefaultValue, so a Nothing name writes no attribute and a
        ''' missing attribute reads back as Nothing; any other string, an empty one included, is
        ''' written.
        ''' </summary>
        Private nameField As String
        
        ''' <summary>
        ''' The initializer matches the DefaultValue on ImageKey. XmlSerializer skips the attribute
        ''' when the value equals the declared default, and on reading an absent attribute leaves
        ''' this initial value in place, so both sides agree; changing one without the other breaks
        ''' that round trip.
        ''' </summary>
        Private imageKeyField As String = ""
        
        ''' <summary>
        ''' Same pairing as imageKeyField: a RecordType left at its initial value is not written,
        ''' and a reply without the attribute still yields that value rather than Nothing.
        ''' </summary>
        Private recordTypeField As String = ""
        
        ''' <summary>
        ''' XmlAttribute makes Name an attribute on the favorite's own element (for example on each
        ''' f element of UserFavoritesGetReply) rather than a child element; declared without a
        ''' namespace, it is unqualified.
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
        
        ''' <summary>
        ''' Worked example of the default pairing: setting ImageKey to "star" writes
        ''' ImageKey="star", while leaving it at its initial value writes nothing and reads back
        ''' unchanged.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property ImageKey() As String
            Get
                Return Me.imageKeyField
            End Get
            Set
                Me.imageKeyField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property RecordType() As String
            Get
                Return Me.recordTypeField
            End Get
            Set
                Me.recordTypeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Favorite that points to a report by ReportID, with three display switches and saved
    ''' parameter values; it inherits Name, ImageKey and RecordType and carries an xsi:type marker
    ''' when held in a UserFavorite slot.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class UserFavoriteReport
        Inherits UserFavorite
        
        ''' <summary>
        ''' Serialized as a ParameterValues wrapper element holding one ParameterValueDescriptor
        ''' element per entry, named after the type because no item name is given; a Nothing array
        ''' leaves the wrapper out.
        ''' </summary>
        Private parameterValuesField() As ParameterValueDescriptor
        
        ''' <summary>
        ''' Guid is a value type with no declared default, so the ReportID attribute is written on
        ''' every serialization, and a reply lacking it leaves the structure's default value.
        ''' </summary>
        Private reportIDField As System.Guid
        
        ''' <summary>
        ''' No initializer and no DefaultValue, so DisplayPromptArea is written as true or false
        ''' every time and reads back False when absent, which cannot be told apart from an explicit
        ''' False.
        ''' </summary>
        Private displayPromptAreaField As Boolean
        
        ''' <summary>
        ''' Same rule as displayPromptAreaField: always written, False when missing.
        ''' </summary>
        Private displayDocumentMapField As Boolean
        
        ''' <summary>
        ''' Starts True to match the DefaultValue(true) on DisplayToolbar, so XmlSerializer writes
        ''' the attribute only when it is False, and an absent attribute reads back True.
        ''' </summary>
        Private displayToolbarField As Boolean = True
        
        ''' <summary>
        ''' No XML attribute marker, so this becomes a child element in the
        ''' Eltelix.AppFx.WebService.API.1 namespace of the containing type.
        ''' </summary>
        Public Property ParameterValues() As ParameterValueDescriptor()
            Get
                Return Me.parameterValuesField
            End Get
            Set
                Me.parameterValuesField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ReportID() As System.Guid
            Get
                Return Me.reportIDField
            End Get
            Set
                Me.reportIDField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property DisplayPromptArea() As Boolean
            Get
                Return Me.displayPromptAreaField
            End Get
            Set
                Me.displayPromptAreaField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property DisplayDocumentMap() As Boolean
            Get
                Return Me.displayDocumentMapField
            End Get
            Set
                Me.displayDocumentMapField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Example: a report favorite with DisplayToolbar = False serializes with
        ''' DisplayToolbar="false"; setting it back to True removes the attribute, and reading
        ''' either form restores the same value.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute(true)>  _
        Public Property DisplayToolbar() As Boolean
            Get
                Return Me.displayToolbarField
            End Get
            Set
                Me.displayToolbarField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One saved report parameter: an ID attribute plus a Value child holding a
    ''' ParameterValueContext. Its type sits in the common-types namespace, unlike the favorite
    ''' classes, so its member elements are qualified by that namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Public Class ParameterValueDescriptor
        
        ''' <summary>
        ''' Written as a Value child element; Nothing leaves it out, and a missing element reads
        ''' back as Nothing.
        ''' </summary>
        Private valueField As ParameterValueContext
        
        ''' <summary>
        ''' ID is an attribute of the descriptor element; a Nothing ID writes no attribute.
        ''' </summary>
        Private idField As String
        
        Public Property Value() As ParameterValueContext
            Get
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
        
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
    
    ''' <summary>
    ''' Wrapper whose single Item holds one of four context objects; the element name used on the
    ''' wire records which of the four it is.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Public Class ParameterValueContext
        
        ''' <summary>
        ''' Typed as Object so it can hold any of the four mapped types. XmlSerializer accepts only
        ''' those listed on Item and throws an InvalidOperationException when asked to write any
        ''' other type.
        ''' </summary>
        Private itemField As Object
        
        ''' <summary>
        ''' Each XmlElement pairs a runtime type with an element name: writing picks the name from
        ''' Item's type, and reading picks the type from the element name. For example, an
        ''' ExpressionContext with Value "x" becomes &lt;Expression&gt;x&lt;/Expression&gt;, and a
        ''' PageContext becomes an empty PageContextID element. Renaming an element here changes
        ''' what the other side can read.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Expression", GetType(ExpressionContext)),  _
         System.Xml.Serialization.XmlElementAttribute("SectionField", GetType(SectionFieldContext)),  _
         System.Xml.Serialization.XmlElementAttribute("PageContextID", GetType(PageContext)),  _
         System.Xml.Serialization.XmlElementAttribute("PageExpressionField", GetType(PageExpressionFieldContext))>  _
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
    ''' Holds a single string that is carried as the text of its element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Public Class ExpressionContext
        
        Private valueField As String
        
        ''' <summary>
        ''' XmlText puts Value straight into the element's text instead of a child element, so an
        ''' Expression element's content is this string as it stands; a Nothing value writes the
        ''' element with no text.
        ''' </summary>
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
    
    ''' <summary>
    ''' No members, so its element carries no content. Reading it back yields a new PageContext
    ''' whose only information is that the PageContextID branch of ParameterValueContext.Item was
    ''' present.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Public Class PageContext
    End Class
    
    ''' <summary>
    ''' Same shape as ExpressionContext; written under the PageExpressionField element name when
    ''' held in ParameterValueContext.Item.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Public Class PageExpressionFieldContext
        
        Private valueField As String
        
        ''' <summary>
        ''' The value is the element's whole text. This class differs from ExpressionContext and
        ''' SectionFieldContext only by type, and that type difference is what gives it its own
        ''' element name in Item.
        ''' </summary>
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
    
    ''' <summary>
    ''' Text-only wrapper, written as a SectionField element when held in
    ''' ParameterValueContext.Item.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Public Class SectionFieldContext
        
        Private valueField As String
        
        ''' <summary>
        ''' As with the other context wrappers, this string is the element's entire text content.
        ''' </summary>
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
    
    ''' <summary>
    ''' Favorite referring to a query by QueryID; it adds no other members to the inherited ones.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class UserFavoriteSmartQueryInstance
        Inherits UserFavorite
        
        ''' <summary>
        ''' Written as an attribute on every serialization because Guid is a value type with no
        ''' declared default; a missing attribute leaves the structure's default value.
        ''' </summary>
        Private queryIDField As System.Guid
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property QueryID() As System.Guid
            Get
                Return Me.queryIDField
            End Get
            Set
                Me.queryIDField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Favorite referring to a page by PageID, with an optional ContextRecordID attribute.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class UserFavoritePage
        Inherits UserFavorite
        
        Private pageIDField As System.Guid
        
        ''' <summary>
        ''' The initializer matches DefaultValue(""), so a ContextRecordID left at its initial value
        ''' is not written and reads back the same when absent. Setting it to Nothing also writes
        ''' nothing, and that favorite then reads back with the initial value rather than Nothing.
        ''' </summary>
        Private contextRecordIDField As String = ""
        
        ''' <summary>
        ''' PageID is written on every serialization, since Guid has no declared default here.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property PageID() As System.Guid
            Get
                Return Me.pageIDField
            End Get
            Set
                Me.pageIDField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property ContextRecordID() As String
            Get
                Return Me.contextRecordIDField
            End Get
            Set
                Me.contextRecordIDField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Favorite referring to a task by TaskID; it adds nothing else to the inherited members.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class UserFavoriteTask
        Inherits UserFavorite
        
        ''' <summary>
        ''' Always written as an attribute; a missing attribute leaves the Guid's default value.
        ''' </summary>
        Private taskIDField As System.Guid
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property TaskID() As System.Guid
            Get
                Return Me.taskIDField
            End Get
            Set
                Me.taskIDField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Favorite for a query by QueryID. It has the same property name and shape as
    ''' UserFavoriteSmartQueryInstance, so only the xsi:type marker on the element tells the two
    ''' apart when read back.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class UserFavoriteAdhocQuery
        Inherits UserFavorite
        
        Private queryIDField As System.Guid
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property QueryID() As System.Guid
            Get
                Return Me.queryIDField
            End Get
            Set
                Me.queryIDField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Wraps a single UserHomePage object as a child element; Nothing leaves the element out and
    ''' reads back as Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class UserHomePageGetReply
        
        Private userHomePageField As UserHomePage
        
        Public Property UserHomePage() As UserHomePage
            Get
                Return Me.userHomePageField
            End Get
            Set
                Me.userHomePageField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Carries the user's favorites as one array typed with the abstract base, so each entry can be
    ''' any subclass named in UserFavorite's XmlInclude list.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class UserFavoritesGetReply
        
        Private favoritesField() As UserFavorite
        
        ''' <summary>
        ''' XmlArrayItem names each entry f inside a Favorites wrapper, and each f carries xsi:type
        ''' to select its subclass. With IsNullable false, a Nothing entry is not written as a nil
        ''' element. Example: a task favorite and a page favorite give two f elements, one typed
        ''' UserFavoriteTask and one UserFavoritePage.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("f", IsNullable:=false)>  _
        Public Property Favorites() As UserFavorite()
            Get
                Return Me.favoritesField
            End Get
            Set
                Me.favoritesField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds a list of functional areas plus a flag for showing favorites on the default home page.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class ShellGetNavigationReply
        
        ''' <summary>
        ''' Entries are ShellFunctionalAreaInfo objects, each written as an fa element inside an
        ''' Areas wrapper.
        ''' </summary>
        Private areasField() As ShellFunctionalAreaInfo
        
        ''' <summary>
        ''' Starts True to match the DefaultValue(true) on its property, so XmlSerializer writes the
        ''' attribute only when it is False, and a reply without it reads as True.
        ''' </summary>
        Private displayFavoritesOnDefaultHomePageField As Boolean = True
        
        <System.Xml.Serialization.XmlArrayItemAttribute("fa")>  _
        Public Property Areas() As ShellFunctionalAreaInfo()
            Get
                Return Me.areasField
            End Get
            Set
                Me.areasField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute(true)>  _
        Public Property DisplayFavoritesOnDefaultHomePage() As Boolean
            Get
                Return Me.displayFavoritesOnDefaultHomePageField
            End Get
            Set
                Me.displayFavoritesOnDefaultHomePageField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Bundles navigation, favorites, user info, home page, settings and hosting info, each as a
    ''' whole child object, plus a SessionKey attribute. Any part the reply lacks is Nothing after
    ''' reading, so each must be checked before use.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class SessionStartReply
        
        ''' <summary>
        ''' Each of the six object fields holds a complete object of its own type and is written as
        ''' a child element named after its property, not its type.
        ''' </summary>
        Private navigationField As ShellGetNavigationReply
        
        Private favoritesField As UserFavoritesGetReply
        
        Private userInfoField As CurrentUserInfoGetReply
        
        Private userHomePageField As UserHomePageGetReply
        
        Private settingsField As ShellSettingsGetReply
        
        Private hostingInfoField As HostingSettings
        
        ''' <summary>
        ''' SessionKey is an attribute; a Nothing key writes no attribute and reads back Nothing. No
        ''' code in this class creates or checks the key.
        ''' </summary>
        Private sessionKeyField As String
        
        Public Property Navigation() As ShellGetNavigationReply
            Get
                Return Me.navigationField
            End Get
            Set
                Me.navigationField = value
            End Set
        End Property
        
        Public Property Favorites() As UserFavoritesGetReply
            Get
                Return Me.favoritesField
            End Get
            Set
                Me.favoritesField = value
            End Set
        End Property
        
        Public Property UserInfo() As CurrentUserInfoGetReply
            Get
                Return Me.userInfoField
            End Get
            Set
                Me.userInfoField = value
            End Set
        End Property
        
        Public Property UserHomePage() As UserHomePageGetReply
            Get
                Return Me.userHomePageField
            End Get
            Set
                Me.userHomePageField = value
            End Set
        End Property
        
        Public Property Settings() As ShellSettingsGetReply
            Get
                Return Me.settingsField
            End Get
            Set
                Me.settingsField = value
            End Set
        End Property
        
        Public Property HostingInfo() As HostingSettings
            Get
                Return Me.hostingInfoField
            End Get
            Set
                Me.hostingInfoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property SessionKey() As String
            Get
                Return Me.sessionKeyField
            End Get
            Set
                Me.sessionKeyField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Facts about the current user. No member carries an XML attribute marker, so every property
    ''' is a child element named after it, written in declaration order.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class CurrentUserInfoGetReply
        
        Private userNameField As String
        
        ''' <summary>
        ''' Guid elements are written every time; a missing one reads back as the structure's
        ''' default value.
        ''' </summary>
        Private changeAgentIDField As System.Guid
        
        Private authenticationTypeField As String
        
        Private appUserIDField As System.Guid
        
        ''' <summary>
        ''' Boolean elements are written every time; an absent one reads back False, which cannot be
        ''' told apart from an explicit False.
        ''' </summary>
        Private isSysAdminField As Boolean
        
        Private canChangePasswordField As Boolean
        
        Public Property UserName() As String
            Get
                Return Me.userNameField
            End Get
            Set
                Me.userNameField = value
            End Set
        End Property
        
        Public Property ChangeAgentID() As System.Guid
            Get
                Return Me.changeAgentIDField
            End Get
            Set
                Me.changeAgentIDField = value
            End Set
        End Property
        
        Public Property AuthenticationType() As String
            Get
                Return Me.authenticationTypeField
            End Get
            Set
                Me.authenticationTypeField = value
            End Set
        End Property
        
        Public Property AppUserID() As System.Guid
            Get
                Return Me.appUserIDField
            End Get
            Set
                Me.appUserIDField = value
            End Set
        End Property
        
        Public Property IsSysAdmin() As Boolean
            Get
                Return Me.isSysAdminField
            End Get
            Set
                Me.isSysAdminField = value
            End Set
        End Property
        
        Public Property CanChangePassword() As Boolean
            Get
                Return Me.canChangePasswordField
            End Get
            Set
                Me.canChangePasswordField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' No members, so this reply is only an empty element with no data to read.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class SessionEndReply
    End Class
    
    ''' <summary>
    ''' Four integer limits written as child elements. The property names mark kilobytes and
    ''' seconds, but nothing here converts, checks or bounds them, and a missing element reads back
    ''' as 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class ServiceConfigInfo
        
        Private maxRequestLengthKBField As Integer
        
        Private fileUploadMaxRequestLengthKBField As Integer
        
        Private fileDownloadTimeOutSecondsField As Integer
        
        Private adHocQueryTimeOutSecondsDefaultField As Integer
        
        Public Property MaxRequestLengthKB() As Integer
            Get
                Return Me.maxRequestLengthKBField
            End Get
            Set
                Me.maxRequestLengthKBField = value
            End Set
        End Property
        
        Public Property FileUploadMaxRequestLengthKB() As Integer
            Get
                Return Me.fileUploadMaxRequestLengthKBField
            End Get
            Set
                Me.fileUploadMaxRequestLengthKBField = value
            End Set
        End Property
        
        Public Property FileDownloadTimeOutSeconds() As Integer
            Get
                Return Me.fileDownloadTimeOutSecondsField
            End Get
            Set
                Me.fileDownloadTimeOutSecondsField = value
            End Set
        End Property
        
        Public Property AdHocQueryTimeOutSecondsDefault() As Integer
            Get
                Return Me.adHocQueryTimeOutSecondsDefaultField
            End Get
            Set
                Me.adHocQueryTimeOutSecondsDefaultField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' String facts about the database side and installation, all as child elements; a Nothing
    ''' string is not written, and a missing element reads back Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class ServiceDatabaseInfo
        
        ''' <summary>
        ''' Field names keep the property name with a lower-cased first letter, such as
        ''' sQLVersionField for SQLVersion. XmlSerializer uses the public property, so the XML name
        ''' comes from SQLVersion, not from the field.
        ''' </summary>
        Private sQLVersionField As String
        
        Private sQLProductVersionField As String
        
        Private sQLServerNameField As String
        
        Private sQLDatabaseNameField As String
        
        Private sQLMachineNameField As String
        
        Private sQLInstanceNameField As String
        
        Private sQLEditionField As String
        
        Private connectionDataSourceField As String
        
        Private connectionInitialCatalogField As String
        
        Private appInstallationNameField As String
        
        Private appSerialNumberField As String
        
        ''' <summary>
        ''' Kept apart from ServiceInfoGetReply.ServerDBRevisionKey; nothing in these classes
        ''' compares the two keys.
        ''' </summary>
        Private databaseDBRevisionKeyField As String
        
        Public Property SQLVersion() As String
            Get
                Return Me.sQLVersionField
            End Get
            Set
                Me.sQLVersionField = value
            End Set
        End Property
        
        Public Property SQLProductVersion() As String
            Get
                Return Me.sQLProductVersionField
            End Get
            Set
                Me.sQLProductVersionField = value
            End Set
        End Property
        
        Public Property SQLServerName() As String
            Get
                Return Me.sQLServerNameField
            End Get
            Set
                Me.sQLServerNameField = value
            End Set
        End Property
        
        Public Property SQLDatabaseName() As String
            Get
                Return Me.sQLDatabaseNameField
            End Get
            Set
                Me.sQLDatabaseNameField = value
            End Set
        End Property
        
        Public Property SQLMachineName() As String
            Get
                Return Me.sQLMachineNameField
            End Get
            Set
                Me.sQLMachineNameField = value
            End Set
        End Property
        
        Public Property SQLInstanceName() As String
            Get
                Return Me.sQLInstanceNameField
            End Get
            Set
                Me.sQLInstanceNameField = value
            End Set
        End Property
        
        Public Property SQLEdition() As String
            Get
                Return Me.sQLEditionField
            End Get
            Set
                Me.sQLEditionField = value
            End Set
        End Property
        
        Public Property ConnectionDataSource() As String
            Get
                Return Me.connectionDataSourceField
            End Get
            Set
                Me.connectionDataSourceField = value
            End Set
        End Property
        
        Public Property ConnectionInitialCatalog() As String
            Get
                Return Me.connectionInitialCatalogField
            End Get
            Set
                Me.connectionInitialCatalogField = value
            End Set
        End Property
        
        Public Property AppInstallationName() As String
            Get
                Return Me.appInstallationNameField
            End Get
            Set
                Me.appInstallationNameField = value
            End Set
        End Property
        
        Public Property AppSerialNumber() As String
            Get
                Return Me.appSerialNumberField
            End Get
            Set
                Me.appSerialNumberField = value
            End Set
        End Property
        
        Public Property DatabaseDBRevisionKey() As String
            Get
                Return Me.databaseDBRevisionKeyField
            End Get
            Set
                Me.databaseDBRevisionKeyField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Groups version, database and configuration parts with a server revision key; each part is a
    ''' nested child element and is Nothing when the reply leaves it out.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class ServiceInfoGetReply
        
        ''' <summary>
        ''' Nested object read as a whole; its own members follow the rules of ServiceVersionInfo.
        ''' </summary>
        Private versionInfoField As ServiceVersionInfo
        
        Private dBInfoField As ServiceDatabaseInfo
        
        Private configInfoField As ServiceConfigInfo
        
        Private serverDBRevisionKeyField As String
        
        Public Property VersionInfo() As ServiceVersionInfo
            Get
                Return Me.versionInfoField
            End Get
            Set
                Me.versionInfoField = value
            End Set
        End Property
        
        Public Property DBInfo() As ServiceDatabaseInfo
            Get
                Return Me.dBInfoField
            End Get
            Set
                Me.dBInfoField = value
            End Set
        End Property
        
        Public Property ConfigInfo() As ServiceConfigInfo
            Get
                Return Me.configInfoField
            End Get
            Set
                Me.configInfoField = value
            End Set
        End Property
        
        Public Property ServerDBRevisionKey() As String
            Get
                Return Me.serverDBRevisionKeyField
            End Get
            Set
                Me.serverDBRevisionKeyField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds an integer service version, several version descriptors, operating-system strings and
    ''' a list of components, all as child elements.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class ServiceVersionInfo
        
        Private serviceVersionField As Integer
        
        Private assemblyVersionField As ServiceVersionDescriptor
        
        ''' <summary>
        ''' OSVersion and OSVersionString are independent members; nothing here derives one from the
        ''' other.
        ''' </summary>
        Private oSVersionField As ServiceVersionDescriptor
        
        Private oSServicePackField As String
        
        Private oSVersionStringField As String
        
        Private frameworkVersionField As ServiceVersionDescriptor
        
        Private appServiceAssemblyVersionField As ServiceVersionDescriptor
        
        Private appFxAssemblyVersionField As ServiceVersionDescriptor
        
        ''' <summary>
        ''' Written as a ServiceComponents wrapper with one ServiceComponentInfo element per entry,
        ''' since no item name is given; Nothing omits the wrapper.
        ''' </summary>
        Private serviceComponentsField() As ServiceComponentInfo
        
        ''' <summary>
        ''' Integer element, written every time and 0 when absent.
        ''' </summary>
        Public Property ServiceVersion() As Integer
            Get
                Return Me.serviceVersionField
            End Get
            Set
                Me.serviceVersionField = value
            End Set
        End Property
        
        Public Property AssemblyVersion() As ServiceVersionDescriptor
            Get
                Return Me.assemblyVersionField
            End Get
            Set
                Me.assemblyVersionField = value
            End Set
        End Property
        
        Public Property OSVersion() As ServiceVersionDescriptor
            Get
                Return Me.oSVersionField
            End Get
            Set
                Me.oSVersionField = value
            End Set
        End Property
        
        Public Property OSServicePack() As String
            Get
                Return Me.oSServicePackField
            End Get
            Set
                Me.oSServicePackField = value
            End Set
        End Property
        
        Public Property OSVersionString() As String
            Get
                Return Me.oSVersionStringField
            End Get
            Set
                Me.oSVersionStringField = value
            End Set
        End Property
        
        Public Property FrameworkVersion() As ServiceVersionDescriptor
            Get
                Return Me.frameworkVersionField
            End Get
            Set
                Me.frameworkVersionField = value
            End Set
        End Property
        
        Public Property AppServiceAssemblyVersion() As ServiceVersionDescriptor
            Get
                Return Me.appServiceAssemblyVersionField
            End Get
            Set
                Me.appServiceAssemblyVersionField = value
            End Set
        End Property
        
        Public Property AppFxAssemblyVersion() As ServiceVersionDescriptor
            Get
                Return Me.appFxAssemblyVersionField
            End Get
            Set
                Me.appFxAssemblyVersionField = value
            End Set
        End Property
        
        Public Property ServiceComponents() As ServiceComponentInfo()
            Get
                Return Me.serviceComponentsField
            End Get
            Set
                Me.serviceComponentsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A version split into six integer parts plus a Version string. Nothing here derives the
    ''' string from the parts or keeps them in step, and a missing part reads back as 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class ServiceVersionDescriptor
        
        Private majorField As Integer
        
        Private minorField As Integer
        
        Private buildField As Integer
        
        Private revisionField As Integer
        
        Private majorRevisionField As Integer
        
        ''' <summary>
        ''' MinorRevison is spelled as it stands in both field and property. Since the element name
        ''' comes from the property, renaming it would change the element and stop values being read
        ''' from replies that use the current name.
        ''' </summary>
        Private minorRevisonField As Integer
        
        Private versionField As String
        
        Public Property Major() As Integer
            Get
                Return Me.majorField
            End Get
            Set
                Me.majorField = value
            End Set
        End Property
        
        Public Property Minor() As Integer
            Get
                Return Me.minorField
            End Get
            Set
                Me.minorField = value
            End Set
        End Property
        
        Public Property Build() As Integer
            Get
                Return Me.buildField
            End Get
            Set
                Me.buildField = value
            End Set
        End Property
        
        Public Property Revision() As Integer
            Get
                Return Me.revisionField
            End Get
            Set
                Me.revisionField = value
            End Set
        End Property
        
        Public Property MajorRevision() As Integer
            Get
                Return Me.majorRevisionField
            End Get
            Set
                Me.majorRevisionField = value
            End Set
        End Property
        
        Public Property MinorRevison() As Integer
            Get
                Return Me.minorRevisonField
            End Get
            Set
                Me.minorRevisonField = value
            End Set
        End Property
        
        Public Property Version() As String
            Get
                Return Me.versionField
            End Get
            Set
                Me.versionField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Name and version descriptor of one entry in ServiceVersionInfo.ServiceComponents.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class ServiceComponentInfo
        
        Private assemblyNameField As String
        
        Private assemblyVersionField As ServiceVersionDescriptor
        
        Public Property AssemblyName() As String
            Get
                Return Me.assemblyNameField
            End Get
            Set
                Me.assemblyNameField = value
            End Set
        End Property
        
        Public Property AssemblyVersion() As ServiceVersionDescriptor
            Get
                Return Me.assemblyVersionField
            End Get
            Set
                Me.assemblyVersionField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Carries an echoed message string and an integer DBSPID, both as child elements.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class PingReply
        
        ''' <summary>
        ''' Holds whatever string the reply echoes; nothing here compares it with what was sent.
        ''' </summary>
        Private echoedMessageField As String
        
        ''' <summary>
        ''' Integer element: written every time, 0 when missing.
        ''' </summary>
        Private dBSPIDField As Integer
        
        Public Property EchoedMessage() As String
            Get
                Return Me.echoedMessageField
            End Get
            Set
                Me.echoedMessageField = value
            End Set
        End Property
        
        Public Property DBSPID() As Integer
            Get
                Return Me.dBSPIDField
            End Get
            Set
                Me.dBSPIDField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Wraps an AppInvokeServiceProcessResult, which in turn wraps a DataFormItem, so reaching the
    ''' item takes two property steps, either of which can be Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class InvokeServiceReply
        
        Private invokeServiceResultField As AppInvokeServiceProcessResult
        
        Public Property InvokeServiceResult() As AppInvokeServiceProcessResult
            Get
                Return Me.invokeServiceResultField
            End Get
            Set
                Me.invokeServiceResultField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class AppInvokeServiceProcessResult
        
        ''' <summary>
        ''' Child element holding the result's DataFormItem; it is Nothing when the reply leaves it
        ''' out.
        ''' </summary>
        Private dataFormItemField As DataFormItem
        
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
    ''' A single Boolean setting as a child element; an absent element reads back False.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class GetFormatPhonesSettingReply
        
        Private formatPhonesField As Boolean
        
        Public Property FormatPhones() As Boolean
            Get
                Return Me.formatPhonesField
            End Get
            Set
                Me.formatPhonesField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A single integer as a child element; no range is enforced here, and a missing element gives
    ''' 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class GetFiscalYearLastMonthReply
        
        Private lastMonthField As Integer
        
        Public Property LastMonth() As Integer
            Get
                Return Me.lastMonthField
            End Get
            Set
                Me.lastMonthField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Carries a list of database names as strings.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class GetAvailableREDatabasesReply
        
        Private databasesField() As String
        
        ''' <summary>
        ''' Each name becomes a db element inside a Databases wrapper; for example, two names give
        ''' two db elements, and a Nothing array omits the wrapper.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("db")>  _
        Public Property Databases() As String()
            Get
                Return Me.databasesField
            End Get
            Set
                Me.databasesField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Pairs a SelectionQueryType value with a query Guid, both as child elements.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class SelectionGetQueryInfoReply
        
        ''' <summary>
        ''' The enum is written by member name, so a name the enum lacks makes reading the reply
        ''' fail.
        ''' </summary>
        Private queryTypeField As SelectionQueryType
        
        ''' <summary>
        ''' Guid element written every time; a missing one reads back as the structure's default
        ''' value.
        ''' </summary>
        Private queryIDField As System.Guid
        
        Public Property QueryType() As SelectionQueryType
            Get
                Return Me.queryTypeField
            End Get
            Set
                Me.queryTypeField = value
            End Set
        End Property
        
        Public Property QueryID() As System.Guid
            Get
                Return Me.queryIDField
            End Get
            Set
                Me.queryIDField = value
            End Set
        End Property
    End Class

End Namespace
