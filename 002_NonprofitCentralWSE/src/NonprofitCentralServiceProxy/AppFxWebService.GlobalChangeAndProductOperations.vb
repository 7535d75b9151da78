' Client-side SOAP calls to a remote service covering data lists, translations, global change
' metadata, ID mapping, product licensing and KPI dashboard metadata. Each synchronous function
' sends one request object as the bare, literal SOAP body, blocks in the base class Invoke, and
' casts the first returned element to its reply type. Each two-argument Async overload stores a
' completion delegate in a per-operation field on first use and passes it to InvokeAsync with the
' caller's userState. The matching On...Completed handler wraps the base class results in a typed
' event argument and raises that operation's Completed event. Every function also has a
' ResponseErrorHeaderValue out header, so that one member is overwritten by whichever call
' finished last.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace NonprofitCentralServiceProxy
    
    Partial Public Class AppFxWebService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Overloads Sub DataListLoadMoreAsync(ByVal DataListLoadMoreRequest As DataListLoadMoreRequest, ByVal userState As Object)
            ' The delegate is created only on the first asynchronous call and then reused, so
            ' every pending DataListLoadMore call reports through this one handler; only the
            ' userState tells the completions apart.
            If (Me.DataListLoadMoreOperationCompleted Is Nothing) Then
                Me.DataListLoadMoreOperationCompleted = AddressOf Me.OnDataListLoadMoreOperationCompleted
            End If
            ' The request is the only element of the parameter array. The base class serializes
            ' it, sends it off the calling thread, and later calls the stored delegate with an
            ' InvokeCompletedEventArgs holding the results, any error, the cancelled flag and this
            ' userState. The same userState is the key CancelAsync uses.
            Me.InvokeAsync("DataListLoadMore", New Object() {DataListLoadMoreRequest}, Me.DataListLoadMoreOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The base class posts this callback through the synchronization context that was current
        ''' when DataListLoadMoreAsync was called, so in a UI application it runs on that UI thread.
        ''' </summary>
        Private Overloads Sub OnDataListLoadMoreOperationCompleted(ByVal arg As Object)
            ' Checking the event's backing field skips the cast and the argument allocation when
            ' nobody has subscribed; in that case the result, including any error, is silently
            ' discarded.
            If (Not (Me.DataListLoadMoreCompletedEvent) Is Nothing) Then
                ' The cast relies on the base class passing an InvokeCompletedEventArgs; any other
                ' object would raise InvalidCastException on the completion context.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results is the raw deserialized object array, handed over whole together with
                ' Error, Cancelled and UserState, so a subscriber must test Error and Cancelled
                ' before it reads the reply.
                RaiseEvent DataListLoadMoreCompleted(Me, New DataListLoadMoreCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/SimpleDataListGetTranslation", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function SimpleDataListGetTranslation(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal SimpleDataListGetTranslationRequest As SimpleDataListGetTranslationRequest) As <System.Xml.Serialization.XmlElementAttribute("SimpleDataListGetTranslationReply", Namespace:="Eltelix.AppFx.WebService.API.1")> SimpleDataListGetTranslationReply
            ' Invoke looks up this method's SOAP metadata by the name string, so the string must
            ' stay equal to the function name. The call blocks until the reply arrives, throws on
            ' transport failures and SOAP faults, and copies the response error header into
            ' ResponseErrorHeaderValue.
            Dim results() As Object = Me.Invoke("SimpleDataListGetTranslation", New Object() {SimpleDataListGetTranslationRequest})
            ' Because the parameter style is bare, the reply element is the single result, so
            ' index 0 holds it; CType turns a Nothing result into Nothing and throws
            ' InvalidCastException for an object of another type.
            Return CType(results(0),SimpleDataListGetTranslationReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SimpleDataListGetTranslationAsync(ByVal SimpleDataListGetTranslationRequest As SimpleDataListGetTranslationRequest)
            ' Forwards with a Nothing userState, so handlers cannot tell apart completions of
            ' several calls made through this overload.
            Me.SimpleDataListGetTranslationAsync(SimpleDataListGetTranslationRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SimpleDataListGetTranslationAsync(ByVal SimpleDataListGetTranslationRequest As SimpleDataListGetTranslationRequest, ByVal userState As Object)
            ' Lazy creation means that assigning this field before the first call decides which
            ' handler every later SimpleDataListGetTranslation completion goes through.
            If (Me.SimpleDataListGetTranslationOperationCompleted Is Nothing) Then
                Me.SimpleDataListGetTranslationOperationCompleted = AddressOf Me.OnSimpleDataListGetTranslationOperationCompleted
            End If
            ' Returns at once; the reply arrives only through
            ' SimpleDataListGetTranslationCompleted, and only if a subscriber is attached by the
            ' time the call completes.
            Me.InvokeAsync("SimpleDataListGetTranslation", New Object() {SimpleDataListGetTranslationRequest}, Me.SimpleDataListGetTranslationOperationCompleted, userState)
        End Sub
        
        Private Overloads Sub OnSimpleDataListGetTranslationOperationCompleted(ByVal arg As Object)
            ' The subscriber check runs when the call completes, not when it starts, so a handler
            ' attached while the call is still in flight still receives the result.
            If (Not (Me.SimpleDataListGetTranslationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed argument receives the whole Results array, and its reply is the first
                ' element, just as in the synchronous function.
                RaiseEvent SimpleDataListGetTranslationCompleted(Me, New SimpleDataListGetTranslationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/SimpleDataListLoad", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function SimpleDataListLoad(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal SimpleDataListLoadRequest As SimpleDataListLoadRequest) As <System.Xml.Serialization.XmlElementAttribute("SimpleDataListLoadReply", Namespace:="Eltelix.AppFx.WebService.API.1")> SimpleDataListLoadReply
            ' The bare, literal binding puts the request object itself in the SOAP body as an
            ' element named SimpleDataListLoadRequest in the service namespace, with the action
            ' URI from the attribute sent as the SOAPAction.
            Dim results() As Object = Me.Invoke("SimpleDataListLoad", New Object() {SimpleDataListLoadRequest})
            ' Synchronous callers get the reply or an exception; unlike the asynchronous path,
            ' errors are never delivered as data.
            Return CType(results(0),SimpleDataListLoadReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SimpleDataListLoadAsync(ByVal SimpleDataListLoadRequest As SimpleDataListLoadRequest)
            ' Trace: SimpleDataListLoadAsync(req) calls the two-argument overload with Nothing,
            ' which ends in InvokeAsync("SimpleDataListLoad", {req}, callback, Nothing).
            Me.SimpleDataListLoadAsync(SimpleDataListLoadRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SimpleDataListLoadAsync(ByVal SimpleDataListLoadRequest As SimpleDataListLoadRequest, ByVal userState As Object)
            ' Both overloads share this field, so the delegate is created at most once per proxy
            ' instance, whichever overload is called first.
            If (Me.SimpleDataListLoadOperationCompleted Is Nothing) Then
                Me.SimpleDataListLoadOperationCompleted = AddressOf Me.OnSimpleDataListLoadOperationCompleted
            End If
            ' Two overlapping calls with states "a" and "b" both complete through the same
            ' delegate, and each event argument carries back its own "a" or "b".
            Me.InvokeAsync("SimpleDataListLoad", New Object() {SimpleDataListLoadRequest}, Me.SimpleDataListLoadOperationCompleted, userState)
        End Sub
        
        Private Overloads Sub OnSimpleDataListLoadOperationCompleted(ByVal arg As Object)
            ' With no subscriber the completion is dropped, so a failed SimpleDataListLoad started
            ' this way goes unnoticed.
            If (Not (Me.SimpleDataListLoadCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The sender is this proxy, which lets one handler serve several proxy instances.
                RaiseEvent SimpleDataListLoadCompleted(Me, New SimpleDataListLoadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/GlobalChangeInformation", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function GlobalChangeInformation(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal GlobalChangeInformationRequest As GlobalChangeInformationRequest) As <System.Xml.Serialization.XmlElementAttribute("GlobalChangeInformationReply", Namespace:="Eltelix.AppFx.WebService.API.1")> GlobalChangeInformationReply
            ' The parameter array has one element because the bare parameter style allows exactly
            ' one body part, namely this request.
            Dim results() As Object = Me.Invoke("GlobalChangeInformation", New Object() {GlobalChangeInformationRequest})
            ' The reply is deserialized into GlobalChangeInformationReply using the element name
            ' and namespace set on the return value.
            Return CType(results(0),GlobalChangeInformationReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GlobalChangeInformationAsync(ByVal GlobalChangeInformationRequest As GlobalChangeInformationRequest)
            ' Passing Nothing as state is allowed, but then the completion cannot be matched to a
            ' particular request.
            Me.GlobalChangeInformationAsync(GlobalChangeInformationRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GlobalChangeInformationAsync(ByVal GlobalChangeInformationRequest As GlobalChangeInformationRequest, ByVal userState As Object)
            ' Same lazy setup as the other operations; the GlobalChangeInformation field holds
            ' only this operation's callback, so completions never cross between operations.
            If (Me.GlobalChangeInformationOperationCompleted Is Nothing) Then
                Me.GlobalChangeInformationOperationCompleted = AddressOf Me.OnGlobalChangeInformationOperationCompleted
            End If
            ' The operation name here must match the one the synchronous function uses, since the
            ' base class resolves both to the same SOAP method metadata.
            Me.InvokeAsync("GlobalChangeInformation", New Object() {GlobalChangeInformationRequest}, Me.GlobalChangeInformationOperationCompleted, userState)
        End Sub
        
        Private Overloads Sub OnGlobalChangeInformationOperationCompleted(ByVal arg As Object)
            ' The handler unpacks the completion only when GlobalChangeInformationCompleted has at
            ' least one subscriber.
            If (Not (Me.GlobalChangeInformationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Cancelled is true when the call was aborted through CancelAsync with the same
                ' userState, and then the results should not be read.
                RaiseEvent GlobalChangeInformationCompleted(Me, New GlobalChangeInformationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/GlobalChangeList", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function GlobalChangeList(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal GlobalChangeListRequest As GlobalChangeListRequest) As <System.Xml.Serialization.XmlElementAttribute("GlobalChangeListReply", Namespace:="Eltelix.AppFx.WebService.API.1")> GlobalChangeListReply
            ' The two attributes on this function are listed in the opposite order to most others;
            ' attribute order has no effect on the SOAP call.
            Dim results() As Object = Me.Invoke("GlobalChangeList", New Object() {GlobalChangeListRequest})
            ' A reply element missing from the body or of the wrong type shows up here, as Nothing
            ' or as InvalidCastException.
            Return CType(results(0),GlobalChangeListReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GlobalChangeListAsync(ByVal GlobalChangeListRequest As GlobalChangeListRequest)
            ' Subscribers must test Error in GlobalChangeListCompleted, because this overload
            ' returns before the request is even sent.
            Me.GlobalChangeListAsync(GlobalChangeListRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GlobalChangeListAsync(ByVal GlobalChangeListRequest As GlobalChangeListRequest, ByVal userState As Object)
            ' The AddressOf delegate binds to this instance, so completions always raise the event
            ' on the proxy that started the call.
            If (Me.GlobalChangeListOperationCompleted Is Nothing) Then
                Me.GlobalChangeListOperationCompleted = AddressOf Me.OnGlobalChangeListOperationCompleted
            End If
            ' Each call gets its own request array, so reusing or changing the request object
            ' after this line affects only what the base class has not yet serialized.
            Me.InvokeAsync("GlobalChangeList", New Object() {GlobalChangeListRequest}, Me.GlobalChangeListOperationCompleted, userState)
        End Sub
        
        Private Overloads Sub OnGlobalChangeListOperationCompleted(ByVal arg As Object)
            ' Reading the event's backing field makes this check run before any cast, so without
            ' subscribers the argument is never inspected.
            If (Not (Me.GlobalChangeListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, Cancelled and UserState are copied unchanged from the base class
                ' arguments.
                RaiseEvent GlobalChangeListCompleted(Me, New GlobalChangeListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/GlobalChangeParametersLoad", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function GlobalChangeParametersLoad(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal GlobalChangeParametersLoadRequest As GlobalChangeParametersLoadRequest) As <System.Xml.Serialization.XmlElementAttribute("GlobalChangeParametersLoadReply", Namespace:="Eltelix.AppFx.WebService.API.1")> GlobalChangeParametersLoadReply
            ' Blocks the calling thread for the full round trip; use
            ' GlobalChangeParametersLoadAsync to keep a UI responsive.
            Dim results() As Object = Me.Invoke("GlobalChangeParametersLoad", New Object() {GlobalChangeParametersLoadRequest})
            ' The element name GlobalChangeParametersLoadReply on the return value is what the
            ' deserializer expects to find in the response body.
            Return CType(results(0),GlobalChangeParametersLoadReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GlobalChangeParametersLoadAsync(ByVal GlobalChangeParametersLoadRequest As GlobalChangeParametersLoadRequest)
            ' Forwarding keeps a single code path, so any change to the start logic belongs in the
            ' two-argument overload.
            Me.GlobalChangeParametersLoadAsync(GlobalChangeParametersLoadRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GlobalChangeParametersLoadAsync(ByVal GlobalChangeParametersLoadRequest As GlobalChangeParametersLoadRequest, ByVal userState As Object)
            ' The check is not synchronized, so two threads starting the first call at once may
            ' each create a delegate; both delegates point to the same handler.
            If (Me.GlobalChangeParametersLoadOperationCompleted Is Nothing) Then
                Me.GlobalChangeParametersLoadOperationCompleted = AddressOf Me.OnGlobalChangeParametersLoadOperationCompleted
            End If
            ' Control returns at once; the completion later runs
            ' OnGlobalChangeParametersLoadOperationCompleted.
            Me.InvokeAsync("GlobalChangeParametersLoad", New Object() {GlobalChangeParametersLoadRequest}, Me.GlobalChangeParametersLoadOperationCompleted, userState)
        End Sub
        
        Private Overloads Sub OnGlobalChangeParametersLoadOperationCompleted(ByVal arg As Object)
            ' Without a subscriber this handler does nothing, so the caller gets no signal that
            ' the call finished.
            If (Not (Me.GlobalChangeParametersLoadCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed argument is created only after the subscriber check passes.
                RaiseEvent GlobalChangeParametersLoadCompleted(Me, New GlobalChangeParametersLoadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/IDMap", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function IDMap(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal IDMapRequest As IDMapRequest) As <System.Xml.Serialization.XmlElementAttribute("IDMapReply", Namespace:="Eltelix.AppFx.WebService.API.1")> IDMapReply
            ' IDMap follows the same pattern: one request object in, one IDMapReply out, and a
            ' SOAP fault surfaces as an exception.
            Dim results() As Object = Me.Invoke("IDMap", New Object() {IDMapRequest})
            ' Index 0 is the only result the bare reply element produces.
            Return CType(results(0),IDMapReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub IDMapAsync(ByVal IDMapRequest As IDMapRequest)
            ' Convenience overload: for example, IDMapAsync(req) behaves exactly like
            ' IDMapAsync(req, Nothing).
            Me.IDMapAsync(IDMapRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub IDMapAsync(ByVal IDMapRequest As IDMapRequest, ByVal userState As Object)
            ' Creating the delegate lazily avoids allocating one for operations this instance
            ' never calls asynchronously.
            If (Me.IDMapOperationCompleted Is Nothing) Then
                Me.IDMapOperationCompleted = AddressOf Me.OnIDMapOperationCompleted
            End If
            ' The userState travels unchanged through the base class and comes back as
            ' IDMapCompletedEventArgs.UserState.
            Me.InvokeAsync("IDMap", New Object() {IDMapRequest}, Me.IDMapOperationCompleted, userState)
        End Sub
        
        Private Overloads Sub OnIDMapOperationCompleted(ByVal arg As Object)
            ' A handler removed before completion means the result is dropped, even though the
            ' call finished.
            If (Not (Me.IDMapCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Errors are carried inside the event argument rather than thrown, so a subscriber
                ' that ignores Error never sees them.
                RaiseEvent IDMapCompleted(Me, New IDMapCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/AllProductsExpired", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function AllProductsExpired(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal AllProductsExpiredRequest As AllProductsExpiredRequest) As <System.Xml.Serialization.XmlElementAttribute("AllProductsExpiredReply", Namespace:="Eltelix.AppFx.WebService.API.1")> AllProductsExpiredReply
            ' Invoke sends the AllProductsExpired request and fills ResponseErrorHeaderValue from
            ' any matching header in the response.
            Dim results() As Object = Me.Invoke("AllProductsExpired", New Object() {AllProductsExpiredRequest})
            ' The casting rules of the other functions apply here: Nothing passes through, and
            ' another type throws InvalidCastException.
            Return CType(results(0),AllProductsExpiredReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AllProductsExpiredAsync(ByVal AllProductsExpiredRequest As AllProductsExpiredRequest)
            ' With a Nothing state, completions of overlapping calls made through this overload
            ' look alike.
            Me.AllProductsExpiredAsync(AllProductsExpiredRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AllProductsExpiredAsync(ByVal AllProductsExpiredRequest As AllProductsExpiredRequest, ByVal userState As Object)
            ' The field is set once per instance and never cleared.
            If (Me.AllProductsExpiredOperationCompleted Is Nothing) Then
                Me.AllProductsExpiredOperationCompleted = AddressOf Me.OnAllProductsExpiredOperationCompleted
            End If
            ' The base class captures the current synchronization context here, which is where the
            ' completion runs later.
            Me.InvokeAsync("AllProductsExpired", New Object() {AllProductsExpiredRequest}, Me.AllProductsExpiredOperationCompleted, userState)
        End Sub
        
        Private Overloads Sub OnAllProductsExpiredOperationCompleted(ByVal arg As Object)
            ' A completion with no subscriber produces no event and no exception.
            If (Not (Me.AllProductsExpiredCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event argument wraps the same Results array that the synchronous function
                ' would index.
                RaiseEvent AllProductsExpiredCompleted(Me, New AllProductsExpiredCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/GetInstalledProductList", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function GetInstalledProductList(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal GetInstalledProductListRequest As GetInstalledProductListRequest) As <System.Xml.Serialization.XmlElementAttribute("GetInstalledProductListReply", Namespace:="Eltelix.AppFx.WebService.API.1")> GetInstalledProductListReply
            ' The request for GetInstalledProductList is serialized with the namespace set on the
            ' parameter attribute.
            Dim results() As Object = Me.Invoke("GetInstalledProductList", New Object() {GetInstalledProductListRequest})
            ' Callers receive the deserialized reply; a SOAP fault never reaches this line because
            ' Invoke throws first.
            Return CType(results(0),GetInstalledProductListReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetInstalledProductListAsync(ByVal GetInstalledProductListRequest As GetInstalledProductListRequest)
            ' Use the two-argument overload when overlapping calls must be told apart.
            Me.GetInstalledProductListAsync(GetInstalledProductListRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetInstalledProductListAsync(ByVal GetInstalledProductListRequest As GetInstalledProductListRequest, ByVal userState As Object)
            ' Shares the lazy-delegate rule: the first asynchronous call decides the callback for
            ' every later call.
            If (Me.GetInstalledProductListOperationCompleted Is Nothing) Then
                Me.GetInstalledProductListOperationCompleted = AddressOf Me.OnGetInstalledProductListOperationCompleted
            End If
            ' Completion reaches OnGetInstalledProductListOperationCompleted through the stored
            ' field.
            Me.InvokeAsync("GetInstalledProductList", New Object() {GetInstalledProductListRequest}, Me.GetInstalledProductListOperationCompleted, userState)
        End Sub
        
        Private Overloads Sub OnGetInstalledProductListOperationCompleted(ByVal arg As Object)
            ' Checking before unpacking avoids work when nothing listens.
            If (Not (Me.GetInstalledProductListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The reply is not validated here; errors show up only in the event argument.
                RaiseEvent GetInstalledProductListCompleted(Me, New GetInstalledProductListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/InstalledProductCount", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function InstalledProductCount(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal InstalledProductCountRequest As InstalledProductCountRequest) As <System.Xml.Serialization.XmlElementAttribute("InstalledProductCountReply", Namespace:="Eltelix.AppFx.WebService.API.1")> InstalledProductCountReply
            ' The reply is typed as InstalledProductCountReply, and the cast below is the only
            ' check of that type.
            Dim results() As Object = Me.Invoke("InstalledProductCount", New Object() {InstalledProductCountRequest})
            ' A reply of an unexpected type fails here rather than inside the base class.
            Return CType(results(0),InstalledProductCountReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub InstalledProductCountAsync(ByVal InstalledProductCountRequest As InstalledProductCountRequest)
            ' Forwards a Nothing state, so handlers can't tell apart overlapping calls made
            ' through this overload.
            Me.InstalledProductCountAsync(InstalledProductCountRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub InstalledProductCountAsync(ByVal InstalledProductCountRequest As InstalledProductCountRequest, ByVal userState As Object)
            ' One callback per operation keeps InstalledProductCount completions separate from
            ' other operations.
            If (Me.InstalledProductCountOperationCompleted Is Nothing) Then
                Me.InstalledProductCountOperationCompleted = AddressOf Me.OnInstalledProductCountOperationCompleted
            End If
            ' Pass a distinct userState for each overlapping call so the completions can be
            ' matched and cancelled.
            Me.InvokeAsync("InstalledProductCount", New Object() {InstalledProductCountRequest}, Me.InstalledProductCountOperationCompleted, userState)
        End Sub
        
        Private Overloads Sub OnInstalledProductCountOperationCompleted(ByVal arg As Object)
            ' Without a subscriber the count is lost.
            If (Not (Me.InstalledProductCountCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers should test Cancelled and Error before reading the count.
                RaiseEvent InstalledProductCountCompleted(Me, New InstalledProductCountCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/ProductIs", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function ProductIs(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal ProductIsRequest As ProductIsRequest) As <System.Xml.Serialization.XmlElementAttribute("ProductIsReply", Namespace:="Eltelix.AppFx.WebService.API.1")> ProductIsReply
            ' The method name string and the SOAPAction both identify ProductIs, and the string
            ' must equal the function name for Invoke to resolve it.
            Dim results() As Object = Me.Invoke("ProductIs", New Object() {ProductIsRequest})
            ' As elsewhere, only the first element is read.
            Return CType(results(0),ProductIsReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ProductIsAsync(ByVal ProductIsRequest As ProductIsRequest)
            ' Trace: ProductIsAsync(req) ends in InvokeAsync("ProductIs", {req}, callback,
            ' Nothing).
            Me.ProductIsAsync(ProductIsRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ProductIsAsync(ByVal ProductIsRequest As ProductIsRequest, ByVal userState As Object)
            ' The first asynchronous ProductIs call on this instance creates the delegate, and
            ' later calls reuse it.
            If (Me.ProductIsOperationCompleted Is Nothing) Then
                Me.ProductIsOperationCompleted = AddressOf Me.OnProductIsOperationCompleted
            End If
            ' The call returns before any network work, and the outcome comes back only through
            ' ProductIsCompleted.
            Me.InvokeAsync("ProductIs", New Object() {ProductIsRequest}, Me.ProductIsOperationCompleted, userState)
        End Sub
        
        Private Overloads Sub OnProductIsOperationCompleted(ByVal arg As Object)
            ' The event is checked at completion time, so handlers added after the call started
            ' still receive it.
            If (Not (Me.ProductIsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The cast above assumes the base class argument type, which is the one
                ' InvokeAsync produces.
                RaiseEvent ProductIsCompleted(Me, New ProductIsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/UnlockModule", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function UnlockModule(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal UnlockModuleRequest As UnlockModuleRequest) As <System.Xml.Serialization.XmlElementAttribute("UnlockModuleReply", Namespace:="Eltelix.AppFx.WebService.API.1")> UnlockModuleReply
            ' Invoke blocks; a SOAP fault from UnlockModule is thrown as an exception and never
            ' returned as a reply.
            Dim results() As Object = Me.Invoke("UnlockModule", New Object() {UnlockModuleRequest})
            ' The first element is the UnlockModuleReply deserialized from the bare response body.
            Return CType(results(0),UnlockModuleReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UnlockModuleAsync(ByVal UnlockModuleRequest As UnlockModuleRequest)
            ' Without its own userState, a caller can't tell which UnlockModule request a
            ' completion belongs to.
            Me.UnlockModuleAsync(UnlockModuleRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UnlockModuleAsync(ByVal UnlockModuleRequest As UnlockModuleRequest, ByVal userState As Object)
            ' The lazy check runs on every call but assigns the field only once.
            If (Me.UnlockModuleOperationCompleted Is Nothing) Then
                Me.UnlockModuleOperationCompleted = AddressOf Me.OnUnlockModuleOperationCompleted
            End If
            ' The request object is passed by reference into the parameter array, and the base
            ' class serializes it when it sends the request.
            Me.InvokeAsync("UnlockModule", New Object() {UnlockModuleRequest}, Me.UnlockModuleOperationCompleted, userState)
        End Sub
        
        Private Overloads Sub OnUnlockModuleOperationCompleted(ByVal arg As Object)
            ' If nothing is subscribed, the outcome is silently ignored.
            If (Not (Me.UnlockModuleCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event argument bundles the results with Error, Cancelled and the caller's
                ' userState.
                RaiseEvent UnlockModuleCompleted(Me, New UnlockModuleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/KpiDashboardGetMetaData", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function KpiDashboardGetMetaData(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal KpiDashboardGetMetaDataRequest As KpiDashboardGetMetaDataRequest) As <System.Xml.Serialization.XmlElementAttribute("KpiDashboardGetMetaDataReply", Namespace:="Eltelix.AppFx.WebService.API.1")> KpiDashboardGetMetaDataReply
            ' Sends the KpiDashboardGetMetaData request under the service's action URI and waits
            ' for the reply.
            Dim results() As Object = Me.Invoke("KpiDashboardGetMetaData", New Object() {KpiDashboardGetMetaDataRequest})
            ' The cast yields the metadata reply, or Nothing when the first result is Nothing.
            Return CType(results(0),KpiDashboardGetMetaDataReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub KpiDashboardGetMetaDataAsync(ByVal KpiDashboardGetMetaDataRequest As KpiDashboardGetMetaDataRequest)
            ' For example, KpiDashboardGetMetaDataAsync(req) forwards to the two-argument overload
            ' with Nothing as state.
            Me.KpiDashboardGetMetaDataAsync(KpiDashboardGetMetaDataRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub KpiDashboardGetMetaDataAsync(ByVal KpiDashboardGetMetaDataRequest As KpiDashboardGetMetaDataRequest, ByVal userState As Object)
            ' The callback bound here is OnKpiDashboardGetMetaDataOperationCompleted, created on
            ' first use and then reused.
            If (Me.KpiDashboardGetMetaDataOperationCompleted Is Nothing) Then
                Me.KpiDashboardGetMetaDataOperationCompleted = AddressOf Me.OnKpiDashboardGetMetaDataOperationCompleted
            End If
            ' The stored delegate receives the base class completion, and the userState comes back
            ' with it.
            Me.InvokeAsync("KpiDashboardGetMetaData", New Object() {KpiDashboardGetMetaDataRequest}, Me.KpiDashboardGetMetaDataOperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace
