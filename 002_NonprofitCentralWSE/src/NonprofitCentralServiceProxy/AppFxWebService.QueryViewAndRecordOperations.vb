' Client-side proxy calls for eleven SOAP operations, each offered three ways: a blocking
' function, two Async overloads and a private completion handler. The blocking function wraps one
' request object in an array, hands it to Invoke and casts the first returned slot to the
' operation's reply type. The Async overloads send the same request through InvokeAsync with a
' callback delegate created once per proxy instance; that callback copies the framework's
' completion data into the operation's own CompletedEventArgs and raises the matching event. Every
' operation marks ResponseErrorHeaderValue as an outbound SOAP header, so all of them write a
' returned error header into that one shared member. An Async result reaches the caller only if a
' handler is already attached to the Completed event when the call finishes.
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
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/PageDefinitionGetListByRecordType", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function PageDefinitionGetListByRecordType(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal PageDefinitionGetListByRecordTypeRequest As PageDefinitionGetListByRecordTypeRequest) As <System.Xml.Serialization.XmlElementAttribute("PageDefinitionGetListByRecordTypeReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> PageDefinitionGetListByRecordTypeReply
            ' Invoke finds this method's SOAP metadata by the name string, so the string must stay
            ' identical to the function name. It serializes the request as the bare body element
            ' in the API namespace, posts it with the SOAPAction from the attribute, and blocks
            ' until a reply or a fault arrives. A SOAP fault surfaces here as a SoapException
            ' rather than as a return value.
            Dim results() As Object = Me.Invoke("PageDefinitionGetListByRecordType", New Object() {PageDefinitionGetListByRecordTypeRequest})
            ' Invoke puts the return value in slot 0, ahead of any out parameters, and this
            ' operation declares none. A Nothing in slot 0 passes through CType as Nothing. An
            ' object of any other type makes the cast throw InvalidCastException.
            Return CType(results(0),PageDefinitionGetListByRecordTypeReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub PageDefinitionGetListByRecordTypeAsync(ByVal PageDefinitionGetListByRecordTypeRequest As PageDefinitionGetListByRecordTypeRequest)
            ' With a Nothing userState, the caller cannot use UserState to tell overlapping
            ' completions of this operation apart.
            Me.PageDefinitionGetListByRecordTypeAsync(PageDefinitionGetListByRecordTypeRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub PageDefinitionGetListByRecordTypeAsync(ByVal PageDefinitionGetListByRecordTypeRequest As PageDefinitionGetListByRecordTypeRequest, ByVal userState As Object)
            ' The callback delegate is built on the first Async call and reused after that, so
            ' every completion of this operation on this proxy goes through the handler below.
            If (Me.PageDefinitionGetListByRecordTypeOperationCompleted Is Nothing) Then
                Me.PageDefinitionGetListByRecordTypeOperationCompleted = AddressOf Me.OnPageDefinitionGetListByRecordTypeOperationCompleted
            End If
            ' InvokeAsync returns at once and sends the request in the background. When the call
            ' ends, the callback is posted through the AsyncOperation created for this call, so in
            ' a UI application the handler runs on the thread that started it.
            Me.InvokeAsync("PageDefinitionGetListByRecordType", New Object() {PageDefinitionGetListByRecordTypeRequest}, Me.PageDefinitionGetListByRecordTypeOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' arg is typed Object because InvokeAsync takes a callback whose only parameter is Object;
        ''' the real completion data arrives boxed in it.
        ''' </summary>
        Private Sub OnPageDefinitionGetListByRecordTypeOperationCompleted(ByVal arg As Object)
            ' PageDefinitionGetListByRecordTypeCompletedEvent is the hidden backing field that VB
            ' generates for the event, so testing it for Nothing checks whether anyone is
            ' subscribed. With no subscribers, the reply, any error and the user state are
            ' discarded without notice.
            If (Not (Me.PageDefinitionGetListByRecordTypeCompletedEvent) Is Nothing) Then
                ' InvokeAsync passes its callback an InvokeCompletedEventArgs, so this cast
                ' succeeds for every completion that arrives through that call.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are forwarded unchanged. A failed call
                ' is therefore reported through Error instead of being thrown, and the reply stays
                ' boxed at index 0 of Results.
                RaiseEvent PageDefinitionGetListByRecordTypeCompleted(Me, New PageDefinitionGetListByRecordTypeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/PageDefinitionGetMetaData", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function PageDefinitionGetMetaData(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal PageDefinitionGetMetaDataRequest As PageDefinitionGetMetaDataRequest) As <System.Xml.Serialization.XmlElementAttribute("PageDefinitionGetMetaDataReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> PageDefinitionGetMetaDataReply
            ' This follows the same synchronous pattern: one request object in an Object array,
            ' the SOAPAction taken from the attribute above, and ResponseErrorHeaderValue filled
            ' in from the response headers when the call returns.
            Dim results() As Object = Me.Invoke("PageDefinitionGetMetaData", New Object() {PageDefinitionGetMetaDataRequest})
            ' The reply type is fixed by the return element name in the signature. If the
            ' deserializer produced any other type, this cast would throw InvalidCastException.
            Return CType(results(0),PageDefinitionGetMetaDataReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub PageDefinitionGetMetaDataAsync(ByVal PageDefinitionGetMetaDataRequest As PageDefinitionGetMetaDataRequest)
            ' This overload simply forwards to the two-argument form with a Nothing userState.
            Me.PageDefinitionGetMetaDataAsync(PageDefinitionGetMetaDataRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub PageDefinitionGetMetaDataAsync(ByVal PageDefinitionGetMetaDataRequest As PageDefinitionGetMetaDataRequest, ByVal userState As Object)
            ' The Nothing check means only the first Async call pays for creating the delegate;
            ' later calls reuse the stored one.
            If (Me.PageDefinitionGetMetaDataOperationCompleted Is Nothing) Then
                Me.PageDefinitionGetMetaDataOperationCompleted = AddressOf Me.OnPageDefinitionGetMetaDataOperationCompleted
            End If
            ' Invoke and InvokeAsync both locate the operation by this string, so renaming the
            ' method means changing the name both here and in the synchronous call above.
            Me.InvokeAsync("PageDefinitionGetMetaData", New Object() {PageDefinitionGetMetaDataRequest}, Me.PageDefinitionGetMetaDataOperationCompleted, userState)
        End Sub
        
        Private Sub OnPageDefinitionGetMetaDataOperationCompleted(ByVal arg As Object)
            ' If no handler is attached when the reply arrives, the completion is lost. Attaching
            ' a handler afterwards does not replay it.
            If (Not (Me.PageDefinitionGetMetaDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Me is passed as the sender, so a single handler attached to several proxies can
                ' tell which one finished.
                RaiseEvent PageDefinitionGetMetaDataCompleted(Me, New PageDefinitionGetMetaDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/QueryViewGetLookUpValues", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function QueryViewGetLookUpValues(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal QueryViewGetLookUpValuesRequest As QueryViewGetLookUpValuesRequest) As <System.Xml.Serialization.XmlElementAttribute("QueryViewGetLookUpValuesReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> QueryViewGetLookUpValuesReply
            ' This blocks the calling thread for the whole round trip. The Timeout property
            ' inherited from the base protocol bounds the wait, and when it runs out a
            ' WebException is thrown instead of a reply being returned.
            Dim results() As Object = Me.Invoke("QueryViewGetLookUpValues", New Object() {QueryViewGetLookUpValuesRequest})
            ' Only slot 0 is read; the request is not changed on return, because the parameter is
            ' passed ByVal and no out values are mapped back.
            Return CType(results(0),QueryViewGetLookUpValuesReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub QueryViewGetLookUpValuesAsync(ByVal QueryViewGetLookUpValuesRequest As QueryViewGetLookUpValuesRequest)
            ' If a caller needs to cancel this call later through CancelAsync, it must use the
            ' two-argument overload, because cancellation is keyed on the userState.
            Me.QueryViewGetLookUpValuesAsync(QueryViewGetLookUpValuesRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub QueryViewGetLookUpValuesAsync(ByVal QueryViewGetLookUpValuesRequest As QueryViewGetLookUpValuesRequest, ByVal userState As Object)
            ' Reading and setting the delegate field is not synchronized. Two threads making their
            ' first Async call together may each create a delegate, and both delegates point at
            ' the same handler.
            If (Me.QueryViewGetLookUpValuesOperationCompleted Is Nothing) Then
                ' AddressOf Me binds the handler to this instance, so completions raise events
                ' only on the proxy that started the call.
                Me.QueryViewGetLookUpValuesOperationCompleted = AddressOf Me.OnQueryViewGetLookUpValuesOperationCompleted
            End If
            ' The request object is captured in the argument array and serialized later on a
            ' background thread. Changing it after this call returns can therefore change what is
            ' sent.
            Me.InvokeAsync("QueryViewGetLookUpValues", New Object() {QueryViewGetLookUpValuesRequest}, Me.QueryViewGetLookUpValuesOperationCompleted, userState)
        End Sub
        
        Private Sub OnQueryViewGetLookUpValuesOperationCompleted(ByVal arg As Object)
            ' This is the same subscriber check as in the other handlers. The event's backing
            ' field is read once here, before the event is raised.
            If (Not (Me.QueryViewGetLookUpValuesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Cancelled is forwarded exactly as the framework set it, so handlers can ignore a
                ' completion that was abandoned through CancelAsync with the same userState.
                RaiseEvent QueryViewGetLookUpValuesCompleted(Me, New QueryViewGetLookUpValuesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/QueryViewGetMetaData", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function QueryViewGetMetaData(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal QueryViewGetMetaDataRequest As QueryViewGetMetaDataRequest) As <System.Xml.Serialization.XmlElementAttribute("QueryViewGetMetaDataReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> QueryViewGetMetaDataReply
            ' Unlike the Async form, this call reports failures by throwing, so callers wrap it in
            ' exception handling instead of checking an Error property.
            Dim results() As Object = Me.Invoke("QueryViewGetMetaData", New Object() {QueryViewGetMetaDataRequest})
            ' The reply is handed back exactly as deserialized. Any nested arrays or fields the
            ' server left out of the reply are simply absent from the object.
            Return CType(results(0),QueryViewGetMetaDataReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub QueryViewGetMetaDataAsync(ByVal QueryViewGetMetaDataRequest As QueryViewGetMetaDataRequest)
            ' This shorthand is for callers that keep at most one metadata request outstanding, or
            ' that do not need to match replies to requests.
            Me.QueryViewGetMetaDataAsync(QueryViewGetMetaDataRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub QueryViewGetMetaDataAsync(ByVal QueryViewGetMetaDataRequest As QueryViewGetMetaDataRequest, ByVal userState As Object)
            ' The delegate is stored per instance, so a new proxy builds its own on its first
            ' Async call.
            If (Me.QueryViewGetMetaDataOperationCompleted Is Nothing) Then
                Me.QueryViewGetMetaDataOperationCompleted = AddressOf Me.OnQueryViewGetMetaDataOperationCompleted
            End If
            ' userState comes back unchanged in the completion event. Passing a distinct object
            ' for each outstanding call is how a caller matches each completion to its request and
            ' cancels a specific one.
            Me.InvokeAsync("QueryViewGetMetaData", New Object() {QueryViewGetMetaDataRequest}, Me.QueryViewGetMetaDataOperationCompleted, userState)
        End Sub
        
        Private Sub OnQueryViewGetMetaDataOperationCompleted(ByVal arg As Object)
            ' No handler attached means no notification: the framework has already finished the
            ' call, and its outcome is not stored anywhere else.
            If (Not (Me.QueryViewGetMetaDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed event args wrap the raw Results array, so the handler reads the reply
                ' through that wrapper rather than through the framework object.
                RaiseEvent QueryViewGetMetaDataCompleted(Me, New QueryViewGetMetaDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/QueryViewGetRootList", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function QueryViewGetRootList(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal QueryViewGetRootListRequest As QueryViewGetRootListRequest) As <System.Xml.Serialization.XmlElementAttribute("QueryViewGetRootListReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> QueryViewGetRootListReply
            ' The request becomes the bare body element, with no wrapper named after the
            ' operation, because the attribute sets ParameterStyle to Bare and Use to Literal.
            Dim results() As Object = Me.Invoke("QueryViewGetRootList", New Object() {QueryViewGetRootListRequest})
            ' A Nothing reply reaches the caller as Nothing, so callers should check for Nothing
            ' before reading members of the root list reply.
            Return CType(results(0),QueryViewGetRootListReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub QueryViewGetRootListAsync(ByVal QueryViewGetRootListRequest As QueryViewGetRootListRequest)
            ' This forwards to the overload below; the only difference is that userState is left
            ' as Nothing.
            Me.QueryViewGetRootListAsync(QueryViewGetRootListRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub QueryViewGetRootListAsync(ByVal QueryViewGetRootListRequest As QueryViewGetRootListRequest, ByVal userState As Object)
            ' This is the lazy creation step: the field starts out as Nothing and is set once,
            ' here, on the first Async request for this operation.
            If (Me.QueryViewGetRootListOperationCompleted Is Nothing) Then
                Me.QueryViewGetRootListOperationCompleted = AddressOf Me.OnQueryViewGetRootListOperationCompleted
            End If
            ' The call returns before any network traffic completes. The result, the error or the
            ' cancellation arrives only through the QueryViewGetRootListCompleted event.
            Me.InvokeAsync("QueryViewGetRootList", New Object() {QueryViewGetRootListRequest}, Me.QueryViewGetRootListOperationCompleted, userState)
        End Sub
        
        Private Sub OnQueryViewGetRootListOperationCompleted(ByVal arg As Object)
            ' If no handler is attached, nothing happens here, so an error from this call is never
            ' seen by anyone.
            If (Not (Me.QueryViewGetRootListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error is carried across instead of being thrown on the callback thread, so
                ' handlers should check it before using the reply.
                RaiseEvent QueryViewGetRootListCompleted(Me, New QueryViewGetRootListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/QueryViewGetTree", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function QueryViewGetTree(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal QueryViewGetTreeRequest As QueryViewGetTreeRequest) As <System.Xml.Serialization.XmlElementAttribute("QueryViewGetTreeReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> QueryViewGetTreeReply
            ' The SOAPAction sent with this request is the string in the SoapDocumentMethod
            ' attribute, and it must match the string the service expects for this operation.
            Dim results() As Object = Me.Invoke("QueryViewGetTree", New Object() {QueryViewGetTreeRequest})
            ' A fault never reaches this cast, because Invoke throws first. Only a successful
            ' response is converted to QueryViewGetTreeReply.
            Return CType(results(0),QueryViewGetTreeReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub QueryViewGetTreeAsync(ByVal QueryViewGetTreeRequest As QueryViewGetTreeRequest)
            ' This convenience overload supplies Nothing as the userState.
            Me.QueryViewGetTreeAsync(QueryViewGetTreeRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub QueryViewGetTreeAsync(ByVal QueryViewGetTreeRequest As QueryViewGetTreeRequest, ByVal userState As Object)
            ' Each operation keeps its own completion delegate field, so tree and tree-node calls
            ' never share a callback.
            If (Me.QueryViewGetTreeOperationCompleted Is Nothing) Then
                Me.QueryViewGetTreeOperationCompleted = AddressOf Me.OnQueryViewGetTreeOperationCompleted
            End If
            ' The operation name, the argument array, the callback and the userState are all
            ' handed to InvokeAsync together, and the framework keeps them until the call ends.
            Me.InvokeAsync("QueryViewGetTree", New Object() {QueryViewGetTreeRequest}, Me.QueryViewGetTreeOperationCompleted, userState)
        End Sub
        
        Private Sub OnQueryViewGetTreeOperationCompleted(ByVal arg As Object)
            ' Backing-field test: with zero subscribers, the handler returns without creating the
            ' typed event args.
            If (Not (Me.QueryViewGetTreeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event is raised on whatever thread the framework posts the callback to, and
                ' each subscriber runs in turn before this method returns.
                RaiseEvent QueryViewGetTreeCompleted(Me, New QueryViewGetTreeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/QueryViewGetTreeNode", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function QueryViewGetTreeNode(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal QueryViewGetTreeNodeRequest As QueryViewGetTreeNodeRequest) As <System.Xml.Serialization.XmlElementAttribute("QueryViewGetTreeNodeReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> QueryViewGetTreeNodeReply
            ' As with every synchronous call here, a response that carries an error header also
            ' updates ResponseErrorHeaderValue on this proxy. That member is shared with every
            ' other operation, so concurrent calls can overwrite each other's value.
            Dim results() As Object = Me.Invoke("QueryViewGetTreeNode", New Object() {QueryViewGetTreeNodeRequest})
            ' Slot 0 of the results holds the single reply element named QueryViewGetTreeNodeReply
            ' in the API namespace.
            Return CType(results(0),QueryViewGetTreeNodeReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub QueryViewGetTreeNodeAsync(ByVal QueryViewGetTreeNodeRequest As QueryViewGetTreeNodeRequest)
            ' This forwards to the full overload with no user state.
            Me.QueryViewGetTreeNodeAsync(QueryViewGetTreeNodeRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub QueryViewGetTreeNodeAsync(ByVal QueryViewGetTreeNodeRequest As QueryViewGetTreeNodeRequest, ByVal userState As Object)
            ' The delegate is created on demand, so a proxy that never makes an Async call never
            ' allocates one.
            If (Me.QueryViewGetTreeNodeOperationCompleted Is Nothing) Then
                Me.QueryViewGetTreeNodeOperationCompleted = AddressOf Me.OnQueryViewGetTreeNodeOperationCompleted
            End If
            ' Several node requests can be outstanding at once. To tell their completions apart,
            ' pass a different userState to the two-argument overload for each one.
            Me.InvokeAsync("QueryViewGetTreeNode", New Object() {QueryViewGetTreeNodeRequest}, Me.QueryViewGetTreeNodeOperationCompleted, userState)
        End Sub
        
        Private Sub OnQueryViewGetTreeNodeOperationCompleted(ByVal arg As Object)
            ' The completion is dropped if no handler is attached at the moment this check runs.
            If (Not (Me.QueryViewGetTreeNodeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The framework's four values are passed positionally into the typed args
                ' constructor, in the order Results, Error, Cancelled, UserState.
                RaiseEvent QueryViewGetTreeNodeCompleted(Me, New QueryViewGetTreeNodeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/RecordOperationGetPrompt", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function RecordOperationGetPrompt(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal RecordOperationGetPromptRequest As RecordOperationGetPromptRequest) As <System.Xml.Serialization.XmlElementAttribute("RecordOperationGetPromptReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> RecordOperationGetPromptReply
            ' This is the blocking prompt request. It returns only after the whole reply has been
            ' received and deserialized into RecordOperationGetPromptReply.
            Dim results() As Object = Me.Invoke("RecordOperationGetPrompt", New Object() {RecordOperationGetPromptRequest})
            ' The cast adds no checks of its own: every field of the reply is exactly as the
            ' serializer filled it from the response.
            Return CType(results(0),RecordOperationGetPromptReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub RecordOperationGetPromptAsync(ByVal RecordOperationGetPromptRequest As RecordOperationGetPromptRequest)
            ' This overload exists so callers can omit the user state argument.
            Me.RecordOperationGetPromptAsync(RecordOperationGetPromptRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RecordOperationGetPromptAsync(ByVal RecordOperationGetPromptRequest As RecordOperationGetPromptRequest, ByVal userState As Object)
            ' The field is checked for Nothing rather than assigned on every call, so the same
            ' delegate instance is used each time.
            If (Me.RecordOperationGetPromptOperationCompleted Is Nothing) Then
                Me.RecordOperationGetPromptOperationCompleted = AddressOf Me.OnRecordOperationGetPromptOperationCompleted
            End If
            ' The request argument is wrapped in a new one-element array, matching the single bare
            ' parameter declared on the synchronous method.
            Me.InvokeAsync("RecordOperationGetPrompt", New Object() {RecordOperationGetPromptRequest}, Me.RecordOperationGetPromptOperationCompleted, userState)
        End Sub
        
        Private Sub OnRecordOperationGetPromptOperationCompleted(ByVal arg As Object)
            ' The result is raised only to handlers attached before this point; without
            ' subscribers it is discarded.
            If (Not (Me.RecordOperationGetPromptCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers receive the prompt reply through the typed args, along with any error
                ' or cancellation from the call.
                RaiseEvent RecordOperationGetPromptCompleted(Me, New RecordOperationGetPromptCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/RecordOperationPerform", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function RecordOperationPerform(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal RecordOperationPerformRequest As RecordOperationPerformRequest) As <System.Xml.Serialization.XmlElementAttribute("RecordOperationPerformReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> RecordOperationPerformReply
            ' Blocking call: the request is serialized and sent, and the method waits for the
            ' reply to RecordOperationPerformRequest. A SoapException or WebException is thrown
            ' here on failure.
            Dim results() As Object = Me.Invoke("RecordOperationPerform", New Object() {RecordOperationPerformRequest})
            ' The reply is unboxed from slot 0. A Nothing reply is returned as Nothing, not
            ' converted to an empty object.
            Return CType(results(0),RecordOperationPerformReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub RecordOperationPerformAsync(ByVal RecordOperationPerformRequest As RecordOperationPerformRequest)
            ' This forwards with a Nothing userState, so this call cannot be targeted individually
            ' by CancelAsync.
            Me.RecordOperationPerformAsync(RecordOperationPerformRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RecordOperationPerformAsync(ByVal RecordOperationPerformRequest As RecordOperationPerformRequest, ByVal userState As Object)
            ' The delegate is created once per instance, on the first Async request for this
            ' operation.
            If (Me.RecordOperationPerformOperationCompleted Is Nothing) Then
                Me.RecordOperationPerformOperationCompleted = AddressOf Me.OnRecordOperationPerformOperationCompleted
            End If
            ' InvokeAsync queues the call and returns. Its outcome arrives later through
            ' RecordOperationPerformCompleted.
            Me.InvokeAsync("RecordOperationPerform", New Object() {RecordOperationPerformRequest}, Me.RecordOperationPerformOperationCompleted, userState)
        End Sub
        
        Private Sub OnRecordOperationPerformOperationCompleted(ByVal arg As Object)
            ' With no subscribers, the outcome of the call, including any error, goes unreported.
            If (Not (Me.RecordOperationPerformCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, Cancelled and UserState travel with the reply, so handlers can tell apart
                ' success, failure and cancellation of this particular call.
                RaiseEvent RecordOperationPerformCompleted(Me, New RecordOperationPerformCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/ReportRootFoldersGetList", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function ReportRootFoldersGetList(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal ReportRootFoldersGetListRequest As ReportRootFoldersGetListRequest) As <System.Xml.Serialization.XmlElementAttribute("ReportRootFoldersGetListReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> ReportRootFoldersGetListReply
            ' This is the same pattern again: the operation name must match the method name, the
            ' request is sent as a bare literal body, and the call blocks until the reply arrives.
            Dim results() As Object = Me.Invoke("ReportRootFoldersGetList", New Object() {ReportRootFoldersGetListRequest})
            ' Slot 0 holds the deserialized ReportRootFoldersGetListReply, or Nothing if the
            ' deserializer produced no object.
            Return CType(results(0),ReportRootFoldersGetListReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ReportRootFoldersGetListAsync(ByVal ReportRootFoldersGetListRequest As ReportRootFoldersGetListRequest)
            ' This is the Nothing-userState shorthand for the overload below.
            Me.ReportRootFoldersGetListAsync(ReportRootFoldersGetListRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ReportRootFoldersGetListAsync(ByVal ReportRootFoldersGetListRequest As ReportRootFoldersGetListRequest, ByVal userState As Object)
            ' This lazily initializes the per-instance completion callback for this operation.
            If (Me.ReportRootFoldersGetListOperationCompleted Is Nothing) Then
                Me.ReportRootFoldersGetListOperationCompleted = AddressOf Me.OnReportRootFoldersGetListOperationCompleted
            End If
            ' The request object is referenced, not serialized, at this point. Serialization
            ' happens when the background send runs.
            Me.InvokeAsync("ReportRootFoldersGetList", New Object() {ReportRootFoldersGetListRequest}, Me.ReportRootFoldersGetListOperationCompleted, userState)
        End Sub
        
        Private Sub OnReportRootFoldersGetListOperationCompleted(ByVal arg As Object)
            ' The backing field is Nothing when no handler is attached, and in that case the
            ' completion is ignored.
            If (Not (Me.ReportRootFoldersGetListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' This wraps the framework's result data in
                ' ReportRootFoldersGetListCompletedEventArgs and raises the event with Me as the
                ' sender.
                RaiseEvent ReportRootFoldersGetListCompleted(Me, New ReportRootFoldersGetListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/ReportsGenerateReportModel", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function ReportsGenerateReportModel(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal ReportsGenerateReportModelRequest As ReportsGenerateReportModelRequest) As <System.Xml.Serialization.XmlElementAttribute("ReportsGenerateReportModelReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> ReportsGenerateReportModelReply
            ' The synchronous report-model call blocks for the full request and response. The
            ' inherited Timeout setting limits how long it waits.
            Dim results() As Object = Me.Invoke("ReportsGenerateReportModel", New Object() {ReportsGenerateReportModelRequest})
            ' The return element name and namespace in the signature determine that the reply
            ' deserializes as ReportsGenerateReportModelReply, which is what this cast expects.
            Return CType(results(0),ReportsGenerateReportModelReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ReportsGenerateReportModelAsync(ByVal ReportsGenerateReportModelRequest As ReportsGenerateReportModelRequest)
            ' Callers that need to match completions or cancel a call should use the two-argument
            ' overload instead.
            Me.ReportsGenerateReportModelAsync(ReportsGenerateReportModelRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ReportsGenerateReportModelAsync(ByVal ReportsGenerateReportModelRequest As ReportsGenerateReportModelRequest, ByVal userState As Object)
            ' This builds the callback on the first Async call only, and reuses it after that.
            If (Me.ReportsGenerateReportModelOperationCompleted Is Nothing) Then
                Me.ReportsGenerateReportModelOperationCompleted = AddressOf Me.OnReportsGenerateReportModelOperationCompleted
            End If
            ' A distinct userState for each concurrent call lets the completion handler and
            ' CancelAsync identify each one.
            Me.InvokeAsync("ReportsGenerateReportModel", New Object() {ReportsGenerateReportModelRequest}, Me.ReportsGenerateReportModelOperationCompleted, userState)
        End Sub
        
        Private Sub OnReportsGenerateReportModelOperationCompleted(ByVal arg As Object)
            ' No subscribers means the generated model reply is discarded as soon as it arrives.
            If (Not (Me.ReportsGenerateReportModelCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' All four completion values are forwarded unchanged to handlers of
                ' ReportsGenerateReportModelCompleted.
                RaiseEvent ReportsGenerateReportModelCompleted(Me, New ReportsGenerateReportModelCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
