' Adds a set of completion events to the SOAP client class, one for each named service operation,
' so callers can subscribe through AddHandler or a WithEvents field and receive a typed delegate
' call. Only declarations appear here. A Visual Basic event can be raised only from inside its
' declaring class, so any RaiseEvent for these must sit in another part of this same partial
' class. Because the class derives from SoapHttpClientProtocol, the instance that carries these
' events also holds the endpoint and transport settings. Option Strict Off allows late binding and
' implicit narrowing conversions anywhere in the file.
Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace NonprofitCentralServiceProxy
    
    Partial Public Class AppFxWebService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Handler signatures come from the delegate type after As, not from the event itself, so
        ''' changing that delegate changes what every subscriber must accept. Raising an event that
        ''' has no subscribers does nothing in Visual Basic, so an event that no caller listens to
        ''' is harmless.
        ''' </summary>
        Public Event BatchDefaultsLoadCompleted As BatchDefaultsLoadCompletedEventHandler
        
        Public Event BatchLoadCompleted As BatchLoadCompletedEventHandler
        
        Public Event BatchSaveCompleted As BatchSaveCompletedEventHandler
        
        Public Event BatchTemplateGetMetaDataCompleted As BatchTemplateGetMetaDataCompletedEventHandler
        
        Public Event BatchValidateCompleted As BatchValidateCompletedEventHandler
        
        Public Event BusinessProcessGenerateActiveXScriptCompleted As BusinessProcessGenerateActiveXScriptCompletedEventHandler
        
        Public Event BusinessProcessInformationCompleted As BusinessProcessInformationCompletedEventHandler
        
        Public Event BusinessProcessOutputLoadCompleted As BusinessProcessOutputLoadCompletedEventHandler
        
        ''' <summary>
        ''' Events are matched by name, not by position, so reordering or regrouping these
        ''' declarations has no effect on subscribers.
        ''' </summary>
        Public Event CatalogBrowserGetCatalogItemCompleted As CatalogBrowserGetCatalogItemCompletedEventHandler
        
        Public Event CatalogBrowserGetCatalogResourceCompleted As CatalogBrowserGetCatalogResourceCompletedEventHandler
        
        Public Event CatalogBrowserGetDependencyTreeCompleted As CatalogBrowserGetDependencyTreeCompletedEventHandler
        
        Public Event CatalogBrowserGetItemByIDCompleted As CatalogBrowserGetItemByIDCompletedEventHandler
        
        Public Event CatalogBrowserGetItemsCompleted As CatalogBrowserGetItemsCompletedEventHandler
        
        Public Event CatalogBrowserLoadCatalogItemCompleted As CatalogBrowserLoadCatalogItemCompletedEventHandler
        
        Public Event CodeTableEntryAddCompleted As CodeTableEntryAddCompletedEventHandler
        
        Public Event CodeTableEntryDeleteCompleted As CodeTableEntryDeleteCompletedEventHandler
        
        Public Event CodeTableEntryGetDataCompleted As CodeTableEntryGetDataCompletedEventHandler
        
        Public Event CodeTableEntryGetDescriptionCompleted As CodeTableEntryGetDescriptionCompletedEventHandler
        
        Public Event CodeTableEntryGetIDCompleted As CodeTableEntryGetIDCompletedEventHandler
        
        Public Event CodeTableEntryGetListCompleted As CodeTableEntryGetListCompletedEventHandler
        
        Public Event CodeTableEntryUpdateCompleted As CodeTableEntryUpdateCompletedEventHandler
        
        Public Event CodeTableGetDescriptionCompleted As CodeTableGetDescriptionCompletedEventHandler
        
        Public Event CodeTableGetLookupInfoCompleted As CodeTableGetLookupInfoCompletedEventHandler
        
        Public Event CountryGetFormatsCompleted As CountryGetFormatsCompletedEventHandler
        
        Public Event CountryStateGetIDCompleted As CountryStateGetIDCompletedEventHandler
        
        Public Event DashboardGetMetaDataCompleted As DashboardGetMetaDataCompletedEventHandler
        
        Public Event DataFormGetDropDownValueListCompleted As DataFormGetDropDownValueListCompletedEventHandler
        
        Public Event DataFormInstanceGetMetaDataCompleted As DataFormInstanceGetMetaDataCompletedEventHandler
        
        Public Event DataFormLoadCompleted As DataFormLoadCompletedEventHandler
        
        Public Event DataFormSaveCompleted As DataFormSaveCompletedEventHandler
        
        Public Event DataListGetMetaDataCompleted As DataListGetMetaDataCompletedEventHandler
        
        Public Event DataListLoadMoreCompleted As DataListLoadMoreCompletedEventHandler
        
        ''' <summary>
        ''' These two use the SimpleDataList prefix instead of DataList, so subscribers must use the
        ''' names exactly as declared here.
        ''' </summary>
        Public Event SimpleDataListGetTranslationCompleted As SimpleDataListGetTranslationCompletedEventHandler
        
        Public Event SimpleDataListLoadCompleted As SimpleDataListLoadCompletedEventHandler
        
        Public Event GlobalChangeInformationCompleted As GlobalChangeInformationCompletedEventHandler
        
        Public Event GlobalChangeListCompleted As GlobalChangeListCompletedEventHandler
        
        Public Event GlobalChangeParametersLoadCompleted As GlobalChangeParametersLoadCompletedEventHandler
        
        ''' <summary>
        ''' Renaming any event here breaks every AddHandler or Handles clause that names it,
        ''' including clauses in other parts of this partial class.
        ''' </summary>
        Public Event IDMapCompleted As IDMapCompletedEventHandler
        
        Public Event AllProductsExpiredCompleted As AllProductsExpiredCompletedEventHandler
        
        Public Event GetInstalledProductListCompleted As GetInstalledProductListCompletedEventHandler
        
        Public Event InstalledProductCountCompleted As InstalledProductCountCompletedEventHandler
        
        ''' <summary>
        ''' The name is used as it stands and pairs with its delegate in the same way as the rest:
        ''' the event name followed by EventHandler.
        ''' </summary>
        Public Event ProductIsCompleted As ProductIsCompletedEventHandler
        
        Public Event UnlockModuleCompleted As UnlockModuleCompletedEventHandler
        
        Public Event KpiDashboardGetMetaDataCompleted As KpiDashboardGetMetaDataCompletedEventHandler
        
        Public Event KpiDashboardSaveCompleted As KpiDashboardSaveCompletedEventHandler
        
        Public Event KpiGetMetaDataCompleted As KpiGetMetaDataCompletedEventHandler
        
        Public Event KpiGetTreeCompleted As KpiGetTreeCompletedEventHandler
        
        Public Event KpiInstanceDeleteCompleted As KpiInstanceDeleteCompletedEventHandler
        
        ''' <summary>
        ''' A WithEvents field of this class type can attach Handles clauses to any event declared
        ''' here, so a new event becomes available to such fields without other changes to the
        ''' class.
        ''' </summary>
        Public Event KpiInstanceGetIDByNameCompleted As KpiInstanceGetIDByNameCompletedEventHandler
        
    End Class
    
End Namespace
