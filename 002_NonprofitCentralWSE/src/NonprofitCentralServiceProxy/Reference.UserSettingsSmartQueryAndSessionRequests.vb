' Holds the request messages that a client fills in and sends to the service. They cover
' dashboards, business processes, ad-hoc queries, page history, favorites, home page, shell and
' batch settings, smart queries and fields, navigation, sessions, pings and service info. Every
' class derives from ServiceRequest and has only field-backed properties with no logic, so the
' XmlSerializer alone decides the wire shape from the attributes. Wherever a DefaultValueAttribute
' sits beside a field initializer, the two values agree: the serializer leaves a default-valued
' member out, and a reader built from these classes gets the same value back from the initializer.
' SessionEndOneWayRequest carries a whole SessionEndRequest, so that inner request must be built
' first.
Namespace NonprofitCentralServiceProxy

    ''' <summary>
    ''' Serializable allows runtime serialization besides XML, and DebuggerStepThrough makes the
    ''' debugger step over these accessors. XmlType puts the type in the service namespace that
    ''' every class here repeats; changing it on one class alone would split the request types
    ''' across two XML namespaces.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class DashboardGetDataRequest
        Inherits ServiceRequest

        ''' <summary>
        ''' Guid is a value type with no Specified companion, so the serializer always writes this
        ''' element, whether or not the caller ever set it.
        ''' </summary>
        Private dashboardIDField As System.Guid

        ''' <summary>
        ''' A plain string element; when it is Nothing the serializer writes no element at all.
        ''' </summary>
        Private contextRecordIDField As String

        Private xmlDataItemNameField As String

        Private parametersField() As DashboardParameter

        Public Property DashboardID() As System.Guid
            Get
                Return Me.dashboardIDField
            End Get
            Set
                Me.dashboardIDField = value
            End Set
        End Property

        Public Property ContextRecordID() As String
            Get
                Return Me.contextRecordIDField
            End Get
            Set
                Me.contextRecordIDField = value
            End Set
        End Property

        Public Property XmlDataItemName() As String
            Get
                Return Me.xmlDataItemNameField
            End Get
            Set
                Me.xmlDataItemNameField = value
            End Set
        End Property

        ''' <summary>
        ''' Each array entry becomes a &lt;param&gt; element inside a &lt;Parameters&gt; wrapper
        ''' named after the property. A Nothing array writes no wrapper, which a reader sees as
        ''' Nothing again rather than as an empty array.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("param")>  _
        Public Property Parameters() As DashboardParameter()
            Get
                Return Me.parametersField
            End Get
            Set
                Me.parametersField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class BusinessProcessLaunchRequest
        Inherits ServiceRequest

        ''' <summary>
        ''' The four Guid members below are always serialized as child elements. A caller that fills
        ''' only some of them still sends the rest, so the receiver can't tell "unset" from a value
        ''' by presence.
        ''' </summary>
        Private businessProcessIDField As System.Guid

        Private parameterSetIDField As System.Guid

        Private businessProcessStatusIDField As System.Guid

        Private fileUploadKeyField As System.Guid

        ''' <summary>
        ''' A reference-typed payload that stays Nothing until assigned; when Nothing it is omitted
        ''' from the XML rather than sent empty.
        ''' </summary>
        Private dataItemField As DataFormItem

        ''' <summary>
        ''' The same RequestSecurityContext type is used by the ad-hoc query request below; here it
        ''' is a child element, omitted when Nothing.
        ''' </summary>
        Private securityContextField As RequestSecurityContext

        Public Property BusinessProcessID() As System.Guid
            Get
                Return Me.businessProcessIDField
            End Get
            Set
                Me.businessProcessIDField = value
            End Set
        End Property

        Public Property ParameterSetID() As System.Guid
            Get
                Return Me.parameterSetIDField
            End Get
            Set
                Me.parameterSetIDField = value
            End Set
        End Property

        Public Property BusinessProcessStatusID() As System.Guid
            Get
                Return Me.businessProcessStatusIDField
            End Get
            Set
                Me.businessProcessStatusIDField = value
            End Set
        End Property

        Public Property FileUploadKey() As System.Guid
            Get
                Return Me.fileUploadKeyField
            End Get
            Set
                Me.fileUploadKeyField = value
            End Set
        End Property

        Public Property DataItem() As DataFormItem
            Get
                Return Me.dataItemField
            End Get
            Set
                Me.dataItemField = value
            End Set
        End Property

        Public Property SecurityContext() As RequestSecurityContext
            Get
                Return Me.securityContextField
            End Get
            Set
                Me.securityContextField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class AdHocQueryProcessRequest
        Inherits ServiceRequest

        ''' <summary>
        ''' The four arrays all name their items "f", so only the wrapper element, which takes its
        ''' name from the property, tells select, filter, sort and group-filter entries apart.
        ''' Renaming one of these properties changes its wrapper and breaks that distinction on the
        ''' wire.
        ''' </summary>
        Private selectFieldsField() As AdHocQuerySelectField

        Private filterFieldsField() As AdHocQueryFilterField

        Private sortFieldsField() As AdHocQuerySortField

        Private groupFilterFieldsField() As AdHocQueryGroupFilterField

        Private securityContextField As RequestSecurityContext

        ''' <summary>
        ''' This ID and the view ID below are written as XML attributes on the request element, not
        ''' as children. They are always present because Guid can't be left out.
        ''' </summary>
        Private adHocQueryIDField As System.Guid

        Private queryViewIDField As System.Guid

        ''' <summary>
        ''' The initializer and the DefaultValue of 0 must stay equal. With MaxRecords = 0 no
        ''' attribute is written; with MaxRecords = 500 the element carries MaxRecords="500".
        ''' Changing only one of the two would make an omitted attribute read back as a different
        ''' number.
        ''' </summary>
        Private maxRecordsField As Integer = 0

        ''' <summary>
        ''' Starts true and matches DefaultValue(true), so the attribute appears only when a caller
        ''' sets it to False, as DoReturnData="false".
        ''' </summary>
        Private doReturnDataField As Boolean = true

        ''' <summary>
        ''' The item name "f" is shared with the three arrays below; the property name is what keeps
        ''' the wrappers distinct.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("f")>  _
        Public Property SelectFields() As AdHocQuerySelectField()
            Get
                Return Me.selectFieldsField
            End Get
            Set
                Me.selectFieldsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlArrayItemAttribute("f")>  _
        Public Property FilterFields() As AdHocQueryFilterField()
            Get
                Return Me.filterFieldsField
            End Get
            Set
                Me.filterFieldsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlArrayItemAttribute("f")>  _
        Public Property SortFields() As AdHocQuerySortField()
            Get
                Return Me.sortFieldsField
            End Get
            Set
                Me.sortFieldsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlArrayItemAttribute("f")>  _
        Public Property GroupFilterFields() As AdHocQueryGroupFilterField()
            Get
                Return Me.groupFilterFieldsField
            End Get
            Set
                Me.groupFilterFieldsField = value
            End Set
        End Property

        Public Property SecurityContext() As RequestSecurityContext
            Get
                Return Me.securityContextField
            End Get
            Set
                Me.securityContextField = value
            End Set
        End Property

        ''' <summary>
        ''' Marked as an attribute, so the value is written as text on the request element and can't
        ''' carry nested content.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property AdHocQueryID() As System.Guid
            Get
                Return Me.adHocQueryIDField
            End Get
            Set
                Me.adHocQueryIDField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property QueryViewID() As System.Guid
            Get
                Return Me.queryViewIDField
            End Get
            Set
                Me.queryViewIDField = value
            End Set
        End Property

        ''' <summary>
        ''' DefaultValue(0) tells the serializer to skip the attribute when the value is 0; it does
        ''' not set the field, which is why the initializer repeats it.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(0)>  _
        Public Property MaxRecords() As Integer
            Get
                Return Me.maxRecordsField
            End Get
            Set
                Me.maxRecordsField = value
            End Set
        End Property

        ''' <summary>
        ''' Paired with the true initializer; see the field for when the attribute is emitted.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(true)>  _
        Public Property DoReturnData() As Boolean
            Get
                Return Me.doReturnDataField
            End Get
            Set
                Me.doReturnDataField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class UserPageHistoryUpdateRequest
        Inherits ServiceRequest

        ''' <summary>
        ''' Unlike the three string members, PageID has no attribute marking and is serialized as a
        ''' child element, always present.
        ''' </summary>
        Private pageIDField As System.Guid

        Private nameField As String

        Private imageKeyField As String

        ''' <summary>
        ''' Initialized to "" to match DefaultValue(""). Both "" and Nothing produce no attribute,
        ''' because the serializer skips default values and null attributes alike. A reader built
        ''' from this class therefore gets "" in either case.
        ''' </summary>
        Private contextRecordIDField As String = ""

        Public Property PageID() As System.Guid
            Get
                Return Me.pageIDField
            End Get
            Set
                Me.pageIDField = value
            End Set
        End Property

        ''' <summary>
        ''' Name and ImageKey have no default, so a Nothing value is simply left out and a non-empty
        ''' value is written as an attribute.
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
        Public Property ContextRecordID() As String
            Get
                Return Me.contextRecordIDField
            End Get
            Set
                Me.contextRecordIDField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class UserPageHistoryGetRequest
        Inherits ServiceRequest

        ''' <summary>
        ''' The single-page lookup sends one Guid element; the multi-page request below sends a list
        ''' of them instead.
        ''' </summary>
        Private pageIDField As System.Guid

        Public Property PageID() As System.Guid
            Get
                Return Me.pageIDField
            End Get
            Set
                Me.pageIDField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class UserMultiPageHistoryGetRequest
        Inherits ServiceRequest

        Private pageIDsField() As System.Guid

        ''' <summary>
        ''' Each ID is written as a &lt;p&gt; element inside &lt;PageIDs&gt;. IsNullable:=false
        ''' means no xsi:nil markers are written; Guid entries can't be Nothing anyway.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("p", IsNullable:=false)>  _
        Public Property PageIDs() As System.Guid()
            Get
                Return Me.pageIDsField
            End Get
            Set
                Me.pageIDsField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class UserHomePageSaveRequest
        Inherits ServiceRequest

        ''' <summary>
        ''' The whole home-page object travels as one child element; it is omitted when Nothing.
        ''' </summary>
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
    ''' No members of its own, so its XML holds only what the ServiceRequest base contributes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class UserHomePageGetRequest
        Inherits ServiceRequest
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class UserFavoritesSaveRequest
        Inherits ServiceRequest

        ''' <summary>
        ''' The list of favorites sent in one save; see the array attribute on the property for how
        ''' entries are written.
        ''' </summary>
        Private favoritesField() As UserFavorite

        ''' <summary>
        ''' With IsNullable:=false, Nothing entries are skipped rather than written as xsi:nil. An
        ''' array of three with one Nothing entry goes out as two &lt;f&gt; elements and reads back
        ''' as a two-element array, so positions are not kept.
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
    ''' Like the other memberless requests here, it carries only ServiceRequest content.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class UserFavoritesGetRequest
        Inherits ServiceRequest
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class ShellSettingsSaveRequest
        Inherits ServiceRequest

        ''' <summary>
        ''' The same ShellSettings type also rides inside SessionEndRequest, so both requests send
        ''' settings in the same shape.
        ''' </summary>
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

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class ShellSettingsGetRequest
        Inherits ServiceRequest
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class BatchSettingsSaveRequest
        Inherits ServiceRequest

        ''' <summary>
        ''' Both the batch ID and its settings go as child elements; the ID is always present, the
        ''' settings only when not Nothing.
        ''' </summary>
        Private batchIDField As System.Guid

        Private settingsField As BatchSettings

        Public Property BatchID() As System.Guid
            Get
                Return Me.batchIDField
            End Get
            Set
                Me.batchIDField = value
            End Set
        End Property

        Public Property Settings() As BatchSettings
            Get
                Return Me.settingsField
            End Get
            Set
                Me.settingsField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class BatchSettingsGetRequest
        Inherits ServiceRequest

        ''' <summary>
        ''' The get request carries only the batch ID, with the same element name as in the save
        ''' request above.
        ''' </summary>
        Private batchIDField As System.Guid

        Public Property BatchID() As System.Guid
            Get
                Return Me.batchIDField
            End Get
            Set
                Me.batchIDField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class SmartQueryRefreshStaticIDSetRequest
        Inherits ServiceRequest

        Private smartQueryInstanceIDField As System.Guid

        ''' <summary>
        ''' This flag and the one below are serialized independently as child elements, each omitted
        ''' when False. Nothing in this class links one value to the other, so a caller must set
        ''' both as the service expects.
        ''' </summary>
        Private setUseInQueryDesignerValueField As Boolean = false

        ''' <summary>
        ''' Defaults to False in both the initializer and the attribute, so a True value is the only
        ''' one that appears in the XML.
        ''' </summary>
        Private useInQueryDesignerField As Boolean = false

        Public Property SmartQueryInstanceID() As System.Guid
            Get
                Return Me.smartQueryInstanceIDField
            End Get
            Set
                Me.smartQueryInstanceIDField = value
            End Set
        End Property

        <System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property SetUseInQueryDesignerValue() As Boolean
            Get
                Return Me.setUseInQueryDesignerValueField
            End Get
            Set
                Me.setUseInQueryDesignerValueField = value
            End Set
        End Property

        <System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property UseInQueryDesigner() As Boolean
            Get
                Return Me.useInQueryDesignerField
            End Get
            Set
                Me.useInQueryDesignerField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class SmartQueryInstanceSaveRequest
        Inherits ServiceRequest

        ''' <summary>
        ''' The full instance object is sent as one element, omitted when Nothing.
        ''' </summary>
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

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class SmartQueryInstanceGetMetaDataRequest
        Inherits ServiceRequest

        ''' <summary>
        ''' Sent as an attribute on the request element; the delete request below uses the same name
        ''' and shape.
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

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class SmartQueryInstanceGetIDByNameRequest
        Inherits ServiceRequest

        ''' <summary>
        ''' The name is an attribute; when Nothing the attribute is omitted, and the request goes
        ''' out carrying no name at all.
        ''' </summary>
        Private smartQueryInstanceNameField As String

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property SmartQueryInstanceName() As String
            Get
                Return Me.smartQueryInstanceNameField
            End Get
            Set
                Me.smartQueryInstanceNameField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class SmartQueryInstanceDeleteRequest
        Inherits ServiceRequest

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

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class SmartQueryGetMetaDataRequest
        Inherits ServiceRequest

        ''' <summary>
        ''' Initialized to "" to match DefaultValue(""), so an empty name writes no attribute. ID
        ''' below is a Guid and always written. A caller may set both; nothing here picks one over
        ''' the other.
        ''' </summary>
        Private nameField As String = ""

        Private idField As System.Guid

        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property

        ''' <summary>
        ''' Always emitted as an attribute since Guid has no omitted state under this mapping.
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

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class SmartQueryGetListRequest
        Inherits ServiceRequest
    End Class

    ''' <summary>
    ''' Empty; it sends only base ServiceRequest content.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class SmartFieldParametersLoadRequest
        Inherits ServiceRequest

        ''' <summary>
        ''' A single Guid child element, always present in the XML.
        ''' </summary>
        Private instanceIDField As System.Guid

        Public Property InstanceID() As System.Guid
            Get
                Return Me.instanceIDField
            End Get
            Set
                Me.instanceIDField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class SmartFieldListRequest
        Inherits ServiceRequest
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class SmartFieldInformationRequest
        Inherits ServiceRequest

        ''' <summary>
        ''' A single Guid child element, always present; its name comes from the property.
        ''' </summary>
        Private catalogIDField As System.Guid

        Public Property CatalogID() As System.Guid
            Get
                Return Me.catalogIDField
            End Get
            Set
                Me.catalogIDField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class ShellGetTaskRequest
        Inherits ServiceRequest

        ''' <summary>
        ''' Unlike the IDs in the smart-field requests, this one is an attribute on the request
        ''' element.
        ''' </summary>
        Private idField As System.Guid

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

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class ShellGetQuickFindTasksRequest
        Inherits ServiceRequest
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class ShellGetNavigationRequest
        Inherits ServiceRequest

        ''' <summary>
        ''' Kept False by both the initializer and DefaultValue(false), so the element appears only
        ''' as &lt;RefreshCache&gt;true&lt;/RefreshCache&gt;.
        ''' </summary>
        Private refreshCacheField As Boolean = false

        <System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property RefreshCache() As Boolean
            Get
                Return Me.refreshCacheField
            End Get
            Set
                Me.refreshCacheField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class ShellGetAllTasksRequest
        Inherits ServiceRequest
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class SessionStartRequest
        Inherits ServiceRequest

        ''' <summary>
        ''' The five flags are attributes that all start False and match DefaultValue(false), so a
        ''' new request sends none of them. Setting only GetNavigation and GetUserInfo to True
        ''' writes just GetNavigation="true" and GetUserInfo="true". Any default changed here must
        ''' change in the attribute too.
        ''' </summary>
        Private getNavigationField As Boolean = false

        Private getUserFavoritesField As Boolean = false

        Private getUserInfoField As Boolean = false

        Private getShellSettingsField As Boolean = false

        Private getHostingInfoField As Boolean = false

        ''' <summary>
        ''' Each flag is independent; setting several in one request asks for several parts in a
        ''' single call.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property GetNavigation() As Boolean
            Get
                Return Me.getNavigationField
            End Get
            Set
                Me.getNavigationField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property GetUserFavorites() As Boolean
            Get
                Return Me.getUserFavoritesField
            End Get
            Set
                Me.getUserFavoritesField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property GetUserInfo() As Boolean
            Get
                Return Me.getUserInfoField
            End Get
            Set
                Me.getUserInfoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property GetShellSettings() As Boolean
            Get
                Return Me.getShellSettingsField
            End Get
            Set
                Me.getShellSettingsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property GetHostingInfo() As Boolean
            Get
                Return Me.getHostingInfoField
            End Get
            Set
                Me.getHostingInfoField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class SessionEndRequest
        Inherits ServiceRequest

        ''' <summary>
        ''' The settings object is an element, sent only when not Nothing.
        ''' </summary>
        Private settingsField As ShellSettings

        ''' <summary>
        ''' Defaults to True on both sides, so the attribute appears only when set to False, as
        ''' SaveSettings="false". A caller that never touches it gets True, whether or not Settings
        ''' is filled.
        ''' </summary>
        Private saveSettingsField As Boolean = true

        Public Property Settings() As ShellSettings
            Get
                Return Me.settingsField
            End Get
            Set
                Me.settingsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(true)>  _
        Public Property SaveSettings() As Boolean
            Get
                Return Me.saveSettingsField
            End Get
            Set
                Me.saveSettingsField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class SessionEndOneWayRequest
        Inherits ServiceRequest

        ''' <summary>
        ''' Holds a complete SessionEndRequest as a child element. That inner object also derives
        ''' from ServiceRequest, so it carries its own base members apart from the outer request's.
        ''' It must be assigned, because a Nothing value is simply omitted.
        ''' </summary>
        Private sessionEndRequestField As SessionEndRequest

        Public Property SessionEndRequest() As SessionEndRequest
            Get
                Return Me.sessionEndRequestField
            End Get
            Set
                Me.sessionEndRequestField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class ServiceInfoGetRequest
        Inherits ServiceRequest

        ''' <summary>
        ''' The lower-case property name becomes the element name skipDBInfo, so renaming the
        ''' property changes the wire name. With no DefaultValue, False is written as well as True.
        ''' </summary>
        Private skipDBInfoField As Boolean

        Public Property skipDBInfo() As Boolean
            Get
                Return Me.skipDBInfoField
            End Get
            Set
                Me.skipDBInfoField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class PingRequest
        Inherits ServiceRequest

        ''' <summary>
        ''' The message is a string element, omitted when Nothing.
        ''' </summary>
        Private messageToEchoField As String

        ''' <summary>
        ''' A Boolean with no DefaultValue, so it is always written, False included.
        ''' </summary>
        Private connectToDatabaseField As Boolean

        Public Property MessageToEcho() As String
            Get
                Return Me.messageToEchoField
            End Get
            Set
                Me.messageToEchoField = value
            End Set
        End Property

        Public Property ConnectToDatabase() As Boolean
            Get
                Return Me.connectToDatabaseField
            End Get
            Set
                Me.connectToDatabaseField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class InvokeServiceRequest
        Inherits ServiceRequest

        ''' <summary>
        ''' The assembly name, class name and DataFormItem parameters are three plain child
        ''' elements. Each is left out when Nothing, and nothing here checks the two names before
        ''' sending.
        ''' </summary>
        Private assemblyNameField As String

        Private classNameField As String

        Private parametersField As DataFormItem

        Public Property AssemblyName() As String
            Get
                Return Me.assemblyNameField
            End Get
            Set
                Me.assemblyNameField = value
            End Set
        End Property

        Public Property ClassName() As String
            Get
                Return Me.classNameField
            End Get
            Set
                Me.classNameField = value
            End Set
        End Property

        Public Property Parameters() As DataFormItem
            Get
                Return Me.parametersField
            End Get
            Set
                Me.parametersField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Empty request; only the ServiceRequest base is serialized.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class GetFormatPhonesSettingRequest
        Inherits ServiceRequest
    End Class

    ''' <summary>
    ''' Empty request, serialized with base content only.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class GetFiscalYearLastMonthRequest
        Inherits ServiceRequest
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class GetAvailableREDatabasesRequest
        Inherits ServiceRequest

        ''' <summary>
        ''' A nullable Guid, unlike the plain Guid members elsewhere in this namespace.
        ''' </summary>
        Private hostedSiteInfoIDField As System.Nullable(Of System.Guid)

        ''' <summary>
        ''' IsNullable:=true makes Nothing go out as an element marked xsi:nil="true" instead of
        ''' being dropped. Reading that element back yields Nothing, while a set value round-trips
        ''' as the Guid itself.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property HostedSiteInfoID() As System.Nullable(Of System.Guid)
            Get
                Return Me.hostedSiteInfoIDField
            End Get
            Set
                Me.hostedSiteInfoIDField = value
            End Set
        End Property
    End Class

End Namespace
