' Declares the completion events of a SOAP client proxy and wraps the service's ad hoc query
' operations, each as a blocking call plus an event-based asynchronous pair. A blocking method
' hands its single request object to the inherited Invoke, which sends it as the bare SOAP body
' and returns the reply as the first result element. An asynchronous call stores a callback
' delegate in a per-operation field the first time it runs, then starts InvokeAsync with it. When
' the call finishes, that callback raises the matching Completed event with the reply, error,
' cancellation flag and caller state. Handlers must be attached by the time a call finishes,
' because the callback checks for them only then and otherwise drops the result.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace NonprofitCentralServiceProxy
    
    Partial Public Class AppFxWebService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Event SmartFieldParametersLoadCompleted As SmartFieldParametersLoadCompletedEventHandler
        
        '''<remarks/>
        Public Event SmartQueryGetListCompleted As SmartQueryGetListCompletedEventHandler
        
        '''<remarks/>
        Public Event SmartQueryGetMetaDataCompleted As SmartQueryGetMetaDataCompletedEventHandler
        
        '''<remarks/>
        Public Event SmartQueryInstanceDeleteCompleted As SmartQueryInstanceDeleteCompletedEventHandler
        
        '''<remarks/>
        Public Event SmartQueryInstanceGetIDByNameCompleted As SmartQueryInstanceGetIDByNameCompletedEventHandler
        
        '''<remarks/>
        Public Event SmartQueryInstanceGetMetaDataCompleted As SmartQueryInstanceGetMetaDataCompletedEventHandler
        
        '''<remarks/>
        Public Event SmartQueryInstanceSaveCompleted As SmartQueryInstanceSaveCompletedEventHandler
        
        '''<remarks/>
        Public Event SmartQueryRefreshStaticIDSetCompleted As SmartQueryRefreshStaticIDSetCompletedEventHandler
        
        '''<remarks/>
        Public Event BatchSettingsGetCompleted As BatchSettingsGetCompletedEventHandler
        
        '''<remarks/>
        Public Event BatchSettingsSaveCompleted As BatchSettingsSaveCompletedEventHandler
        
        '''<remarks/>
        Public Event ShellSettingsGetCompleted As ShellSettingsGetCompletedEventHandler
        
        '''<remarks/>
        Public Event ShellSettingsSaveCompleted As ShellSettingsSaveCompletedEventHandler
        
        '''<remarks/>
        Public Event UserFavoritesGetCompleted As UserFavoritesGetCompletedEventHandler
        
        '''<remarks/>
        Public Event UserFavoritesSaveCompleted As UserFavoritesSaveCompletedEventHandler
        
        '''<remarks/>
        Public Event UserHomePageGetCompleted As UserHomePageGetCompletedEventHandler
        
        '''<remarks/>
        Public Event UserHomePageSaveCompleted As UserHomePageSaveCompletedEventHandler
        
        '''<remarks/>
        Public Event UserMultiPageHistoryGetCompleted As UserMultiPageHistoryGetCompletedEventHandler
        
        '''<remarks/>
        Public Event UserPageHistoryGetCompleted As UserPageHistoryGetCompletedEventHandler
        
        '''<remarks/>
        Public Event UserPageHistoryUpdateCompleted As UserPageHistoryUpdateCompletedEventHandler
        
        '''<remarks/>
        Public Event AdHocQueryProcessCompleted As AdHocQueryProcessCompletedEventHandler
        
        '''<remarks/>
        Public Event BusinessProcessLaunchCompleted As BusinessProcessLaunchCompletedEventHandler
        
        '''<remarks/>
        Public Event DashboardGetDataCompleted As DashboardGetDataCompletedEventHandler
        
        '''<remarks/>
        Public Event DataListLoadCompleted As DataListLoadCompletedEventHandler
        
        '''<remarks/>
        Public Event KpiGetDynamicGoalValueCompleted As KpiGetDynamicGoalValueCompletedEventHandler
        
        '''<remarks/>
        Public Event KpiGetValueCompleted As KpiGetValueCompletedEventHandler
        
        '''<remarks/>
        Public Event RSSGetFeedCompleted As RSSGetFeedCompletedEventHandler
        
        '''<remarks/>
        Public Event SearchListLoadCompleted As SearchListLoadCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/AdHocQueryDelete", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function AdHocQueryDelete(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal AdHocQueryDeleteRequest As AdHocQueryDeleteRequest) As <System.Xml.Serialization.XmlElementAttribute("AdHocQueryDeleteReply", Namespace:="Eltelix.AppFx.WebService.API.1")> AdHocQueryDeleteReply
            ' Invoke finds this method's SOAP attributes by the name it is given, so the string
            ' must match the method name exactly. With Bare style the request object itself
            ' becomes the body element, and a ResponseErrorHeaderValue header in the reply is
            ' copied into that member of the proxy.
            Dim results() As Object = Me.Invoke("AdHocQueryDelete", New Object() {AdHocQueryDeleteRequest})
            ' The reply is the first element of the results array. A Nothing element passes
            ' through the cast as Nothing, while an element of another type makes CType throw
            ' InvalidCastException.
            Return CType(results(0),AdHocQueryDeleteReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AdHocQueryDeleteAsync(ByVal AdHocQueryDeleteRequest As AdHocQueryDeleteRequest)
            ' Passing Nothing as userState means the Completed handler receives Nothing in
            ' UserState, so it cannot tell this call apart from other calls started without state.
            Me.AdHocQueryDeleteAsync(AdHocQueryDeleteRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AdHocQueryDeleteAsync(ByVal AdHocQueryDeleteRequest As AdHocQueryDeleteRequest, ByVal userState As Object)
            ' The callback delegate is created only on the first asynchronous delete and then
            ' reused, so every later delete on this proxy shares that one delegate instance.
            If (Me.AdHocQueryDeleteOperationCompleted Is Nothing) Then
                Me.AdHocQueryDeleteOperationCompleted = AddressOf Me.OnAdHocQueryDeleteOperationCompleted
            End If
            ' InvokeAsync returns at once, and the callback runs later with an
            ' InvokeCompletedEventArgs. The userState given here comes back unchanged in that
            ' argument.
            Me.InvokeAsync("AdHocQueryDelete", New Object() {AdHocQueryDeleteRequest}, Me.AdHocQueryDeleteOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the delete finishes, whether it succeeded, failed or was cancelled, and turns
        ''' the generic completion data into typed event arguments.
        ''' </summary>
        Private Sub OnAdHocQueryDeleteOperationCompleted(ByVal arg As Object)
            ' AdHocQueryDeleteCompletedEvent is the hidden delegate field that Visual Basic
            ' creates for the event. With no handler attached it is Nothing, and the result,
            ' including any error, is dropped without notice.
            If (Not (Me.AdHocQueryDeleteCompletedEvent) Is Nothing) Then
                ' InvokeAsync passes its callback an InvokeCompletedEventArgs, so this cast
                ' succeeds for calls started by the method above.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are forwarded unchanged. A failed call
                ' therefore reaches handlers through the Error value rather than as an exception
                ' thrown here.
                RaiseEvent AdHocQueryDeleteCompleted(Me, New AdHocQueryDeleteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/AdHocQueryGetDefinition", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function AdHocQueryGetDefinition(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal AdHocQueryGetDefinitionRequest As AdHocQueryGetDefinitionRequest) As <System.Xml.Serialization.XmlElementAttribute("AdHocQueryGetDefinitionReply", Namespace:="Eltelix.AppFx.WebService.API.1")> AdHocQueryGetDefinitionReply
            ' The request travels as the bare body of the AdHocQueryGetDefinition action, and
            ' Invoke blocks until the reply arrives. A SOAP fault surfaces as a SoapException
            ' thrown from Invoke, not as a Nothing reply.
            Dim results() As Object = Me.Invoke("AdHocQueryGetDefinition", New Object() {AdHocQueryGetDefinitionRequest})
            ' Taking element zero relies on the bare, single-reply shape declared in the
            ' attributes above.
            Return CType(results(0),AdHocQueryGetDefinitionReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AdHocQueryGetDefinitionAsync(ByVal AdHocQueryGetDefinitionRequest As AdHocQueryGetDefinitionRequest)
            ' Callers that need to match replies to their own context should use the overload with
            ' userState; this one always supplies Nothing.
            Me.AdHocQueryGetDefinitionAsync(AdHocQueryGetDefinitionRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AdHocQueryGetDefinitionAsync(ByVal AdHocQueryGetDefinitionRequest As AdHocQueryGetDefinitionRequest, ByVal userState As Object)
            ' Testing for Nothing keeps the cached delegate, so repeated calls do not allocate a
            ' new one each time.
            If (Me.AdHocQueryGetDefinitionOperationCompleted Is Nothing) Then
                Me.AdHocQueryGetDefinitionOperationCompleted = AddressOf Me.OnAdHocQueryGetDefinitionOperationCompleted
            End If
            ' The operation name string also selects the SOAP method on this asynchronous path.
            ' Renaming the method without updating the string breaks both the blocking and the
            ' asynchronous call.
            Me.InvokeAsync("AdHocQueryGetDefinition", New Object() {AdHocQueryGetDefinitionRequest}, Me.AdHocQueryGetDefinitionOperationCompleted, userState)
        End Sub
        
        Private Sub OnAdHocQueryGetDefinitionOperationCompleted(ByVal arg As Object)
            ' If no handler is attached when the definition request completes, the reply is
            ' discarded.
            If (Not (Me.AdHocQueryGetDefinitionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed arguments wrap the same Results array that Invoke would have returned.
                ' Handlers read the definition from them, after checking Error and Cancelled.
                RaiseEvent AdHocQueryGetDefinitionCompleted(Me, New AdHocQueryGetDefinitionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/AdHocQueryGetDefinitionForDataList", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function AdHocQueryGetDefinitionForDataList(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal AdHocQueryGetDefinitionForDataListRequest As AdHocQueryGetDefinitionForDataListRequest) As <System.Xml.Serialization.XmlElementAttribute("AdHocQueryGetDefinitionForDataListReply", Namespace:="Eltelix.AppFx.WebService.API.1")> AdHocQueryGetDefinitionForDataListReply
            ' This operation uses its own request and reply types and its own SOAP action, but is
            ' called the same way as the plain definition request.
            Dim results() As Object = Me.Invoke("AdHocQueryGetDefinitionForDataList", New Object() {AdHocQueryGetDefinitionForDataListRequest})
            Return CType(results(0),AdHocQueryGetDefinitionForDataListReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AdHocQueryGetDefinitionForDataListAsync(ByVal AdHocQueryGetDefinitionForDataListRequest As AdHocQueryGetDefinitionForDataListRequest)
            ' Forwards to the two-argument overload, so the delegate caching and completion
            ' handling there apply to this call as well.
            Me.AdHocQueryGetDefinitionForDataListAsync(AdHocQueryGetDefinitionForDataListRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AdHocQueryGetDefinitionForDataListAsync(ByVal AdHocQueryGetDefinitionForDataListRequest As AdHocQueryGetDefinitionForDataListRequest, ByVal userState As Object)
            ' Each operation keeps its own delegate field. Completions of different operations
            ' therefore never share a callback or raise one another's events.
            If (Me.AdHocQueryGetDefinitionForDataListOperationCompleted Is Nothing) Then
                Me.AdHocQueryGetDefinitionForDataListOperationCompleted = AddressOf Me.OnAdHocQueryGetDefinitionForDataListOperationCompleted
            End If
            ' The userState passed here is the only value, apart from the reply itself, that the
            ' matching Completed handler receives back.
            Me.InvokeAsync("AdHocQueryGetDefinitionForDataList", New Object() {AdHocQueryGetDefinitionForDataListRequest}, Me.AdHocQueryGetDefinitionForDataListOperationCompleted, userState)
        End Sub
        
        Private Sub OnAdHocQueryGetDefinitionForDataListOperationCompleted(ByVal arg As Object)
            ' The event's hidden backing field is read directly, which is how Visual Basic code
            ' tests whether any handler is subscribed.
            If (Not (Me.AdHocQueryGetDefinitionForDataListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' For example, a cancelled call arrives here with Cancelled set to True, and that
                ' flag is handed to subscribers as it is.
                RaiseEvent AdHocQueryGetDefinitionForDataListCompleted(Me, New AdHocQueryGetDefinitionForDataListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/AdHocQueryGetIDByName", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function AdHocQueryGetIDByName(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal AdHocQueryGetIDByNameRequest As AdHocQueryGetIDByNameRequest) As <System.Xml.Serialization.XmlElementAttribute("AdHocQueryGetIDByNameReply", Namespace:="Eltelix.AppFx.WebService.API.1")> AdHocQueryGetIDByNameReply
            ' The request names a query, and the reply is expected to carry its identifier. The
            ' lookup runs synchronously and blocks the calling thread for the network round trip.
            Dim results() As Object = Me.Invoke("AdHocQueryGetIDByName", New Object() {AdHocQueryGetIDByNameRequest})
            ' As with the other blocking wrappers, only element zero of the results is used.
            Return CType(results(0),AdHocQueryGetIDByNameReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AdHocQueryGetIDByNameAsync(ByVal AdHocQueryGetIDByNameRequest As AdHocQueryGetIDByNameRequest)
            ' Passes Nothing as caller state, leaving handlers with no value of their own to
            ' correlate replies.
            Me.AdHocQueryGetIDByNameAsync(AdHocQueryGetIDByNameRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AdHocQueryGetIDByNameAsync(ByVal AdHocQueryGetIDByNameRequest As AdHocQueryGetIDByNameRequest, ByVal userState As Object)
            ' The delegate is created the first time this lookup is started asynchronously and is
            ' reused afterwards.
            If (Me.AdHocQueryGetIDByNameOperationCompleted Is Nothing) Then
                Me.AdHocQueryGetIDByNameOperationCompleted = AddressOf Me.OnAdHocQueryGetIDByNameOperationCompleted
            End If
            ' The call is started in the background, and its completion is routed to the handler
            ' method below through the cached delegate.
            Me.InvokeAsync("AdHocQueryGetIDByName", New Object() {AdHocQueryGetIDByNameRequest}, Me.AdHocQueryGetIDByNameOperationCompleted, userState)
        End Sub
        
        Private Sub OnAdHocQueryGetIDByNameOperationCompleted(ByVal arg As Object)
            ' Handlers attached after the call starts but before it finishes are still notified,
            ' because this check runs only when the call completes.
            If (Not (Me.AdHocQueryGetIDByNameCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The error, cancellation flag and user state are passed through unchanged
                ' alongside the results.
                RaiseEvent AdHocQueryGetIDByNameCompleted(Me, New AdHocQueryGetIDByNameCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/AdHocQueryRefreshStaticIDSet", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function AdHocQueryRefreshStaticIDSet(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal AdHocQueryRefreshStaticIDSetRequest As AdHocQueryRefreshStaticIDSetRequest) As <System.Xml.Serialization.XmlElementAttribute("AdHocQueryRefreshStaticIDSetReply", Namespace:="Eltelix.AppFx.WebService.API.1")> AdHocQueryRefreshStaticIDSetReply
            ' Sends the refresh request for a static ID set and waits for the reply. The
            ' ResponseErrorHeaderValue header from the response is stored on the proxy, as it is
            ' for every operation with that attribute.
            Dim results() As Object = Me.Invoke("AdHocQueryRefreshStaticIDSet", New Object() {AdHocQueryRefreshStaticIDSetRequest})
            ' The cast fails with InvalidCastException if the first result is not an
            ' AdHocQueryRefreshStaticIDSetReply.
            Return CType(results(0),AdHocQueryRefreshStaticIDSetReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AdHocQueryRefreshStaticIDSetAsync(ByVal AdHocQueryRefreshStaticIDSetRequest As AdHocQueryRefreshStaticIDSetRequest)
            ' Forwards to the overload that takes caller state and passes Nothing, in the same way
            ' as the other asynchronous wrappers.
            Me.AdHocQueryRefreshStaticIDSetAsync(AdHocQueryRefreshStaticIDSetRequest, Nothing)
        End Sub
        
    End Class
    
End Namespace
