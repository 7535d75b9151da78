Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace NonprofitCentralServiceProxy
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="AppFxWebServiceSoap", [Namespace]:="Eltelix.AppFx.WebService.API.1"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ServiceRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(_WSDLInclude))>  _
    Partial Public Class AppFxWebService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Backing store for ResponseErrorHeaderValue; it starts as Nothing and holds whatever
        ''' ResponseErrorHeader was last assigned through the property, with no checks in between.
        ''' </summary>
        Private responseErrorHeaderValueField As ResponseErrorHeader
        
        ''' <summary>
        ''' Each ...OperationCompleted field, one per service operation and named after it, holds a
        ''' SendOrPostCallback, the delegate type that SoapHttpClientProtocol.InvokeAsync posts back
        ''' through the caller's synchronization context when a call finishes. The constructor
        ''' assigns none of them, so each starts as Nothing.
        ''' </summary>
        Private AdHocQueryDeleteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AdHocQueryGetDefinitionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AdHocQueryGetDefinitionForDataListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AdHocQueryGetIDByNameOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AdHocQueryRefreshStaticIDSetOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AdHocQuerySaveOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AdHocQuerySaveDataListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BatchDefaultsLoadOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BatchLoadOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BatchSaveOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BatchTemplateGetMetaDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BatchValidateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BusinessProcessGenerateActiveXScriptOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BusinessProcessInformationOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BusinessProcessOutputLoadOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CatalogBrowserGetCatalogItemOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CatalogBrowserGetCatalogResourceOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CatalogBrowserGetDependencyTreeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CatalogBrowserGetItemByIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CatalogBrowserGetItemsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CatalogBrowserLoadCatalogItemOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CodeTableEntryAddOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CodeTableEntryDeleteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CodeTableEntryGetDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CodeTableEntryGetDescriptionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CodeTableEntryGetIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CodeTableEntryGetListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CodeTableEntryUpdateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CodeTableGetDescriptionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CodeTableGetLookupInfoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CountryGetFormatsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CountryStateGetIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DashboardGetMetaDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DataFormGetDropDownValueListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DataFormInstanceGetMetaDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DataFormLoadOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DataFormSaveOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DataListGetMetaDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DataListLoadMoreOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SimpleDataListGetTranslationOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SimpleDataListLoadOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GlobalChangeInformationOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GlobalChangeListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GlobalChangeParametersLoadOperationCompleted As System.Threading.SendOrPostCallback
        
        Private IDMapOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AllProductsExpiredOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetInstalledProductListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private InstalledProductCountOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ProductIsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UnlockModuleOperationCompleted As System.Threading.SendOrPostCallback
        
        Private KpiDashboardGetMetaDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private KpiDashboardSaveOperationCompleted As System.Threading.SendOrPostCallback
        
        Private KpiGetMetaDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private KpiGetTreeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private KpiInstanceDeleteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private KpiInstanceGetIDByNameOperationCompleted As System.Threading.SendOrPostCallback
        
        Private KpiInstanceGetListByKpiCatalogIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private KpiInstanceGetMetaDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private KpiInstanceGetStatusOperationCompleted As System.Threading.SendOrPostCallback
        
        Private KpiInstanceGetTreeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private KpiInstanceSaveOperationCompleted As System.Threading.SendOrPostCallback
        
        Private MergeTaskGetMetaDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private PageDefinitionGetListByRecordTypeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private PageDefinitionGetMetaDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private QueryViewGetLookUpValuesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private QueryViewGetMetaDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private QueryViewGetRootListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private QueryViewGetTreeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private QueryViewGetTreeNodeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RecordOperationGetPromptOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RecordOperationPerformOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ReportRootFoldersGetListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ReportsGenerateReportModelOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ReportsGetDataSourceOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ReportsGetReportSpecOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ReportsGetReportSpecByNameOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ReportsGetURLsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ReportsPublishServerReportToCatalogOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SearchListGetListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SearchListGetMetaDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SearchListGetTranslationOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetADGroupSidOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SecurityGetRoleFeaturePermTreeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SecurityUserGrantedFeatureOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SyncRoleUsersOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SelectionGetQueryInfoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CurrentUserInfoGetOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetAvailableREDatabasesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFiscalYearLastMonthOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFormatPhonesSettingOperationCompleted As System.Threading.SendOrPostCallback
        
        Private InvokeServiceOperationCompleted As System.Threading.SendOrPostCallback
        
        Private PingSimpleOperationCompleted As System.Threading.SendOrPostCallback
        
        Private PingOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ServiceInfoGetVersionNumberOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ServiceInfoGetVersionInfoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ServiceInfoGetOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SessionEndOneWayOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SessionEndOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SessionStartOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ShellGetAllTasksOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ShellGetNavigationOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ShellGetQuickFindTasksOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ShellGetTaskOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SmartFieldInformationOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SmartFieldListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SmartFieldParametersLoadOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SmartQueryGetListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SmartQueryGetMetaDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SmartQueryInstanceDeleteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SmartQueryInstanceGetIDByNameOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SmartQueryInstanceGetMetaDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SmartQueryInstanceSaveOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SmartQueryRefreshStaticIDSetOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BatchSettingsGetOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BatchSettingsSaveOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ShellSettingsGetOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ShellSettingsSaveOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UserFavoritesGetOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UserFavoritesSaveOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UserHomePageGetOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UserHomePageSaveOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UserMultiPageHistoryGetOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UserPageHistoryGetOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UserPageHistoryUpdateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AdHocQueryProcessOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BusinessProcessLaunchOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DashboardGetDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DataListLoadOperationCompleted As System.Threading.SendOrPostCallback
        
        Private KpiGetDynamicGoalValueOperationCompleted As System.Threading.SendOrPostCallback
        
        Private KpiGetValueOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RSSGetFeedOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SearchListLoadOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Records whether UseDefaultCredentials was decided by a caller rather than implied by a
        ''' local endpoint. True means the Url setter leaves credentials alone. False, set only by
        ''' the constructor's local-endpoint branch, lets the Url setter clear the implied default
        ''' credentials. It is False as a Boolean default until the constructor sets it.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            ' Runs the base protocol's construction before any property below is touched, so the
            ' shadowed setters operate on an initialised base object.
            MyBase.New
            ' Goes through the shadowed Url setter, not MyBase.Url directly. The flag is still
            ' False here, so the credential reset in that setter depends only on how
            ' IsLocalFileSystemWebService judges the base's prior URL and the configured one. The
            ' setting is read only here, so changing it later does not retarget an existing
            ' instance.
            Me.Url = My.MySettings.Default.NonprofitCentralEndpoint
            ' Decides the credential mode from the configured URL alone. An endpoint accepted by
            ' IsLocalFileSystemWebService gets default credentials implicitly; any other leaves
            ' the base setting as it is and locks it as explicit.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Assigning through the shadowed property also sets
                ' useDefaultCredentialsSetExplicitly to True as a side effect, which is why the
                ' next line must come after this one.
                Me.UseDefaultCredentials = true
                ' Undoes that side effect so the credentials count as implied. Swapping these two
                ' lines would leave the flag True and stop the Url setter from ever clearing them.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' Marking a remote endpoint's credential state as explicit means later Url
                ' changes, even to a local address, never switch UseDefaultCredentials in either
                ' direction; only a write to that property does.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Plain get/set over responseErrorHeaderValueField with no side effects; Nothing is
        ''' accepted and returned as is.
        ''' </summary>
        Public Property ResponseErrorHeaderValue() As ResponseErrorHeader
            Get
                Return Me.responseErrorHeaderValueField
            End Get
            Set
                Me.responseErrorHeaderValueField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows rather than Overrides, so the credential bookkeeping below runs only when the
        ''' object is reached through a variable typed as AppFxWebService. Setting Url through a
        ''' SoapHttpClientProtocol reference goes straight to the base property and skips it.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three tests must hold for the reset: the current URL is local, credentials
                ' were only implied, and the new URL is not local. Example: an instance
                ' constructed with a local endpoint has UseDefaultCredentials True and the flag
                ' False, so giving it a remote URL makes the base credentials False. Had the
                ' caller set UseDefaultCredentials first, the flag would be True and the
                ' credentials would stay on.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so the flag is not flipped to True. Going
                    ' through Me.UseDefaultCredentials would mark this automatic change as a
                    ' caller's choice.
                    MyBase.UseDefaultCredentials = false
                End If
                ' Assigned after the check because the condition reads MyBase.Url as the outgoing
                ' address. Assigning first would make the first and third tests look at the same
                ' URL, which cannot be both local and not local, so the reset would never fire.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Also Shadows, so only writes made through an AppFxWebService reference update the flag.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' Forwards the value first, then marks it explicit. Either value, True or False,
                ' counts as an explicit choice, so after any write here the Url setter no longer
                ' resets credentials.
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event AdHocQueryDeleteCompleted As AdHocQueryDeleteCompletedEventHandler
        
        '''<remarks/>
        Public Event AdHocQueryGetDefinitionCompleted As AdHocQueryGetDefinitionCompletedEventHandler
        
        '''<remarks/>
        Public Event AdHocQueryGetDefinitionForDataListCompleted As AdHocQueryGetDefinitionForDataListCompletedEventHandler
        
        '''<remarks/>
        Public Event AdHocQueryGetIDByNameCompleted As AdHocQueryGetIDByNameCompletedEventHandler
        
        '''<remarks/>
        Public Event AdHocQueryRefreshStaticIDSetCompleted As AdHocQueryRefreshStaticIDSetCompletedEventHandler
        
        '''<remarks/>
        Public Event AdHocQuerySaveCompleted As AdHocQuerySaveCompletedEventHandler
        
        '''<remarks/>
        Public Event AdHocQuerySaveDataListCompleted As AdHocQuerySaveDataListCompletedEventHandler
        
    End Class
    
End Namespace
