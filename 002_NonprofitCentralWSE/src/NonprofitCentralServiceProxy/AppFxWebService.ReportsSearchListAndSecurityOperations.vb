' Exposes the report, search-list and security operations of a SOAP web service as client calls,
' each as a blocking function plus an event-based asynchronous pair. A blocking call hands its
' request object to the base class Invoke, which serializes it as the literal SOAP body, posts it,
' waits, and returns the deserialized reply as the first element of an object array. An
' asynchronous call lazily caches a per-operation completion delegate in a field and passes it to
' InvokeAsync. The private handler then re-raises the outcome as an operation-specific Completed
' event. Every operation also sets the shared ResponseErrorHeaderValue member from the response
' header.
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
        
        ''' <summary>
        ''' SoapDocumentMethod supplies the SOAPAction value sent with the request. With Literal use
        ''' and Bare style, the request object itself becomes the single body element rather than
        ''' being wrapped in an element named after the method. The SoapHeader attribute with
        ''' Direction Out makes the base class copy the matching response header into
        ''' ResponseErrorHeaderValue after the reply, so a later call replaces what this one left
        ''' there.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/ReportsGetDataSource", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function ReportsGetDataSource(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal ReportsGetDataSourceRequest As ReportsGetDataSourceRequest) As <System.Xml.Serialization.XmlElementAttribute("ReportsGetDataSourceReply", Namespace:="Eltelix.AppFx.WebService.API.1")> ReportsGetDataSourceReply
            ' Invoke blocks the calling thread until the reply arrives or the request times out.
            ' The string must equal this method's name, because the base class looks up the SOAP
            ' attributes above by that name. A SOAP fault returned by the server is thrown here as
            ' an exception instead of producing a reply.
            Dim results() As Object = Me.Invoke("ReportsGetDataSource", New Object() {ReportsGetDataSourceRequest})
            ' With Bare style the body holds one reply element, so the deserialized reply is
            ' always at index 0; CType narrows it to the declared reply type.
            Return CType(results(0),ReportsGetDataSourceReply)
        End Function
        
        ''' <summary>
        ''' This overload passes Nothing as userState, so a handler receives Nothing in UserState
        ''' and cannot tell two outstanding calls of this operation apart.
        ''' </summary>
        Public Overloads Sub ReportsGetDataSourceAsync(ByVal ReportsGetDataSourceRequest As ReportsGetDataSourceRequest)
            Me.ReportsGetDataSourceAsync(ReportsGetDataSourceRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is not sent to the server. It travels unchanged to the Completed event's
        ''' arguments, which lets a caller match each reply to its request when several run at once.
        ''' </summary>
        Public Overloads Sub ReportsGetDataSourceAsync(ByVal ReportsGetDataSourceRequest As ReportsGetDataSourceRequest, ByVal userState As Object)
            ' The delegate is created on the first asynchronous call and kept in the field, so
            ' every later call on this instance reuses the same delegate instead of allocating a
            ' new one.
            If (Me.ReportsGetDataSourceOperationCompleted Is Nothing) Then
                Me.ReportsGetDataSourceOperationCompleted = AddressOf Me.OnReportsGetDataSourceOperationCompleted
            End If
            ' InvokeAsync returns at once. When the call finishes, the base class invokes the
            ' cached delegate with an InvokeCompletedEventArgs, posting it through the
            ' synchronization context current at this call, which in a UI application is the UI
            ' thread.
            Me.InvokeAsync("ReportsGetDataSource", New Object() {ReportsGetDataSourceRequest}, Me.ReportsGetDataSourceOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once for each finished asynchronous call, whether it succeeded, failed or was
        ''' cancelled.
        ''' </summary>
        Private Sub OnReportsGetDataSourceOperationCompleted(ByVal arg As Object)
            ' The Event suffix names the backing delegate field that Visual Basic creates for the
            ' ReportsGetDataSourceCompleted event. When nobody has subscribed, the cast and
            ' allocation are skipped and the outcome, including any error, is dropped without
            ' notice.
            If (Not (Me.ReportsGetDataSourceCompletedEvent) Is Nothing) Then
                ' The base class hands its completion callback an InvokeCompletedEventArgs, so for
                ' calls started by the overload above this cast matches.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied into the typed arguments. A
                ' server fault arrives in Error rather than being thrown, so subscribers should
                ' check Error and Cancelled before using the reply.
                RaiseEvent ReportsGetDataSourceCompleted(Me, New ReportsGetDataSourceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Literal use means the XML follows the schema types directly, with no SOAP encoding
        ''' rules. Element names and namespaces therefore come from the XmlElement attributes on the
        ''' parameter and return value, here bound to the API namespace.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/ReportsGetReportSpec", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function ReportsGetReportSpec(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal ReportsGetReportSpecRequest As ReportsGetReportSpecRequest) As <System.Xml.Serialization.XmlElementAttribute("ReportsGetReportSpecReply", Namespace:="Eltelix.AppFx.WebService.API.1")> ReportsGetReportSpecReply
            ' For example, a call here serializes ReportsGetReportSpecRequest as a body element in
            ' the API namespace, posts it to the proxy's Url, waits, and reads back the element
            ' named ReportsGetReportSpecReply.
            Dim results() As Object = Me.Invoke("ReportsGetReportSpec", New Object() {ReportsGetReportSpecRequest})
            ' The CType is explicit even though Option Strict Off would allow an implicit
            ' conversion. A reply object of any other type would raise InvalidCastException on
            ' this line.
            Return CType(results(0),ReportsGetReportSpecReply)
        End Function
        
        ''' <summary>
        ''' This overload behaves like the two-argument one with a userState of Nothing.
        ''' </summary>
        Public Overloads Sub ReportsGetReportSpecAsync(ByVal ReportsGetReportSpecRequest As ReportsGetReportSpecRequest)
            Me.ReportsGetReportSpecAsync(ReportsGetReportSpecRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' If several asynchronous calls run at once, each completion raises
        ''' ReportsGetReportSpecCompleted separately. The userState passed here is the only value
        ''' that distinguishes them.
        ''' </summary>
        Public Overloads Sub ReportsGetReportSpecAsync(ByVal ReportsGetReportSpecRequest As ReportsGetReportSpecRequest, ByVal userState As Object)
            ' The check and assignment are not synchronized. If two threads race here, each may
            ' assign its own delegate, and either one still routes to the same handler.
            If (Me.ReportsGetReportSpecOperationCompleted Is Nothing) Then
                Me.ReportsGetReportSpecOperationCompleted = AddressOf Me.OnReportsGetReportSpecOperationCompleted
            End If
            ' The operation name passed here must match the synchronous method's name, because
            ' that method carries the SOAP attributes the asynchronous path also uses.
            Me.InvokeAsync("ReportsGetReportSpec", New Object() {ReportsGetReportSpecRequest}, Me.ReportsGetReportSpecOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' arg is typed Object because the base class calls this through a SendOrPostCallback-style
        ''' delegate.
        ''' </summary>
        Private Sub OnReportsGetReportSpecOperationCompleted(ByVal arg As Object)
            ' If no handler is attached, a finished call leaves no trace: its reply and any
            ' exception are discarded.
            If (Not (Me.ReportsGetReportSpecCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event is raised with Me as sender, so one handler shared by several proxy
                ' instances can tell which proxy completed.
                RaiseEvent ReportsGetReportSpecCompleted(Me, New ReportsGetReportSpecCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The two attributes are listed in the reverse order from their neighbours. Attribute
        ''' order has no effect, so the binding is the same as for the other operations.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/ReportsGetReportSpecByName", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function ReportsGetReportSpecByName(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal ReportsGetReportSpecByNameRequest As ReportsGetReportSpecByNameRequest) As <System.Xml.Serialization.XmlElementAttribute("ReportsGetReportSpecByNameReply", Namespace:="Eltelix.AppFx.WebService.API.1")> ReportsGetReportSpecByNameReply
            ' Like the other blocking calls, this one shares the proxy instance's connection
            ' settings, such as Url, Timeout and Credentials, taken from the
            ' SoapHttpClientProtocol base class.
            Dim results() As Object = Me.Invoke("ReportsGetReportSpecByName", New Object() {ReportsGetReportSpecByNameRequest})
            ' If the reply element deserializes to Nothing, CType passes Nothing through and the
            ' caller receives Nothing.
            Return CType(results(0),ReportsGetReportSpecByNameReply)
        End Function
        
        ''' <summary>
        ''' This overload forwards with a userState of Nothing.
        ''' </summary>
        Public Overloads Sub ReportsGetReportSpecByNameAsync(ByVal ReportsGetReportSpecByNameRequest As ReportsGetReportSpecByNameRequest)
            Me.ReportsGetReportSpecByNameAsync(ReportsGetReportSpecByNameRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' A userState value attached here comes back in the event's UserState.
        ''' </summary>
        Public Overloads Sub ReportsGetReportSpecByNameAsync(ByVal ReportsGetReportSpecByNameRequest As ReportsGetReportSpecByNameRequest, ByVal userState As Object)
            ' The delegate field stays set for the lifetime of the proxy once assigned.
            If (Me.ReportsGetReportSpecByNameOperationCompleted Is Nothing) Then
                Me.ReportsGetReportSpecByNameOperationCompleted = AddressOf Me.OnReportsGetReportSpecByNameOperationCompleted
            End If
            ' Cancelled in the completion arguments reflects a cancellation requested through the
            ' base class for this userState.
            Me.InvokeAsync("ReportsGetReportSpecByName", New Object() {ReportsGetReportSpecByNameRequest}, Me.ReportsGetReportSpecByNameOperationCompleted, userState)
        End Sub
        
        Private Sub OnReportsGetReportSpecByNameOperationCompleted(ByVal arg As Object)
            ' The event is checked for subscribers before any work is done.
            If (Not (Me.ReportsGetReportSpecByNameCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed event arguments wrap the same results array the blocking call would
                ' index at 0.
                RaiseEvent ReportsGetReportSpecByNameCompleted(Me, New ReportsGetReportSpecByNameCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The response header again lands in ResponseErrorHeaderValue. Reading that member after a
        ''' call gives the header of whichever response was processed most recently.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/ReportsGetURLs", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function ReportsGetURLs(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal ReportsGetURLsRequest As ReportsGetURLsRequest) As <System.Xml.Serialization.XmlElementAttribute("ReportsGetURLsReply", Namespace:="Eltelix.AppFx.WebService.API.1")> ReportsGetURLsReply
            ' The request is posted synchronously; an HTTP-level failure or a timeout surfaces as
            ' an exception from Invoke.
            Dim results() As Object = Me.Invoke("ReportsGetURLs", New Object() {ReportsGetURLsRequest})
            ' Only the first result is used, since the bare reply carries a single element.
            Return CType(results(0),ReportsGetURLsReply)
        End Function
        
        ''' <summary>
        ''' With no state object supplied, UserState is Nothing in the completion event.
        ''' </summary>
        Public Overloads Sub ReportsGetURLsAsync(ByVal ReportsGetURLsRequest As ReportsGetURLsRequest)
            Me.ReportsGetURLsAsync(ReportsGetURLsRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' The asynchronous path shares the request serialization with the blocking path but
        ''' delivers the reply through ReportsGetURLsCompleted.
        ''' </summary>
        Public Overloads Sub ReportsGetURLsAsync(ByVal ReportsGetURLsRequest As ReportsGetURLsRequest, ByVal userState As Object)
            If (Me.ReportsGetURLsOperationCompleted Is Nothing) Then
                ' Assigned only once per proxy instance.
                Me.ReportsGetURLsOperationCompleted = AddressOf Me.OnReportsGetURLsOperationCompleted
            End If
            ' Control returns before any network I/O completes.
            Me.InvokeAsync("ReportsGetURLs", New Object() {ReportsGetURLsRequest}, Me.ReportsGetURLsOperationCompleted, userState)
        End Sub
        
        Private Sub OnReportsGetURLsOperationCompleted(ByVal arg As Object)
            ' Without subscribers the finished call is ignored.
            If (Not (Me.ReportsGetURLsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, Cancelled and UserState pass through unchanged.
                RaiseEvent ReportsGetURLsCompleted(Me, New ReportsGetURLsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The binding follows the same Bare and Literal rules, with the response header captured
        ''' into ResponseErrorHeaderValue.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/ReportsPublishServerReportToCatalog", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function ReportsPublishServerReportToCatalog(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal ReportsPublishServerReportToCatalogRequest As ReportsPublishServerReportToCatalogRequest) As <System.Xml.Serialization.XmlElementAttribute("ReportsPublishServerReportToCatalogReply", Namespace:="Eltelix.AppFx.WebService.API.1")> ReportsPublishServerReportToCatalogReply
            ' The blocking call sends ReportsPublishServerReportToCatalogRequest and waits for its
            ' reply element.
            Dim results() As Object = Me.Invoke("ReportsPublishServerReportToCatalog", New Object() {ReportsPublishServerReportToCatalogRequest})
            ' Index 0 holds the reply; a mismatched type raises InvalidCastException.
            Return CType(results(0),ReportsPublishServerReportToCatalogReply)
        End Function
        
        ''' <summary>
        ''' This overload forwards with a userState of Nothing.
        ''' </summary>
        Public Overloads Sub ReportsPublishServerReportToCatalogAsync(ByVal ReportsPublishServerReportToCatalogRequest As ReportsPublishServerReportToCatalogRequest)
            Me.ReportsPublishServerReportToCatalogAsync(ReportsPublishServerReportToCatalogRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState lets concurrent publish calls be told apart when they complete.
        ''' </summary>
        Public Overloads Sub ReportsPublishServerReportToCatalogAsync(ByVal ReportsPublishServerReportToCatalogRequest As ReportsPublishServerReportToCatalogRequest, ByVal userState As Object)
            If (Me.ReportsPublishServerReportToCatalogOperationCompleted Is Nothing) Then
                Me.ReportsPublishServerReportToCatalogOperationCompleted = AddressOf Me.OnReportsPublishServerReportToCatalogOperationCompleted
            End If
            ' The lazily cached delegate is handed to the base class together with the caller's
            ' state.
            Me.InvokeAsync("ReportsPublishServerReportToCatalog", New Object() {ReportsPublishServerReportToCatalogRequest}, Me.ReportsPublishServerReportToCatalogOperationCompleted, userState)
        End Sub
        
        Private Sub OnReportsPublishServerReportToCatalogOperationCompleted(ByVal arg As Object)
            ' The backing event field is tested for subscribers before the arguments are built.
            If (Not (Me.ReportsPublishServerReportToCatalogCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ReportsPublishServerReportToCatalogCompleted(Me, New ReportsPublishServerReportToCatalogCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Search-list operations use the same SOAP binding and out header as the report operations
        ''' above.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/SearchListGetList", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function SearchListGetList(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal SearchListGetListRequest As SearchListGetListRequest) As <System.Xml.Serialization.XmlElementAttribute("SearchListGetListReply", Namespace:="Eltelix.AppFx.WebService.API.1")> SearchListGetListReply
            ' The blocking call waits for SearchListGetListReply; a SOAP fault is thrown as an
            ' exception.
            Dim results() As Object = Me.Invoke("SearchListGetList", New Object() {SearchListGetListRequest})
            Return CType(results(0),SearchListGetListReply)
        End Function
        
        ''' <summary>
        ''' A userState of Nothing is supplied on the caller's behalf.
        ''' </summary>
        Public Overloads Sub SearchListGetListAsync(ByVal SearchListGetListRequest As SearchListGetListRequest)
            Me.SearchListGetListAsync(SearchListGetListRequest, Nothing)
        End Sub
        
        Public Overloads Sub SearchListGetListAsync(ByVal SearchListGetListRequest As SearchListGetListRequest, ByVal userState As Object)
            ' The delegate is reused across calls.
            If (Me.SearchListGetListOperationCompleted Is Nothing) Then
                Me.SearchListGetListOperationCompleted = AddressOf Me.OnSearchListGetListOperationCompleted
            End If
            ' The completion is reported through SearchListGetListCompleted.
            Me.InvokeAsync("SearchListGetList", New Object() {SearchListGetListRequest}, Me.SearchListGetListOperationCompleted, userState)
        End Sub
        
        Private Sub OnSearchListGetListOperationCompleted(ByVal arg As Object)
            ' When nothing has subscribed, the outcome is discarded.
            If (Not (Me.SearchListGetListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SearchListGetListCompleted(Me, New SearchListGetListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation follows the same bare literal binding with the ResponseErrorHeaderValue
        ''' out header.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/SearchListGetMetaData", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function SearchListGetMetaData(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal SearchListGetMetaDataRequest As SearchListGetMetaDataRequest) As <System.Xml.Serialization.XmlElementAttribute("SearchListGetMetaDataReply", Namespace:="Eltelix.AppFx.WebService.API.1")> SearchListGetMetaDataReply
            ' The reply element expected here is SearchListGetMetaDataReply.
            Dim results() As Object = Me.Invoke("SearchListGetMetaData", New Object() {SearchListGetMetaDataRequest})
            Return CType(results(0),SearchListGetMetaDataReply)
        End Function
        
        Public Overloads Sub SearchListGetMetaDataAsync(ByVal SearchListGetMetaDataRequest As SearchListGetMetaDataRequest)
            Me.SearchListGetMetaDataAsync(SearchListGetMetaDataRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' The caller's userState is passed through to SearchListGetMetaDataCompleted.
        ''' </summary>
        Public Overloads Sub SearchListGetMetaDataAsync(ByVal SearchListGetMetaDataRequest As SearchListGetMetaDataRequest, ByVal userState As Object)
            If (Me.SearchListGetMetaDataOperationCompleted Is Nothing) Then
                Me.SearchListGetMetaDataOperationCompleted = AddressOf Me.OnSearchListGetMetaDataOperationCompleted
            End If
            Me.InvokeAsync("SearchListGetMetaData", New Object() {SearchListGetMetaDataRequest}, Me.SearchListGetMetaDataOperationCompleted, userState)
        End Sub
        
        Private Sub OnSearchListGetMetaDataOperationCompleted(ByVal arg As Object)
            ' The handler raises its event only when at least one subscriber exists.
            If (Not (Me.SearchListGetMetaDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SearchListGetMetaDataCompleted(Me, New SearchListGetMetaDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The attribute order is reversed again, with no effect on behaviour.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/SearchListGetTranslation", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function SearchListGetTranslation(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal SearchListGetTranslationRequest As SearchListGetTranslationRequest) As <System.Xml.Serialization.XmlElementAttribute("SearchListGetTranslationReply", Namespace:="Eltelix.AppFx.WebService.API.1")> SearchListGetTranslationReply
            ' The request is serialized in the API namespace and the call blocks until the reply
            ' arrives.
            Dim results() As Object = Me.Invoke("SearchListGetTranslation", New Object() {SearchListGetTranslationRequest})
            Return CType(results(0),SearchListGetTranslationReply)
        End Function
        
        Public Overloads Sub SearchListGetTranslationAsync(ByVal SearchListGetTranslationRequest As SearchListGetTranslationRequest)
            Me.SearchListGetTranslationAsync(SearchListGetTranslationRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Completion is signalled by SearchListGetTranslationCompleted, carrying this userState.
        ''' </summary>
        Public Overloads Sub SearchListGetTranslationAsync(ByVal SearchListGetTranslationRequest As SearchListGetTranslationRequest, ByVal userState As Object)
            If (Me.SearchListGetTranslationOperationCompleted Is Nothing) Then
                Me.SearchListGetTranslationOperationCompleted = AddressOf Me.OnSearchListGetTranslationOperationCompleted
            End If
            Me.InvokeAsync("SearchListGetTranslation", New Object() {SearchListGetTranslationRequest}, Me.SearchListGetTranslationOperationCompleted, userState)
        End Sub
        
        Private Sub OnSearchListGetTranslationOperationCompleted(ByVal arg As Object)
            ' Unobserved completions, including failures, are dropped here.
            If (Not (Me.SearchListGetTranslationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SearchListGetTranslationCompleted(Me, New SearchListGetTranslationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The reply header is again copied into ResponseErrorHeaderValue.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/GetADGroupSid", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function GetADGroupSid(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal GetADGroupSidRequest As GetADGroupSidRequest) As <System.Xml.Serialization.XmlElementAttribute("GetADGroupSidReply", Namespace:="Eltelix.AppFx.WebService.API.1")> GetADGroupSidReply
            ' The call blocks; the method name string must stay equal to GetADGroupSid for the
            ' attribute lookup to work.
            Dim results() As Object = Me.Invoke("GetADGroupSid", New Object() {GetADGroupSidRequest})
            Return CType(results(0),GetADGroupSidReply)
        End Function
        
        Public Overloads Sub GetADGroupSidAsync(ByVal GetADGroupSidRequest As GetADGroupSidRequest)
            Me.GetADGroupSidAsync(GetADGroupSidRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Concurrent lookups can be told apart only through userState.
        ''' </summary>
        Public Overloads Sub GetADGroupSidAsync(ByVal GetADGroupSidRequest As GetADGroupSidRequest, ByVal userState As Object)
            If (Me.GetADGroupSidOperationCompleted Is Nothing) Then
                Me.GetADGroupSidOperationCompleted = AddressOf Me.OnGetADGroupSidOperationCompleted
            End If
            Me.InvokeAsync("GetADGroupSid", New Object() {GetADGroupSidRequest}, Me.GetADGroupSidOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetADGroupSidOperationCompleted(ByVal arg As Object)
            ' Nothing is raised when no handler is attached.
            If (Not (Me.GetADGroupSidCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetADGroupSidCompleted(Me, New GetADGroupSidCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Security operations share the same binding and out header as the others.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/SecurityGetRoleFeaturePermTree", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function SecurityGetRoleFeaturePermTree(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal SecurityGetRoleFeaturePermTreeRequest As SecurityGetRoleFeaturePermTreeRequest) As <System.Xml.Serialization.XmlElementAttribute("SecurityGetRoleFeaturePermTreeReply", Namespace:="Eltelix.AppFx.WebService.API.1")> SecurityGetRoleFeaturePermTreeReply
            ' The call waits for SecurityGetRoleFeaturePermTreeReply.
            Dim results() As Object = Me.Invoke("SecurityGetRoleFeaturePermTree", New Object() {SecurityGetRoleFeaturePermTreeRequest})
            Return CType(results(0),SecurityGetRoleFeaturePermTreeReply)
        End Function
        
        Public Overloads Sub SecurityGetRoleFeaturePermTreeAsync(ByVal SecurityGetRoleFeaturePermTreeRequest As SecurityGetRoleFeaturePermTreeRequest)
            Me.SecurityGetRoleFeaturePermTreeAsync(SecurityGetRoleFeaturePermTreeRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' The caller's state is carried through to SecurityGetRoleFeaturePermTreeCompleted.
        ''' </summary>
        Public Overloads Sub SecurityGetRoleFeaturePermTreeAsync(ByVal SecurityGetRoleFeaturePermTreeRequest As SecurityGetRoleFeaturePermTreeRequest, ByVal userState As Object)
            If (Me.SecurityGetRoleFeaturePermTreeOperationCompleted Is Nothing) Then
                Me.SecurityGetRoleFeaturePermTreeOperationCompleted = AddressOf Me.OnSecurityGetRoleFeaturePermTreeOperationCompleted
            End If
            Me.InvokeAsync("SecurityGetRoleFeaturePermTree", New Object() {SecurityGetRoleFeaturePermTreeRequest}, Me.SecurityGetRoleFeaturePermTreeOperationCompleted, userState)
        End Sub
        
        Private Sub OnSecurityGetRoleFeaturePermTreeOperationCompleted(ByVal arg As Object)
            ' The outcome is ignored unless a subscriber exists.
            If (Not (Me.SecurityGetRoleFeaturePermTreeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SecurityGetRoleFeaturePermTreeCompleted(Me, New SecurityGetRoleFeaturePermTreeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The SOAP action and the out header follow the same pattern as the operations above.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/SecurityUserGrantedFeature", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function SecurityUserGrantedFeature(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal SecurityUserGrantedFeatureRequest As SecurityUserGrantedFeatureRequest) As <System.Xml.Serialization.XmlElementAttribute("SecurityUserGrantedFeatureReply", Namespace:="Eltelix.AppFx.WebService.API.1")> SecurityUserGrantedFeatureReply
            ' The call blocks; a fault from the server is raised as an exception rather than
            ' returned.
            Dim results() As Object = Me.Invoke("SecurityUserGrantedFeature", New Object() {SecurityUserGrantedFeatureRequest})
            Return CType(results(0),SecurityUserGrantedFeatureReply)
        End Function
        
        Public Overloads Sub SecurityUserGrantedFeatureAsync(ByVal SecurityUserGrantedFeatureRequest As SecurityUserGrantedFeatureRequest)
            Me.SecurityUserGrantedFeatureAsync(SecurityUserGrantedFeatureRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState identifies this call in SecurityUserGrantedFeatureCompleted.
        ''' </summary>
        Public Overloads Sub SecurityUserGrantedFeatureAsync(ByVal SecurityUserGrantedFeatureRequest As SecurityUserGrantedFeatureRequest, ByVal userState As Object)
            If (Me.SecurityUserGrantedFeatureOperationCompleted Is Nothing) Then
                Me.SecurityUserGrantedFeatureOperationCompleted = AddressOf Me.OnSecurityUserGrantedFeatureOperationCompleted
            End If
            Me.InvokeAsync("SecurityUserGrantedFeature", New Object() {SecurityUserGrantedFeatureRequest}, Me.SecurityUserGrantedFeatureOperationCompleted, userState)
        End Sub
        
        Private Sub OnSecurityUserGrantedFeatureOperationCompleted(ByVal arg As Object)
            ' Without subscribers, the reply and any error are lost.
            If (Not (Me.SecurityUserGrantedFeatureCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SecurityUserGrantedFeatureCompleted(Me, New SecurityUserGrantedFeatureCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' SyncRoleUsers uses the same bare literal binding, and its response header also goes to
        ''' ResponseErrorHeaderValue.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/SyncRoleUsers", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function SyncRoleUsers(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal SyncRoleUsersRequest As SyncRoleUsersRequest) As <System.Xml.Serialization.XmlElementAttribute("SyncRoleUsersReply", Namespace:="Eltelix.AppFx.WebService.API.1")> SyncRoleUsersReply
            ' The blocking call sends SyncRoleUsersRequest and waits for the SyncRoleUsersReply
            ' element.
            Dim results() As Object = Me.Invoke("SyncRoleUsers", New Object() {SyncRoleUsersRequest})
            Return CType(results(0),SyncRoleUsersReply)
        End Function
        
        ''' <summary>
        ''' This overload forwards to the two-argument SyncRoleUsersAsync with a userState of
        ''' Nothing, so its completion cannot be told apart from other userState-less calls.
        ''' </summary>
        Public Overloads Sub SyncRoleUsersAsync(ByVal SyncRoleUsersRequest As SyncRoleUsersRequest)
            Me.SyncRoleUsersAsync(SyncRoleUsersRequest, Nothing)
        End Sub
        
    End Class
    
End Namespace
