' Client-side proxy calls that send catalog-browser and code-table-entry requests to a SOAP web
' service and hand back typed reply objects. Each operation comes as a blocking function, which
' passes its single request object to the inherited Invoke and casts the first result, and a pair
' of Async overloads that go through InvokeAsync instead. The asynchronous path stores a callback
' delegate in a per-operation field the first time it is used. When the exchange finishes, the
' base class calls that delegate, which wraps the outcome in a typed event-args object and raises
' the matching Completed event. Both paths share the instance's connection settings and the
' ResponseErrorHeaderValue member, which the Out header attribute fills from replies.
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
        ''' The action string becomes the SOAPAction of the request. Literal use with Bare parameter
        ''' style serializes the request object itself as the body element, not wrapped in an
        ''' element named after the method. The Out header attribute copies a
        ''' ResponseErrorHeaderValue header from the reply into the instance member of that name.
        ''' Every operation here writes to that same member, so read it straight after the call,
        ''' before another call on the same proxy can replace it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/CatalogBrowserGetCatalogResource", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function CatalogBrowserGetCatalogResource(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal CatalogBrowserGetCatalogResourceRequest As CatalogBrowserGetCatalogResourceRequest) As <System.Xml.Serialization.XmlElementAttribute("CatalogBrowserGetCatalogResourceReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> CatalogBrowserGetCatalogResourceReply
            ' The base class finds this method's SOAP metadata by the name passed here, so the
            ' string must stay equal to the method name. Renaming one without the other makes the
            ' call fail at run time. Invoke blocks until the reply arrives, raises SoapException
            ' when the service returns a fault, and raises WebException when the transport fails.
            Dim results() As Object = Me.Invoke("CatalogBrowserGetCatalogResource", New Object() {CatalogBrowserGetCatalogResourceRequest})
            ' Invoke puts the return value at index 0, and out parameters would follow it. A bare
            ' single-request method yields a one-element array, so index 0 is the whole reply. If
            ' that slot holds Nothing, CType passes Nothing through, while an object of any other
            ' type raises InvalidCastException.
            Return CType(results(0),CatalogBrowserGetCatalogResourceReply)
        End Function
        
        ''' <summary>
        ''' Passing Nothing as userState gives up the token that would let a completion handler tell
        ''' overlapping calls apart or let CancelAsync target this call.
        ''' </summary>
        Public Overloads Sub CatalogBrowserGetCatalogResourceAsync(ByVal CatalogBrowserGetCatalogResourceRequest As CatalogBrowserGetCatalogResourceRequest)
            Me.CatalogBrowserGetCatalogResourceAsync(CatalogBrowserGetCatalogResourceRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is handed back untouched in the completion event. For example, tagging two
        ''' concurrent requests with "first" and "second" lets one handler tell which reply it is
        ''' reading.
        ''' </summary>
        Public Overloads Sub CatalogBrowserGetCatalogResourceAsync(ByVal CatalogBrowserGetCatalogResourceRequest As CatalogBrowserGetCatalogResourceRequest, ByVal userState As Object)
            ' The delegate is created only on the first asynchronous call and then reused from the
            ' field. Two threads racing through this check would each store an equivalent delegate
            ' to the same method.
            If (Me.CatalogBrowserGetCatalogResourceOperationCompleted Is Nothing) Then
                Me.CatalogBrowserGetCatalogResourceOperationCompleted = AddressOf Me.OnCatalogBrowserGetCatalogResourceOperationCompleted
            End If
            ' InvokeAsync returns at once. Its callback is posted through the synchronization
            ' context captured when the call starts, so a Windows Forms caller gets the Completed
            ' event on its UI thread.
            Me.InvokeAsync("CatalogBrowserGetCatalogResource", New Object() {CatalogBrowserGetCatalogResourceRequest}, Me.CatalogBrowserGetCatalogResourceOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' arg is typed Object because the callback fits the SendOrPostCallback signature. The base
        ''' class supplies an InvokeCompletedEventArgs in it.
        ''' </summary>
        Private Sub OnCatalogBrowserGetCatalogResourceOperationCompleted(ByVal arg As Object)
            ' CatalogBrowserGetCatalogResourceCompletedEvent is the hidden backing field Visual
            ' Basic generates for the event. Testing it skips building the event arguments when no
            ' handler is attached.
            If (Not (Me.CatalogBrowserGetCatalogResourceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The results array, error, cancelled flag and caller's token are forwarded
                ' unchanged. When Error is set or Cancelled is true, the results array should not
                ' be treated as holding a reply.
                RaiseEvent CatalogBrowserGetCatalogResourceCompleted(Me, New CatalogBrowserGetCatalogResourceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same attribute layout as the other operations. Only the action name and the request and
        ''' reply element names change, and each must match what the service publishes or the server
        ''' will not route the message.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/CatalogBrowserGetDependencyTree", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function CatalogBrowserGetDependencyTree(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal CatalogBrowserGetDependencyTreeRequest As CatalogBrowserGetDependencyTreeRequest) As <System.Xml.Serialization.XmlElementAttribute("CatalogBrowserGetDependencyTreeReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> CatalogBrowserGetDependencyTreeReply
            ' As elsewhere, the name string and the method name must agree for the base class to
            ' find the serialization metadata.
            Dim results() As Object = Me.Invoke("CatalogBrowserGetDependencyTree", New Object() {CatalogBrowserGetDependencyTreeRequest})
            ' A dependency-tree reply arrives as one deserialized object in slot 0, and any
            ' nesting inside it comes from the reply type's own serialization.
            Return CType(results(0),CatalogBrowserGetDependencyTreeReply)
        End Function
        
        Public Overloads Sub CatalogBrowserGetDependencyTreeAsync(ByVal CatalogBrowserGetDependencyTreeRequest As CatalogBrowserGetDependencyTreeRequest)
            ' This overload forwards Nothing as userState to the two-argument form, so it follows
            ' the same lazy-delegate and InvokeAsync path.
            Me.CatalogBrowserGetDependencyTreeAsync(CatalogBrowserGetDependencyTreeRequest, Nothing)
        End Sub
        
        Public Overloads Sub CatalogBrowserGetDependencyTreeAsync(ByVal CatalogBrowserGetDependencyTreeRequest As CatalogBrowserGetDependencyTreeRequest, ByVal userState As Object)
            ' CatalogBrowserGetDependencyTreeOperationCompleted stays assigned for the life of the
            ' proxy once set. Later calls reuse it.
            If (Me.CatalogBrowserGetDependencyTreeOperationCompleted Is Nothing) Then
                Me.CatalogBrowserGetDependencyTreeOperationCompleted = AddressOf Me.OnCatalogBrowserGetDependencyTreeOperationCompleted
            End If
            Me.InvokeAsync("CatalogBrowserGetDependencyTree", New Object() {CatalogBrowserGetDependencyTreeRequest}, Me.CatalogBrowserGetDependencyTreeOperationCompleted, userState)
        End Sub
        
        Private Sub OnCatalogBrowserGetDependencyTreeOperationCompleted(ByVal arg As Object)
            ' The null test reads the event's backing field, so subscribing or unsubscribing
            ' between the request and its completion decides whether the event fires.
            If (Not (Me.CatalogBrowserGetDependencyTreeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CatalogBrowserGetDependencyTreeCompleted(Me, New CatalogBrowserGetDependencyTreeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The XmlElement attribute on the return type names the expected reply element
        ''' CatalogBrowserGetItemByIDReply in the service namespace. The reply body must carry that
        ''' element name and namespace to be read into the reply type.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/CatalogBrowserGetItemByID", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function CatalogBrowserGetItemByID(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal CatalogBrowserGetItemByIDRequest As CatalogBrowserGetItemByIDRequest) As <System.Xml.Serialization.XmlElementAttribute("CatalogBrowserGetItemByIDReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> CatalogBrowserGetItemByIDReply
            ' The request passes as the sole entry of a new one-element array, matching the
            ' method's single parameter.
            Dim results() As Object = Me.Invoke("CatalogBrowserGetItemByID", New Object() {CatalogBrowserGetItemByIDRequest})
            Return CType(results(0),CatalogBrowserGetItemByIDReply)
        End Function
        
        Public Overloads Sub CatalogBrowserGetItemByIDAsync(ByVal CatalogBrowserGetItemByIDRequest As CatalogBrowserGetItemByIDRequest)
            Me.CatalogBrowserGetItemByIDAsync(CatalogBrowserGetItemByIDRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Several lookups may be pending on one proxy at once. A distinct userState per call is
        ''' what keeps their completions apart, because they all raise the same event.
        ''' </summary>
        Public Overloads Sub CatalogBrowserGetItemByIDAsync(ByVal CatalogBrowserGetItemByIDRequest As CatalogBrowserGetItemByIDRequest, ByVal userState As Object)
            If (Me.CatalogBrowserGetItemByIDOperationCompleted Is Nothing) Then
                ' Binding to the private handler here is what links the base class's completion
                ' callback to the public CatalogBrowserGetItemByIDCompleted event.
                Me.CatalogBrowserGetItemByIDOperationCompleted = AddressOf Me.OnCatalogBrowserGetItemByIDOperationCompleted
            End If
            Me.InvokeAsync("CatalogBrowserGetItemByID", New Object() {CatalogBrowserGetItemByIDRequest}, Me.CatalogBrowserGetItemByIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnCatalogBrowserGetItemByIDOperationCompleted(ByVal arg As Object)
            If (Not (Me.CatalogBrowserGetItemByIDCompletedEvent) Is Nothing) Then
                ' The cast is unchecked beyond CType, and it relies on the base class always
                ' passing InvokeCompletedEventArgs to this callback.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CatalogBrowserGetItemByIDCompleted(Me, New CatalogBrowserGetItemByIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Only the action name and element names set this operation apart from its neighbours. The
        ''' SOAP framing and header handling are the same.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/CatalogBrowserGetItems", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function CatalogBrowserGetItems(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal CatalogBrowserGetItemsRequest As CatalogBrowserGetItemsRequest) As <System.Xml.Serialization.XmlElementAttribute("CatalogBrowserGetItemsReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> CatalogBrowserGetItemsReply
            ' Invoke sends to the proxy's current Url and uses its credentials and timeout, so any
            ' change to those before this line applies to this call.
            Dim results() As Object = Me.Invoke("CatalogBrowserGetItems", New Object() {CatalogBrowserGetItemsRequest})
            Return CType(results(0),CatalogBrowserGetItemsReply)
        End Function
        
        Public Overloads Sub CatalogBrowserGetItemsAsync(ByVal CatalogBrowserGetItemsRequest As CatalogBrowserGetItemsRequest)
            Me.CatalogBrowserGetItemsAsync(CatalogBrowserGetItemsRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' InvokeAsync does not block, so this call returns before any reply exists and the request
        ''' object is serialized later. Changing the request after the call is not guaranteed to
        ''' leave the sent message unchanged.
        ''' </summary>
        Public Overloads Sub CatalogBrowserGetItemsAsync(ByVal CatalogBrowserGetItemsRequest As CatalogBrowserGetItemsRequest, ByVal userState As Object)
            If (Me.CatalogBrowserGetItemsOperationCompleted Is Nothing) Then
                Me.CatalogBrowserGetItemsOperationCompleted = AddressOf Me.OnCatalogBrowserGetItemsOperationCompleted
            End If
            Me.InvokeAsync("CatalogBrowserGetItems", New Object() {CatalogBrowserGetItemsRequest}, Me.CatalogBrowserGetItemsOperationCompleted, userState)
        End Sub
        
        Private Sub OnCatalogBrowserGetItemsOperationCompleted(ByVal arg As Object)
            ' With no subscriber the outcome is dropped silently, including any error the service
            ' returned.
            If (Not (Me.CatalogBrowserGetItemsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CatalogBrowserGetItemsCompleted(Me, New CatalogBrowserGetItemsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The header attribute here sets the shared ResponseErrorHeaderValue member as every other
        ''' operation in this class does.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/CatalogBrowserLoadCatalogItem", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function CatalogBrowserLoadCatalogItem(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal CatalogBrowserLoadCatalogItemRequest As CatalogBrowserLoadCatalogItemRequest) As <System.Xml.Serialization.XmlElementAttribute("CatalogBrowserLoadCatalogItemReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> CatalogBrowserLoadCatalogItemReply
            Dim results() As Object = Me.Invoke("CatalogBrowserLoadCatalogItem", New Object() {CatalogBrowserLoadCatalogItemRequest})
            ' Callers receive the reply object only. Header data from the response is reached
            ' through the ResponseErrorHeaderValue member instead.
            Return CType(results(0),CatalogBrowserLoadCatalogItemReply)
        End Function
        
        Public Overloads Sub CatalogBrowserLoadCatalogItemAsync(ByVal CatalogBrowserLoadCatalogItemRequest As CatalogBrowserLoadCatalogItemRequest)
            Me.CatalogBrowserLoadCatalogItemAsync(CatalogBrowserLoadCatalogItemRequest, Nothing)
        End Sub
        
        Public Overloads Sub CatalogBrowserLoadCatalogItemAsync(ByVal CatalogBrowserLoadCatalogItemRequest As CatalogBrowserLoadCatalogItemRequest, ByVal userState As Object)
            If (Me.CatalogBrowserLoadCatalogItemOperationCompleted Is Nothing) Then
                Me.CatalogBrowserLoadCatalogItemOperationCompleted = AddressOf Me.OnCatalogBrowserLoadCatalogItemOperationCompleted
            End If
            ' A pending call started here can be stopped with the inherited CancelAsync given the
            ' same userState. Its completion then reports Cancelled as true.
            Me.InvokeAsync("CatalogBrowserLoadCatalogItem", New Object() {CatalogBrowserLoadCatalogItemRequest}, Me.CatalogBrowserLoadCatalogItemOperationCompleted, userState)
        End Sub
        
        Private Sub OnCatalogBrowserLoadCatalogItemOperationCompleted(ByVal arg As Object)
            If (Not (Me.CatalogBrowserLoadCatalogItemCompletedEvent) Is Nothing) Then
                ' invokeArgs.Results is the same object array that the synchronous path reads at
                ' index 0.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CatalogBrowserLoadCatalogItemCompleted(Me, New CatalogBrowserLoadCatalogItemCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation changes data on the server, unlike the lookup calls above. A failure
        ''' raised from Invoke leaves the caller unable to tell from this code alone whether the
        ''' server applied the change.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/CodeTableEntryAdd", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function CodeTableEntryAdd(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal CodeTableEntryAddRequest As CodeTableEntryAddRequest) As <System.Xml.Serialization.XmlElementAttribute("CodeTableEntryAddReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> CodeTableEntryAddReply
            ' With the inherited Timeout at its default of 100000 milliseconds, a call that gets
            ' no reply raises WebException after 100 seconds. Set Timeout before calling to change
            ' that.
            Dim results() As Object = Me.Invoke("CodeTableEntryAdd", New Object() {CodeTableEntryAddRequest})
            Return CType(results(0),CodeTableEntryAddReply)
        End Function
        
        Public Overloads Sub CodeTableEntryAddAsync(ByVal CodeTableEntryAddRequest As CodeTableEntryAddRequest)
            Me.CodeTableEntryAddAsync(CodeTableEntryAddRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Reusing one userState object for two overlapping add calls leaves the handler unable to
        ''' match replies to requests, because both events carry the same token.
        ''' </summary>
        Public Overloads Sub CodeTableEntryAddAsync(ByVal CodeTableEntryAddRequest As CodeTableEntryAddRequest, ByVal userState As Object)
            If (Me.CodeTableEntryAddOperationCompleted Is Nothing) Then
                Me.CodeTableEntryAddOperationCompleted = AddressOf Me.OnCodeTableEntryAddOperationCompleted
            End If
            Me.InvokeAsync("CodeTableEntryAdd", New Object() {CodeTableEntryAddRequest}, Me.CodeTableEntryAddOperationCompleted, userState)
        End Sub
        
        Private Sub OnCodeTableEntryAddOperationCompleted(ByVal arg As Object)
            ' The test covers only the moment the event is raised. A handler removed before then
            ' simply misses this completion.
            If (Not (Me.CodeTableEntryAddCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CodeTableEntryAddCompleted(Me, New CodeTableEntryAddCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The delete request goes out with the same literal, bare framing, so the request object
        ''' alone carries everything the service needs to pick the entry.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/CodeTableEntryDelete", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function CodeTableEntryDelete(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal CodeTableEntryDeleteRequest As CodeTableEntryDeleteRequest) As <System.Xml.Serialization.XmlElementAttribute("CodeTableEntryDeleteReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> CodeTableEntryDeleteReply
            Dim results() As Object = Me.Invoke("CodeTableEntryDelete", New Object() {CodeTableEntryDeleteRequest})
            ' A failed delete shows up as an exception from Invoke, not as a Nothing reply,
            ' because a fault never reaches this cast.
            Return CType(results(0),CodeTableEntryDeleteReply)
        End Function
        
        Public Overloads Sub CodeTableEntryDeleteAsync(ByVal CodeTableEntryDeleteRequest As CodeTableEntryDeleteRequest)
            Me.CodeTableEntryDeleteAsync(CodeTableEntryDeleteRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' This overload follows the same lazy-delegate and InvokeAsync steps as the other
        ''' operations, using its own callback field, so completions of different operations never
        ''' share a delegate.
        ''' </summary>
        Public Overloads Sub CodeTableEntryDeleteAsync(ByVal CodeTableEntryDeleteRequest As CodeTableEntryDeleteRequest, ByVal userState As Object)
            If (Me.CodeTableEntryDeleteOperationCompleted Is Nothing) Then
                Me.CodeTableEntryDeleteOperationCompleted = AddressOf Me.OnCodeTableEntryDeleteOperationCompleted
            End If
            ' The operation name string here must match the synchronous method's name, because
            ' InvokeAsync uses it to find the same metadata.
            Me.InvokeAsync("CodeTableEntryDelete", New Object() {CodeTableEntryDeleteRequest}, Me.CodeTableEntryDeleteOperationCompleted, userState)
        End Sub
        
        Private Sub OnCodeTableEntryDeleteOperationCompleted(ByVal arg As Object)
            If (Not (Me.CodeTableEntryDeleteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args object is created fresh for each completion and receives the four
                ' values taken from invokeArgs.
                RaiseEvent CodeTableEntryDeleteCompleted(Me, New CodeTableEntryDeleteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/CodeTableEntryGetData", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function CodeTableEntryGetData(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal CodeTableEntryGetDataRequest As CodeTableEntryGetDataRequest) As <System.Xml.Serialization.XmlElementAttribute("CodeTableEntryGetDataReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> CodeTableEntryGetDataReply
            ' Each call sends its own HTTP request, and nothing in this method caches replies, so
            ' repeated calls with the same request reach the server each time.
            Dim results() As Object = Me.Invoke("CodeTableEntryGetData", New Object() {CodeTableEntryGetDataRequest})
            Return CType(results(0),CodeTableEntryGetDataReply)
        End Function
        
        Public Overloads Sub CodeTableEntryGetDataAsync(ByVal CodeTableEntryGetDataRequest As CodeTableEntryGetDataRequest)
            Me.CodeTableEntryGetDataAsync(CodeTableEntryGetDataRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' The callback field is filled once per proxy. Creating a new proxy for each call means it
        ''' is rebuilt each time.
        ''' </summary>
        Public Overloads Sub CodeTableEntryGetDataAsync(ByVal CodeTableEntryGetDataRequest As CodeTableEntryGetDataRequest, ByVal userState As Object)
            If (Me.CodeTableEntryGetDataOperationCompleted Is Nothing) Then
                Me.CodeTableEntryGetDataOperationCompleted = AddressOf Me.OnCodeTableEntryGetDataOperationCompleted
            End If
            Me.InvokeAsync("CodeTableEntryGetData", New Object() {CodeTableEntryGetDataRequest}, Me.CodeTableEntryGetDataOperationCompleted, userState)
        End Sub
        
        Private Sub OnCodeTableEntryGetDataOperationCompleted(ByVal arg As Object)
            ' Handlers run on whichever thread the captured synchronization context chooses.
            ' Without such a context, as in a plain console host, that is usually a thread-pool
            ' thread.
            If (Not (Me.CodeTableEntryGetDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CodeTableEntryGetDataCompleted(Me, New CodeTableEntryGetDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The description lookup uses the same action-name pattern, which the service resolves to
        ''' its matching operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/CodeTableEntryGetDescription", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function CodeTableEntryGetDescription(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal CodeTableEntryGetDescriptionRequest As CodeTableEntryGetDescriptionRequest) As <System.Xml.Serialization.XmlElementAttribute("CodeTableEntryGetDescriptionReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> CodeTableEntryGetDescriptionReply
            Dim results() As Object = Me.Invoke("CodeTableEntryGetDescription", New Object() {CodeTableEntryGetDescriptionRequest})
            ' The cast names CodeTableEntryGetDescriptionReply, and that type's serialization
            ' decides which fields of the reply are filled.
            Return CType(results(0),CodeTableEntryGetDescriptionReply)
        End Function
        
        Public Overloads Sub CodeTableEntryGetDescriptionAsync(ByVal CodeTableEntryGetDescriptionRequest As CodeTableEntryGetDescriptionRequest)
            Me.CodeTableEntryGetDescriptionAsync(CodeTableEntryGetDescriptionRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState may be any object, including a request id or the request itself. It is not
        ''' sent to the server.
        ''' </summary>
        Public Overloads Sub CodeTableEntryGetDescriptionAsync(ByVal CodeTableEntryGetDescriptionRequest As CodeTableEntryGetDescriptionRequest, ByVal userState As Object)
            If (Me.CodeTableEntryGetDescriptionOperationCompleted Is Nothing) Then
                Me.CodeTableEntryGetDescriptionOperationCompleted = AddressOf Me.OnCodeTableEntryGetDescriptionOperationCompleted
            End If
            Me.InvokeAsync("CodeTableEntryGetDescription", New Object() {CodeTableEntryGetDescriptionRequest}, Me.CodeTableEntryGetDescriptionOperationCompleted, userState)
        End Sub
        
        Private Sub OnCodeTableEntryGetDescriptionOperationCompleted(ByVal arg As Object)
            ' The backing field name is the event name with Event appended, by Visual Basic's rule
            ' for events declared without custom accessors.
            If (Not (Me.CodeTableEntryGetDescriptionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CodeTableEntryGetDescriptionCompleted(Me, New CodeTableEntryGetDescriptionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The ID lookup follows the same attribute layout. The reply element name set on the
        ''' return type must match what the service sends.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/CodeTableEntryGetID", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function CodeTableEntryGetID(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal CodeTableEntryGetIDRequest As CodeTableEntryGetIDRequest) As <System.Xml.Serialization.XmlElementAttribute("CodeTableEntryGetIDReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> CodeTableEntryGetIDReply
            Dim results() As Object = Me.Invoke("CodeTableEntryGetID", New Object() {CodeTableEntryGetIDRequest})
            ' Slot 0 holds the reply even when the reply's own fields are empty. Check those
            ' fields rather than treating a non-Nothing reply as success.
            Return CType(results(0),CodeTableEntryGetIDReply)
        End Function
        
        Public Overloads Sub CodeTableEntryGetIDAsync(ByVal CodeTableEntryGetIDRequest As CodeTableEntryGetIDRequest)
            Me.CodeTableEntryGetIDAsync(CodeTableEntryGetIDRequest, Nothing)
        End Sub
        
        Public Overloads Sub CodeTableEntryGetIDAsync(ByVal CodeTableEntryGetIDRequest As CodeTableEntryGetIDRequest, ByVal userState As Object)
            ' Like the other Async overloads, this one only fills the field when it is Nothing, so
            ' a delegate assigned elsewhere beforehand would be kept and used.
            If (Me.CodeTableEntryGetIDOperationCompleted Is Nothing) Then
                Me.CodeTableEntryGetIDOperationCompleted = AddressOf Me.OnCodeTableEntryGetIDOperationCompleted
            End If
            Me.InvokeAsync("CodeTableEntryGetID", New Object() {CodeTableEntryGetIDRequest}, Me.CodeTableEntryGetIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnCodeTableEntryGetIDOperationCompleted(ByVal arg As Object)
            If (Not (Me.CodeTableEntryGetIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The raised event hands subscribers the proxy as sender, so one handler attached
                ' to several proxies can tell them apart.
                RaiseEvent CodeTableEntryGetIDCompleted(Me, New CodeTableEntryGetIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The list operation uses the same SOAP framing and shared header member as every other
        ''' method in this class.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/CodeTableEntryGetList", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function CodeTableEntryGetList(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal CodeTableEntryGetListRequest As CodeTableEntryGetListRequest) As <System.Xml.Serialization.XmlElementAttribute("CodeTableEntryGetListReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> CodeTableEntryGetListReply
            Dim results() As Object = Me.Invoke("CodeTableEntryGetList", New Object() {CodeTableEntryGetListRequest})
            ' The entries come back inside the single reply object in slot 0, not as separate
            ' results in the array.
            Return CType(results(0),CodeTableEntryGetListReply)
        End Function
        
        Public Overloads Sub CodeTableEntryGetListAsync(ByVal CodeTableEntryGetListRequest As CodeTableEntryGetListRequest)
            Me.CodeTableEntryGetListAsync(CodeTableEntryGetListRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Like the other two-argument overloads, this one starts the exchange and leaves reporting
        ''' to the completion callback bound below.
        ''' </summary>
        Public Overloads Sub CodeTableEntryGetListAsync(ByVal CodeTableEntryGetListRequest As CodeTableEntryGetListRequest, ByVal userState As Object)
            If (Me.CodeTableEntryGetListOperationCompleted Is Nothing) Then
                ' This binds the list operation's completion to
                ' OnCodeTableEntryGetListOperationCompleted, which receives the
                ' InvokeCompletedEventArgs when the call finishes.
                Me.CodeTableEntryGetListOperationCompleted = AddressOf Me.OnCodeTableEntryGetListOperationCompleted
            End If
            ' The pending call is tracked by the base class under userState until the callback
            ' runs or CancelAsync stops it.
            Me.InvokeAsync("CodeTableEntryGetList", New Object() {CodeTableEntryGetListRequest}, Me.CodeTableEntryGetListOperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace
