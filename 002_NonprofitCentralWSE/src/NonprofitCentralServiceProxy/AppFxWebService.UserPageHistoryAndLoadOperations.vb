' Client-side calls to a SOAP web service, where each remote operation gets up to four members: a
' blocking function, a one-argument async overload, a two-argument async overload and a private
' completion handler. The blocking function hands the request object to the inherited Invoke,
' which serializes it as the bare, literal SOAP body under the action URI in its attribute, then
' casts the first returned object to the reply type. The async path stores a callback delegate in
' a per-operation field the first time it is needed and passes it to InvokeAsync. When the call
' finishes, the handler turns the untyped completion arguments into a typed event. Every blocking
' function also fills the ResponseErrorHeaderValue member from the reply's SOAP header, as its Out
' header attribute declares, so callers can read that member after the call returns.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace NonprofitCentralServiceProxy
    
    Partial Public Class AppFxWebService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Overloads Sub UserHomePageSaveAsync(ByVal UserHomePageSaveRequest As UserHomePageSaveRequest, ByVal userState As Object)
            ' The completion delegate is created on first async use and kept in the field, so
            ' later calls for this operation reuse that one delegate instead of allocating a new
            ' one each time.
            If (Me.UserHomePageSaveOperationCompleted Is Nothing) Then
                Me.UserHomePageSaveOperationCompleted = AddressOf Me.OnUserHomePageSaveOperationCompleted
            End If
            ' InvokeAsync returns at once. The request goes in a one-element array matching the
            ' single request parameter, and the operation name string selects which method's SOAP
            ' attributes describe the call, so a typo here breaks the call at run time, not at
            ' compile time. userState travels unchanged to the completed event and is also the
            ' token CancelAsync accepts.
            Me.InvokeAsync("UserHomePageSave", New Object() {UserHomePageSaveRequest}, Me.UserHomePageSaveOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The argument is the InvokeCompletedEventArgs typed as Object, because InvokeAsync takes
        ''' a SendOrPostCallback whose only parameter is Object. Under the event-based async pattern
        ''' it runs on the context that started the call.
        ''' </summary>
        Private Overloads Sub OnUserHomePageSaveOperationCompleted(ByVal arg As Object)
            ' Checks the event's implicit backing field so that, when no handler is attached, the
            ' cast and the event-args allocation are skipped. Not applies to the whole Is test,
            ' not to the field alone.
            If (Not (Me.UserHomePageSaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied straight through. A failed
                ' async call therefore surfaces only through Error on these args and is never
                ' thrown from this handler.
                RaiseEvent UserHomePageSaveCompleted(Me, New UserHomePageSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/UserMultiPageHistoryGet", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function UserMultiPageHistoryGet(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal UserMultiPageHistoryGetRequest As UserMultiPageHistoryGetRequest) As <System.Xml.Serialization.XmlElementAttribute("UserMultiPageHistoryGetReply", Namespace:="Eltelix.AppFx.WebService.API.1")> UserMultiPageHistoryGetReply
            ' Invoke blocks until the reply arrives and throws on a SOAP fault or transport
            ' failure. Its result array holds the return value at index 0, and it has no further
            ' entries because the signature has no ByRef parameters.
            Dim results() As Object = Me.Invoke("UserMultiPageHistoryGet", New Object() {UserMultiPageHistoryGetRequest})
            ' With Option Strict Off, CType does the conversion at run time, so a reply element
            ' that deserialized to another type would fail here with InvalidCastException.
            Return CType(results(0),UserMultiPageHistoryGetReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UserMultiPageHistoryGetAsync(ByVal UserMultiPageHistoryGetRequest As UserMultiPageHistoryGetRequest)
            ' Passing Nothing as userState means the completed event carries no caller token, so
            ' handlers cannot tell overlapping calls of this operation apart by UserState.
            Me.UserMultiPageHistoryGetAsync(UserMultiPageHistoryGetRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UserMultiPageHistoryGetAsync(ByVal UserMultiPageHistoryGetRequest As UserMultiPageHistoryGetRequest, ByVal userState As Object)
            ' Uses the same lazy delegate caching as the other async overloads. The field is
            ' shared by every async call of this operation on this proxy instance.
            If (Me.UserMultiPageHistoryGetOperationCompleted Is Nothing) Then
                Me.UserMultiPageHistoryGetOperationCompleted = AddressOf Me.OnUserMultiPageHistoryGetOperationCompleted
            End If
            ' The request is boxed into a one-element Object array in parameter order. With more
            ' request parameters the array would need to grow to match the signature.
            Me.InvokeAsync("UserMultiPageHistoryGet", New Object() {UserMultiPageHistoryGetRequest}, Me.UserMultiPageHistoryGetOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The completion callback for UserMultiPageHistoryGet is invoked with Object as its
        ''' argument, so it must cast before it reads the result fields.
        ''' </summary>
        Private Overloads Sub OnUserMultiPageHistoryGetOperationCompleted(ByVal arg As Object)
            ' If no handler is subscribed, the finished call is simply dropped. The reply is still
            ' deserialized by the base class, but nothing reads it.
            If (Not (Me.UserMultiPageHistoryGetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args receive the raw Results array rather than element 0. Reading the
                ' reply from them is left to UserMultiPageHistoryGetCompletedEventArgs.
                RaiseEvent UserMultiPageHistoryGetCompleted(Me, New UserMultiPageHistoryGetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/UserPageHistoryGet", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function UserPageHistoryGet(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal UserPageHistoryGetRequest As UserPageHistoryGetRequest) As <System.Xml.Serialization.XmlElementAttribute("UserPageHistoryGetReply", Namespace:="Eltelix.AppFx.WebService.API.1")> UserPageHistoryGetReply
            ' Same blocking pattern as above. The reply body is a bare UserPageHistoryGetReply
            ' element in the service namespace, and the Out header attribute makes the base class
            ' assign ResponseErrorHeaderValue before this line returns.
            Dim results() As Object = Me.Invoke("UserPageHistoryGet", New Object() {UserPageHistoryGetRequest})
            ' The index is 0 because the reply is the method's return value. A Nothing element
            ' converts to Nothing without an exception.
            Return CType(results(0),UserPageHistoryGetReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UserPageHistoryGetAsync(ByVal UserPageHistoryGetRequest As UserPageHistoryGetRequest)
            ' For example, UserPageHistoryGetAsync(req) runs exactly as
            ' UserPageHistoryGetAsync(req, Nothing).
            Me.UserPageHistoryGetAsync(UserPageHistoryGetRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UserPageHistoryGetAsync(ByVal UserPageHistoryGetRequest As UserPageHistoryGetRequest, ByVal userState As Object)
            ' The delegate is assigned only while the field is still Nothing. Replacing it
            ' elsewhere would reroute completions for every later UserPageHistoryGet call.
            If (Me.UserPageHistoryGetOperationCompleted Is Nothing) Then
                Me.UserPageHistoryGetOperationCompleted = AddressOf Me.OnUserPageHistoryGetOperationCompleted
            End If
            ' Control returns to the caller before any network work is done. The outcome arrives
            ' only through UserPageHistoryGetCompleted, never as a return value.
            Me.InvokeAsync("UserPageHistoryGet", New Object() {UserPageHistoryGetRequest}, Me.UserPageHistoryGetOperationCompleted, userState)
        End Sub
        
        Private Overloads Sub OnUserPageHistoryGetOperationCompleted(ByVal arg As Object)
            ' The backing field is read once here. A handler removed after this check still
            ' receives this event.
            If (Not (Me.UserPageHistoryGetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Cancelled flag is passed through as given, so handlers must check it and
                ' Error before they touch the result.
                RaiseEvent UserPageHistoryGetCompleted(Me, New UserPageHistoryGetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/UserPageHistoryUpdate", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function UserPageHistoryUpdate(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal UserPageHistoryUpdateRequest As UserPageHistoryUpdateRequest) As <System.Xml.Serialization.XmlElementAttribute("UserPageHistoryUpdateReply", Namespace:="Eltelix.AppFx.WebService.API.1")> UserPageHistoryUpdateReply
            ' For UserPageHistoryUpdate the two SOAP attributes are listed in the opposite order.
            ' Attribute order has no effect on the call, and the reply is still read from index 0.
            Dim results() As Object = Me.Invoke("UserPageHistoryUpdate", New Object() {UserPageHistoryUpdateRequest})
            ' Update operations still return a typed reply object. The caller gets it only after
            ' the server has answered.
            Return CType(results(0),UserPageHistoryUpdateReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UserPageHistoryUpdateAsync(ByVal UserPageHistoryUpdateRequest As UserPageHistoryUpdateRequest)
            ' The one-argument form gives up per-call identification. Use the two-argument form
            ' when several updates may be pending at once.
            Me.UserPageHistoryUpdateAsync(UserPageHistoryUpdateRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UserPageHistoryUpdateAsync(ByVal UserPageHistoryUpdateRequest As UserPageHistoryUpdateRequest, ByVal userState As Object)
            ' The lazy assignment keeps one delegate per operation field. Each operation has its
            ' own field, so a handler wired for one operation never receives another's
            ' completions.
            If (Me.UserPageHistoryUpdateOperationCompleted Is Nothing) Then
                Me.UserPageHistoryUpdateOperationCompleted = AddressOf Me.OnUserPageHistoryUpdateOperationCompleted
            End If
            ' The method name string must stay in step with the blocking function's name, as the
            ' base class resolves the SOAP metadata by that name.
            Me.InvokeAsync("UserPageHistoryUpdate", New Object() {UserPageHistoryUpdateRequest}, Me.UserPageHistoryUpdateOperationCompleted, userState)
        End Sub
        
        Private Overloads Sub OnUserPageHistoryUpdateOperationCompleted(ByVal arg As Object)
            ' Skips all work when no subscriber is attached to UserPageHistoryUpdateCompleted.
            If (Not (Me.UserPageHistoryUpdateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' UserState is the same object reference the caller passed in, which lets a
                ' handler map this completion back to its originating request.
                RaiseEvent UserPageHistoryUpdateCompleted(Me, New UserPageHistoryUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/AdHocQueryProcess", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function AdHocQueryProcess(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal AdHocQueryProcessRequest As AdHocQueryProcessRequest) As <System.Xml.Serialization.XmlElementAttribute("AdHocQueryProcessReply", Namespace:="Eltelix.AppFx.WebService.API.1")> AdHocQueryProcessReply
            ' AdHocQueryProcess follows the same synchronous path. The request object itself
            ' becomes the SOAP body element because the parameter style is Bare, with no extra
            ' wrapper named after the method.
            Dim results() As Object = Me.Invoke("AdHocQueryProcess", New Object() {AdHocQueryProcessRequest})
            ' A successful return also means ResponseErrorHeaderValue now reflects this reply's
            ' header, overwriting any value left by an earlier call on this instance.
            Return CType(results(0),AdHocQueryProcessReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AdHocQueryProcessAsync(ByVal AdHocQueryProcessRequest As AdHocQueryProcessRequest)
            ' For example, AdHocQueryProcessAsync(req) becomes AdHocQueryProcessAsync(req,
            ' Nothing).
            Me.AdHocQueryProcessAsync(AdHocQueryProcessRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AdHocQueryProcessAsync(ByVal AdHocQueryProcessRequest As AdHocQueryProcessRequest, ByVal userState As Object)
            ' The first async AdHocQueryProcess call on an instance creates the delegate, and
            ' every later call on that instance reuses it.
            If (Me.AdHocQueryProcessOperationCompleted Is Nothing) Then
                Me.AdHocQueryProcessOperationCompleted = AddressOf Me.OnAdHocQueryProcessOperationCompleted
            End If
            ' userState is handed to the base class untouched. The proxy itself never inspects it.
            Me.InvokeAsync("AdHocQueryProcess", New Object() {AdHocQueryProcessRequest}, Me.AdHocQueryProcessOperationCompleted, userState)
        End Sub
        
        Private Overloads Sub OnAdHocQueryProcessOperationCompleted(ByVal arg As Object)
            ' The event field test keeps the handler cheap when nobody listens.
            If (Not (Me.AdHocQueryProcessCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args wrap the untyped completion data one to one. No result is
                ' unpacked or validated at this point.
                RaiseEvent AdHocQueryProcessCompleted(Me, New AdHocQueryProcessCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/BusinessProcessLaunch", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function BusinessProcessLaunch(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal BusinessProcessLaunchRequest As BusinessProcessLaunchRequest) As <System.Xml.Serialization.XmlElementAttribute("BusinessProcessLaunchReply", Namespace:="Eltelix.AppFx.WebService.API.1")> BusinessProcessLaunchReply
            ' The blocking call for BusinessProcessLaunch returns only after the server replies. A
            ' long-running server step therefore holds the calling thread for that whole time.
            Dim results() As Object = Me.Invoke("BusinessProcessLaunch", New Object() {BusinessProcessLaunchRequest})
            ' Cast of element 0 to BusinessProcessLaunchReply. It is the only element, since the
            ' request is the sole parameter and nothing is passed ByRef.
            Return CType(results(0),BusinessProcessLaunchReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub BusinessProcessLaunchAsync(ByVal BusinessProcessLaunchRequest As BusinessProcessLaunchRequest)
            ' Delegates to the two-argument overload with no user token.
            Me.BusinessProcessLaunchAsync(BusinessProcessLaunchRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub BusinessProcessLaunchAsync(ByVal BusinessProcessLaunchRequest As BusinessProcessLaunchRequest, ByVal userState As Object)
            ' The field is checked for Nothing before assignment, so the AddressOf expression runs
            ' at most once per instance unless the field is cleared.
            If (Me.BusinessProcessLaunchOperationCompleted Is Nothing) Then
                Me.BusinessProcessLaunchOperationCompleted = AddressOf Me.OnBusinessProcessLaunchOperationCompleted
            End If
            ' The async launch gives no direct return value, and completion is reported through
            ' BusinessProcessLaunchCompleted.
            Me.InvokeAsync("BusinessProcessLaunch", New Object() {BusinessProcessLaunchRequest}, Me.BusinessProcessLaunchOperationCompleted, userState)
        End Sub
        
        Private Overloads Sub OnBusinessProcessLaunchOperationCompleted(ByVal arg As Object)
            ' The subscriber check avoids the cast when nothing is listening.
            If (Not (Me.BusinessProcessLaunchCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error carries any SOAP fault or transport exception from the launch, so handlers
                ' should test it before reading a result.
                RaiseEvent BusinessProcessLaunchCompleted(Me, New BusinessProcessLaunchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/DashboardGetData", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function DashboardGetData(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal DashboardGetDataRequest As DashboardGetDataRequest) As <System.Xml.Serialization.XmlElementAttribute("DashboardGetDataReply", Namespace:="Eltelix.AppFx.WebService.API.1")> DashboardGetDataReply
            ' DashboardGetData uses the same Invoke pattern. The action URI sent with the request
            ' is taken from the SoapDocumentMethod attribute on this function.
            Dim results() As Object = Me.Invoke("DashboardGetData", New Object() {DashboardGetDataRequest})
            ' The run-time cast relies on the deserializer having produced DashboardGetDataReply
            ' for the reply element named in the return attribute.
            Return CType(results(0),DashboardGetDataReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DashboardGetDataAsync(ByVal DashboardGetDataRequest As DashboardGetDataRequest)
            ' For example, DashboardGetDataAsync(req) forwards as DashboardGetDataAsync(req,
            ' Nothing).
            Me.DashboardGetDataAsync(DashboardGetDataRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DashboardGetDataAsync(ByVal DashboardGetDataRequest As DashboardGetDataRequest, ByVal userState As Object)
            ' The dashboard completion delegate is cached in its own field, apart from the other
            ' operations.
            If (Me.DashboardGetDataOperationCompleted Is Nothing) Then
                Me.DashboardGetDataOperationCompleted = AddressOf Me.OnDashboardGetDataOperationCompleted
            End If
            ' Several dashboard requests may be in flight together. Distinct userState objects are
            ' what tell their completions apart.
            Me.InvokeAsync("DashboardGetData", New Object() {DashboardGetDataRequest}, Me.DashboardGetDataOperationCompleted, userState)
        End Sub
        
        Private Overloads Sub OnDashboardGetDataOperationCompleted(ByVal arg As Object)
            ' The handler exits silently when no DashboardGetDataCompleted subscriber exists.
            If (Not (Me.DashboardGetDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The completion values are forwarded unchanged into the typed args.
                RaiseEvent DashboardGetDataCompleted(Me, New DashboardGetDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/DataListLoad", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function DataListLoad(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal DataListLoadRequest As DataListLoadRequest) As <System.Xml.Serialization.XmlElementAttribute("DataListLoadReply", Namespace:="Eltelix.AppFx.WebService.API.1")> DataListLoadReply
            ' DataListLoad blocks and returns its reply from index 0. Its attributes are listed
            ' header first, which does not change behavior.
            Dim results() As Object = Me.Invoke("DataListLoad", New Object() {DataListLoadRequest})
            ' Under Option Strict Off, CType converts at run time; a mismatched reply type would
            ' throw at this line instead of at compile time.
            Return CType(results(0),DataListLoadReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DataListLoadAsync(ByVal DataListLoadRequest As DataListLoadRequest)
            ' The overload without userState gives the completed event a Nothing token.
            Me.DataListLoadAsync(DataListLoadRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DataListLoadAsync(ByVal DataListLoadRequest As DataListLoadRequest, ByVal userState As Object)
            ' The delegate is built once for DataListLoad and then shared by every async load on
            ' this instance.
            If (Me.DataListLoadOperationCompleted Is Nothing) Then
                Me.DataListLoadOperationCompleted = AddressOf Me.OnDataListLoadOperationCompleted
            End If
            ' The operation name string must stay identical to the blocking function's name for
            ' the SOAP metadata lookup to succeed.
            Me.InvokeAsync("DataListLoad", New Object() {DataListLoadRequest}, Me.DataListLoadOperationCompleted, userState)
        End Sub
        
        Private Overloads Sub OnDataListLoadOperationCompleted(ByVal arg As Object)
            ' Event backing field test; with no subscriber, no args object is built.
            If (Not (Me.DataListLoadCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The raw Results array is passed on, so indexing into it happens in
                ' DataListLoadCompletedEventArgs.
                RaiseEvent DataListLoadCompleted(Me, New DataListLoadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/KpiGetDynamicGoalValue", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function KpiGetDynamicGoalValue(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal KpiGetDynamicGoalValueRequest As KpiGetDynamicGoalValueRequest) As <System.Xml.Serialization.XmlElementAttribute("KpiGetDynamicGoalValueReply", Namespace:="Eltelix.AppFx.WebService.API.1")> KpiGetDynamicGoalValueReply
            ' KpiGetDynamicGoalValue sends one request element and reads one reply element,
            ' following the same Invoke pattern.
            Dim results() As Object = Me.Invoke("KpiGetDynamicGoalValue", New Object() {KpiGetDynamicGoalValueRequest})
            ' Returns element 0 cast to KpiGetDynamicGoalValueReply.
            Return CType(results(0),KpiGetDynamicGoalValueReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub KpiGetDynamicGoalValueAsync(ByVal KpiGetDynamicGoalValueRequest As KpiGetDynamicGoalValueRequest)
            ' Same forwarding shape as the other single-argument overloads, passing Nothing as
            ' userState.
            Me.KpiGetDynamicGoalValueAsync(KpiGetDynamicGoalValueRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub KpiGetDynamicGoalValueAsync(ByVal KpiGetDynamicGoalValueRequest As KpiGetDynamicGoalValueRequest, ByVal userState As Object)
            ' The delegate for this KPI operation is separate from the one for KpiGetValue below,
            ' so each event receives only its own completions.
            If (Me.KpiGetDynamicGoalValueOperationCompleted Is Nothing) Then
                Me.KpiGetDynamicGoalValueOperationCompleted = AddressOf Me.OnKpiGetDynamicGoalValueOperationCompleted
            End If
            ' The call is queued to run in the background, and the result returns through the
            ' completed event.
            Me.InvokeAsync("KpiGetDynamicGoalValue", New Object() {KpiGetDynamicGoalValueRequest}, Me.KpiGetDynamicGoalValueOperationCompleted, userState)
        End Sub
        
        Private Overloads Sub OnKpiGetDynamicGoalValueOperationCompleted(ByVal arg As Object)
            ' The handler does nothing unless KpiGetDynamicGoalValueCompleted has a subscriber.
            If (Not (Me.KpiGetDynamicGoalValueCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, Cancelled and UserState come straight from the base class's completion
                ' args.
                RaiseEvent KpiGetDynamicGoalValueCompleted(Me, New KpiGetDynamicGoalValueCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/KpiGetValue", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function KpiGetValue(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal KpiGetValueRequest As KpiGetValueRequest) As <System.Xml.Serialization.XmlElementAttribute("KpiGetValueReply", Namespace:="Eltelix.AppFx.WebService.API.1")> KpiGetValueReply
            ' KpiGetValue uses the same blocking pattern, and the reply's Out header fills
            ' ResponseErrorHeaderValue before this line returns.
            Dim results() As Object = Me.Invoke("KpiGetValue", New Object() {KpiGetValueRequest})
            ' The single result is cast to KpiGetValueReply.
            Return CType(results(0),KpiGetValueReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub KpiGetValueAsync(ByVal KpiGetValueRequest As KpiGetValueRequest)
            ' For example, KpiGetValueAsync(req) is KpiGetValueAsync(req, Nothing).
            Me.KpiGetValueAsync(KpiGetValueRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub KpiGetValueAsync(ByVal KpiGetValueRequest As KpiGetValueRequest, ByVal userState As Object)
            ' The delegate is created on demand and kept for reuse.
            If (Me.KpiGetValueOperationCompleted Is Nothing) Then
                Me.KpiGetValueOperationCompleted = AddressOf Me.OnKpiGetValueOperationCompleted
            End If
            ' The request array has exactly one element to match the single parameter.
            Me.InvokeAsync("KpiGetValue", New Object() {KpiGetValueRequest}, Me.KpiGetValueOperationCompleted, userState)
        End Sub
        
        Private Overloads Sub OnKpiGetValueOperationCompleted(ByVal arg As Object)
            ' The subscriber check prevents needless allocation when nobody listens.
            If (Not (Me.KpiGetValueCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args are built from the four completion values in the constructor's
                ' order.
                RaiseEvent KpiGetValueCompleted(Me, New KpiGetValueCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/RSSGetFeed", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function RSSGetFeed(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal RSSGetFeedRequest As RSSGetFeedRequest) As <System.Xml.Serialization.XmlElementAttribute("RSSGetFeedReply", Namespace:="Eltelix.AppFx.WebService.API.1")> RSSGetFeedReply
            ' RSSGetFeed uses the same Invoke pattern. The feed request is serialized as the bare
            ' body element in the service namespace.
            Dim results() As Object = Me.Invoke("RSSGetFeed", New Object() {RSSGetFeedRequest})
            ' Cast of element 0 to RSSGetFeedReply.
            Return CType(results(0),RSSGetFeedReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub RSSGetFeedAsync(ByVal RSSGetFeedRequest As RSSGetFeedRequest)
            ' Forwards with a Nothing userState.
            Me.RSSGetFeedAsync(RSSGetFeedRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RSSGetFeedAsync(ByVal RSSGetFeedRequest As RSSGetFeedRequest, ByVal userState As Object)
            ' The feed completion delegate is cached on first use.
            If (Me.RSSGetFeedOperationCompleted Is Nothing) Then
                Me.RSSGetFeedOperationCompleted = AddressOf Me.OnRSSGetFeedOperationCompleted
            End If
            ' The method returns before the feed request is even sent.
            Me.InvokeAsync("RSSGetFeed", New Object() {RSSGetFeedRequest}, Me.RSSGetFeedOperationCompleted, userState)
        End Sub
        
        Private Overloads Sub OnRSSGetFeedOperationCompleted(ByVal arg As Object)
            ' The handler returns without action if no RSSGetFeedCompleted handler is attached.
            If (Not (Me.RSSGetFeedCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A cancelled call still raises the event, with Cancelled set, and handlers must
                ' check it.
                RaiseEvent RSSGetFeedCompleted(Me, New RSSGetFeedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/SearchListLoad", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function SearchListLoad(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal SearchListLoadRequest As SearchListLoadRequest) As <System.Xml.Serialization.XmlElementAttribute("SearchListLoadReply", Namespace:="Eltelix.AppFx.WebService.API.1")> SearchListLoadReply
            ' SearchListLoad follows the same blocking pattern, and faults surface as exceptions
            ' thrown from Invoke.
            Dim results() As Object = Me.Invoke("SearchListLoad", New Object() {SearchListLoadRequest})
            ' Returns element 0 cast to SearchListLoadReply.
            Return CType(results(0),SearchListLoadReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SearchListLoadAsync(ByVal SearchListLoadRequest As SearchListLoadRequest)
            ' Delegates with no user token.
            Me.SearchListLoadAsync(SearchListLoadRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SearchListLoadAsync(ByVal SearchListLoadRequest As SearchListLoadRequest, ByVal userState As Object)
            ' The search completion delegate is stored once per instance.
            If (Me.SearchListLoadOperationCompleted Is Nothing) Then
                Me.SearchListLoadOperationCompleted = AddressOf Me.OnSearchListLoadOperationCompleted
            End If
            ' The userState given here comes back unchanged in SearchListLoadCompleted.
            Me.InvokeAsync("SearchListLoad", New Object() {SearchListLoadRequest}, Me.SearchListLoadOperationCompleted, userState)
        End Sub
        
        Private Overloads Sub OnSearchListLoadOperationCompleted(ByVal arg As Object)
            ' The event field test skips work when no handler is present.
            If (Not (Me.SearchListLoadCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The completion data is wrapped unchanged for SearchListLoadCompleted
                ' subscribers.
                RaiseEvent SearchListLoadCompleted(Me, New SearchListLoadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/SmartQueryLoad", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function SmartQueryLoad(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal SmartQueryLoadRequest As SmartQueryLoadRequest) As <System.Xml.Serialization.XmlElementAttribute("SmartQueryLoadReply", Namespace:="Eltelix.AppFx.WebService.API.1")> SmartQueryLoadReply
            ' SmartQueryLoad runs as a blocking call like the others. Attribute order differs but
            ' does not affect the call, and the reply is read from index 0.
            Dim results() As Object = Me.Invoke("SmartQueryLoad", New Object() {SmartQueryLoadRequest})
            ' The single returned object is converted to SmartQueryLoadReply at run time.
            Return CType(results(0),SmartQueryLoadReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SmartQueryLoadAsync(ByVal SmartQueryLoadRequest As SmartQueryLoadRequest)
            ' For example, SmartQueryLoadAsync(req) forwards as SmartQueryLoadAsync(req, Nothing),
            ' so the completed event carries no caller token.
            Me.SmartQueryLoadAsync(SmartQueryLoadRequest, Nothing)
        End Sub
        
    End Class
    
End Namespace
