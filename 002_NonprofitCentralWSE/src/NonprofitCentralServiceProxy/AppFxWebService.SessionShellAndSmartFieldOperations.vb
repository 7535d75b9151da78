' Gives callers blocking and event-based access to twelve remote SOAP operations, each built from
' one shape: a synchronous function, two asynchronous overloads and a private completion handler.
' A synchronous call passes its single request object to the base class's Invoke, which serializes
' it as the literal, unwrapped message body, sends it, copies any matching reply header into
' ResponseErrorHeaderValue and returns the deserialized reply. An asynchronous call caches a
' delegate to its completion handler in a per-operation field on first use and starts InvokeAsync.
' When the exchange ends, that handler raises the operation's Completed event with results, error,
' cancel flag and caller state. Every name string passed to Invoke or InvokeAsync must equal its
' synchronous method's name, because the base class finds the SOAP metadata by that name.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace NonprofitCentralServiceProxy
    
    Partial Public Class AppFxWebService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' SoapDocumentMethod supplies the SOAPAction value. With Bare style it makes the request
        ''' object itself the body element rather than wrapping it in an element named after the
        ''' method. Literal use means the XML follows the serializer's schema with no SOAP encoding.
        ''' The SoapHeader attribute with Direction Out tells the base class to copy a matching
        ''' header from the reply into the member named ResponseErrorHeaderValue, where callers can
        ''' read it after the call returns.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/SessionEnd", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function SessionEnd(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal SessionEndRequest As SessionEndRequest) As <System.Xml.Serialization.XmlElementAttribute("SessionEndReply", Namespace:="Eltelix.AppFx.WebService.API.1")> SessionEndReply
            ' Invoke locates this method's attributes by the string "SessionEnd", so renaming the
            ' function without changing the string breaks the call. It blocks until the reply
            ' arrives and throws instead of returning when the server answers with a SOAP fault or
            ' the transport fails.
            Dim results() As Object = Me.Invoke("SessionEnd", New Object() {SessionEndRequest})
            ' The returned array holds the return value first, then any out parameters; with none
            ' declared its length is 1, so index 0 is the deserialized SessionEndReply.
            Return CType(results(0),SessionEndReply)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState, so completions started through this overload can't be told
        ''' apart by state in the event handler.
        ''' </summary>
        Public Overloads Sub SessionEndAsync(ByVal SessionEndRequest As SessionEndRequest)
            Me.SessionEndAsync(SessionEndRequest, Nothing)
        End Sub
        
        Public Overloads Sub SessionEndAsync(ByVal SessionEndRequest As SessionEndRequest, ByVal userState As Object)
            ' The completion delegate is created on the first asynchronous SessionEnd call and
            ' kept in this field, so later calls reuse it instead of allocating a new delegate
            ' each time.
            If (Me.SessionEndOperationCompleted Is Nothing) Then
                Me.SessionEndOperationCompleted = AddressOf Me.OnSessionEndOperationCompleted
            End If
            ' InvokeAsync returns at once and reuses the metadata of the synchronous SessionEnd,
            ' found through the name string. When the exchange ends, it calls the cached delegate
            ' with an InvokeCompletedEventArgs, posted through the synchronization context that
            ' was current when the call began, so a caller on a UI thread is called back on that
            ' thread. Faults and transport errors from the exchange arrive in that argument rather
            ' than being thrown here.
            Me.InvokeAsync("SessionEnd", New Object() {SessionEndRequest}, Me.SessionEndOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Adapts the base class callback, a SendOrPostCallback taking a plain Object, to the typed
        ''' SessionEndCompleted event.
        ''' </summary>
        Private Sub OnSessionEndOperationCompleted(ByVal arg As Object)
            ' SessionEndCompletedEvent is the backing field VB generates for the
            ' SessionEndCompleted event. Testing it skips building event arguments when no handler
            ' is attached, and the reply is then dropped.
            If (Not (Me.SessionEndCompletedEvent) Is Nothing) Then
                ' InvokeAsync hands its callback an InvokeCompletedEventArgs, which is what lets
                ' this cast succeed.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and the caller's userState pass through unchanged.
                ' When Error is set or Cancelled is true, the results hold no usable reply, so
                ' handlers need to check those two first.
                RaiseEvent SessionEndCompleted(Me, New SessionEndCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The attributes are listed in the other order from SessionEnd, which changes nothing. The
        ''' SOAPAction ends in SessionStart, and the reply error header still lands in
        ''' ResponseErrorHeaderValue.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/SessionStart", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function SessionStart(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal SessionStartRequest As SessionStartRequest) As <System.Xml.Serialization.XmlElementAttribute("SessionStartReply", Namespace:="Eltelix.AppFx.WebService.API.1")> SessionStartReply
            ' As with every synchronous call here, a fault surfaces as an exception thrown from
            ' Invoke, so no SessionStartReply is returned in that case.
            Dim results() As Object = Me.Invoke("SessionStart", New Object() {SessionStartRequest})
            Return CType(results(0),SessionStartReply)
        End Function
        
        ''' <summary>
        ''' The two-argument overload below does the work; this one lets callers that don't track
        ''' calls by state leave it out.
        ''' </summary>
        Public Overloads Sub SessionStartAsync(ByVal SessionStartRequest As SessionStartRequest)
            Me.SessionStartAsync(SessionStartRequest, Nothing)
        End Sub
        
        Public Overloads Sub SessionStartAsync(ByVal SessionStartRequest As SessionStartRequest, ByVal userState As Object)
            ' Each operation keeps its own delegate field, so a SessionStart completion is routed
            ' to OnSessionStartOperationCompleted and never to another operation's handler.
            If (Me.SessionStartOperationCompleted Is Nothing) Then
                Me.SessionStartOperationCompleted = AddressOf Me.OnSessionStartOperationCompleted
            End If
            Me.InvokeAsync("SessionStart", New Object() {SessionStartRequest}, Me.SessionStartOperationCompleted, userState)
        End Sub
        
        Private Sub OnSessionStartOperationCompleted(ByVal arg As Object)
            If (Not (Me.SessionStartCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Because the callback runs on the captured context, SessionStartCompleted
                ' handlers for a call begun on a UI thread can update controls without
                ' marshalling.
                RaiseEvent SessionStartCompleted(Me, New SessionStartCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The parameter's XmlElement attribute places the request element in the service
        ''' namespace. With Bare style, the element name comes from the parameter name, so renaming
        ''' the parameter changes the XML sent. The return value's attribute names the expected
        ''' reply element ShellGetAllTasksReply in that same namespace, and the serializer matches
        ''' the response body by both name and namespace.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/ShellGetAllTasks", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function ShellGetAllTasks(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal ShellGetAllTasksRequest As ShellGetAllTasksRequest) As <System.Xml.Serialization.XmlElementAttribute("ShellGetAllTasksReply", Namespace:="Eltelix.AppFx.WebService.API.1")> ShellGetAllTasksReply
            Dim results() As Object = Me.Invoke("ShellGetAllTasks", New Object() {ShellGetAllTasksRequest})
            ' The cast targets the declared reply type; if results(0) held another type, CType
            ' would throw InvalidCastException here.
            Return CType(results(0),ShellGetAllTasksReply)
        End Function
        
        Public Overloads Sub ShellGetAllTasksAsync(ByVal ShellGetAllTasksRequest As ShellGetAllTasksRequest)
            Me.ShellGetAllTasksAsync(ShellGetAllTasksRequest, Nothing)
        End Sub
        
        Public Overloads Sub ShellGetAllTasksAsync(ByVal ShellGetAllTasksRequest As ShellGetAllTasksRequest, ByVal userState As Object)
            If (Me.ShellGetAllTasksOperationCompleted Is Nothing) Then
                Me.ShellGetAllTasksOperationCompleted = AddressOf Me.OnShellGetAllTasksOperationCompleted
            End If
            ' The request goes in a new one-element array, matching the single bare parameter of
            ' the synchronous ShellGetAllTasks, whose metadata InvokeAsync borrows through the
            ' name string.
            Me.InvokeAsync("ShellGetAllTasks", New Object() {ShellGetAllTasksRequest}, Me.ShellGetAllTasksOperationCompleted, userState)
        End Sub
        
        Private Sub OnShellGetAllTasksOperationCompleted(ByVal arg As Object)
            ' A handler attached after this check has run sees nothing for this call, so subscribe
            ' to ShellGetAllTasksCompleted before starting it.
            If (Not (Me.ShellGetAllTasksCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ShellGetAllTasksCompleted(Me, New ShellGetAllTasksCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/ShellGetNavigation", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function ShellGetNavigation(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal ShellGetNavigationRequest As ShellGetNavigationRequest) As <System.Xml.Serialization.XmlElementAttribute("ShellGetNavigationReply", Namespace:="Eltelix.AppFx.WebService.API.1")> ShellGetNavigationReply
            Dim results() As Object = Me.Invoke("ShellGetNavigation", New Object() {ShellGetNavigationRequest})
            Return CType(results(0),ShellGetNavigationReply)
        End Function
        
        Public Overloads Sub ShellGetNavigationAsync(ByVal ShellGetNavigationRequest As ShellGetNavigationRequest)
            Me.ShellGetNavigationAsync(ShellGetNavigationRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState reaches ShellGetNavigationCompleted untouched, so a caller with several
        ''' navigation requests in flight can pass a distinct object per call to match each reply to
        ''' its request. The base class's CancelAsync takes the same object to cancel a pending
        ''' call.
        ''' </summary>
        Public Overloads Sub ShellGetNavigationAsync(ByVal ShellGetNavigationRequest As ShellGetNavigationRequest, ByVal userState As Object)
            If (Me.ShellGetNavigationOperationCompleted Is Nothing) Then
                Me.ShellGetNavigationOperationCompleted = AddressOf Me.OnShellGetNavigationOperationCompleted
            End If
            Me.InvokeAsync("ShellGetNavigation", New Object() {ShellGetNavigationRequest}, Me.ShellGetNavigationOperationCompleted, userState)
        End Sub
        
        Private Sub OnShellGetNavigationOperationCompleted(ByVal arg As Object)
            If (Not (Me.ShellGetNavigationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A new ShellGetNavigationCompletedEventArgs is built for each completion, so
                ' handlers never share an argument object between two calls.
                RaiseEvent ShellGetNavigationCompleted(Me, New ShellGetNavigationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/ShellGetQuickFindTasks", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function ShellGetQuickFindTasks(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal ShellGetQuickFindTasksRequest As ShellGetQuickFindTasksRequest) As <System.Xml.Serialization.XmlElementAttribute("ShellGetQuickFindTasksReply", Namespace:="Eltelix.AppFx.WebService.API.1")> ShellGetQuickFindTasksReply
            ' The caller's thread is blocked for the whole round trip, bounded by the base class
            ' Timeout. With its default of 100000 milliseconds, a stalled server can hold the
            ' thread for 100 seconds before an exception ends the wait.
            Dim results() As Object = Me.Invoke("ShellGetQuickFindTasks", New Object() {ShellGetQuickFindTasksRequest})
            Return CType(results(0),ShellGetQuickFindTasksReply)
        End Function
        
        Public Overloads Sub ShellGetQuickFindTasksAsync(ByVal ShellGetQuickFindTasksRequest As ShellGetQuickFindTasksRequest)
            Me.ShellGetQuickFindTasksAsync(ShellGetQuickFindTasksRequest, Nothing)
        End Sub
        
        Public Overloads Sub ShellGetQuickFindTasksAsync(ByVal ShellGetQuickFindTasksRequest As ShellGetQuickFindTasksRequest, ByVal userState As Object)
            If (Me.ShellGetQuickFindTasksOperationCompleted Is Nothing) Then
                Me.ShellGetQuickFindTasksOperationCompleted = AddressOf Me.OnShellGetQuickFindTasksOperationCompleted
            End If
            Me.InvokeAsync("ShellGetQuickFindTasks", New Object() {ShellGetQuickFindTasksRequest}, Me.ShellGetQuickFindTasksOperationCompleted, userState)
        End Sub
        
        Private Sub OnShellGetQuickFindTasksOperationCompleted(ByVal arg As Object)
            ' Not (x) Is Nothing reads as IsNot Nothing: the body runs only when at least one
            ' ShellGetQuickFindTasksCompleted subscriber exists.
            If (Not (Me.ShellGetQuickFindTasksCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ShellGetQuickFindTasksCompleted(Me, New ShellGetQuickFindTasksCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The SOAPAction header carries this attribute's full action string ending in
        ''' ShellGetTask, which the server can use to pick the operation; the body itself is just
        ''' the bare ShellGetTaskRequest element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/ShellGetTask", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function ShellGetTask(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal ShellGetTaskRequest As ShellGetTaskRequest) As <System.Xml.Serialization.XmlElementAttribute("ShellGetTaskReply", Namespace:="Eltelix.AppFx.WebService.API.1")> ShellGetTaskReply
            Dim results() As Object = Me.Invoke("ShellGetTask", New Object() {ShellGetTaskRequest})
            Return CType(results(0),ShellGetTaskReply)
        End Function
        
        Public Overloads Sub ShellGetTaskAsync(ByVal ShellGetTaskRequest As ShellGetTaskRequest)
            ' Routing through the two-argument overload keeps the lazy delegate setup for
            ' ShellGetTask in one place.
            Me.ShellGetTaskAsync(ShellGetTaskRequest, Nothing)
        End Sub
        
        Public Overloads Sub ShellGetTaskAsync(ByVal ShellGetTaskRequest As ShellGetTaskRequest, ByVal userState As Object)
            If (Me.ShellGetTaskOperationCompleted Is Nothing) Then
                Me.ShellGetTaskOperationCompleted = AddressOf Me.OnShellGetTaskOperationCompleted
            End If
            Me.InvokeAsync("ShellGetTask", New Object() {ShellGetTaskRequest}, Me.ShellGetTaskOperationCompleted, userState)
        End Sub
        
        Private Sub OnShellGetTaskOperationCompleted(ByVal arg As Object)
            ' With no subscriber on ShellGetTaskCompleted, the reply and any error from this call
            ' are discarded without notice.
            If (Not (Me.ShellGetTaskCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ShellGetTaskCompleted(Me, New ShellGetTaskCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/SmartFieldInformation", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function SmartFieldInformation(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal SmartFieldInformationRequest As SmartFieldInformationRequest) As <System.Xml.Serialization.XmlElementAttribute("SmartFieldInformationReply", Namespace:="Eltelix.AppFx.WebService.API.1")> SmartFieldInformationReply
            ' The name string and function name match, which Invoke needs to find the
            ' SmartFieldInformation metadata set by the attributes above.
            Dim results() As Object = Me.Invoke("SmartFieldInformation", New Object() {SmartFieldInformationRequest})
            Return CType(results(0),SmartFieldInformationReply)
        End Function
        
        Public Overloads Sub SmartFieldInformationAsync(ByVal SmartFieldInformationRequest As SmartFieldInformationRequest)
            Me.SmartFieldInformationAsync(SmartFieldInformationRequest, Nothing)
        End Sub
        
        Public Overloads Sub SmartFieldInformationAsync(ByVal SmartFieldInformationRequest As SmartFieldInformationRequest, ByVal userState As Object)
            If (Me.SmartFieldInformationOperationCompleted Is Nothing) Then
                ' AddressOf binds to this instance, so the cached delegate delivers
                ' SmartFieldInformation completions to the proxy object that started them.
                Me.SmartFieldInformationOperationCompleted = AddressOf Me.OnSmartFieldInformationOperationCompleted
            End If
            Me.InvokeAsync("SmartFieldInformation", New Object() {SmartFieldInformationRequest}, Me.SmartFieldInformationOperationCompleted, userState)
        End Sub
        
        Private Sub OnSmartFieldInformationOperationCompleted(ByVal arg As Object)
            If (Not (Me.SmartFieldInformationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Me is passed as sender, so one handler attached to several proxy instances can
                ' tell which one completed.
                RaiseEvent SmartFieldInformationCompleted(Me, New SmartFieldInformationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/SmartFieldList", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function SmartFieldList(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal SmartFieldListRequest As SmartFieldListRequest) As <System.Xml.Serialization.XmlElementAttribute("SmartFieldListReply", Namespace:="Eltelix.AppFx.WebService.API.1")> SmartFieldListReply
            Dim results() As Object = Me.Invoke("SmartFieldList", New Object() {SmartFieldListRequest})
            ' For example, a SmartFieldList reply yields a one-element array from Invoke, and this
            ' line returns that element typed as SmartFieldListReply.
            Return CType(results(0),SmartFieldListReply)
        End Function
        
        Public Overloads Sub SmartFieldListAsync(ByVal SmartFieldListRequest As SmartFieldListRequest)
            Me.SmartFieldListAsync(SmartFieldListRequest, Nothing)
        End Sub
        
        Public Overloads Sub SmartFieldListAsync(ByVal SmartFieldListRequest As SmartFieldListRequest, ByVal userState As Object)
            If (Me.SmartFieldListOperationCompleted Is Nothing) Then
                Me.SmartFieldListOperationCompleted = AddressOf Me.OnSmartFieldListOperationCompleted
            End If
            ' The same string "SmartFieldList" keys both the synchronous and asynchronous paths,
            ' so both share one SOAPAction and serialization setup.
            Me.InvokeAsync("SmartFieldList", New Object() {SmartFieldListRequest}, Me.SmartFieldListOperationCompleted, userState)
        End Sub
        
        Private Sub OnSmartFieldListOperationCompleted(ByVal arg As Object)
            If (Not (Me.SmartFieldListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SmartFieldListCompleted(Me, New SmartFieldListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/SmartFieldParametersLoad", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function SmartFieldParametersLoad(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal SmartFieldParametersLoadRequest As SmartFieldParametersLoadRequest) As <System.Xml.Serialization.XmlElementAttribute("SmartFieldParametersLoadReply", Namespace:="Eltelix.AppFx.WebService.API.1")> SmartFieldParametersLoadReply
            ' Like the other synchronous calls, this one uses the Url and credentials set on the
            ' base class at the moment of the call.
            Dim results() As Object = Me.Invoke("SmartFieldParametersLoad", New Object() {SmartFieldParametersLoadRequest})
            Return CType(results(0),SmartFieldParametersLoadReply)
        End Function
        
        Public Overloads Sub SmartFieldParametersLoadAsync(ByVal SmartFieldParametersLoadRequest As SmartFieldParametersLoadRequest)
            ' Passing Nothing here means this SmartFieldParametersLoad call carries no caller
            ' state into SmartFieldParametersLoadCompletedEventArgs.
            Me.SmartFieldParametersLoadAsync(SmartFieldParametersLoadRequest, Nothing)
        End Sub
        
        Public Overloads Sub SmartFieldParametersLoadAsync(ByVal SmartFieldParametersLoadRequest As SmartFieldParametersLoadRequest, ByVal userState As Object)
            If (Me.SmartFieldParametersLoadOperationCompleted Is Nothing) Then
                Me.SmartFieldParametersLoadOperationCompleted = AddressOf Me.OnSmartFieldParametersLoadOperationCompleted
            End If
            Me.InvokeAsync("SmartFieldParametersLoad", New Object() {SmartFieldParametersLoadRequest}, Me.SmartFieldParametersLoadOperationCompleted, userState)
        End Sub
        
        Private Sub OnSmartFieldParametersLoadOperationCompleted(ByVal arg As Object)
            If (Not (Me.SmartFieldParametersLoadCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The UserState forwarded here is the object given to the two-argument overload,
                ' or Nothing when the one-argument overload started the call.
                RaiseEvent SmartFieldParametersLoadCompleted(Me, New SmartFieldParametersLoadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/SmartQueryGetList", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function SmartQueryGetList(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal SmartQueryGetListRequest As SmartQueryGetListRequest) As <System.Xml.Serialization.XmlElementAttribute("SmartQueryGetListReply", Namespace:="Eltelix.AppFx.WebService.API.1")> SmartQueryGetListReply
            Dim results() As Object = Me.Invoke("SmartQueryGetList", New Object() {SmartQueryGetListRequest})
            Return CType(results(0),SmartQueryGetListReply)
        End Function
        
        Public Overloads Sub SmartQueryGetListAsync(ByVal SmartQueryGetListRequest As SmartQueryGetListRequest)
            Me.SmartQueryGetListAsync(SmartQueryGetListRequest, Nothing)
        End Sub
        
        Public Overloads Sub SmartQueryGetListAsync(ByVal SmartQueryGetListRequest As SmartQueryGetListRequest, ByVal userState As Object)
            ' This check assigns only on the first SmartQueryGetList async call; after that, the
            ' field keeps the same delegate for the life of the proxy.
            If (Me.SmartQueryGetListOperationCompleted Is Nothing) Then
                Me.SmartQueryGetListOperationCompleted = AddressOf Me.OnSmartQueryGetListOperationCompleted
            End If
            Me.InvokeAsync("SmartQueryGetList", New Object() {SmartQueryGetListRequest}, Me.SmartQueryGetListOperationCompleted, userState)
        End Sub
        
        Private Sub OnSmartQueryGetListOperationCompleted(ByVal arg As Object)
            If (Not (Me.SmartQueryGetListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event arguments wrap the raw Results array, in which the SmartQueryGetList
                ' reply sits at the first position, as in the synchronous path.
                RaiseEvent SmartQueryGetListCompleted(Me, New SmartQueryGetListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/SmartQueryGetMetaData", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function SmartQueryGetMetaData(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal SmartQueryGetMetaDataRequest As SmartQueryGetMetaDataRequest) As <System.Xml.Serialization.XmlElementAttribute("SmartQueryGetMetaDataReply", Namespace:="Eltelix.AppFx.WebService.API.1")> SmartQueryGetMetaDataReply
            ' A SOAP fault from this call surfaces as a SoapException whose Code and Detail carry
            ' what the server reported.
            Dim results() As Object = Me.Invoke("SmartQueryGetMetaData", New Object() {SmartQueryGetMetaDataRequest})
            Return CType(results(0),SmartQueryGetMetaDataReply)
        End Function
        
        Public Overloads Sub SmartQueryGetMetaDataAsync(ByVal SmartQueryGetMetaDataRequest As SmartQueryGetMetaDataRequest)
            Me.SmartQueryGetMetaDataAsync(SmartQueryGetMetaDataRequest, Nothing)
        End Sub
        
        Public Overloads Sub SmartQueryGetMetaDataAsync(ByVal SmartQueryGetMetaDataRequest As SmartQueryGetMetaDataRequest, ByVal userState As Object)
            If (Me.SmartQueryGetMetaDataOperationCompleted Is Nothing) Then
                Me.SmartQueryGetMetaDataOperationCompleted = AddressOf Me.OnSmartQueryGetMetaDataOperationCompleted
            End If
            ' Several SmartQueryGetMetaData calls may be pending at once, and each ends by
            ' invoking this same cached delegate. Apart from userState, the handler gets nothing
            ' that ties a completion to the request that started it.
            Me.InvokeAsync("SmartQueryGetMetaData", New Object() {SmartQueryGetMetaDataRequest}, Me.SmartQueryGetMetaDataOperationCompleted, userState)
        End Sub
        
        Private Sub OnSmartQueryGetMetaDataOperationCompleted(ByVal arg As Object)
            If (Not (Me.SmartQueryGetMetaDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SmartQueryGetMetaDataCompleted(Me, New SmartQueryGetMetaDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/SmartQueryInstanceDelete", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function SmartQueryInstanceDelete(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal SmartQueryInstanceDeleteRequest As SmartQueryInstanceDeleteRequest) As <System.Xml.Serialization.XmlElementAttribute("SmartQueryInstanceDeleteReply", Namespace:="Eltelix.AppFx.WebService.API.1")> SmartQueryInstanceDeleteReply
            ' Because the call blocks until a reply or failure, a timeout or dropped connection
            ' throws here even if the request already reached the server. The exception alone
            ' can't show whether the server processed it.
            Dim results() As Object = Me.Invoke("SmartQueryInstanceDelete", New Object() {SmartQueryInstanceDeleteRequest})
            Return CType(results(0),SmartQueryInstanceDeleteReply)
        End Function
        
        Public Overloads Sub SmartQueryInstanceDeleteAsync(ByVal SmartQueryInstanceDeleteRequest As SmartQueryInstanceDeleteRequest)
            Me.SmartQueryInstanceDeleteAsync(SmartQueryInstanceDeleteRequest, Nothing)
        End Sub
        
        Public Overloads Sub SmartQueryInstanceDeleteAsync(ByVal SmartQueryInstanceDeleteRequest As SmartQueryInstanceDeleteRequest, ByVal userState As Object)
            If (Me.SmartQueryInstanceDeleteOperationCompleted Is Nothing) Then
                Me.SmartQueryInstanceDeleteOperationCompleted = AddressOf Me.OnSmartQueryInstanceDeleteOperationCompleted
            End If
            ' Returns immediately, and the outcome of this call is reported only through the
            ' SmartQueryInstanceDeleteCompleted event.
            Me.InvokeAsync("SmartQueryInstanceDelete", New Object() {SmartQueryInstanceDeleteRequest}, Me.SmartQueryInstanceDeleteOperationCompleted, userState)
        End Sub
        
        Private Sub OnSmartQueryInstanceDeleteOperationCompleted(ByVal arg As Object)
            If (Not (Me.SmartQueryInstanceDeleteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SmartQueryInstanceDeleteCompleted(Me, New SmartQueryInstanceDeleteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
