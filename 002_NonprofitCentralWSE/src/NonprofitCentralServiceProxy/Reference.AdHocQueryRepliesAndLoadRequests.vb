' Defines the XML-serializable data objects that a SOAP web service client sends and receives for
' ad hoc query replies, an RSS feed description, a client information header and six load
' requests. Each class is a plain holder of private fields behind get/set properties, with no
' logic. XmlSerializer writes properties marked XmlAttribute as XML attributes and the rest as
' child elements, in the namespace given by each class's XmlType attribute. Every request class
' here inherits ServiceRequest, so each carries a ClientAppInfoHeader, and ServiceRequest's
' XmlInclude list lets the serializer handle a concrete request where only the base type is
' declared. Wherever a DefaultValue attribute appears it equals the field initializer, so a value
' left at its default is left out of the XML and restored by the initializer when read back.
' Option Strict Off permits implicit narrowing conversions and late binding in this file.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace NonprofitCentralServiceProxy
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")>  _
    Partial Public Class AdHocQueryIDSetInfo
        
        ''' <summary>
        ''' The initializer and IsStatic's DefaultValue are both False, so XmlSerializer writes
        ''' IsStatic only when it is True, and a message without it reads back as False. If either
        ''' side changes alone, an omitted value would deserialize to something other than what the
        ''' sender held.
        ''' </summary>
        Private isStaticField As Boolean = false
        
        ''' <summary>
        ''' -1 is both the initializer and NumRows' DefaultValue, so a NumRows still at -1 produces
        ''' no element and a reply that lacks one reads back as -1 rather than the Integer default
        ''' 0. Example: NumRows = 25 is written as an element containing 25, while NumRows = -1
        ''' writes nothing.
        ''' </summary>
        Private numRowsField As Integer = -1
        
        ''' <summary>
        ''' Default False is paired with the DefaultValue below, so only True is written.
        ''' </summary>
        Private useInQueryDesignerField As Boolean = false
        
        ''' <summary>
        ''' Same pairing as the other flags: written only when True, read back as False when absent.
        ''' </summary>
        Private isInUseByAdHocQueryField As Boolean = false
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property IsStatic() As Boolean
            Get
                Return Me.isStaticField
            End Get
            Set
                ' Plain assignment; no check against the other flags is made on this side.
                Me.isStaticField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute(-1)>  _
        Public Property NumRows() As Integer
            Get
                Return Me.numRowsField
            End Get
            Set
                ' Any Integer is accepted, including negatives other than -1; only -1 itself is
                ' suppressed on write.
                Me.numRowsField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property UseInQueryDesigner() As Boolean
            Get
                Return Me.useInQueryDesignerField
            End Get
            Set
                Me.useInQueryDesignerField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property IsInUseByAdHocQuery() As Boolean
            Get
                Return Me.isInUseByAdHocQueryField
            End Get
            Set
                Me.isInUseByAdHocQueryField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")>  _
    Partial Public Class AdHocQueryGetDefinitionReply
        
        ''' <summary>
        ''' Written as a child element. When Nothing, the element is left out, and a reply without
        ''' it leaves this Nothing, so readers must check before dereferencing.
        ''' </summary>
        Private adHocQueryField As AdHocQuery
        
        ''' <summary>
        ''' XmlSerializer writes the array as an AdHocQueryNodesUsed wrapper element with one child
        ''' per node, in array order. A Nothing array writes no wrapper; an empty array writes an
        ''' empty wrapper and reads back as a zero-length array, not Nothing.
        ''' </summary>
        Private adHocQueryNodesUsedField() As QueryViewTreeNode
        
        '''<remarks/>
        Public Property AdHocQuery() As AdHocQuery
            Get
                Return Me.adHocQueryField
            End Get
            Set
                Me.adHocQueryField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AdHocQueryNodesUsed() As QueryViewTreeNode()
            Get
                ' Returns the stored array reference itself, so changing its elements changes this
                ' reply's contents.
                Return Me.adHocQueryNodesUsedField
            End Get
            Set
                ' Keeps the caller's array reference without copying it, so later edits by the
                ' caller are visible through this property.
                Me.adHocQueryNodesUsedField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")>  _
    Partial Public Class AdHocQueryDeleteReply
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")>  _
    Partial Public Class AdHocQueryDataListRssFeedInfo
        
        ''' <summary>
        ''' The three AdHocQuerySelectField members are child elements, each left out when Nothing.
        ''' The backing field's name ends in FieldField only because the property itself is named
        ''' ItemIDField.
        ''' </summary>
        Private itemIDFieldField As AdHocQuerySelectField
        
        Private itemTitleFieldField As AdHocQuerySelectField
        
        Private publicationDateFieldField As AdHocQuerySelectField
        
        ''' <summary>
        ''' Written as an XML attribute, so it can hold only text. When Nothing the attribute is
        ''' omitted and reads back as Nothing.
        ''' </summary>
        Private channelTitleField As String
        
        ''' <summary>
        ''' Marked XmlAttribute below, so the value is written as text in an attribute named
        ''' FeedType rather than as a nested element.
        ''' </summary>
        Private feedTypeField As RSSFeedType
        
        '''<remarks/>
        Public Property ItemIDField() As AdHocQuerySelectField
            Get
                Return Me.itemIDFieldField
            End Get
            Set
                ' Stores the reference as given; no check is made that the three select fields
                ' differ from one another.
                Me.itemIDFieldField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ItemTitleField() As AdHocQuerySelectField
            Get
                Return Me.itemTitleFieldField
            End Get
            Set
                Me.itemTitleFieldField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PublicationDateField() As AdHocQuerySelectField
            Get
                Return Me.publicationDateFieldField
            End Get
            Set
                Me.publicationDateFieldField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ChannelTitle() As String
            Get
                Return Me.channelTitleField
            End Get
            Set
                Me.channelTitleField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property FeedType() As RSSFeedType
            Get
                Return Me.feedTypeField
            End Get
            Set
                Me.feedTypeField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")>  _
    Partial Public Class ClientAppInfoHeader
        
        ''' <summary>
        ''' An attribute with no DefaultValue and no initializer: written only when not Nothing, and
        ''' Nothing on read when absent.
        ''' </summary>
        Private rEDatabaseToUseField As String
        
        ''' <summary>
        ''' Paired with the identical DefaultValue below. The header omits ClientAppName while it
        ''' still holds this literal and writes it only after it is changed; a header read without
        ''' it gets the literal back.
        ''' </summary>
        Private clientAppNameField As String = "Eltelix Enterprise"
        
        ''' <summary>
        ''' Carried as an attribute of the header on every request that includes one. Nothing leaves
        ''' the attribute out.
        ''' </summary>
        Private sessionKeyField As String
        
        ''' <summary>
        ''' Integer with no DefaultValue, so it is always written; a header whose timeout was never
        ''' set sends 0.
        ''' </summary>
        Private timeOutSecondsField As Integer
        
        ''' <summary>
        ''' String attribute, omitted when Nothing; stored and sent exactly as assigned.
        ''' </summary>
        Private runAsUserNameField As String
        
        ''' <summary>
        ''' "en-US" is both the initializer and the DefaultValue. Example: setting ClientUICulture =
        ''' "fr-FR" writes that attribute, while leaving it alone writes nothing and reads back as
        ''' "en-US", never Nothing.
        ''' </summary>
        Private clientUICultureField As String = "en-US"
        
        ''' <summary>
        ''' Same pairing as ClientUICulture; the two culture values are independent and may differ.
        ''' </summary>
        Private clientCultureField As String = "en-US"
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property REDatabaseToUse() As String
            Get
                Return Me.rEDatabaseToUseField
            End Get
            Set
                Me.rEDatabaseToUseField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("Eltelix Enterprise")>  _
        Public Property ClientAppName() As String
            Get
                Return Me.clientAppNameField
            End Get
            Set
                ' Assigning Nothing drops the attribute on write, and a header read back then
                ' shows the default literal again, so Nothing does not round-trip.
                Me.clientAppNameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property SessionKey() As String
            Get
                Return Me.sessionKeyField
            End Get
            Set
                Me.sessionKeyField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property TimeOutSeconds() As Integer
            Get
                Return Me.timeOutSecondsField
            End Get
            Set
                ' No range check; negative values are sent as written.
                Me.timeOutSecondsField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property RunAsUserName() As String
            Get
                Return Me.runAsUserNameField
            End Get
            Set
                Me.runAsUserNameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute("en-US"),  _
         System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ClientUICulture() As String
            Get
                Return Me.clientUICultureField
            End Get
            Set
                Me.clientUICultureField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("en-US")>  _
        Public Property ClientCulture() As String
            Get
                Return Me.clientCultureField
            End Get
            Set
                ' Assigning "en-US" explicitly is indistinguishable on the wire from never setting
                ' it.
                Me.clientCultureField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CountryGetFormatsRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ReportsGetDataSourceRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ReportsGenerateReportModelRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(QueryViewGetRootListRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(QueryViewGetLookUpValuesRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(QueryViewGetMetaDataRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SmartQueryLoadRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(AdHocQueryDeleteRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(AdHocQueryGetDefinitionRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(AdHocQueryGetDefinitionForDataListRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SearchListLoadRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(AdHocQueryRefreshStaticIDSetRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(AdHocQuerySaveRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(AdHocQuerySaveDataListRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(BatchDefaultsLoadRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(BatchLoadRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(BatchSaveRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(BatchTemplateGetMetaDataRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(BatchValidateRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(BusinessProcessGenerateActiveXScriptRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(BusinessProcessInformationRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(BusinessProcessOutputLoadRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CatalogBrowserGetCatalogItemRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CatalogBrowserGetCatalogResourceRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CatalogBrowserGetDependencyTreeRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CatalogBrowserGetItemByIDRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CatalogBrowserGetItemsRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CatalogBrowserLoadCatalogItemRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CodeTableEntryAddRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CodeTableEntryDeleteRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CodeTableEntryGetDataRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CodeTableEntryGetDescriptionRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CodeTableEntryGetIDRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CodeTableEntryGetListRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CodeTableEntryUpdateRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CodeTableGetDescriptionRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CodeTableGetLookupInfoRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CountryStateGetIDRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DashboardGetMetaDataRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DataFormGetDropDownValueListRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DataFormInstanceGetMetaDataRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DataFormLoadRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DataFormSaveRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DataListGetMetaDataRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DataListLoadMoreRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SimpleDataListGetTranslationRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SimpleDataListLoadRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(GlobalChangeInformationRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(GlobalChangeListRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(GlobalChangeParametersLoadRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(IDMapRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(AllProductsExpiredRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(GetInstalledProductListRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(InstalledProductCountRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ProductIsRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UnlockModuleRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(KpiDashboardGetMetaDataRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(KpiDashboardSaveRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(KpiGetMetaDataRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(KpiGetTreeRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(KpiInstanceDeleteRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(KpiInstanceGetIDByNameRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(KpiInstanceGetListByKpiCatalogIDRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(KpiInstanceGetMetaDataRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(KpiInstanceGetStatusRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(KpiInstanceGetTreeRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(KpiInstanceSaveRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(MergeTaskGetMetaDataRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(PageDefinitionGetListByRecordTypeRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(PageDefinitionGetMetaDataRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(AdHocQueryGetIDByNameRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(QueryViewGetTreeRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(QueryViewGetTreeNodeRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(RecordOperationGetPromptRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(RecordOperationPerformRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ReportRootFoldersGetListRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ReportsGetReportSpecRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ReportsGetReportSpecByNameRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ReportsGetURLsRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ReportsPublishServerReportToCatalogRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SearchListGetListRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SearchListGetMetaDataRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SearchListGetTranslationRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(GetADGroupSidRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SecurityGetRoleFeaturePermTreeRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SecurityUserGrantedFeatureRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SyncRoleUsersRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SelectionGetQueryInfoRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CurrentUserInfoGetRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(GetAvailableREDatabasesRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(GetFiscalYearLastMonthRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(GetFormatPhonesSettingRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(InvokeServiceRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(PingRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ServiceInfoGetRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SessionEndOneWayRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SessionEndRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SessionStartRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ShellGetAllTasksRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ShellGetNavigationRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ShellGetQuickFindTasksRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ShellGetTaskRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SmartFieldInformationRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SmartFieldListRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SmartFieldParametersLoadRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SmartQueryGetListRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SmartQueryGetMetaDataRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SmartQueryInstanceDeleteRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SmartQueryInstanceGetIDByNameRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SmartQueryInstanceGetMetaDataRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SmartQueryInstanceSaveRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SmartQueryRefreshStaticIDSetRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(BatchSettingsGetRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(BatchSettingsSaveRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ShellSettingsGetRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ShellSettingsSaveRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UserFavoritesGetRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UserFavoritesSaveRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UserHomePageGetRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UserHomePageSaveRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UserMultiPageHistoryGetRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UserPageHistoryGetRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UserPageHistoryUpdateRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(AdHocQueryProcessRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(BusinessProcessLaunchRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DashboardGetDataRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DataListLoadRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(KpiGetDynamicGoalValueRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(KpiGetValueRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(RSSGetFeedRequest)),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")>  _
    Partial Public Class ServiceRequest
        
        ''' <summary>
        ''' Every request type inherits this member and writes it as a ClientAppInfo child element,
        ''' omitted when Nothing. Because the XmlInclude list above names each derived request, a
        ''' ServiceRequest-typed member holding, for example, a DataListLoadRequest is written with
        ''' an xsi:type naming the derived type. A new request subclass must be added to that list,
        ''' or serializing it through the base type throws InvalidOperationException.
        ''' </summary>
        Private clientAppInfoField As ClientAppInfoHeader
        
        '''<remarks/>
        Public Property ClientAppInfo() As ClientAppInfoHeader
            Get
                Return Me.clientAppInfoField
            End Get
            Set
                ' Only the reference is stored, so one header object assigned to several requests
                ' is shared, and a change made through one request shows in all of them.
                Me.clientAppInfoField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")>  _
    Partial Public Class SmartQueryLoadRequest
        Inherits ServiceRequest
        
        ''' <summary>
        ''' Filter and SecurityContext are child elements; the remaining members of this request are
        ''' attributes.
        ''' </summary>
        Private filterField As DataFormItem
        
        Private securityContextField As RequestSecurityContext
        
        ''' <summary>
        ''' A Guid is a value type with no DefaultValue here, so SmartQueryID is always written,
        ''' even when it was never set.
        ''' </summary>
        Private smartQueryIDField As System.Guid
        
        ''' <summary>
        ''' Always written for the same reason as SmartQueryID; setting one of the two IDs does not
        ''' clear the other.
        ''' </summary>
        Private smartQueryInstanceIDField As System.Guid
        
        ''' <summary>
        ''' The DefaultValue is "", so both "" and Nothing produce no attribute, and either reads
        ''' back as "". Example: SmartQueryName = Nothing is sent with no attribute and deserializes
        ''' to "".
        ''' </summary>
        Private smartQueryNameField As String = ""
        
        ''' <summary>
        ''' Written only when nonzero; a request read back without the attribute holds 0.
        ''' </summary>
        Private maxRecordsField As Integer = 0
        
        ''' <summary>
        ''' Initializer and DefaultValue are True, so the attribute appears only as
        ''' DoReturnData="false"; leaving it unset sends nothing and reads back as True.
        ''' </summary>
        Private doReturnDataField As Boolean = true
        
        '''<remarks/>
        Public Property Filter() As DataFormItem
            Get
                Return Me.filterField
            End Get
            Set
                Me.filterField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SecurityContext() As RequestSecurityContext
            Get
                Return Me.securityContextField
            End Get
            Set
                Me.securityContextField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property SmartQueryID() As System.Guid
            Get
                Return Me.smartQueryIDField
            End Get
            Set
                Me.smartQueryIDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property SmartQueryInstanceID() As System.Guid
            Get
                Return Me.smartQueryInstanceIDField
            End Get
            Set
                Me.smartQueryInstanceIDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property SmartQueryName() As String
            Get
                Return Me.smartQueryNameField
            End Get
            Set
                ' No trimming or validation; the name goes out exactly as assigned unless it
                ' equals "".
                Me.smartQueryNameField = value
            End Set
        End Property
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(true)>  _
        Public Property DoReturnData() As Boolean
            Get
                Return Me.doReturnDataField
            End Get
            Set
                ' Only stored and serialized; no member of this class reads it.
                Me.doReturnDataField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")>  _
    Partial Public Class SearchListLoadRequest
        Inherits ServiceRequest
        
        ''' <summary>
        ''' Unlike the same-named members of SmartQueryLoadRequest, nothing here carries
        ''' XmlAttribute, so SearchListID, SearchListName, MaxRecords and ReturnSearchFilters travel
        ''' as child elements. Adding or removing XmlAttribute changes the XML shape the other end
        ''' has to accept.
        ''' </summary>
        Private searchListIDField As System.Guid
        
        ''' <summary>
        ''' Element omitted when "" or Nothing, and read back as "" in both cases.
        ''' </summary>
        Private searchListNameField As String = ""
        
        ''' <summary>
        ''' Child element, omitted when Nothing.
        ''' </summary>
        Private filterField As DataFormItem
        
        ''' <summary>
        ''' Element written only when nonzero; 0 is the value restored when it is absent.
        ''' </summary>
        Private maxRecordsField As Integer = 0
        
        ''' <summary>
        ''' Child element, omitted when Nothing, read back as Nothing.
        ''' </summary>
        Private securityContextField As RequestSecurityContext
        
        ''' <summary>
        ''' Written only when True; an absent element reads back as False.
        ''' </summary>
        Private returnSearchFiltersField As Boolean = false
        
        '''<remarks/>
        Public Property SearchListID() As System.Guid
            Get
                Return Me.searchListIDField
            End Get
            Set
                ' Value type, so the SearchListID element is written whether or not this setter
                ' was ever called.
                Me.searchListIDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property SearchListName() As String
            Get
                Return Me.searchListNameField
            End Get
            Set
                Me.searchListNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Filter() As DataFormItem
            Get
                Return Me.filterField
            End Get
            Set
                Me.filterField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute(0)>  _
        Public Property MaxRecords() As Integer
            Get
                Return Me.maxRecordsField
            End Get
            Set
                Me.maxRecordsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SecurityContext() As RequestSecurityContext
            Get
                Return Me.securityContextField
            End Get
            Set
                Me.securityContextField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property ReturnSearchFilters() As Boolean
            Get
                Return Me.returnSearchFiltersField
            End Get
            Set
                ' Only stored and serialized; no member of this class reads it.
                Me.returnSearchFiltersField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")>  _
    Partial Public Class RSSGetFeedRequest
        Inherits ServiceRequest
        
        ''' <summary>
        ''' No member of RSSGetFeedRequest has DefaultValue or XmlAttribute, so every property is a
        ''' child element. The Guid and Boolean ones are always written; the String and DataFormItem
        ''' ones are omitted when Nothing.
        ''' </summary>
        Private dataListIDField As System.Guid
        
        ''' <summary>
        ''' Unlike DataListLoadRequest's ContextRecordID, this one has no "" default. Nothing is
        ''' omitted and reads back as Nothing, while "" is written as an empty element and reads
        ''' back as "", so the two stay distinguishable.
        ''' </summary>
        Private contextRecordIDField As String
        
        ''' <summary>
        ''' Child element, omitted when Nothing.
        ''' </summary>
        Private parametersField As DataFormItem
        
        ''' <summary>
        ''' FeedPageID and the three Guid IDs after it are always written, whether set or not.
        ''' </summary>
        Private feedPageIDField As System.Guid
        
        Private feedTabIDField As System.Guid
        
        Private itemPageIDField As System.Guid
        
        Private itemTabIDField As System.Guid
        
        ''' <summary>
        ''' A plain String here, not the AdHocQuerySelectField of the same-named property on
        ''' AdHocQueryDataListRssFeedInfo; converting between the two is left to callers.
        ''' </summary>
        Private itemIDFieldField As String
        
        ''' <summary>
        ''' Sent as text exactly as assigned; this class does not check it is a well-formed URL.
        ''' </summary>
        Private linkUrlField As String
        
        ''' <summary>
        ''' Boolean with no DefaultValue, so it is always written, as False when never set.
        ''' </summary>
        Private renderForShellField As Boolean
        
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
        Public Property ContextRecordID() As String
            Get
                Return Me.contextRecordIDField
            End Get
            Set
                Me.contextRecordIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Parameters() As DataFormItem
            Get
                Return Me.parametersField
            End Get
            Set
                Me.parametersField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FeedPageID() As System.Guid
            Get
                Return Me.feedPageIDField
            End Get
            Set
                Me.feedPageIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FeedTabID() As System.Guid
            Get
                Return Me.feedTabIDField
            End Get
            Set
                Me.feedTabIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ItemPageID() As System.Guid
            Get
                Return Me.itemPageIDField
            End Get
            Set
                Me.itemPageIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ItemTabID() As System.Guid
            Get
                Return Me.itemTabIDField
            End Get
            Set
                Me.itemTabIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ItemIDField() As String
            Get
                Return Me.itemIDFieldField
            End Get
            Set
                Me.itemIDFieldField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LinkUrl() As String
            Get
                Return Me.linkUrlField
            End Get
            Set
                Me.linkUrlField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property RenderForShell() As Boolean
            Get
                Return Me.renderForShellField
            End Get
            Set
                ' Only stored and serialized; no member of this class reads it.
                Me.renderForShellField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")>  _
    Partial Public Class KpiGetValueRequest
        Inherits ServiceRequest
        
        ''' <summary>
        ''' Child element, omitted when Nothing; the two other members are attributes.
        ''' </summary>
        Private parametersField As DataFormItem
        
        ''' <summary>
        ''' Attribute written on every request because Guid is a value type with no DefaultValue.
        ''' </summary>
        Private kpiCatalogIDField As System.Guid
        
        ''' <summary>
        ''' Date attribute, always written, and the Date default when never set. XmlSerializer
        ''' formats it as xs:dateTime, and the Kind of the assigned Date decides the suffix: Utc
        ''' adds Z, Local adds the local offset, Unspecified adds none.
        ''' </summary>
        Private asOfDateField As Date
        
        '''<remarks/>
        Public Property Parameters() As DataFormItem
            Get
                Return Me.parametersField
            End Get
            Set
                Me.parametersField = value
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
        Public Property AsOfDate() As Date
            Get
                Return Me.asOfDateField
            End Get
            Set
                ' Stored unchanged; no conversion to UTC or local time happens here, so the
                ' caller's Kind reaches the XML.
                Me.asOfDateField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")>  _
    Partial Public Class KpiGetDynamicGoalValueRequest
        Inherits ServiceRequest
        
        ''' <summary>
        ''' Same members as KpiGetValueRequest minus AsOfDate: Parameters is a child element and
        ''' KpiCatalogID an attribute.
        ''' </summary>
        Private parametersField As DataFormItem
        
        ''' <summary>
        ''' Always written as an attribute, whether or not it was set.
        ''' </summary>
        Private kpiCatalogIDField As System.Guid
        
        '''<remarks/>
        Public Property Parameters() As DataFormItem
            Get
                Return Me.parametersField
            End Get
            Set
                Me.parametersField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property KpiCatalogID() As System.Guid
            Get
                Return Me.kpiCatalogIDField
            End Get
            Set
                ' Plain assignment; no lookup confirms the ID exists.
                Me.kpiCatalogIDField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")>  _
    Partial Public Class DataListLoadRequest
        Inherits ServiceRequest
        
        ''' <summary>
        ''' Every member of DataListLoadRequest is a child element, since none carries XmlAttribute;
        ''' DataListID, a Guid, is always written.
        ''' </summary>
        Private dataListIDField As System.Guid
        
        ''' <summary>
        ''' Element omitted when "" or Nothing, and read back as "" either way.
        ''' </summary>
        Private dataListNameField As String = ""
        
        ''' <summary>
        ''' Unlike RSSGetFeedRequest's ContextRecordID, this has a "" default, so Nothing and ""
        ''' both send no element and both read back as "".
        ''' </summary>
        Private contextRecordIDField As String = ""
        
        ''' <summary>
        ''' Child element, omitted when Nothing.
        ''' </summary>
        Private parametersField As DataFormItem
        
        ''' <summary>
        ''' MaxRows and MaxTotalRecords are separate limits, each written only when nonzero and read
        ''' back as 0 when absent.
        ''' </summary>
        Private maxRowsField As Integer = 0
        
        Private maxTotalRecordsField As Integer = 0
        
        ''' <summary>
        ''' Guid with no DefaultValue, always written even when never set.
        ''' </summary>
        Private viewFormIDField As System.Guid
        
        ''' <summary>
        ''' "ID" is both the initializer and the DefaultValue. Example: RecordIDColumn = "RecordID"
        ''' is written as an element, while "ID" or Nothing writes none and reads back as "ID".
        ''' </summary>
        Private recordIDColumnField As String = "ID"
        
        ''' <summary>
        ''' Written only when True.
        ''' </summary>
        Private includeMetaDataField As Boolean = false
        
        ''' <summary>
        ''' Child element, omitted when Nothing.
        ''' </summary>
        Private securityContextField As RequestSecurityContext
        
        ''' <summary>
        ''' Written only when True; absent reads back as False.
        ''' </summary>
        Private ignoreInvalidFiltersField As Boolean = false
        
        ''' <summary>
        ''' Written only when True; absent reads back as False.
        ''' </summary>
        Private resultsAsXmlField As Boolean = false
        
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
        <System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property DataListName() As String
            Get
                Return Me.dataListNameField
            End Get
            Set
                Me.dataListNameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property ContextRecordID() As String
            Get
                Return Me.contextRecordIDField
            End Get
            Set
                Me.contextRecordIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Parameters() As DataFormItem
            Get
                Return Me.parametersField
            End Get
            Set
                Me.parametersField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute(0)>  _
        Public Property MaxRows() As Integer
            Get
                Return Me.maxRowsField
            End Get
            Set
                ' No lower bound is checked; a negative value is written because it differs from
                ' 0.
                Me.maxRowsField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute(0)>  _
        Public Property MaxTotalRecords() As Integer
            Get
                Return Me.maxTotalRecordsField
            End Get
            Set
                Me.maxTotalRecordsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ViewFormID() As System.Guid
            Get
                Return Me.viewFormIDField
            End Get
            Set
                Me.viewFormIDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute("ID")>  _
        Public Property RecordIDColumn() As String
            Get
                Return Me.recordIDColumnField
            End Get
            Set
                ' Assigning Nothing here does not round-trip: it is sent as no element and read
                ' back as "ID".
                Me.recordIDColumnField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property IncludeMetaData() As Boolean
            Get
                Return Me.includeMetaDataField
            End Get
            Set
                Me.includeMetaDataField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SecurityContext() As RequestSecurityContext
            Get
                Return Me.securityContextField
            End Get
            Set
                Me.securityContextField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property IgnoreInvalidFilters() As Boolean
            Get
                Return Me.ignoreInvalidFiltersField
            End Get
            Set
                Me.ignoreInvalidFiltersField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property ResultsAsXml() As Boolean
            Get
                Return Me.resultsAsXmlField
            End Get
            Set
                ' Only stored and serialized; no member of this class reads it, so setting it
                ' changes nothing but the request XML.
                Me.resultsAsXmlField = value
            End Set
        End Property
    End Class
End Namespace
