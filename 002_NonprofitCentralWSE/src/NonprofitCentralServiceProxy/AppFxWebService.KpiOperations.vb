' Client-side proxy operations that send KPI dashboard, KPI instance and merge-task requests to a
' SOAP web service and return the typed replies, either by blocking or through completion events.
' Each operation is a synchronous function, two Async overloads and a private completion handler.
' The function passes its single request object to the base class Invoke and casts the first
' result. The Async overloads start the same call through InvokeAsync with a per-operation
' callback delegate that is stored in a field on first use and reused afterward. When the call
' ends, that callback runs the handler, which raises the operation's typed event only if the
' event's backing field shows a subscriber.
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
        ''' Runs when a KpiDashboardGetMetaData call started through InvokeAsync has finished. Its
        ''' argument is typed Object only because it arrives through a SendOrPostCallback delegate,
        ''' so it is cast back to InvokeCompletedEventArgs.
        ''' </summary>
        Private Sub OnKpiDashboardGetMetaDataOperationCompleted(ByVal arg As Object)
            ' The hidden backing field of the event is Nothing when no handler is attached, and
            ' then nothing is built or raised. The outcome of the call is simply dropped.
            If (Not (Me.KpiDashboardGetMetaDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Result, error, cancel flag and the caller's userState are copied across
                ' unchanged. A failed call therefore reaches subscribers as a non-null Error
                ' rather than as a thrown exception.
                RaiseEvent KpiDashboardGetMetaDataCompleted(Me, New KpiDashboardGetMetaDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The SoapDocumentMethod attribute fixes the SOAPAction string. With Literal use and Bare
        ''' style, it sends the request object itself as the body element in the stated XML
        ''' namespace instead of wrapping it in an element named after the method. The SoapHeader
        ''' attribute, marked Out, makes the framework read a response header into the member named
        ''' ResponseErrorHeaderValue after each call.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/KpiDashboardSave", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function KpiDashboardSave(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal KpiDashboardSaveRequest As KpiDashboardSaveRequest) As <System.Xml.Serialization.XmlElementAttribute("KpiDashboardSaveReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> KpiDashboardSaveReply
            ' Invoke serializes the parameter array, posts it and blocks until the reply arrives.
            ' The name passed must match this method's own name, because the base class uses it to
            ' find the method's SOAP attributes. A SOAP fault comes back as a thrown
            ' SoapException, not as a result.
            Dim results() As Object = Me.Invoke("KpiDashboardSave", New Object() {KpiDashboardSaveRequest})
            ' The returned array holds the return value first and then any out parameters. This
            ' operation has none, so index 0 is the whole reply; a reply object of another type
            ' would make this cast throw InvalidCastException.
            Return CType(results(0),KpiDashboardSaveReply)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState, so handlers see Nothing in UserState and cannot tell apart
        ''' several KpiDashboardSave calls started through this overload.
        ''' </summary>
        Public Overloads Sub KpiDashboardSaveAsync(ByVal KpiDashboardSaveRequest As KpiDashboardSaveRequest)
            Me.KpiDashboardSaveAsync(KpiDashboardSaveRequest, Nothing)
        End Sub
        
        Public Overloads Sub KpiDashboardSaveAsync(ByVal KpiDashboardSaveRequest As KpiDashboardSaveRequest, ByVal userState As Object)
            ' The callback delegate is created on the first asynchronous call and kept, so every
            ' later call hands InvokeAsync the same instance instead of allocating a new one.
            If (Me.KpiDashboardSaveOperationCompleted Is Nothing) Then
                Me.KpiDashboardSaveOperationCompleted = AddressOf Me.OnKpiDashboardSaveOperationCompleted
            End If
            ' InvokeAsync returns at once and the request runs in the background. When it
            ' finishes, the stored callback is posted through the synchronization context captured
            ' at this call, so the event can fire on the caller's thread, for example a UI thread.
            Me.InvokeAsync("KpiDashboardSave", New Object() {KpiDashboardSaveRequest}, Me.KpiDashboardSaveOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Example: KpiDashboardSaveAsync(request, 7) succeeds. This handler then receives Results
        ''' holding the reply at index 0, Error Nothing, Cancelled False and UserState 7, and
        ''' KpiDashboardSaveCompleted carries those same four values to subscribers.
        ''' </summary>
        Private Sub OnKpiDashboardSaveOperationCompleted(ByVal arg As Object)
            If (Not (Me.KpiDashboardSaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed event-args class is handed the raw Results array and exposes the reply
                ' from it. Subscribers should look at Error before using the reply.
                RaiseEvent KpiDashboardSaveCompleted(Me, New KpiDashboardSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The action string, the request element namespace and the reply element name
        ''' KpiGetMetaDataReply must agree with what the service sends and expects. XmlSerializer
        ''' finds the reply body by element name and namespace, and a mismatch leaves the result
        ''' unreadable.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/KpiGetMetaData", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function KpiGetMetaData(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal KpiGetMetaDataRequest As KpiGetMetaDataRequest) As <System.Xml.Serialization.XmlElementAttribute("KpiGetMetaDataReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> KpiGetMetaDataReply
            ' Blocks the calling thread for the whole round trip. Called from a UI thread, it
            ' freezes that thread until the service replies or the proxy's Timeout elapses.
            Dim results() As Object = Me.Invoke("KpiGetMetaData", New Object() {KpiGetMetaDataRequest})
            ' Index 0 is the deserialized KpiGetMetaDataReply; with Bare style the reply body
            ' element maps directly onto this type.
            Return CType(results(0),KpiGetMetaDataReply)
        End Function
        
        ''' <summary>
        ''' Shorthand for the two-argument overload with no caller state.
        ''' </summary>
        Public Overloads Sub KpiGetMetaDataAsync(ByVal KpiGetMetaDataRequest As KpiGetMetaDataRequest)
            Me.KpiGetMetaDataAsync(KpiGetMetaDataRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Both Async overloads end here. userState is not inspected; it is passed through and
        ''' comes back as UserState in the completed event, which lets one handler match replies to
        ''' the requests that caused them.
        ''' </summary>
        Public Overloads Sub KpiGetMetaDataAsync(ByVal KpiGetMetaDataRequest As KpiGetMetaDataRequest, ByVal userState As Object)
            If (Me.KpiGetMetaDataOperationCompleted Is Nothing) Then
                Me.KpiGetMetaDataOperationCompleted = AddressOf Me.OnKpiGetMetaDataOperationCompleted
            End If
            ' The string passed here must match the synchronous method name, because InvokeAsync
            ' looks up the same SOAP attributes as Invoke.
            Me.InvokeAsync("KpiGetMetaData", New Object() {KpiGetMetaDataRequest}, Me.KpiGetMetaDataOperationCompleted, userState)
        End Sub
        
        Private Sub OnKpiGetMetaDataOperationCompleted(ByVal arg As Object)
            ' The event is only raised when a handler exists. Starting KpiGetMetaDataAsync without
            ' subscribing first discards the reply, and any error with it.
            If (Not (Me.KpiGetMetaDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent KpiGetMetaDataCompleted(Me, New KpiGetMetaDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same document-literal, bare binding as the operations above, with the request sent as
        ''' the KpiGetTreeRequest element and the reply read from KpiGetTreeReply.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/KpiGetTree", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function KpiGetTree(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal KpiGetTreeRequest As KpiGetTreeRequest) As <System.Xml.Serialization.XmlElementAttribute("KpiGetTreeReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> KpiGetTreeReply
            ' The request object goes into a one-element array because Invoke takes the method's
            ' parameters positionally; this operation has exactly one.
            Dim results() As Object = Me.Invoke("KpiGetTree", New Object() {KpiGetTreeRequest})
            Return CType(results(0),KpiGetTreeReply)
        End Function
        
        Public Overloads Sub KpiGetTreeAsync(ByVal KpiGetTreeRequest As KpiGetTreeRequest)
            Me.KpiGetTreeAsync(KpiGetTreeRequest, Nothing)
        End Sub
        
        Public Overloads Sub KpiGetTreeAsync(ByVal KpiGetTreeRequest As KpiGetTreeRequest, ByVal userState As Object)
            ' Checked before every call and assigned only when still Nothing, so the cost of
            ' creating the delegate is paid once per proxy instance for this operation.
            If (Me.KpiGetTreeOperationCompleted Is Nothing) Then
                Me.KpiGetTreeOperationCompleted = AddressOf Me.OnKpiGetTreeOperationCompleted
            End If
            ' Any exception raised while sending or reading the reply is not thrown here. It
            ' arrives later in the completed event's Error.
            Me.InvokeAsync("KpiGetTree", New Object() {KpiGetTreeRequest}, Me.KpiGetTreeOperationCompleted, userState)
        End Sub
        
        Private Sub OnKpiGetTreeOperationCompleted(ByVal arg As Object)
            ' Subscribers added after the call finished do not see this outcome, since the backing
            ' field is read only at completion time.
            If (Not (Me.KpiGetTreeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent KpiGetTreeCompleted(Me, New KpiGetTreeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' SoapDocumentMethod comes before SoapHeader here, unlike the earlier operations.
        ''' Attribute order has no effect on the binding; only the values matter.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/KpiInstanceDelete", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function KpiInstanceDelete(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal KpiInstanceDeleteRequest As KpiInstanceDeleteRequest) As <System.Xml.Serialization.XmlElementAttribute("KpiInstanceDeleteReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> KpiInstanceDeleteReply
            ' Sends KpiInstanceDeleteRequest and waits. What the service deletes is decided
            ' entirely by the request's contents, which this proxy passes through unchecked.
            Dim results() As Object = Me.Invoke("KpiInstanceDelete", New Object() {KpiInstanceDeleteRequest})
            Return CType(results(0),KpiInstanceDeleteReply)
        End Function
        
        ''' <summary>
        ''' Calls through to the overload that takes userState, with Nothing as that state.
        ''' </summary>
        Public Overloads Sub KpiInstanceDeleteAsync(ByVal KpiInstanceDeleteRequest As KpiInstanceDeleteRequest)
            Me.KpiInstanceDeleteAsync(KpiInstanceDeleteRequest, Nothing)
        End Sub
        
        Public Overloads Sub KpiInstanceDeleteAsync(ByVal KpiInstanceDeleteRequest As KpiInstanceDeleteRequest, ByVal userState As Object)
            If (Me.KpiInstanceDeleteOperationCompleted Is Nothing) Then
                Me.KpiInstanceDeleteOperationCompleted = AddressOf Me.OnKpiInstanceDeleteOperationCompleted
            End If
            ' Several KpiInstanceDelete calls may be outstanding at once. Each one's completion is
            ' routed back by the userState given here.
            Me.InvokeAsync("KpiInstanceDelete", New Object() {KpiInstanceDeleteRequest}, Me.KpiInstanceDeleteOperationCompleted, userState)
        End Sub
        
        Private Sub OnKpiInstanceDeleteOperationCompleted(ByVal arg As Object)
            ' Skipping the raise when no handler is attached also means a failed delete started
            ' asynchronously goes unreported.
            If (Not (Me.KpiInstanceDeleteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent KpiInstanceDeleteCompleted(Me, New KpiInstanceDeleteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The ResponseErrorHeaderValue header is filled after this call just as after the others.
        ''' It holds whatever the last completed call returned, so it is shared state across all
        ''' operations on this proxy.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/KpiInstanceGetIDByName", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function KpiInstanceGetIDByName(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal KpiInstanceGetIDByNameRequest As KpiInstanceGetIDByNameRequest) As <System.Xml.Serialization.XmlElementAttribute("KpiInstanceGetIDByNameReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> KpiInstanceGetIDByNameReply
            ' The request carries the name to look up. The service's answer, including when no
            ' instance matches, comes back inside the reply object.
            Dim results() As Object = Me.Invoke("KpiInstanceGetIDByName", New Object() {KpiInstanceGetIDByNameRequest})
            ' A reply body that deserializes to Nothing makes this cast return Nothing rather than
            ' throw, so callers should test the result.
            Return CType(results(0),KpiInstanceGetIDByNameReply)
        End Function
        
        Public Overloads Sub KpiInstanceGetIDByNameAsync(ByVal KpiInstanceGetIDByNameRequest As KpiInstanceGetIDByNameRequest)
            Me.KpiInstanceGetIDByNameAsync(KpiInstanceGetIDByNameRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Wires up the lazily created completion delegate and starts the lookup without blocking.
        ''' </summary>
        Public Overloads Sub KpiInstanceGetIDByNameAsync(ByVal KpiInstanceGetIDByNameRequest As KpiInstanceGetIDByNameRequest, ByVal userState As Object)
            If (Me.KpiInstanceGetIDByNameOperationCompleted Is Nothing) Then
                Me.KpiInstanceGetIDByNameOperationCompleted = AddressOf Me.OnKpiInstanceGetIDByNameOperationCompleted
            End If
            Me.InvokeAsync("KpiInstanceGetIDByName", New Object() {KpiInstanceGetIDByNameRequest}, Me.KpiInstanceGetIDByNameOperationCompleted, userState)
        End Sub
        
        Private Sub OnKpiInstanceGetIDByNameOperationCompleted(ByVal arg As Object)
            ' The InvokeCompletedEventArgs come from the base class's async machinery. The cast
            ' cannot fail for callbacks it posts.
            If (Not (Me.KpiInstanceGetIDByNameCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent KpiInstanceGetIDByNameCompleted(Me, New KpiInstanceGetIDByNameCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Binds KpiInstanceGetListByKpiCatalogID with the same action-string convention: the
        ''' service namespace, a slash and the operation name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/KpiInstanceGetListByKpiCatalogID", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function KpiInstanceGetListByKpiCatalogID(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal KpiInstanceGetListByKpiCatalogIDRequest As KpiInstanceGetListByKpiCatalogIDRequest) As <System.Xml.Serialization.XmlElementAttribute("KpiInstanceGetListByKpiCatalogIDReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> KpiInstanceGetListByKpiCatalogIDReply
            ' Blocks until the list reply arrives. The size of that reply depends only on the
            ' service, so large catalogs mean longer waits and more memory here.
            Dim results() As Object = Me.Invoke("KpiInstanceGetListByKpiCatalogID", New Object() {KpiInstanceGetListByKpiCatalogIDRequest})
            Return CType(results(0),KpiInstanceGetListByKpiCatalogIDReply)
        End Function
        
        Public Overloads Sub KpiInstanceGetListByKpiCatalogIDAsync(ByVal KpiInstanceGetListByKpiCatalogIDRequest As KpiInstanceGetListByKpiCatalogIDRequest)
            Me.KpiInstanceGetListByKpiCatalogIDAsync(KpiInstanceGetListByKpiCatalogIDRequest, Nothing)
        End Sub
        
        Public Overloads Sub KpiInstanceGetListByKpiCatalogIDAsync(ByVal KpiInstanceGetListByKpiCatalogIDRequest As KpiInstanceGetListByKpiCatalogIDRequest, ByVal userState As Object)
            ' Each operation keeps its own delegate field. Sharing one across operations would
            ' send this call's completion to the wrong handler and event.
            If (Me.KpiInstanceGetListByKpiCatalogIDOperationCompleted Is Nothing) Then
                Me.KpiInstanceGetListByKpiCatalogIDOperationCompleted = AddressOf Me.OnKpiInstanceGetListByKpiCatalogIDOperationCompleted
            End If
            Me.InvokeAsync("KpiInstanceGetListByKpiCatalogID", New Object() {KpiInstanceGetListByKpiCatalogIDRequest}, Me.KpiInstanceGetListByKpiCatalogIDOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the base-class completion into KpiInstanceGetListByKpiCatalogIDCompleted, with the
        ''' list reply still unread inside Results until a subscriber asks for it.
        ''' </summary>
        Private Sub OnKpiInstanceGetListByKpiCatalogIDOperationCompleted(ByVal arg As Object)
            If (Not (Me.KpiInstanceGetListByKpiCatalogIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent KpiInstanceGetListByKpiCatalogIDCompleted(Me, New KpiInstanceGetListByKpiCatalogIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The metadata request and reply here are separate types from those of KpiGetMetaData and
        ''' KpiDashboardGetMetaData, each tied to its own element name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/KpiInstanceGetMetaData", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function KpiInstanceGetMetaData(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal KpiInstanceGetMetaDataRequest As KpiInstanceGetMetaDataRequest) As <System.Xml.Serialization.XmlElementAttribute("KpiInstanceGetMetaDataReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> KpiInstanceGetMetaDataReply
            ' Same blocking round trip as the other synchronous operations. The operation name
            ' string picks the SOAP attributes declared just above.
            Dim results() As Object = Me.Invoke("KpiInstanceGetMetaData", New Object() {KpiInstanceGetMetaDataRequest})
            Return CType(results(0),KpiInstanceGetMetaDataReply)
        End Function
        
        Public Overloads Sub KpiInstanceGetMetaDataAsync(ByVal KpiInstanceGetMetaDataRequest As KpiInstanceGetMetaDataRequest)
            Me.KpiInstanceGetMetaDataAsync(KpiInstanceGetMetaDataRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' The Async overloads share one code path, so changes to how this call starts need to be
        ''' made only in this overload.
        ''' </summary>
        Public Overloads Sub KpiInstanceGetMetaDataAsync(ByVal KpiInstanceGetMetaDataRequest As KpiInstanceGetMetaDataRequest, ByVal userState As Object)
            If (Me.KpiInstanceGetMetaDataOperationCompleted Is Nothing) Then
                Me.KpiInstanceGetMetaDataOperationCompleted = AddressOf Me.OnKpiInstanceGetMetaDataOperationCompleted
            End If
            Me.InvokeAsync("KpiInstanceGetMetaData", New Object() {KpiInstanceGetMetaDataRequest}, Me.KpiInstanceGetMetaDataOperationCompleted, userState)
        End Sub
        
        Private Sub OnKpiInstanceGetMetaDataOperationCompleted(ByVal arg As Object)
            ' Guard against building event arguments nobody will read.
            If (Not (Me.KpiInstanceGetMetaDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent KpiInstanceGetMetaDataCompleted(Me, New KpiInstanceGetMetaDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Binds KpiInstanceGetStatus. The response header is captured on this call as well, so
        ''' status checks overwrite the error header left by earlier calls.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/KpiInstanceGetStatus", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function KpiInstanceGetStatus(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal KpiInstanceGetStatusRequest As KpiInstanceGetStatusRequest) As <System.Xml.Serialization.XmlElementAttribute("KpiInstanceGetStatusReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> KpiInstanceGetStatusReply
            ' Polling status in a loop with this method blocks the calling thread on each round
            ' trip. KpiInstanceGetStatusAsync avoids that.
            Dim results() As Object = Me.Invoke("KpiInstanceGetStatus", New Object() {KpiInstanceGetStatusRequest})
            Return CType(results(0),KpiInstanceGetStatusReply)
        End Function
        
        Public Overloads Sub KpiInstanceGetStatusAsync(ByVal KpiInstanceGetStatusRequest As KpiInstanceGetStatusRequest)
            Me.KpiInstanceGetStatusAsync(KpiInstanceGetStatusRequest, Nothing)
        End Sub
        
        Public Overloads Sub KpiInstanceGetStatusAsync(ByVal KpiInstanceGetStatusRequest As KpiInstanceGetStatusRequest, ByVal userState As Object)
            ' The first asynchronous status request creates the delegate, and later polls reuse
            ' it.
            If (Me.KpiInstanceGetStatusOperationCompleted Is Nothing) Then
                Me.KpiInstanceGetStatusOperationCompleted = AddressOf Me.OnKpiInstanceGetStatusOperationCompleted
            End If
            Me.InvokeAsync("KpiInstanceGetStatus", New Object() {KpiInstanceGetStatusRequest}, Me.KpiInstanceGetStatusOperationCompleted, userState)
        End Sub
        
        Private Sub OnKpiInstanceGetStatusOperationCompleted(ByVal arg As Object)
            ' Each status reply is raised as its own event. Overlapping polls complete in whatever
            ' order the service answers, so UserState is how a handler tells them apart.
            If (Not (Me.KpiInstanceGetStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent KpiInstanceGetStatusCompleted(Me, New KpiInstanceGetStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Binds KpiInstanceGetTree, with the reply read from the KpiInstanceGetTreeReply element
        ''' in the service namespace.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/KpiInstanceGetTree", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function KpiInstanceGetTree(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal KpiInstanceGetTreeRequest As KpiInstanceGetTreeRequest) As <System.Xml.Serialization.XmlElementAttribute("KpiInstanceGetTreeReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> KpiInstanceGetTreeReply
            ' The tree arrives as one deserialized object graph inside results(0). Nothing is
            ' fetched lazily after this call returns.
            Dim results() As Object = Me.Invoke("KpiInstanceGetTree", New Object() {KpiInstanceGetTreeRequest})
            Return CType(results(0),KpiInstanceGetTreeReply)
        End Function
        
        Public Overloads Sub KpiInstanceGetTreeAsync(ByVal KpiInstanceGetTreeRequest As KpiInstanceGetTreeRequest)
            Me.KpiInstanceGetTreeAsync(KpiInstanceGetTreeRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the tree request in the background and returns immediately.
        ''' </summary>
        Public Overloads Sub KpiInstanceGetTreeAsync(ByVal KpiInstanceGetTreeRequest As KpiInstanceGetTreeRequest, ByVal userState As Object)
            If (Me.KpiInstanceGetTreeOperationCompleted Is Nothing) Then
                Me.KpiInstanceGetTreeOperationCompleted = AddressOf Me.OnKpiInstanceGetTreeOperationCompleted
            End If
            Me.InvokeAsync("KpiInstanceGetTree", New Object() {KpiInstanceGetTreeRequest}, Me.KpiInstanceGetTreeOperationCompleted, userState)
        End Sub
        
        Private Sub OnKpiInstanceGetTreeOperationCompleted(ByVal arg As Object)
            ' Handlers attached to KpiInstanceGetTreeCompleted are the only way to receive the
            ' tree from the asynchronous path.
            If (Not (Me.KpiInstanceGetTreeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent KpiInstanceGetTreeCompleted(Me, New KpiInstanceGetTreeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Binds KpiInstanceSave. The header attribute lets callers read any error header the
        ''' service returns alongside the save reply.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/KpiInstanceSave", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function KpiInstanceSave(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal KpiInstanceSaveRequest As KpiInstanceSaveRequest) As <System.Xml.Serialization.XmlElementAttribute("KpiInstanceSaveReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> KpiInstanceSaveReply
            ' Sends the whole KpiInstanceSaveRequest in one call and waits. Whether the save
            ' happened is known only from the reply or a thrown SoapException.
            Dim results() As Object = Me.Invoke("KpiInstanceSave", New Object() {KpiInstanceSaveRequest})
            Return CType(results(0),KpiInstanceSaveReply)
        End Function
        
        Public Overloads Sub KpiInstanceSaveAsync(ByVal KpiInstanceSaveRequest As KpiInstanceSaveRequest)
            Me.KpiInstanceSaveAsync(KpiInstanceSaveRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of the save. An error surfaces later through the completed event instead of
        ''' being thrown here.
        ''' </summary>
        Public Overloads Sub KpiInstanceSaveAsync(ByVal KpiInstanceSaveRequest As KpiInstanceSaveRequest, ByVal userState As Object)
            If (Me.KpiInstanceSaveOperationCompleted Is Nothing) Then
                Me.KpiInstanceSaveOperationCompleted = AddressOf Me.OnKpiInstanceSaveOperationCompleted
            End If
            ' The request object is placed in the parameter array by reference. Changing it after
            ' this call but before it is serialized may change what is sent.
            Me.InvokeAsync("KpiInstanceSave", New Object() {KpiInstanceSaveRequest}, Me.KpiInstanceSaveOperationCompleted, userState)
        End Sub
        
        Private Sub OnKpiInstanceSaveOperationCompleted(ByVal arg As Object)
            ' Without a subscriber the save still happens on the service, but its reply and any
            ' error are discarded.
            If (Not (Me.KpiInstanceSaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent KpiInstanceSaveCompleted(Me, New KpiInstanceSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Binds MergeTaskGetMetaData, the one operation in this group outside the KPI families,
        ''' with the same document-literal, bare binding.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/MergeTaskGetMetaData", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function MergeTaskGetMetaData(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal MergeTaskGetMetaDataRequest As MergeTaskGetMetaDataRequest) As <System.Xml.Serialization.XmlElementAttribute("MergeTaskGetMetaDataReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> MergeTaskGetMetaDataReply
            ' Blocks until the merge-task metadata reply arrives and fails with an exception on a
            ' SOAP fault or transport error.
            Dim results() As Object = Me.Invoke("MergeTaskGetMetaData", New Object() {MergeTaskGetMetaDataRequest})
            ' Cast of the single result slot to the expected reply type, mirroring every other
            ' synchronous operation here.
            Return CType(results(0),MergeTaskGetMetaDataReply)
        End Function
        
        Public Overloads Sub MergeTaskGetMetaDataAsync(ByVal MergeTaskGetMetaDataRequest As MergeTaskGetMetaDataRequest)
            Me.MergeTaskGetMetaDataAsync(MergeTaskGetMetaDataRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy-delegate, fire-and-return pattern as the other operations, keyed by the
        ''' MergeTaskGetMetaData name.
        ''' </summary>
        Public Overloads Sub MergeTaskGetMetaDataAsync(ByVal MergeTaskGetMetaDataRequest As MergeTaskGetMetaDataRequest, ByVal userState As Object)
            If (Me.MergeTaskGetMetaDataOperationCompleted Is Nothing) Then
                Me.MergeTaskGetMetaDataOperationCompleted = AddressOf Me.OnMergeTaskGetMetaDataOperationCompleted
            End If
            Me.InvokeAsync("MergeTaskGetMetaData", New Object() {MergeTaskGetMetaDataRequest}, Me.MergeTaskGetMetaDataOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Last completion handler: it passes the merge-task metadata outcome to
        ''' MergeTaskGetMetaDataCompleted subscribers, if any, with error, cancel flag and user
        ''' state intact.
        ''' </summary>
        Private Sub OnMergeTaskGetMetaDataOperationCompleted(ByVal arg As Object)
            If (Not (Me.MergeTaskGetMetaDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MergeTaskGetMetaDataCompleted(Me, New MergeTaskGetMetaDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
