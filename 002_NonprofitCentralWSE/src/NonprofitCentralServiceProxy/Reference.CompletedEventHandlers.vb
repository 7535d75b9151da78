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
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub AdHocQueryDeleteCompletedEventHandler(ByVal sender As Object, ByVal e As AdHocQueryDeleteCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub AdHocQueryGetDefinitionCompletedEventHandler(ByVal sender As Object, ByVal e As AdHocQueryGetDefinitionCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub AdHocQueryGetDefinitionForDataListCompletedEventHandler(ByVal sender As Object, ByVal e As AdHocQueryGetDefinitionForDataListCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub AdHocQueryGetIDByNameCompletedEventHandler(ByVal sender As Object, ByVal e As AdHocQueryGetIDByNameCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub AdHocQueryProcessCompletedEventHandler(ByVal sender As Object, ByVal e As AdHocQueryProcessCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub AdHocQueryRefreshStaticIDSetCompletedEventHandler(ByVal sender As Object, ByVal e As AdHocQueryRefreshStaticIDSetCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub AdHocQuerySaveCompletedEventHandler(ByVal sender As Object, ByVal e As AdHocQuerySaveCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub AdHocQuerySaveDataListCompletedEventHandler(ByVal sender As Object, ByVal e As AdHocQuerySaveDataListCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub AllProductsExpiredCompletedEventHandler(ByVal sender As Object, ByVal e As AllProductsExpiredCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub BatchDefaultsLoadCompletedEventHandler(ByVal sender As Object, ByVal e As BatchDefaultsLoadCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub BatchLoadCompletedEventHandler(ByVal sender As Object, ByVal e As BatchLoadCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub BatchSaveCompletedEventHandler(ByVal sender As Object, ByVal e As BatchSaveCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub BatchSettingsGetCompletedEventHandler(ByVal sender As Object, ByVal e As BatchSettingsGetCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub BatchSettingsSaveCompletedEventHandler(ByVal sender As Object, ByVal e As BatchSettingsSaveCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub BatchTemplateGetMetaDataCompletedEventHandler(ByVal sender As Object, ByVal e As BatchTemplateGetMetaDataCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub BatchValidateCompletedEventHandler(ByVal sender As Object, ByVal e As BatchValidateCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub BusinessProcessGenerateActiveXScriptCompletedEventHandler(ByVal sender As Object, ByVal e As BusinessProcessGenerateActiveXScriptCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub BusinessProcessInformationCompletedEventHandler(ByVal sender As Object, ByVal e As BusinessProcessInformationCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub BusinessProcessLaunchCompletedEventHandler(ByVal sender As Object, ByVal e As BusinessProcessLaunchCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub BusinessProcessOutputLoadCompletedEventHandler(ByVal sender As Object, ByVal e As BusinessProcessOutputLoadCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub CatalogBrowserGetCatalogItemCompletedEventHandler(ByVal sender As Object, ByVal e As CatalogBrowserGetCatalogItemCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub CatalogBrowserGetCatalogResourceCompletedEventHandler(ByVal sender As Object, ByVal e As CatalogBrowserGetCatalogResourceCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub CatalogBrowserGetDependencyTreeCompletedEventHandler(ByVal sender As Object, ByVal e As CatalogBrowserGetDependencyTreeCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub CatalogBrowserGetItemByIDCompletedEventHandler(ByVal sender As Object, ByVal e As CatalogBrowserGetItemByIDCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub CatalogBrowserGetItemsCompletedEventHandler(ByVal sender As Object, ByVal e As CatalogBrowserGetItemsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub CatalogBrowserLoadCatalogItemCompletedEventHandler(ByVal sender As Object, ByVal e As CatalogBrowserLoadCatalogItemCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub CodeTableEntryAddCompletedEventHandler(ByVal sender As Object, ByVal e As CodeTableEntryAddCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub CodeTableEntryDeleteCompletedEventHandler(ByVal sender As Object, ByVal e As CodeTableEntryDeleteCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub CodeTableEntryGetDataCompletedEventHandler(ByVal sender As Object, ByVal e As CodeTableEntryGetDataCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub CodeTableEntryGetDescriptionCompletedEventHandler(ByVal sender As Object, ByVal e As CodeTableEntryGetDescriptionCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub CodeTableEntryGetIDCompletedEventHandler(ByVal sender As Object, ByVal e As CodeTableEntryGetIDCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub CodeTableEntryGetListCompletedEventHandler(ByVal sender As Object, ByVal e As CodeTableEntryGetListCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub CodeTableEntryUpdateCompletedEventHandler(ByVal sender As Object, ByVal e As CodeTableEntryUpdateCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub CodeTableGetDescriptionCompletedEventHandler(ByVal sender As Object, ByVal e As CodeTableGetDescriptionCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub CodeTableGetLookupInfoCompletedEventHandler(ByVal sender As Object, ByVal e As CodeTableGetLookupInfoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub CountryGetFormatsCompletedEventHandler(ByVal sender As Object, ByVal e As CountryGetFormatsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub CountryStateGetIDCompletedEventHandler(ByVal sender As Object, ByVal e As CountryStateGetIDCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub CurrentUserInfoGetCompletedEventHandler(ByVal sender As Object, ByVal e As CurrentUserInfoGetCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub DashboardGetDataCompletedEventHandler(ByVal sender As Object, ByVal e As DashboardGetDataCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub DashboardGetMetaDataCompletedEventHandler(ByVal sender As Object, ByVal e As DashboardGetMetaDataCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub DataFormGetDropDownValueListCompletedEventHandler(ByVal sender As Object, ByVal e As DataFormGetDropDownValueListCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub DataFormInstanceGetMetaDataCompletedEventHandler(ByVal sender As Object, ByVal e As DataFormInstanceGetMetaDataCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub DataFormLoadCompletedEventHandler(ByVal sender As Object, ByVal e As DataFormLoadCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub DataFormSaveCompletedEventHandler(ByVal sender As Object, ByVal e As DataFormSaveCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub DataListGetMetaDataCompletedEventHandler(ByVal sender As Object, ByVal e As DataListGetMetaDataCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub DataListLoadCompletedEventHandler(ByVal sender As Object, ByVal e As DataListLoadCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub DataListLoadMoreCompletedEventHandler(ByVal sender As Object, ByVal e As DataListLoadMoreCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub GetADGroupSidCompletedEventHandler(ByVal sender As Object, ByVal e As GetADGroupSidCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub GetAvailableREDatabasesCompletedEventHandler(ByVal sender As Object, ByVal e As GetAvailableREDatabasesCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub GetFiscalYearLastMonthCompletedEventHandler(ByVal sender As Object, ByVal e As GetFiscalYearLastMonthCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub GetFormatPhonesSettingCompletedEventHandler(ByVal sender As Object, ByVal e As GetFormatPhonesSettingCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub GetInstalledProductListCompletedEventHandler(ByVal sender As Object, ByVal e As GetInstalledProductListCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub GlobalChangeInformationCompletedEventHandler(ByVal sender As Object, ByVal e As GlobalChangeInformationCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub GlobalChangeListCompletedEventHandler(ByVal sender As Object, ByVal e As GlobalChangeListCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub GlobalChangeParametersLoadCompletedEventHandler(ByVal sender As Object, ByVal e As GlobalChangeParametersLoadCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub IDMapCompletedEventHandler(ByVal sender As Object, ByVal e As IDMapCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub InstalledProductCountCompletedEventHandler(ByVal sender As Object, ByVal e As InstalledProductCountCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub InvokeServiceCompletedEventHandler(ByVal sender As Object, ByVal e As InvokeServiceCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub KpiDashboardGetMetaDataCompletedEventHandler(ByVal sender As Object, ByVal e As KpiDashboardGetMetaDataCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub KpiDashboardSaveCompletedEventHandler(ByVal sender As Object, ByVal e As KpiDashboardSaveCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub KpiGetDynamicGoalValueCompletedEventHandler(ByVal sender As Object, ByVal e As KpiGetDynamicGoalValueCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub KpiGetMetaDataCompletedEventHandler(ByVal sender As Object, ByVal e As KpiGetMetaDataCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub KpiGetTreeCompletedEventHandler(ByVal sender As Object, ByVal e As KpiGetTreeCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub KpiGetValueCompletedEventHandler(ByVal sender As Object, ByVal e As KpiGetValueCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub KpiInstanceDeleteCompletedEventHandler(ByVal sender As Object, ByVal e As KpiInstanceDeleteCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub KpiInstanceGetIDByNameCompletedEventHandler(ByVal sender As Object, ByVal e As KpiInstanceGetIDByNameCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub KpiInstanceGetListByKpiCatalogIDCompletedEventHandler(ByVal sender As Object, ByVal e As KpiInstanceGetListByKpiCatalogIDCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub KpiInstanceGetMetaDataCompletedEventHandler(ByVal sender As Object, ByVal e As KpiInstanceGetMetaDataCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub KpiInstanceGetStatusCompletedEventHandler(ByVal sender As Object, ByVal e As KpiInstanceGetStatusCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub KpiInstanceGetTreeCompletedEventHandler(ByVal sender As Object, ByVal e As KpiInstanceGetTreeCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub KpiInstanceSaveCompletedEventHandler(ByVal sender As Object, ByVal e As KpiInstanceSaveCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub MergeTaskGetMetaDataCompletedEventHandler(ByVal sender As Object, ByVal e As MergeTaskGetMetaDataCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub PageDefinitionGetListByRecordTypeCompletedEventHandler(ByVal sender As Object, ByVal e As PageDefinitionGetListByRecordTypeCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub PageDefinitionGetMetaDataCompletedEventHandler(ByVal sender As Object, ByVal e As PageDefinitionGetMetaDataCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub PingCompletedEventHandler(ByVal sender As Object, ByVal e As PingCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub PingSimpleCompletedEventHandler(ByVal sender As Object, ByVal e As PingSimpleCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub ProductIsCompletedEventHandler(ByVal sender As Object, ByVal e As ProductIsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub QueryViewGetLookUpValuesCompletedEventHandler(ByVal sender As Object, ByVal e As QueryViewGetLookUpValuesCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub QueryViewGetMetaDataCompletedEventHandler(ByVal sender As Object, ByVal e As QueryViewGetMetaDataCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub QueryViewGetRootListCompletedEventHandler(ByVal sender As Object, ByVal e As QueryViewGetRootListCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub QueryViewGetTreeCompletedEventHandler(ByVal sender As Object, ByVal e As QueryViewGetTreeCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub QueryViewGetTreeNodeCompletedEventHandler(ByVal sender As Object, ByVal e As QueryViewGetTreeNodeCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub RSSGetFeedCompletedEventHandler(ByVal sender As Object, ByVal e As RSSGetFeedCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub RecordOperationGetPromptCompletedEventHandler(ByVal sender As Object, ByVal e As RecordOperationGetPromptCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub RecordOperationPerformCompletedEventHandler(ByVal sender As Object, ByVal e As RecordOperationPerformCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub ReportRootFoldersGetListCompletedEventHandler(ByVal sender As Object, ByVal e As ReportRootFoldersGetListCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub ReportsGenerateReportModelCompletedEventHandler(ByVal sender As Object, ByVal e As ReportsGenerateReportModelCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub ReportsGetDataSourceCompletedEventHandler(ByVal sender As Object, ByVal e As ReportsGetDataSourceCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub ReportsGetReportSpecByNameCompletedEventHandler(ByVal sender As Object, ByVal e As ReportsGetReportSpecByNameCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub ReportsGetReportSpecCompletedEventHandler(ByVal sender As Object, ByVal e As ReportsGetReportSpecCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub ReportsGetURLsCompletedEventHandler(ByVal sender As Object, ByVal e As ReportsGetURLsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub ReportsPublishServerReportToCatalogCompletedEventHandler(ByVal sender As Object, ByVal e As ReportsPublishServerReportToCatalogCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub SearchListGetListCompletedEventHandler(ByVal sender As Object, ByVal e As SearchListGetListCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub SearchListGetMetaDataCompletedEventHandler(ByVal sender As Object, ByVal e As SearchListGetMetaDataCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub SearchListGetTranslationCompletedEventHandler(ByVal sender As Object, ByVal e As SearchListGetTranslationCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub SearchListLoadCompletedEventHandler(ByVal sender As Object, ByVal e As SearchListLoadCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub SecurityGetRoleFeaturePermTreeCompletedEventHandler(ByVal sender As Object, ByVal e As SecurityGetRoleFeaturePermTreeCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub SecurityUserGrantedFeatureCompletedEventHandler(ByVal sender As Object, ByVal e As SecurityUserGrantedFeatureCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub SelectionGetQueryInfoCompletedEventHandler(ByVal sender As Object, ByVal e As SelectionGetQueryInfoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub ServiceInfoGetCompletedEventHandler(ByVal sender As Object, ByVal e As ServiceInfoGetCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub ServiceInfoGetVersionInfoCompletedEventHandler(ByVal sender As Object, ByVal e As ServiceInfoGetVersionInfoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub ServiceInfoGetVersionNumberCompletedEventHandler(ByVal sender As Object, ByVal e As ServiceInfoGetVersionNumberCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub SessionEndCompletedEventHandler(ByVal sender As Object, ByVal e As SessionEndCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub SessionEndOneWayCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub SessionStartCompletedEventHandler(ByVal sender As Object, ByVal e As SessionStartCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub ShellGetAllTasksCompletedEventHandler(ByVal sender As Object, ByVal e As ShellGetAllTasksCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub ShellGetNavigationCompletedEventHandler(ByVal sender As Object, ByVal e As ShellGetNavigationCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub ShellGetQuickFindTasksCompletedEventHandler(ByVal sender As Object, ByVal e As ShellGetQuickFindTasksCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub ShellGetTaskCompletedEventHandler(ByVal sender As Object, ByVal e As ShellGetTaskCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub ShellSettingsGetCompletedEventHandler(ByVal sender As Object, ByVal e As ShellSettingsGetCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub ShellSettingsSaveCompletedEventHandler(ByVal sender As Object, ByVal e As ShellSettingsSaveCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub SimpleDataListGetTranslationCompletedEventHandler(ByVal sender As Object, ByVal e As SimpleDataListGetTranslationCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub SimpleDataListLoadCompletedEventHandler(ByVal sender As Object, ByVal e As SimpleDataListLoadCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub SmartFieldInformationCompletedEventHandler(ByVal sender As Object, ByVal e As SmartFieldInformationCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub SmartFieldListCompletedEventHandler(ByVal sender As Object, ByVal e As SmartFieldListCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub SmartFieldParametersLoadCompletedEventHandler(ByVal sender As Object, ByVal e As SmartFieldParametersLoadCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub SmartQueryGetListCompletedEventHandler(ByVal sender As Object, ByVal e As SmartQueryGetListCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub SmartQueryGetMetaDataCompletedEventHandler(ByVal sender As Object, ByVal e As SmartQueryGetMetaDataCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub SmartQueryInstanceDeleteCompletedEventHandler(ByVal sender As Object, ByVal e As SmartQueryInstanceDeleteCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub SmartQueryInstanceGetIDByNameCompletedEventHandler(ByVal sender As Object, ByVal e As SmartQueryInstanceGetIDByNameCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub SmartQueryInstanceGetMetaDataCompletedEventHandler(ByVal sender As Object, ByVal e As SmartQueryInstanceGetMetaDataCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub SmartQueryInstanceSaveCompletedEventHandler(ByVal sender As Object, ByVal e As SmartQueryInstanceSaveCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub SmartQueryLoadCompletedEventHandler(ByVal sender As Object, ByVal e As SmartQueryLoadCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub SmartQueryRefreshStaticIDSetCompletedEventHandler(ByVal sender As Object, ByVal e As SmartQueryRefreshStaticIDSetCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub SyncRoleUsersCompletedEventHandler(ByVal sender As Object, ByVal e As SyncRoleUsersCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub UnlockModuleCompletedEventHandler(ByVal sender As Object, ByVal e As UnlockModuleCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub UserFavoritesGetCompletedEventHandler(ByVal sender As Object, ByVal e As UserFavoritesGetCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub UserFavoritesSaveCompletedEventHandler(ByVal sender As Object, ByVal e As UserFavoritesSaveCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub UserHomePageGetCompletedEventHandler(ByVal sender As Object, ByVal e As UserHomePageGetCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub UserHomePageSaveCompletedEventHandler(ByVal sender As Object, ByVal e As UserHomePageSaveCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub UserMultiPageHistoryGetCompletedEventHandler(ByVal sender As Object, ByVal e As UserMultiPageHistoryGetCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub UserPageHistoryGetCompletedEventHandler(ByVal sender As Object, ByVal e As UserPageHistoryGetCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub UserPageHistoryUpdateCompletedEventHandler(ByVal sender As Object, ByVal e As UserPageHistoryUpdateCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetAvailableREDatabasesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the array handed to the constructor. Only this reference is kept, and the reply is
        ''' pulled out of it when Result is read rather than unpacked at construction. No member
        ''' other than the constructor assigns the field, so after construction its contents change
        ''' only if the code that owns the array alters its elements.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Declared Friend, so only code in the same assembly can build one. Everywhere else it is
        ''' only received, as the e argument of a GetAvailableREDatabasesCompletedEventHandler. The
        ''' four arguments are split: the results array is kept here, and the error, cancel flag and
        ''' user state go to the base class.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passing exception, cancelled and userState up sets the base class's Error, Cancelled
            ' and UserState properties, which RaiseExceptionIfNecessary reads later. The order of
            ' this call and the next assignment does not matter, because neither reads the state
            ' the other writes.
            MyBase.New(exception, cancelled, userState)
            ' Arrays are reference types, so this stores the same array object, not a copy, and a
            ' later change to one of its elements would show through Result. A Nothing array is
            ' accepted here without complaint and only fails when Result is read.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As GetAvailableREDatabasesReply
            Get
                ' This check runs on every read, before the array is touched. A non-Nothing Error
                ' makes it throw a TargetInvocationException with that error as the inner
                ' exception. Otherwise a True Cancelled makes it throw InvalidOperationException.
                ' So with exception set and cancelled False, reading Result throws instead of
                ' returning a reply, and handlers should test e.Error and e.Cancelled before
                ' reading it.
                Me.RaiseExceptionIfNecessary
                ' Only element 0 is read and any further elements are ignored: for results =
                ' {reply, extra} the Get returns reply. A Nothing array throws
                ' NullReferenceException, an empty one throws IndexOutOfRangeException, and an
                ' element of an unrelated type throws InvalidCastException. A Nothing element
                ' yields the reply type's default value.
                Return CType(Me.results(0),GetAvailableREDatabasesReply)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class InvokeServiceCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The field is typed Object(), so nothing checks what is stored in it. It is tied to
        ''' InvokeServiceReply only by the cast in Result, so a wrong element type is discovered on
        ''' the first read, not at construction.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' When exception is non-Nothing, the contents of the array never reach a caller, because
        ''' the check in Result throws before indexing. A failed call can therefore pass any array,
        ''' including Nothing, without changing what handlers observe.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' userState is stored untouched and returned through UserState. A handler can use it
            ' to tell apart several InvokeService calls that are outstanding at the same time,
            ' since each completion carries its own value.
            MyBase.New(exception, cancelled, userState)
            ' Without this assignment the field would stay Nothing, and Result would throw
            ' NullReferenceException even for a call that succeeded.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As InvokeServiceReply
            Get
                ' The class carries DebuggerStepThrough, so a debugger steps over this Get, and an
                ' exception raised here appears at the handler line that read Result. For example,
                ' cancelled True with exception Nothing gives InvalidOperationException. With both
                ' set, the TargetInvocationException is thrown instead, because Error is checked
                ' before Cancelled.
                Me.RaiseExceptionIfNecessary
                ' Under Option Strict Off the narrowing from Object compiles without an explicit
                ' check. A mismatch between the stored element and InvokeServiceReply is therefore
                ' caught only at run time, as InvalidCastException.
                Return CType(Me.results(0),InvokeServiceReply)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PingCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The field shares its name with the constructor parameter. The constructor uses
        ''' Me.results to refer to the field, while inside Result only the field is in scope.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' There is no parameterless constructor and no setter, so a PingCompletedEventArgs is
        ''' fixed at creation. Its error, cancellation flag, user state and results array all come
        ''' from this one call.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Base state is set before the results field. By the time the object reaches a
            ' PingCompletedEventHandler, Error, Cancelled, UserState and the array are all in
            ' place, and nothing is set afterwards.
            MyBase.New(exception, cancelled, userState)
            ' This field is the only source of the PingReply. If the array is shared with the code
            ' that built it, that code must not reuse or clear it before handlers have read
            ' Result.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As PingReply
            Get
                ' A handler that reads Result without first checking Error gets an exception
                ' whenever the call failed, not a Nothing reply. Testing e.Error Is Nothing and
                ' Not e.Cancelled first avoids that path.
                Me.RaiseExceptionIfNecessary
                ' Index 0 is assumed to hold the PingReply. The cast has no fallback path, so a
                ' missing slot or a mismatched type throws instead of returning a substitute.
                Return CType(Me.results(0),PingReply)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ShellGetTaskCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Object() lets any value be stored here. Only the Result property ties the contents to
        ''' ShellGetTaskReply, so that property is the one place that decides how the stored value
        ''' is interpreted.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Nothing is thrown here. A failed call still produces an instance that carries its
        ''' exception, and the throw is deferred until Result is read. Construction itself succeeds
        ''' for any combination of argument values.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' userState may be Nothing. It is stored and returned through UserState without being
            ' inspected.
            MyBase.New(exception, cancelled, userState)
            ' The array is kept exactly as received, including its length. Result never checks the
            ' length before indexing element 0.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As ShellGetTaskReply
            Get
                ' Cancellation takes effect here only when no error is present. Cancelled True
                ' with exception Nothing throws InvalidOperationException, while cancelled True
                ' with an exception set throws the TargetInvocationException that wraps that
                ' exception.
                Me.RaiseExceptionIfNecessary
                ' On success the ShellGetTaskReply at index 0 is returned as is, with no
                ' validation of its contents.
                Return CType(Me.results(0),ShellGetTaskReply)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ShellSettingsSaveCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' No property exposes the array itself. Callers can reach its contents only through the
        ''' typed, error-checked Result.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The parameter order (results, exception, cancelled, userState) is shared by every
        ''' completion class in this file. The built instance reaches handlers as e through
        ''' ShellSettingsSaveCompletedEventHandler.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' For a successful save, exception is Nothing and cancelled is False. That is the only
            ' combination under which Result returns a value rather than throwing.
            MyBase.New(exception, cancelled, userState)
            ' The flag and exception passed above do not affect this array. A cancelled or failed
            ' save still stores whatever array it was given, but that array is never reachable
            ' through Result.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As ShellSettingsSaveReply
            Get
                ' The save reply is guarded the same way as the read replies. Code that only needs
                ' to know whether the save worked can inspect Error and Cancelled and never touch
                ' Result.
                Me.RaiseExceptionIfNecessary
                ' The ShellSettingsSaveReply at index 0 is returned. For example, results = {r}
                ' with exception Nothing and cancelled False returns r, and the same results with
                ' cancelled True throws before r is read.
                Return CType(Me.results(0),ShellSettingsSaveReply)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SmartFieldInformationCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' This class has the same layout as the other completion classes here, so a change to how
        ''' one of them stores or reads its results needs the same edit in each to keep them
        ''' consistent. Not every event has such a class: SessionEndOneWayCompletedEventHandler
        ''' takes the base AsyncCompletedEventArgs directly, so its handlers get only Error,
        ''' Cancelled and UserState and no Result.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Handlers receive the built instance as e through
        ''' SmartFieldInformationCompletedEventHandler. Because the constructor is Friend, code
        ''' outside the assembly cannot construct one, for example to fake a completion in a test.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Error, Cancelled and UserState are fixed here and exposed by the base class. They
            ' remain readable even when Result would throw, which is how a handler learns why a
            ' call produced no SmartFieldInformationReply.
            MyBase.New(exception, cancelled, userState)
            ' The stored array is read again on each access to Result, not captured once. Two
            ' reads return the same element only if the array has not changed in between.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As SmartFieldInformationReply
            Get
                ' Each read repeats the check, so reading Result twice on a failed call throws
                ' twice. Catching the first exception does not make a later read succeed.
                Me.RaiseExceptionIfNecessary
                ' A successful read returns the element at index 0 cast to
                ' SmartFieldInformationReply. An element of another type raises
                ' InvalidCastException at this line, not in the constructor.
                Return CType(Me.results(0),SmartFieldInformationReply)
            End Get
        End Property
    End Class
End Namespace
