Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace NonprofitCentralServiceProxy
    
    Partial Public Class AppFxWebService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each event is typed by its own delegate, so a handler attached with AddHandler must
        ''' match that delegate's signature exactly. In Visual Basic, RaiseEvent with no handlers
        ''' attached does nothing. A result that arrives before a handler is attached is therefore
        ''' never seen, so attach handlers before starting the call.
        ''' </summary>
        Public Event KpiInstanceGetListByKpiCatalogIDCompleted As KpiInstanceGetListByKpiCatalogIDCompletedEventHandler
        
        ''' <summary>
        ''' The event takes its handler signature from KpiInstanceGetMetaDataCompletedEventHandler
        ''' and has no parameter list of its own, so any change to that delegate changes what every
        ''' handler attached here must accept.
        ''' </summary>
        Public Event KpiInstanceGetMetaDataCompleted As KpiInstanceGetMetaDataCompletedEventHandler
        
        Public Event KpiInstanceGetStatusCompleted As KpiInstanceGetStatusCompletedEventHandler
        
        ''' <summary>
        ''' A handler stays attached until RemoveHandler is given an equal delegate. Writing the
        ''' same lambda a second time creates a new delegate, and removing that new one leaves the
        ''' first still attached.
        ''' </summary>
        Public Event KpiInstanceGetTreeCompleted As KpiInstanceGetTreeCompletedEventHandler
        
        Public Event KpiInstanceSaveCompleted As KpiInstanceSaveCompletedEventHandler
        
        ''' <summary>
        ''' As long as the proxy instance is reachable, this event's delegate keeps each subscribed
        ''' object alive. With a long-lived proxy, remove handlers once a subscriber is finished
        ''' with it.
        ''' </summary>
        Public Event MergeTaskGetMetaDataCompleted As MergeTaskGetMetaDataCompletedEventHandler
        
        Public Event PageDefinitionGetListByRecordTypeCompleted As PageDefinitionGetListByRecordTypeCompletedEventHandler
        
        Public Event PageDefinitionGetMetaDataCompleted As PageDefinitionGetMetaDataCompletedEventHandler
        
        ''' <summary>
        ''' Event delegates are multicast, so each raise calls every attached handler in turn, in
        ''' the order they were added. If one handler throws, the handlers after it are skipped for
        ''' that raise.
        ''' </summary>
        Public Event QueryViewGetLookUpValuesCompleted As QueryViewGetLookUpValuesCompletedEventHandler
        
        Public Event QueryViewGetMetaDataCompleted As QueryViewGetMetaDataCompletedEventHandler
        
        Public Event QueryViewGetRootListCompleted As QueryViewGetRootListCompletedEventHandler
        
        Public Event QueryViewGetTreeCompleted As QueryViewGetTreeCompletedEventHandler
        
        ''' <summary>
        ''' QueryViewGetTreeNodeCompleted and QueryViewGetTreeCompleted have different delegate
        ''' types. Code that needs both results must subscribe to both events.
        ''' </summary>
        Public Event QueryViewGetTreeNodeCompleted As QueryViewGetTreeNodeCompletedEventHandler
        
        Public Event RecordOperationGetPromptCompleted As RecordOperationGetPromptCompletedEventHandler
        
        ''' <summary>
        ''' Only code inside AppFxWebService can use RaiseEvent on this event, and because the class
        ''' is Partial, that includes any of its part files. Code outside the class can only
        ''' subscribe and unsubscribe.
        ''' </summary>
        Public Event RecordOperationPerformCompleted As RecordOperationPerformCompletedEventHandler
        
        Public Event ReportRootFoldersGetListCompleted As ReportRootFoldersGetListCompletedEventHandler
        
        Public Event ReportsGenerateReportModelCompleted As ReportsGenerateReportModelCompletedEventHandler
        
        Public Event ReportsGetDataSourceCompleted As ReportsGetDataSourceCompletedEventHandler
        
        Public Event ReportsGetReportSpecCompleted As ReportsGetReportSpecCompletedEventHandler
        
        ''' <summary>
        ''' ReportsGetReportSpecByNameCompleted and ReportsGetReportSpecCompleted are separate
        ''' events, so a handler on one never runs for a raise of the other.
        ''' </summary>
        Public Event ReportsGetReportSpecByNameCompleted As ReportsGetReportSpecByNameCompletedEventHandler
        
        Public Event ReportsGetURLsCompleted As ReportsGetURLsCompletedEventHandler
        
        Public Event ReportsPublishServerReportToCatalogCompleted As ReportsPublishServerReportToCatalogCompletedEventHandler
        
        Public Event SearchListGetListCompleted As SearchListGetListCompletedEventHandler
        
        Public Event SearchListGetMetaDataCompleted As SearchListGetMetaDataCompletedEventHandler
        
        Public Event SearchListGetTranslationCompleted As SearchListGetTranslationCompletedEventHandler
        
        Public Event GetADGroupSidCompleted As GetADGroupSidCompletedEventHandler
        
        Public Event SecurityGetRoleFeaturePermTreeCompleted As SecurityGetRoleFeaturePermTreeCompletedEventHandler
        
        Public Event SecurityUserGrantedFeatureCompleted As SecurityUserGrantedFeatureCompletedEventHandler
        
        Public Event SyncRoleUsersCompleted As SyncRoleUsersCompletedEventHandler
        
        Public Event SelectionGetQueryInfoCompleted As SelectionGetQueryInfoCompletedEventHandler
        
        Public Event CurrentUserInfoGetCompleted As CurrentUserInfoGetCompletedEventHandler
        
        Public Event GetAvailableREDatabasesCompleted As GetAvailableREDatabasesCompletedEventHandler
        
        Public Event GetFiscalYearLastMonthCompleted As GetFiscalYearLastMonthCompletedEventHandler
        
        Public Event GetFormatPhonesSettingCompleted As GetFormatPhonesSettingCompletedEventHandler
        
        Public Event InvokeServiceCompleted As InvokeServiceCompletedEventHandler
        
        ''' <summary>
        ''' PingSimpleCompleted and PingCompleted are separate events, and a handler on one is never
        ''' called for the other.
        ''' </summary>
        Public Event PingSimpleCompleted As PingSimpleCompletedEventHandler
        
        ''' <summary>
        ''' If the same handler is added twice, it runs twice on each raise. Each RemoveHandler call
        ''' takes away only one of those copies.
        ''' </summary>
        Public Event PingCompleted As PingCompletedEventHandler
        
        Public Event ServiceInfoGetVersionNumberCompleted As ServiceInfoGetVersionNumberCompletedEventHandler
        
        Public Event ServiceInfoGetVersionInfoCompleted As ServiceInfoGetVersionInfoCompletedEventHandler
        
        Public Event ServiceInfoGetCompleted As ServiceInfoGetCompletedEventHandler
        
        ''' <summary>
        ''' SessionEndOneWayCompleted and SessionEndCompleted are separate events. Code waiting on
        ''' either way of ending a session must subscribe to the matching one.
        ''' </summary>
        Public Event SessionEndOneWayCompleted As SessionEndOneWayCompletedEventHandler
        
        ''' <summary>
        ''' RaiseEvent calls the handlers synchronously on the thread that runs it. A handler that
        ''' needs a particular thread, such as a UI thread, must marshal back to that thread itself.
        ''' </summary>
        Public Event SessionEndCompleted As SessionEndCompletedEventHandler
        
        ''' <summary>
        ''' SessionStartCompleted is declared with its own delegate type, separate from the two
        ''' session-end events.
        ''' </summary>
        Public Event SessionStartCompleted As SessionStartCompletedEventHandler
        
        ''' <summary>
        ''' A field of this class declared WithEvents can attach a method through a Handles
        ''' ShellGetAllTasksCompleted clause. Assigning the field attaches the handler, and
        ''' reassigning it moves the handler to the new instance.
        ''' </summary>
        Public Event ShellGetAllTasksCompleted As ShellGetAllTasksCompletedEventHandler
        
        Public Event ShellGetNavigationCompleted As ShellGetNavigationCompletedEventHandler
        
        Public Event ShellGetQuickFindTasksCompleted As ShellGetQuickFindTasksCompletedEventHandler
        
        Public Event ShellGetTaskCompleted As ShellGetTaskCompletedEventHandler
        
        Public Event SmartFieldInformationCompleted As SmartFieldInformationCompletedEventHandler
        
        ''' <summary>
        ''' Event names belong to the class's public surface, so renaming one breaks every
        ''' AddHandler, RemoveHandler and Handles clause that refers to it.
        ''' </summary>
        Public Event SmartFieldListCompleted As SmartFieldListCompletedEventHandler
        
    End Class
    
End Namespace
