' Sends a set of the remote service's SOAP operations as methods on the partial client class,
' covering role-user sync, selection query info, the current user, settings lookups, generic
' service calls, pings, version and service info, and session end. Each operation takes the same
' path. A blocking method hands its request to Invoke and casts the first result. Two Async
' overloads start the same call through InvokeAsync, using a completion delegate that is created
' on first use. A private handler then turns the framework's InvokeCompletedEventArgs into the
' operation's own completed event. Most operations also copy a reply header into the shared
' ResponseErrorHeaderValue member.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace NonprofitCentralServiceProxy
    
    Partial Public Class AppFxWebService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Starts SyncRoleUsers without blocking and returns once the request is queued; the
        ''' outcome arrives later through SyncRoleUsersCompleted. userState comes back unchanged in
        ''' the event arguments, and CancelAsync uses it to pick out this call.
        ''' </summary>
        Public Overloads Sub SyncRoleUsersAsync(ByVal SyncRoleUsersRequest As SyncRoleUsersRequest, ByVal userState As Object)
            ' The completion delegate is built only on the first asynchronous call and then reused
            ' by every later call, so repeated calls do not each allocate one.
            If (Me.SyncRoleUsersOperationCompleted Is Nothing) Then
                Me.SyncRoleUsersOperationCompleted = AddressOf Me.OnSyncRoleUsersOperationCompleted
            End If
            ' The string must match the name of the synchronous method that carries the SOAP
            ' attributes, because the base class looks up the message layout by that name.
            ' Renaming the method without changing this string breaks the call.
            Me.InvokeAsync("SyncRoleUsers", New Object() {SyncRoleUsersRequest}, Me.SyncRoleUsersOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the background call ends. InvokeAsync posts it through the synchronization
        ''' context captured when the call started, so in a UI application it runs on the thread
        ''' that began the call.
        ''' </summary>
        Private Sub OnSyncRoleUsersOperationCompleted(ByVal arg As Object)
            ' SyncRoleUsersCompletedEvent is the hidden delegate field that VB creates for the
            ' event. When nothing has subscribed it is Nothing, and the result, including any
            ' error, is dropped without notice.
            If (Not (Me.SyncRoleUsersCompletedEvent) Is Nothing) Then
                ' The base class hands its InvokeCompletedEventArgs in as Object, so this cast
                ' recovers the raw results array, the exception if the call failed, the cancel
                ' flag and the caller's userState.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A failure or cancellation reaches subscribers through Error and Cancelled rather
                ' than being thrown, so handlers need to check those before trusting the reply.
                RaiseEvent SyncRoleUsersCompleted(Me, New SyncRoleUsersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The Out header attribute makes the base class copy a ResponseErrorHeaderValue header
        ''' from the reply into the member of that name on this instance. Any later call with the
        ''' same attribute overwrites it, so read it straight after the call it belongs to.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/SelectionGetQueryInfo", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function SelectionGetQueryInfo(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal SelectionGetQueryInfoRequest As SelectionGetQueryInfoRequest) As <System.Xml.Serialization.XmlElementAttribute("SelectionGetQueryInfoReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> SelectionGetQueryInfoReply
            ' Invoke blocks until the reply has been read. A SOAP fault surfaces as a
            ' SoapException instead of a reply object, so the line below is not reached in that
            ' case.
            Dim results() As Object = Me.Invoke("SelectionGetQueryInfo", New Object() {SelectionGetQueryInfoRequest})
            ' With the Bare parameter style the reply element itself is the return value, so the
            ' single entry in results is cast straight to the reply type.
            Return CType(results(0),SelectionGetQueryInfoReply)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState, so the completed event cannot tell apart several
        ''' SelectionGetQueryInfo calls that are running at once.
        ''' </summary>
        Public Overloads Sub SelectionGetQueryInfoAsync(ByVal SelectionGetQueryInfoRequest As SelectionGetQueryInfoRequest)
            Me.SelectionGetQueryInfoAsync(SelectionGetQueryInfoRequest, Nothing)
        End Sub
        
        Public Overloads Sub SelectionGetQueryInfoAsync(ByVal SelectionGetQueryInfoRequest As SelectionGetQueryInfoRequest, ByVal userState As Object)
            If (Me.SelectionGetQueryInfoOperationCompleted Is Nothing) Then
                Me.SelectionGetQueryInfoOperationCompleted = AddressOf Me.OnSelectionGetQueryInfoOperationCompleted
            End If
            ' Builds the same one-element request array as the blocking SelectionGetQueryInfo, so
            ' both paths send an identical body.
            Me.InvokeAsync("SelectionGetQueryInfo", New Object() {SelectionGetQueryInfoRequest}, Me.SelectionGetQueryInfoOperationCompleted, userState)
        End Sub
        
        Private Sub OnSelectionGetQueryInfoOperationCompleted(ByVal arg As Object)
            ' As in the other handlers, no subscriber means the finished result is thrown away.
            If (Not (Me.SelectionGetQueryInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SelectionGetQueryInfoCompleted(Me, New SelectionGetQueryInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The attributes are listed in a different order from SelectionGetQueryInfo, but the
        ''' effect is the same: a Bare document-literal body plus capture of the
        ''' ResponseErrorHeaderValue reply header.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/CurrentUserInfoGet", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function CurrentUserInfoGet(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal CurrentUserInfoGetRequest As CurrentUserInfoGetRequest) As <System.Xml.Serialization.XmlElementAttribute("CurrentUserInfoGetReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> CurrentUserInfoGetReply
            ' The request object becomes the only body element, in the API namespace named on the
            ' parameter attribute.
            Dim results() As Object = Me.Invoke("CurrentUserInfoGet", New Object() {CurrentUserInfoGetRequest})
            Return CType(results(0),CurrentUserInfoGetReply)
        End Function
        
        Public Overloads Sub CurrentUserInfoGetAsync(ByVal CurrentUserInfoGetRequest As CurrentUserInfoGetRequest)
            Me.CurrentUserInfoGetAsync(CurrentUserInfoGetRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is kept by the base class only until this call completes, and is then returned
        ''' in CurrentUserInfoGetCompletedEventArgs.
        ''' </summary>
        Public Overloads Sub CurrentUserInfoGetAsync(ByVal CurrentUserInfoGetRequest As CurrentUserInfoGetRequest, ByVal userState As Object)
            If (Me.CurrentUserInfoGetOperationCompleted Is Nothing) Then
                Me.CurrentUserInfoGetOperationCompleted = AddressOf Me.OnCurrentUserInfoGetOperationCompleted
            End If
            Me.InvokeAsync("CurrentUserInfoGet", New Object() {CurrentUserInfoGetRequest}, Me.CurrentUserInfoGetOperationCompleted, userState)
        End Sub
        
        Private Sub OnCurrentUserInfoGetOperationCompleted(ByVal arg As Object)
            If (Not (Me.CurrentUserInfoGetCompletedEvent) Is Nothing) Then
                ' The cast relies on the base class passing InvokeCompletedEventArgs; a callback
                ' passed in any other form would fail here with an invalid cast.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CurrentUserInfoGetCompleted(Me, New CurrentUserInfoGetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The first attribute argument becomes the SOAPAction header, and the namespaces set the
        ''' element names that the server matches. Both must stay in step with the service contract,
        ''' or the server will not recognise the call.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/GetAvailableREDatabases", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function GetAvailableREDatabases(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal GetAvailableREDatabasesRequest As GetAvailableREDatabasesRequest) As <System.Xml.Serialization.XmlElementAttribute("GetAvailableREDatabasesReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> GetAvailableREDatabasesReply
            ' The request is passed as the one body part; Bare style means no wrapper element
            ' named after the method is added around it.
            Dim results() As Object = Me.Invoke("GetAvailableREDatabases", New Object() {GetAvailableREDatabasesRequest})
            Return CType(results(0),GetAvailableREDatabasesReply)
        End Function
        
        Public Overloads Sub GetAvailableREDatabasesAsync(ByVal GetAvailableREDatabasesRequest As GetAvailableREDatabasesRequest)
            Me.GetAvailableREDatabasesAsync(GetAvailableREDatabasesRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts GetAvailableREDatabases in the background; the reply reaches subscribers of
        ''' GetAvailableREDatabasesCompleted, not this caller.
        ''' </summary>
        Public Overloads Sub GetAvailableREDatabasesAsync(ByVal GetAvailableREDatabasesRequest As GetAvailableREDatabasesRequest, ByVal userState As Object)
            If (Me.GetAvailableREDatabasesOperationCompleted Is Nothing) Then
                Me.GetAvailableREDatabasesOperationCompleted = AddressOf Me.OnGetAvailableREDatabasesOperationCompleted
            End If
            Me.InvokeAsync("GetAvailableREDatabases", New Object() {GetAvailableREDatabasesRequest}, Me.GetAvailableREDatabasesOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAvailableREDatabasesOperationCompleted(ByVal arg As Object)
            ' Checking the backing field before building the arguments skips the allocation when
            ' nobody listens.
            If (Not (Me.GetAvailableREDatabasesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAvailableREDatabasesCompleted(Me, New GetAvailableREDatabasesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Bare document-literal call with ResponseErrorHeaderValue capture, like the lookups above
        ''' it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/GetFiscalYearLastMonth", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function GetFiscalYearLastMonth(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal GetFiscalYearLastMonthRequest As GetFiscalYearLastMonthRequest) As <System.Xml.Serialization.XmlElementAttribute("GetFiscalYearLastMonthReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> GetFiscalYearLastMonthReply
            ' Blocks the calling thread for the full round trip, so UI code would normally use
            ' GetFiscalYearLastMonthAsync instead.
            Dim results() As Object = Me.Invoke("GetFiscalYearLastMonth", New Object() {GetFiscalYearLastMonthRequest})
            Return CType(results(0),GetFiscalYearLastMonthReply)
        End Function
        
        Public Overloads Sub GetFiscalYearLastMonthAsync(ByVal GetFiscalYearLastMonthRequest As GetFiscalYearLastMonthRequest)
            Me.GetFiscalYearLastMonthAsync(GetFiscalYearLastMonthRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' The reply is delivered later through GetFiscalYearLastMonthCompleted; the method itself
        ''' returns nothing.
        ''' </summary>
        Public Overloads Sub GetFiscalYearLastMonthAsync(ByVal GetFiscalYearLastMonthRequest As GetFiscalYearLastMonthRequest, ByVal userState As Object)
            If (Me.GetFiscalYearLastMonthOperationCompleted Is Nothing) Then
                Me.GetFiscalYearLastMonthOperationCompleted = AddressOf Me.OnGetFiscalYearLastMonthOperationCompleted
            End If
            Me.InvokeAsync("GetFiscalYearLastMonth", New Object() {GetFiscalYearLastMonthRequest}, Me.GetFiscalYearLastMonthOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFiscalYearLastMonthOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFiscalYearLastMonthCompletedEvent) Is Nothing) Then
                ' The results array carries the deserialized GetFiscalYearLastMonthReply at index
                ' 0 when the call succeeds.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFiscalYearLastMonthCompleted(Me, New GetFiscalYearLastMonthCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same shape as GetFiscalYearLastMonth. Only the action, element names and reply type
        ''' differ.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/GetFormatPhonesSetting", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function GetFormatPhonesSetting(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal GetFormatPhonesSettingRequest As GetFormatPhonesSettingRequest) As <System.Xml.Serialization.XmlElementAttribute("GetFormatPhonesSettingReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> GetFormatPhonesSettingReply
            ' Uses the shared request-to-Invoke path; the header member is refreshed from this
            ' reply.
            Dim results() As Object = Me.Invoke("GetFormatPhonesSetting", New Object() {GetFormatPhonesSettingRequest})
            Return CType(results(0),GetFormatPhonesSettingReply)
        End Function
        
        Public Overloads Sub GetFormatPhonesSettingAsync(ByVal GetFormatPhonesSettingRequest As GetFormatPhonesSettingRequest)
            Me.GetFormatPhonesSettingAsync(GetFormatPhonesSettingRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' The delegate field for this operation is separate from the others, so each operation
        ''' keeps its own cached callback.
        ''' </summary>
        Public Overloads Sub GetFormatPhonesSettingAsync(ByVal GetFormatPhonesSettingRequest As GetFormatPhonesSettingRequest, ByVal userState As Object)
            If (Me.GetFormatPhonesSettingOperationCompleted Is Nothing) Then
                Me.GetFormatPhonesSettingOperationCompleted = AddressOf Me.OnGetFormatPhonesSettingOperationCompleted
            End If
            Me.InvokeAsync("GetFormatPhonesSetting", New Object() {GetFormatPhonesSettingRequest}, Me.GetFormatPhonesSettingOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFormatPhonesSettingOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFormatPhonesSettingCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFormatPhonesSettingCompleted(Me, New GetFormatPhonesSettingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' InvokeService also records the ResponseErrorHeaderValue reply header, so a caller
        ''' checking for service-side errors should read that member right after the call.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/InvokeService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function InvokeService(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal InvokeServiceRequest As InvokeServiceRequest) As <System.Xml.Serialization.XmlElementAttribute("InvokeServiceReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> InvokeServiceReply
            ' The whole InvokeServiceRequest object is serialized as the body; what it asks the
            ' server to run is set inside that object, not here.
            Dim results() As Object = Me.Invoke("InvokeService", New Object() {InvokeServiceRequest})
            Return CType(results(0),InvokeServiceReply)
        End Function
        
        Public Overloads Sub InvokeServiceAsync(ByVal InvokeServiceRequest As InvokeServiceRequest)
            Me.InvokeServiceAsync(InvokeServiceRequest, Nothing)
        End Sub
        
        Public Overloads Sub InvokeServiceAsync(ByVal InvokeServiceRequest As InvokeServiceRequest, ByVal userState As Object)
            ' Same lazy creation of the delegate as the other Async methods; the first
            ' InvokeServiceAsync call sets the field.
            If (Me.InvokeServiceOperationCompleted Is Nothing) Then
                Me.InvokeServiceOperationCompleted = AddressOf Me.OnInvokeServiceOperationCompleted
            End If
            Me.InvokeAsync("InvokeService", New Object() {InvokeServiceRequest}, Me.InvokeServiceOperationCompleted, userState)
        End Sub
        
        Private Sub OnInvokeServiceOperationCompleted(ByVal arg As Object)
            If (Not (Me.InvokeServiceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent InvokeServiceCompleted(Me, New InvokeServiceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike Ping, this takes and returns a plain String and has no header attribute. It
        ''' therefore needs no request or reply types and leaves ResponseErrorHeaderValue as the
        ''' previous call set it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/PingSimple", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function PingSimple(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal PingSimpleRequest As String) As <System.Xml.Serialization.XmlElementAttribute("PingSimpleReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> String
            ' The string becomes the text of the PingSimpleRequest element, and results(0) holds
            ' the text read from the PingSimpleReply element.
            Dim results() As Object = Me.Invoke("PingSimple", New Object() {PingSimpleRequest})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub PingSimpleAsync(ByVal PingSimpleRequest As String)
            Me.PingSimpleAsync(PingSimpleRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of the string ping; the reply text arrives through PingSimpleCompleted.
        ''' </summary>
        Public Overloads Sub PingSimpleAsync(ByVal PingSimpleRequest As String, ByVal userState As Object)
            If (Me.PingSimpleOperationCompleted Is Nothing) Then
                Me.PingSimpleOperationCompleted = AddressOf Me.OnPingSimpleOperationCompleted
            End If
            Me.InvokeAsync("PingSimple", New Object() {PingSimpleRequest}, Me.PingSimpleOperationCompleted, userState)
        End Sub
        
        Private Sub OnPingSimpleOperationCompleted(ByVal arg As Object)
            If (Not (Me.PingSimpleCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent PingSimpleCompleted(Me, New PingSimpleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Structured ping with typed request and reply. It also captures the
        ''' ResponseErrorHeaderValue header, so it can report service-side errors where PingSimple
        ''' cannot.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/Ping", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function Ping(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal PingRequest As PingRequest) As <System.Xml.Serialization.XmlElementAttribute("PingReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> PingReply
            ' A SOAP fault here comes back as a SoapException, which lets a caller tell a
            ' reachable but failing service apart from a successful reply.
            Dim results() As Object = Me.Invoke("Ping", New Object() {PingRequest})
            Return CType(results(0),PingReply)
        End Function
        
        Public Overloads Sub PingAsync(ByVal PingRequest As PingRequest)
            Me.PingAsync(PingRequest, Nothing)
        End Sub
        
        Public Overloads Sub PingAsync(ByVal PingRequest As PingRequest, ByVal userState As Object)
            If (Me.PingOperationCompleted Is Nothing) Then
                Me.PingOperationCompleted = AddressOf Me.OnPingOperationCompleted
            End If
            Me.InvokeAsync("Ping", New Object() {PingRequest}, Me.PingOperationCompleted, userState)
        End Sub
        
        Private Sub OnPingOperationCompleted(ByVal arg As Object)
            If (Not (Me.PingCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent PingCompleted(Me, New PingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Wrapped style with no parameters sends an empty ServiceInfoGetVersionNumberRequest
        ''' element. The integer is read from a ServiceVersionNumber child inside
        ''' ServiceInfoGetVersionNumberReply, as the names in this attribute and on the return type
        ''' state.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/ServiceInfoGetVersionNumber", RequestElementName:="ServiceInfoGetVersionNumberRequest", RequestNamespace:="Eltelix.AppFx.WebService.API.1", ResponseElementName:="ServiceInfoGetVersionNumberReply", ResponseNamespace:="Eltelix.AppFx.WebService.API.1", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ServiceInfoGetVersionNumber() As <System.Xml.Serialization.XmlElementAttribute("ServiceVersionNumber")> Integer
            ' New Object(-1) {} is a zero-length array, because VB array bounds give the upper
            ' index; it matches the empty parameter list.
            Dim results() As Object = Me.Invoke("ServiceInfoGetVersionNumber", New Object(-1) {})
            ' results(0) holds the value taken from the ServiceVersionNumber element, and CType
            ' converts it to Integer.
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub ServiceInfoGetVersionNumberAsync()
            Me.ServiceInfoGetVersionNumberAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' No request argument is needed, so the overloads differ only by whether a userState is
        ''' supplied.
        ''' </summary>
        Public Overloads Sub ServiceInfoGetVersionNumberAsync(ByVal userState As Object)
            If (Me.ServiceInfoGetVersionNumberOperationCompleted Is Nothing) Then
                Me.ServiceInfoGetVersionNumberOperationCompleted = AddressOf Me.OnServiceInfoGetVersionNumberOperationCompleted
            End If
            ' Passes the same empty parameter array as the blocking call, so both paths send the
            ' same empty wrapper element.
            Me.InvokeAsync("ServiceInfoGetVersionNumber", New Object(-1) {}, Me.ServiceInfoGetVersionNumberOperationCompleted, userState)
        End Sub
        
        Private Sub OnServiceInfoGetVersionNumberOperationCompleted(ByVal arg As Object)
            If (Not (Me.ServiceInfoGetVersionNumberCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ServiceInfoGetVersionNumberCompleted(Me, New ServiceInfoGetVersionNumberCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same wrapped, parameterless layout as ServiceInfoGetVersionNumber, but the reply child
        ''' is a ServiceVersionInfo element deserialized into that type. No header is captured.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/ServiceInfoGetVersionInfo", RequestElementName:="ServiceInfoGetVersionInfoRequest", RequestNamespace:="Eltelix.AppFx.WebService.API.1", ResponseElementName:="ServiceInfoGetVersionInfoReply", ResponseNamespace:="Eltelix.AppFx.WebService.API.1", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ServiceInfoGetVersionInfo() As <System.Xml.Serialization.XmlElementAttribute("ServiceVersionInfo")> ServiceVersionInfo
            ' Zero-length argument array because the operation takes no input.
            Dim results() As Object = Me.Invoke("ServiceInfoGetVersionInfo", New Object(-1) {})
            Return CType(results(0),ServiceVersionInfo)
        End Function
        
        Public Overloads Sub ServiceInfoGetVersionInfoAsync()
            Me.ServiceInfoGetVersionInfoAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' The result reaches subscribers of ServiceInfoGetVersionInfoCompleted; without a
        ''' subscriber it is lost.
        ''' </summary>
        Public Overloads Sub ServiceInfoGetVersionInfoAsync(ByVal userState As Object)
            If (Me.ServiceInfoGetVersionInfoOperationCompleted Is Nothing) Then
                Me.ServiceInfoGetVersionInfoOperationCompleted = AddressOf Me.OnServiceInfoGetVersionInfoOperationCompleted
            End If
            Me.InvokeAsync("ServiceInfoGetVersionInfo", New Object(-1) {}, Me.ServiceInfoGetVersionInfoOperationCompleted, userState)
        End Sub
        
        Private Sub OnServiceInfoGetVersionInfoOperationCompleted(ByVal arg As Object)
            If (Not (Me.ServiceInfoGetVersionInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ServiceInfoGetVersionInfoCompleted(Me, New ServiceInfoGetVersionInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike the two wrapped version calls, this one uses a typed request and reply in Bare
        ''' style and records the ResponseErrorHeaderValue header.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/ServiceInfoGet", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function ServiceInfoGet(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal ServiceInfoGetRequest As ServiceInfoGetRequest) As <System.Xml.Serialization.XmlElementAttribute("ServiceInfoGetReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> ServiceInfoGetReply
            ' The reply element is returned whole, so fields of ServiceInfoGetReply come straight
            ' from the server's XML.
            Dim results() As Object = Me.Invoke("ServiceInfoGet", New Object() {ServiceInfoGetRequest})
            Return CType(results(0),ServiceInfoGetReply)
        End Function
        
        Public Overloads Sub ServiceInfoGetAsync(ByVal ServiceInfoGetRequest As ServiceInfoGetRequest)
            Me.ServiceInfoGetAsync(ServiceInfoGetRequest, Nothing)
        End Sub
        
        Public Overloads Sub ServiceInfoGetAsync(ByVal ServiceInfoGetRequest As ServiceInfoGetRequest, ByVal userState As Object)
            If (Me.ServiceInfoGetOperationCompleted Is Nothing) Then
                Me.ServiceInfoGetOperationCompleted = AddressOf Me.OnServiceInfoGetOperationCompleted
            End If
            Me.InvokeAsync("ServiceInfoGet", New Object() {ServiceInfoGetRequest}, Me.ServiceInfoGetOperationCompleted, userState)
        End Sub
        
        Private Sub OnServiceInfoGetOperationCompleted(ByVal arg As Object)
            If (Not (Me.ServiceInfoGetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ServiceInfoGetCompleted(Me, New ServiceInfoGetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' OneWay:=True makes the call return once the server accepts the request, without reading
        ''' a reply body. No result or reply header comes back, and errors the server hits after
        ''' accepting are not reported to the client.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/SessionEndOneWay", OneWay:=True, Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Sub SessionEndOneWay(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal SessionEndOneWayRequest As SessionEndOneWayRequest)
            ' The value Invoke returns is discarded, because a one-way operation has no results to
            ' read.
            Me.Invoke("SessionEndOneWay", New Object() {SessionEndOneWayRequest})
        End Sub
        
        Public Overloads Sub SessionEndOneWayAsync(ByVal SessionEndOneWayRequest As SessionEndOneWayRequest)
            Me.SessionEndOneWayAsync(SessionEndOneWayRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Even though the call is one-way, this path still raises a completed event; it signals
        ''' only that sending ended, failed or was cancelled.
        ''' </summary>
        Public Overloads Sub SessionEndOneWayAsync(ByVal SessionEndOneWayRequest As SessionEndOneWayRequest, ByVal userState As Object)
            If (Me.SessionEndOneWayOperationCompleted Is Nothing) Then
                Me.SessionEndOneWayOperationCompleted = AddressOf Me.OnSessionEndOneWayOperationCompleted
            End If
            Me.InvokeAsync("SessionEndOneWay", New Object() {SessionEndOneWayRequest}, Me.SessionEndOneWayOperationCompleted, userState)
        End Sub
        
        Private Sub OnSessionEndOneWayOperationCompleted(ByVal arg As Object)
            If (Not (Me.SessionEndOneWayCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Plain AsyncCompletedEventArgs is used because there are no results to carry.
                ' Only the error, the cancel flag and userState are passed on.
                RaiseEvent SessionEndOneWayCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
