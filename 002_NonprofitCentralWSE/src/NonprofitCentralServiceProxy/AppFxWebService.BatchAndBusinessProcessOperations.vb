' Sends a set of SOAP operations to the service: saving ad hoc queries and data lists, loading and
' saving batches and their defaults, validating batches, reading batch template metadata, business
' process information, script and output requests, and catalog item lookups. Most operations come
' as a blocking function plus a pair of async subs, and one refresh operation has only its
' two-argument async sub here. The blocking function passes the request to Invoke and casts the
' single reply element. The one-argument async sub forwards to the two-argument sub with no state.
' That sub creates its callback delegate on first use and hands the request to InvokeAsync, and a
' private handler later turns the framework's completion arguments into a typed event. The
' operation name string ties each async call to its attributed function, and all calls share this
' instance's settings and its output error header member.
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
        Public Overloads Sub AdHocQueryRefreshStaticIDSetAsync(ByVal AdHocQueryRefreshStaticIDSetRequest As AdHocQueryRefreshStaticIDSetRequest, ByVal userState As Object)
            ' The callback delegate is built only on the first async call and then kept in the
            ' field, so every later AdHocQueryRefreshStaticIDSet call on this proxy completes
            ' through the same handler, whether or not the calls overlap.
            If (Me.AdHocQueryRefreshStaticIDSetOperationCompleted Is Nothing) Then
                Me.AdHocQueryRefreshStaticIDSetOperationCompleted = AddressOf Me.OnAdHocQueryRefreshStaticIDSetOperationCompleted
            End If
            ' The string must equal the name of a SOAP-attributed function on this class, because
            ' InvokeAsync looks up the SOAP action, binding and header mapping by that name;
            ' userState travels unchanged into the completion arguments.
            Me.InvokeAsync("AdHocQueryRefreshStaticIDSet", New Object() {AdHocQueryRefreshStaticIDSetRequest}, Me.AdHocQueryRefreshStaticIDSetOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The framework calls this through the delegate on the synchronization context captured
        ''' when InvokeAsync started, so a call begun on a UI thread raises its event back on that
        ''' thread.
        ''' </summary>
        Private Sub OnAdHocQueryRefreshStaticIDSetOperationCompleted(ByVal arg As Object)
            ' AdHocQueryRefreshStaticIDSetCompletedEvent is the hidden backing field of the event.
            ' While it is Nothing no handler is subscribed, no event args are built, and the reply
            ' or error from the service is dropped.
            If (Not (Me.AdHocQueryRefreshStaticIDSetCompletedEvent) Is Nothing) Then
                ' InvokeAsync's callback is typed to take Object, so the argument has to be cast
                ' back to the framework's completion arguments before Results, Error, Cancelled
                ' and UserState can be read.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error and Cancelled pass through unchanged, so a subscriber must check
                ' Error and Cancelled before it relies on the reply carried in Results.
                RaiseEvent AdHocQueryRefreshStaticIDSetCompleted(Me, New AdHocQueryRefreshStaticIDSetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/AdHocQuerySave", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function AdHocQuerySave(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal AdHocQuerySaveRequest As AdHocQuerySaveRequest) As <System.Xml.Serialization.XmlElementAttribute("AdHocQuerySaveReply", Namespace:="Eltelix.AppFx.WebService.API.1")> AdHocQuerySaveReply
            ' Invoke blocks until the response arrives. A SOAP fault surfaces as a SoapException
            ' and a transport failure as a WebException, so on failure no results array is
            ' produced and the next line never runs.
            Dim results() As Object = Me.Invoke("AdHocQuerySave", New Object() {AdHocQuerySaveRequest})
            ' With Bare parameter style the reply body holds a single element, so results has one
            ' entry. CType leaves a Nothing entry as Nothing and throws InvalidCastException if
            ' the entry is some other type.
            Return CType(results(0),AdHocQuerySaveReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AdHocQuerySaveAsync(ByVal AdHocQuerySaveRequest As AdHocQuerySaveRequest)
            ' Passing Nothing as userState means the completion carries no state. Callers that
            ' start several AdHocQuerySave calls at once through this overload cannot tell the
            ' replies apart by state or cancel one of them by state.
            Me.AdHocQuerySaveAsync(AdHocQuerySaveRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AdHocQuerySaveAsync(ByVal AdHocQuerySaveRequest As AdHocQuerySaveRequest, ByVal userState As Object)
            ' Testing the field first keeps one delegate per proxy instead of allocating one per
            ' call. The test is unlocked, so two threads arriving together may each build a
            ' delegate, but both point at the same handler.
            If (Me.AdHocQuerySaveOperationCompleted Is Nothing) Then
                Me.AdHocQuerySaveOperationCompleted = AddressOf Me.OnAdHocQuerySaveOperationCompleted
            End If
            ' The request is wrapped in a one-element array because the function has exactly one
            ' parameter; InvokeAsync serializes the array items in parameter order into the SOAP
            ' body.
            Me.InvokeAsync("AdHocQuerySave", New Object() {AdHocQuerySaveRequest}, Me.AdHocQuerySaveOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Example: two AdHocQuerySaveAsync calls started with states 1 and 2 both finish here, in
        ''' whatever order their replies arrive, and the subscriber tells them apart only through
        ''' UserState on the event args.
        ''' </summary>
        Private Sub OnAdHocQuerySaveOperationCompleted(ByVal arg As Object)
            ' The event is tested when the call completes, not when it starts, so a handler added
            ' after AdHocQuerySaveAsync was called but before the reply returned still receives
            ' the result.
            If (Not (Me.AdHocQuerySaveCompletedEvent) Is Nothing) Then
                ' A failed or cancelled call also arrives here, with Error or Cancelled set, so
                ' this cast and the event below run for every outcome and not only for success.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AdHocQuerySaveCompleted(Me, New AdHocQuerySaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/AdHocQuerySaveDataList", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function AdHocQuerySaveDataList(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal AdHocQuerySaveDataListRequest As AdHocQuerySaveDataListRequest) As <System.Xml.Serialization.XmlElementAttribute("AdHocQuerySaveDataListReply", Namespace:="Eltelix.AppFx.WebService.API.1")> AdHocQuerySaveDataListReply
            ' The Out SOAP header declared on this function makes the framework store the
            ' response's error header in this instance's ResponseErrorHeaderValue member when the
            ' call completes, so a later call on the same proxy replaces what an earlier call left
            ' there.
            Dim results() As Object = Me.Invoke("AdHocQuerySaveDataList", New Object() {AdHocQuerySaveDataListRequest})
            Return CType(results(0),AdHocQuerySaveDataListReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AdHocQuerySaveDataListAsync(ByVal AdHocQuerySaveDataListRequest As AdHocQuerySaveDataListRequest)
            ' This overload is only a shortcut. All async behaviour lives in the two-argument
            ' overload below, so changes to the async path belong there.
            Me.AdHocQuerySaveDataListAsync(AdHocQuerySaveDataListRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AdHocQuerySaveDataListAsync(ByVal AdHocQuerySaveDataListRequest As AdHocQuerySaveDataListRequest, ByVal userState As Object)
            If (Me.AdHocQuerySaveDataListOperationCompleted Is Nothing) Then
                Me.AdHocQuerySaveDataListOperationCompleted = AddressOf Me.OnAdHocQuerySaveDataListOperationCompleted
            End If
            ' Unlike the blocking function, this returns as soon as the request has been started.
            ' The reply, an error or a cancellation arrives only through the completion handler.
            Me.InvokeAsync("AdHocQuerySaveDataList", New Object() {AdHocQuerySaveDataListRequest}, Me.AdHocQuerySaveDataListOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' InvokeAsync takes a SendOrPostCallback, and this handler's single Object parameter
        ''' matches that shape, which is what lets AddressOf bind it to the callback field.
        ''' </summary>
        Private Sub OnAdHocQuerySaveDataListOperationCompleted(ByVal arg As Object)
            ' In Visual Basic, Is binds tighter than Not, so this reads as Not (field Is Nothing)
            ' and is true once any handler has subscribed.
            If (Not (Me.AdHocQuerySaveDataListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raising the event with Me as sender lets one handler serve several proxy
                ' instances and still know which instance finished.
                RaiseEvent AdHocQuerySaveDataListCompleted(Me, New AdHocQuerySaveDataListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/BatchDefaultsLoad", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function BatchDefaultsLoad(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal BatchDefaultsLoadRequest As BatchDefaultsLoadRequest) As <System.Xml.Serialization.XmlElementAttribute("BatchDefaultsLoadReply", Namespace:="Eltelix.AppFx.WebService.API.1")> BatchDefaultsLoadReply
            ' Invoke uses the Url, Credentials and Timeout already set on this instance. If
            ' Timeout passes, the wait ends with a WebException instead of a reply.
            Dim results() As Object = Me.Invoke("BatchDefaultsLoad", New Object() {BatchDefaultsLoadRequest})
            Return CType(results(0),BatchDefaultsLoadReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub BatchDefaultsLoadAsync(ByVal BatchDefaultsLoadRequest As BatchDefaultsLoadRequest)
            ' Example: BatchDefaultsLoadAsync(r) becomes BatchDefaultsLoadAsync(r, Nothing), which
            ' calls InvokeAsync with state Nothing, and the completed event later reports
            ' UserState as Nothing.
            Me.BatchDefaultsLoadAsync(BatchDefaultsLoadRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub BatchDefaultsLoadAsync(ByVal BatchDefaultsLoadRequest As BatchDefaultsLoadRequest, ByVal userState As Object)
            If (Me.BatchDefaultsLoadOperationCompleted Is Nothing) Then
                Me.BatchDefaultsLoadOperationCompleted = AddressOf Me.OnBatchDefaultsLoadOperationCompleted
            End If
            ' The userState given here is also the key that CancelAsync on this proxy uses to find
            ' the call, so callers that may cancel should pass a distinct object for each
            ' outstanding call.
            Me.InvokeAsync("BatchDefaultsLoad", New Object() {BatchDefaultsLoadRequest}, Me.BatchDefaultsLoadOperationCompleted, userState)
        End Sub
        
        Private Sub OnBatchDefaultsLoadOperationCompleted(ByVal arg As Object)
            ' If the caller subscribes to BatchDefaultsLoadCompleted only after the reply has come
            ' back, this test has already failed and the completion is lost, so subscribe before
            ' starting the call.
            If (Not (Me.BatchDefaultsLoadCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent BatchDefaultsLoadCompleted(Me, New BatchDefaultsLoadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/BatchLoad", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function BatchLoad(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal BatchLoadRequest As BatchLoadRequest) As <System.Xml.Serialization.XmlElementAttribute("BatchLoadReply", Namespace:="Eltelix.AppFx.WebService.API.1")> BatchLoadReply
            ' The first argument names the operation whose metadata Invoke uses. Passing the
            ' request inside New Object() keeps one calling shape for every operation regardless
            ' of its parameter list.
            Dim results() As Object = Me.Invoke("BatchLoad", New Object() {BatchLoadRequest})
            Return CType(results(0),BatchLoadReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub BatchLoadAsync(ByVal BatchLoadRequest As BatchLoadRequest)
            Me.BatchLoadAsync(BatchLoadRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub BatchLoadAsync(ByVal BatchLoadRequest As BatchLoadRequest, ByVal userState As Object)
            If (Me.BatchLoadOperationCompleted Is Nothing) Then
                Me.BatchLoadOperationCompleted = AddressOf Me.OnBatchLoadOperationCompleted
            End If
            ' The callback passed here is the field set just above, so it is never Nothing at this
            ' point.
            Me.InvokeAsync("BatchLoad", New Object() {BatchLoadRequest}, Me.BatchLoadOperationCompleted, userState)
        End Sub
        
        Private Sub OnBatchLoadOperationCompleted(ByVal arg As Object)
            If (Not (Me.BatchLoadCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' On success, invokeArgs.Results is the same kind of one-element array that the
                ' blocking BatchLoad reads, with the reply at index zero.
                RaiseEvent BatchLoadCompleted(Me, New BatchLoadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/BatchSave", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function BatchSave(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal BatchSaveRequest As BatchSaveRequest) As <System.Xml.Serialization.XmlElementAttribute("BatchSaveReply", Namespace:="Eltelix.AppFx.WebService.API.1")> BatchSaveReply
            ' Nothing here catches exceptions, so any SoapException or WebException raised by
            ' Invoke passes straight out of BatchSave to its caller.
            Dim results() As Object = Me.Invoke("BatchSave", New Object() {BatchSaveRequest})
            Return CType(results(0),BatchSaveReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub BatchSaveAsync(ByVal BatchSaveRequest As BatchSaveRequest)
            Me.BatchSaveAsync(BatchSaveRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub BatchSaveAsync(ByVal BatchSaveRequest As BatchSaveRequest, ByVal userState As Object)
            If (Me.BatchSaveOperationCompleted Is Nothing) Then
                Me.BatchSaveOperationCompleted = AddressOf Me.OnBatchSaveOperationCompleted
            End If
            ' Failures of the exchange itself do not come back from this call. The framework
            ' captures them and delivers them to the completion handler in invokeArgs.Error.
            Me.InvokeAsync("BatchSave", New Object() {BatchSaveRequest}, Me.BatchSaveOperationCompleted, userState)
        End Sub
        
        Private Sub OnBatchSaveOperationCompleted(ByVal arg As Object)
            If (Not (Me.BatchSaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A CancelAsync made with the matching userState still routes completion here,
                ' with Cancelled set to True and no usable reply in Results.
                RaiseEvent BatchSaveCompleted(Me, New BatchSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/BatchTemplateGetMetaData", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function BatchTemplateGetMetaData(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal BatchTemplateGetMetaDataRequest As BatchTemplateGetMetaDataRequest) As <System.Xml.Serialization.XmlElementAttribute("BatchTemplateGetMetaDataReply", Namespace:="Eltelix.AppFx.WebService.API.1")> BatchTemplateGetMetaDataReply
            ' The reply type is fixed by the element name and namespace in the return attribute,
            ' which the serializer uses to read the response body into the
            ' BatchTemplateGetMetaDataReply returned here.
            Dim results() As Object = Me.Invoke("BatchTemplateGetMetaData", New Object() {BatchTemplateGetMetaDataRequest})
            Return CType(results(0),BatchTemplateGetMetaDataReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub BatchTemplateGetMetaDataAsync(ByVal BatchTemplateGetMetaDataRequest As BatchTemplateGetMetaDataRequest)
            Me.BatchTemplateGetMetaDataAsync(BatchTemplateGetMetaDataRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub BatchTemplateGetMetaDataAsync(ByVal BatchTemplateGetMetaDataRequest As BatchTemplateGetMetaDataRequest, ByVal userState As Object)
            If (Me.BatchTemplateGetMetaDataOperationCompleted Is Nothing) Then
                Me.BatchTemplateGetMetaDataOperationCompleted = AddressOf Me.OnBatchTemplateGetMetaDataOperationCompleted
            End If
            Me.InvokeAsync("BatchTemplateGetMetaData", New Object() {BatchTemplateGetMetaDataRequest}, Me.BatchTemplateGetMetaDataOperationCompleted, userState)
        End Sub
        
        Private Sub OnBatchTemplateGetMetaDataOperationCompleted(ByVal arg As Object)
            ' RaiseEvent runs the subscribers synchronously before this handler returns, so a slow
            ' BatchTemplateGetMetaDataCompleted subscriber holds up the synchronization context it
            ' runs on, for example the UI thread.
            If (Not (Me.BatchTemplateGetMetaDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent BatchTemplateGetMetaDataCompleted(Me, New BatchTemplateGetMetaDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/BatchValidate", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function BatchValidate(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal BatchValidateRequest As BatchValidateRequest) As <System.Xml.Serialization.XmlElementAttribute("BatchValidateReply", Namespace:="Eltelix.AppFx.WebService.API.1")> BatchValidateReply
            ' Option Strict Off at the top does not affect the cast on the next line, because the
            ' conversion from Object to the reply type is written explicitly with CType.
            Dim results() As Object = Me.Invoke("BatchValidate", New Object() {BatchValidateRequest})
            Return CType(results(0),BatchValidateReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub BatchValidateAsync(ByVal BatchValidateRequest As BatchValidateRequest)
            Me.BatchValidateAsync(BatchValidateRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub BatchValidateAsync(ByVal BatchValidateRequest As BatchValidateRequest, ByVal userState As Object)
            If (Me.BatchValidateOperationCompleted Is Nothing) Then
                Me.BatchValidateOperationCompleted = AddressOf Me.OnBatchValidateOperationCompleted
            End If
            Me.InvokeAsync("BatchValidate", New Object() {BatchValidateRequest}, Me.BatchValidateOperationCompleted, userState)
        End Sub
        
        Private Sub OnBatchValidateOperationCompleted(ByVal arg As Object)
            If (Not (Me.BatchValidateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' An exception thrown by a BatchValidateCompleted subscriber propagates out of
                ' this handler into the framework's callback dispatch, not back to the caller of
                ' BatchValidateAsync, which has already returned.
                RaiseEvent BatchValidateCompleted(Me, New BatchValidateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/BusinessProcessGenerateActiveXScript", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function BusinessProcessGenerateActiveXScript(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal BusinessProcessGenerateActiveXScriptRequest As BusinessProcessGenerateActiveXScriptRequest) As <System.Xml.Serialization.XmlElementAttribute("BusinessProcessGenerateActiveXScriptReply", Namespace:="Eltelix.AppFx.WebService.API.1")> BusinessProcessGenerateActiveXScriptReply
            Dim results() As Object = Me.Invoke("BusinessProcessGenerateActiveXScript", New Object() {BusinessProcessGenerateActiveXScriptRequest})
            Return CType(results(0),BusinessProcessGenerateActiveXScriptReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub BusinessProcessGenerateActiveXScriptAsync(ByVal BusinessProcessGenerateActiveXScriptRequest As BusinessProcessGenerateActiveXScriptRequest)
            Me.BusinessProcessGenerateActiveXScriptAsync(BusinessProcessGenerateActiveXScriptRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub BusinessProcessGenerateActiveXScriptAsync(ByVal BusinessProcessGenerateActiveXScriptRequest As BusinessProcessGenerateActiveXScriptRequest, ByVal userState As Object)
            If (Me.BusinessProcessGenerateActiveXScriptOperationCompleted Is Nothing) Then
                Me.BusinessProcessGenerateActiveXScriptOperationCompleted = AddressOf Me.OnBusinessProcessGenerateActiveXScriptOperationCompleted
            End If
            ' Each call sends its own HTTP request, so starting this operation twice issues two
            ' separate requests and later produces two separate completions.
            Me.InvokeAsync("BusinessProcessGenerateActiveXScript", New Object() {BusinessProcessGenerateActiveXScriptRequest}, Me.BusinessProcessGenerateActiveXScriptOperationCompleted, userState)
        End Sub
        
        Private Sub OnBusinessProcessGenerateActiveXScriptOperationCompleted(ByVal arg As Object)
            If (Not (Me.BusinessProcessGenerateActiveXScriptCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent BusinessProcessGenerateActiveXScriptCompleted(Me, New BusinessProcessGenerateActiveXScriptCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/BusinessProcessInformation", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function BusinessProcessInformation(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal BusinessProcessInformationRequest As BusinessProcessInformationRequest) As <System.Xml.Serialization.XmlElementAttribute("BusinessProcessInformationReply", Namespace:="Eltelix.AppFx.WebService.API.1")> BusinessProcessInformationReply
            ' Invoke returns an Object array so that one base-class method serves every operation.
            ' The array follows the function's signature: here that is a single entry for the
            ' return value, because there are no ByRef parameters.
            Dim results() As Object = Me.Invoke("BusinessProcessInformation", New Object() {BusinessProcessInformationRequest})
            Return CType(results(0),BusinessProcessInformationReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub BusinessProcessInformationAsync(ByVal BusinessProcessInformationRequest As BusinessProcessInformationRequest)
            Me.BusinessProcessInformationAsync(BusinessProcessInformationRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub BusinessProcessInformationAsync(ByVal BusinessProcessInformationRequest As BusinessProcessInformationRequest, ByVal userState As Object)
            If (Me.BusinessProcessInformationOperationCompleted Is Nothing) Then
                Me.BusinessProcessInformationOperationCompleted = AddressOf Me.OnBusinessProcessInformationOperationCompleted
            End If
            Me.InvokeAsync("BusinessProcessInformation", New Object() {BusinessProcessInformationRequest}, Me.BusinessProcessInformationOperationCompleted, userState)
        End Sub
        
        Private Sub OnBusinessProcessInformationOperationCompleted(ByVal arg As Object)
            If (Not (Me.BusinessProcessInformationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent BusinessProcessInformationCompleted(Me, New BusinessProcessInformationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/BusinessProcessOutputLoad", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function BusinessProcessOutputLoad(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal BusinessProcessOutputLoadRequest As BusinessProcessOutputLoadRequest) As <System.Xml.Serialization.XmlElementAttribute("BusinessProcessOutputLoadReply", Namespace:="Eltelix.AppFx.WebService.API.1")> BusinessProcessOutputLoadReply
            ' Invoke builds the envelope, posts it and parses the reply on the calling thread, and
            ' that thread stays blocked for the whole round trip.
            Dim results() As Object = Me.Invoke("BusinessProcessOutputLoad", New Object() {BusinessProcessOutputLoadRequest})
            Return CType(results(0),BusinessProcessOutputLoadReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub BusinessProcessOutputLoadAsync(ByVal BusinessProcessOutputLoadRequest As BusinessProcessOutputLoadRequest)
            Me.BusinessProcessOutputLoadAsync(BusinessProcessOutputLoadRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub BusinessProcessOutputLoadAsync(ByVal BusinessProcessOutputLoadRequest As BusinessProcessOutputLoadRequest, ByVal userState As Object)
            If (Me.BusinessProcessOutputLoadOperationCompleted Is Nothing) Then
                Me.BusinessProcessOutputLoadOperationCompleted = AddressOf Me.OnBusinessProcessOutputLoadOperationCompleted
            End If
            Me.InvokeAsync("BusinessProcessOutputLoad", New Object() {BusinessProcessOutputLoadRequest}, Me.BusinessProcessOutputLoadOperationCompleted, userState)
        End Sub
        
        Private Sub OnBusinessProcessOutputLoadOperationCompleted(ByVal arg As Object)
            If (Not (Me.BusinessProcessOutputLoadCompletedEvent) Is Nothing) Then
                ' Callbacks registered through InvokeAsync receive InvokeCompletedEventArgs, which
                ' is why this cast can be made without a type check.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent BusinessProcessOutputLoadCompleted(Me, New BusinessProcessOutputLoadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/CatalogBrowserGetCatalogItem", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function CatalogBrowserGetCatalogItem(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal CatalogBrowserGetCatalogItemRequest As CatalogBrowserGetCatalogItemRequest) As <System.Xml.Serialization.XmlElementAttribute("CatalogBrowserGetCatalogItemReply", Namespace:="Eltelix.AppFx.WebService.API.1")> CatalogBrowserGetCatalogItemReply
            ' With Bare style the request object itself becomes the SOAP body element. Its name
            ' and namespace come from the attribute on the parameter, not from an element wrapped
            ' around it for the operation.
            Dim results() As Object = Me.Invoke("CatalogBrowserGetCatalogItem", New Object() {CatalogBrowserGetCatalogItemRequest})
            Return CType(results(0),CatalogBrowserGetCatalogItemReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CatalogBrowserGetCatalogItemAsync(ByVal CatalogBrowserGetCatalogItemRequest As CatalogBrowserGetCatalogItemRequest)
            Me.CatalogBrowserGetCatalogItemAsync(CatalogBrowserGetCatalogItemRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CatalogBrowserGetCatalogItemAsync(ByVal CatalogBrowserGetCatalogItemRequest As CatalogBrowserGetCatalogItemRequest, ByVal userState As Object)
            If (Me.CatalogBrowserGetCatalogItemOperationCompleted Is Nothing) Then
                Me.CatalogBrowserGetCatalogItemOperationCompleted = AddressOf Me.OnCatalogBrowserGetCatalogItemOperationCompleted
            End If
            ' The operation name and the callback field must stay paired with
            ' CatalogBrowserGetCatalogItem; pointing the delegate at another handler would raise
            ' the wrong event for this reply.
            Me.InvokeAsync("CatalogBrowserGetCatalogItem", New Object() {CatalogBrowserGetCatalogItemRequest}, Me.CatalogBrowserGetCatalogItemOperationCompleted, userState)
        End Sub
        
        Private Sub OnCatalogBrowserGetCatalogItemOperationCompleted(ByVal arg As Object)
            If (Not (Me.CatalogBrowserGetCatalogItemCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Every typed completed-args class in this file is built from the same four values
                ' in the same order (Results, Error, Cancelled, UserState), so the args type for a
                ' new operation must accept that constructor shape.
                RaiseEvent CatalogBrowserGetCatalogItemCompleted(Me, New CatalogBrowserGetCatalogItemCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
