' Exposes remote operations as client calls over SOAP: smart query instance lookup, metadata, save
' and static ID set refresh, plus getting and saving batch, shell, favorites and home page
' settings. Each operation follows one path. A blocking function hands the request object to
' Invoke and casts the first returned object to the reply type. The async overloads pass the same
' request to InvokeAsync with a cached callback, which turns the framework's completion arguments
' into that operation's own Completed event. The shared state is the per-operation callback
' fields, the event backing fields and the ResponseErrorHeaderValue member that the out header
' fills; a handler must be attached before an async call finishes or its outcome is dropped.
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
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/SmartQueryInstanceGetIDByName", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function SmartQueryInstanceGetIDByName(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal SmartQueryInstanceGetIDByNameRequest As SmartQueryInstanceGetIDByNameRequest) As <System.Xml.Serialization.XmlElementAttribute("SmartQueryInstanceGetIDByNameReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> SmartQueryInstanceGetIDByNameReply
            ' Invoke finds this method's SOAP settings by the name string, so the string must
            ' match the function name exactly. It serializes the request as the whole body element
            ' (Bare style) and blocks until the reply is parsed. A SOAP fault surfaces here as a
            ' SoapException, not as a reply object. The response header named in the attribute is
            ' copied into ResponseErrorHeaderValue.
            Dim results() As Object = Me.Invoke("SmartQueryInstanceGetIDByName", New Object() {SmartQueryInstanceGetIDByNameRequest})
            ' A bare reply has one body element, so the array holds one object at index 0. CType
            ' yields Nothing if that element is Nothing and throws InvalidCastException if it is
            ' some other type.
            Return CType(results(0),SmartQueryInstanceGetIDByNameReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SmartQueryInstanceGetIDByNameAsync(ByVal SmartQueryInstanceGetIDByNameRequest As SmartQueryInstanceGetIDByNameRequest)
            ' Passing Nothing as the user state means the Completed handler cannot tell
            ' overlapping lookups apart; use the two-argument overload to tag each call.
            Me.SmartQueryInstanceGetIDByNameAsync(SmartQueryInstanceGetIDByNameRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SmartQueryInstanceGetIDByNameAsync(ByVal SmartQueryInstanceGetIDByNameRequest As SmartQueryInstanceGetIDByNameRequest, ByVal userState As Object)
            ' The callback delegate is built on first use and kept in this field, so later calls
            ' reuse one SendOrPostCallback instead of creating one per request. The check takes no
            ' lock; two threads arriving together each build an equivalent delegate, and the later
            ' assignment stays.
            If (Me.SmartQueryInstanceGetIDByNameOperationCompleted Is Nothing) Then
                ' AddressOf binds to this instance, so completions route back to the proxy object
                ' that started the call.
                Me.SmartQueryInstanceGetIDByNameOperationCompleted = AddressOf Me.OnSmartQueryInstanceGetIDByNameOperationCompleted
            End If
            ' InvokeAsync returns at once. When the response or an error arrives, the callback is
            ' posted through the synchronization context captured at this call, so in a UI app the
            ' handler runs on the calling thread. userState travels unchanged to the event
            ' arguments.
            Me.InvokeAsync("SmartQueryInstanceGetIDByName", New Object() {SmartQueryInstanceGetIDByNameRequest}, Me.SmartQueryInstanceGetIDByNameOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the framework's completion object and republishes it as the typed
        ''' SmartQueryInstanceGetIDByNameCompleted event.
        ''' </summary>
        Private Sub OnSmartQueryInstanceGetIDByNameOperationCompleted(ByVal arg As Object)
            ' The name ending in Event is the delegate field that VB creates behind the event.
            ' When no handler is attached, this test fails and the reply, error or cancellation is
            ' discarded without notice.
            If (Not (Me.SmartQueryInstanceGetIDByNameCompletedEvent) Is Nothing) Then
                ' The parameter is typed Object to fit SendOrPostCallback; it is cast back to
                ' InvokeCompletedEventArgs, the type InvokeAsync delivers.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied across as they are. On
                ' failure Error carries the exception and Results may be empty, so handlers should
                ' check Error and Cancelled before reading the reply.
                RaiseEvent SmartQueryInstanceGetIDByNameCompleted(Me, New SmartQueryInstanceGetIDByNameCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/SmartQueryInstanceGetMetaData", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function SmartQueryInstanceGetMetaData(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal SmartQueryInstanceGetMetaDataRequest As SmartQueryInstanceGetMetaDataRequest) As <System.Xml.Serialization.XmlElementAttribute("SmartQueryInstanceGetMetaDataReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> SmartQueryInstanceGetMetaDataReply
            ' Same blocking pattern as the ID lookup, sending a
            ' SmartQueryInstanceGetMetaDataRequest. The calling thread waits for the full round
            ' trip, bounded only by the proxy's Timeout setting.
            Dim results() As Object = Me.Invoke("SmartQueryInstanceGetMetaData", New Object() {SmartQueryInstanceGetMetaDataRequest})
            ' The single body element comes back as the metadata reply; a wrong element type fails
            ' here with InvalidCastException.
            Return CType(results(0),SmartQueryInstanceGetMetaDataReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SmartQueryInstanceGetMetaDataAsync(ByVal SmartQueryInstanceGetMetaDataRequest As SmartQueryInstanceGetMetaDataRequest)
            ' Forwards with no user state, which suits callers that issue one metadata request at
            ' a time.
            Me.SmartQueryInstanceGetMetaDataAsync(SmartQueryInstanceGetMetaDataRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SmartQueryInstanceGetMetaDataAsync(ByVal SmartQueryInstanceGetMetaDataRequest As SmartQueryInstanceGetMetaDataRequest, ByVal userState As Object)
            ' Lazily caches the metadata callback in its own field, separate from every other
            ' operation's field.
            If (Me.SmartQueryInstanceGetMetaDataOperationCompleted Is Nothing) Then
                Me.SmartQueryInstanceGetMetaDataOperationCompleted = AddressOf Me.OnSmartQueryInstanceGetMetaDataOperationCompleted
            End If
            ' The action name string ties the call to the SOAP settings of
            ' SmartQueryInstanceGetMetaData, so a renamed function must update it too.
            Me.InvokeAsync("SmartQueryInstanceGetMetaData", New Object() {SmartQueryInstanceGetMetaDataRequest}, Me.SmartQueryInstanceGetMetaDataOperationCompleted, userState)
        End Sub
        
        Private Sub OnSmartQueryInstanceGetMetaDataOperationCompleted(ByVal arg As Object)
            ' Skips raising the event when nobody has subscribed.
            If (Not (Me.SmartQueryInstanceGetMetaDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Two calls tagged "first" and "second" raise this event twice. Each e.UserState
                ' tells the handler which request it answers, in whatever order the server
                ' replies.
                RaiseEvent SmartQueryInstanceGetMetaDataCompleted(Me, New SmartQueryInstanceGetMetaDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/SmartQueryInstanceSave", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function SmartQueryInstanceSave(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal SmartQueryInstanceSaveRequest As SmartQueryInstanceSaveRequest) As <System.Xml.Serialization.XmlElementAttribute("SmartQueryInstanceSaveReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> SmartQueryInstanceSaveReply
            ' The attributes are listed in the other order here (document method first, header
            ' second), which changes nothing. The save request travels under the
            ' SmartQueryInstanceSave action and blocks until the server acknowledges.
            Dim results() As Object = Me.Invoke("SmartQueryInstanceSave", New Object() {SmartQueryInstanceSaveRequest})
            ' If the server faults, the exception from Invoke means this cast is never reached, so
            ' a returned reply means the call itself completed.
            Return CType(results(0),SmartQueryInstanceSaveReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SmartQueryInstanceSaveAsync(ByVal SmartQueryInstanceSaveRequest As SmartQueryInstanceSaveRequest)
            ' Untagged save; a second save issued before the first completes produces two events
            ' with identical Nothing user state.
            Me.SmartQueryInstanceSaveAsync(SmartQueryInstanceSaveRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SmartQueryInstanceSaveAsync(ByVal SmartQueryInstanceSaveRequest As SmartQueryInstanceSaveRequest, ByVal userState As Object)
            ' Only the first async save creates the callback delegate; later saves reuse it.
            If (Me.SmartQueryInstanceSaveOperationCompleted Is Nothing) Then
                Me.SmartQueryInstanceSaveOperationCompleted = AddressOf Me.OnSmartQueryInstanceSaveOperationCompleted
            End If
            ' The request object is captured in the argument array now, but it is serialized
            ' later, on the async path. Changing it before the send happens could alter what is
            ' saved.
            Me.InvokeAsync("SmartQueryInstanceSave", New Object() {SmartQueryInstanceSaveRequest}, Me.SmartQueryInstanceSaveOperationCompleted, userState)
        End Sub
        
        Private Sub OnSmartQueryInstanceSaveOperationCompleted(ByVal arg As Object)
            ' An unhandled async save gives no sign of success or failure to the caller.
            If (Not (Me.SmartQueryInstanceSaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers that ignore Error would treat a failed save as done; the exception is
                ' delivered here rather than thrown.
                RaiseEvent SmartQueryInstanceSaveCompleted(Me, New SmartQueryInstanceSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/SmartQueryRefreshStaticIDSet", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function SmartQueryRefreshStaticIDSet(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal SmartQueryRefreshStaticIDSetRequest As SmartQueryRefreshStaticIDSetRequest) As <System.Xml.Serialization.XmlElementAttribute("SmartQueryRefreshStaticIDSetReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> SmartQueryRefreshStaticIDSetReply
            ' Sends a static ID set refresh request and blocks until the reply returns. Faults
            ' raise SoapException, and the error header is still written to
            ' ResponseErrorHeaderValue.
            Dim results() As Object = Me.Invoke("SmartQueryRefreshStaticIDSet", New Object() {SmartQueryRefreshStaticIDSetRequest})
            ' Casts the sole reply element to SmartQueryRefreshStaticIDSetReply.
            Return CType(results(0),SmartQueryRefreshStaticIDSetReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SmartQueryRefreshStaticIDSetAsync(ByVal SmartQueryRefreshStaticIDSetRequest As SmartQueryRefreshStaticIDSetRequest)
            ' One-argument form of the refresh call, with the user state left as Nothing.
            Me.SmartQueryRefreshStaticIDSetAsync(SmartQueryRefreshStaticIDSetRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SmartQueryRefreshStaticIDSetAsync(ByVal SmartQueryRefreshStaticIDSetRequest As SmartQueryRefreshStaticIDSetRequest, ByVal userState As Object)
            ' The refresh callback field is filled once and then reused for every later async
            ' refresh.
            If (Me.SmartQueryRefreshStaticIDSetOperationCompleted Is Nothing) Then
                Me.SmartQueryRefreshStaticIDSetOperationCompleted = AddressOf Me.OnSmartQueryRefreshStaticIDSetOperationCompleted
            End If
            ' Completion arrives through OnSmartQueryRefreshStaticIDSetOperationCompleted,
            ' carrying this userState.
            Me.InvokeAsync("SmartQueryRefreshStaticIDSet", New Object() {SmartQueryRefreshStaticIDSetRequest}, Me.SmartQueryRefreshStaticIDSetOperationCompleted, userState)
        End Sub
        
        Private Sub OnSmartQueryRefreshStaticIDSetOperationCompleted(ByVal arg As Object)
            ' Without a subscriber, the refresh outcome is dropped here.
            If (Not (Me.SmartQueryRefreshStaticIDSetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the completion data in the refresh-specific event args, so handlers get a
                ' typed reply, not the raw results array.
                RaiseEvent SmartQueryRefreshStaticIDSetCompleted(Me, New SmartQueryRefreshStaticIDSetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/BatchSettingsGet", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function BatchSettingsGet(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal BatchSettingsGetRequest As BatchSettingsGetRequest) As <System.Xml.Serialization.XmlElementAttribute("BatchSettingsGetReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> BatchSettingsGetReply
            ' Fetches batch settings synchronously; the request object becomes the whole SOAP
            ' body.
            Dim results() As Object = Me.Invoke("BatchSettingsGet", New Object() {BatchSettingsGetRequest})
            ' Index 0 holds the reply, because the bare style returns exactly the one body
            ' element.
            Return CType(results(0),BatchSettingsGetReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub BatchSettingsGetAsync(ByVal BatchSettingsGetRequest As BatchSettingsGetRequest)
            ' Delegates to the tagged overload with Nothing as the state.
            Me.BatchSettingsGetAsync(BatchSettingsGetRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub BatchSettingsGetAsync(ByVal BatchSettingsGetRequest As BatchSettingsGetRequest, ByVal userState As Object)
            ' Creates the batch-settings callback only once, on the first async get.
            If (Me.BatchSettingsGetOperationCompleted Is Nothing) Then
                Me.BatchSettingsGetOperationCompleted = AddressOf Me.OnBatchSettingsGetOperationCompleted
            End If
            ' Control returns to the caller at once; the reply comes back later through the
            ' BatchSettingsGetCompleted event.
            Me.InvokeAsync("BatchSettingsGet", New Object() {BatchSettingsGetRequest}, Me.BatchSettingsGetOperationCompleted, userState)
        End Sub
        
        Private Sub OnBatchSettingsGetOperationCompleted(ByVal arg As Object)
            ' Tests the event's backing delegate for subscribers before doing any work.
            If (Not (Me.BatchSettingsGetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Cancelled is true when the call was stopped before finishing; in that case no
                ' usable reply comes with it.
                RaiseEvent BatchSettingsGetCompleted(Me, New BatchSettingsGetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/BatchSettingsSave", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function BatchSettingsSave(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal BatchSettingsSaveRequest As BatchSettingsSaveRequest) As <System.Xml.Serialization.XmlElementAttribute("BatchSettingsSaveReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> BatchSettingsSaveReply
            ' Saves batch settings with a blocking round trip under the BatchSettingsSave action.
            Dim results() As Object = Me.Invoke("BatchSettingsSave", New Object() {BatchSettingsSaveRequest})
            ' A reply object here means the save call completed without a SOAP fault.
            Return CType(results(0),BatchSettingsSaveReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub BatchSettingsSaveAsync(ByVal BatchSettingsSaveRequest As BatchSettingsSaveRequest)
            ' Untagged async batch save.
            Me.BatchSettingsSaveAsync(BatchSettingsSaveRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub BatchSettingsSaveAsync(ByVal BatchSettingsSaveRequest As BatchSettingsSaveRequest, ByVal userState As Object)
            ' Batch-save callback, built on first use.
            If (Me.BatchSettingsSaveOperationCompleted Is Nothing) Then
                Me.BatchSettingsSaveOperationCompleted = AddressOf Me.OnBatchSettingsSaveOperationCompleted
            End If
            ' The userState given here is returned as e.UserState, so callers can match saves to
            ' their replies.
            Me.InvokeAsync("BatchSettingsSave", New Object() {BatchSettingsSaveRequest}, Me.BatchSettingsSaveOperationCompleted, userState)
        End Sub
        
        Private Sub OnBatchSettingsSaveOperationCompleted(ByVal arg As Object)
            ' No handler means the caller never learns the outcome of the async save.
            If (Not (Me.BatchSettingsSaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards error, cancellation and reply together, so one handler sees every
                ' outcome.
                RaiseEvent BatchSettingsSaveCompleted(Me, New BatchSettingsSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/ShellSettingsGet", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function ShellSettingsGet(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal ShellSettingsGetRequest As ShellSettingsGetRequest) As <System.Xml.Serialization.XmlElementAttribute("ShellSettingsGetReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> ShellSettingsGetReply
            ' Reads shell settings synchronously; as with the query save, the attribute order has
            ' no effect.
            Dim results() As Object = Me.Invoke("ShellSettingsGet", New Object() {ShellSettingsGetRequest})
            ' Shell settings reply taken from the single returned element.
            Return CType(results(0),ShellSettingsGetReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ShellSettingsGetAsync(ByVal ShellSettingsGetRequest As ShellSettingsGetRequest)
            ' Convenience form of the shell-settings request, with no state tag.
            Me.ShellSettingsGetAsync(ShellSettingsGetRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ShellSettingsGetAsync(ByVal ShellSettingsGetRequest As ShellSettingsGetRequest, ByVal userState As Object)
            ' The shell-settings callback is cached the same way as every other operation's.
            If (Me.ShellSettingsGetOperationCompleted Is Nothing) Then
                Me.ShellSettingsGetOperationCompleted = AddressOf Me.OnShellSettingsGetOperationCompleted
            End If
            ' The method name string must match the ShellSettingsGet function, or the async call
            ' cannot find its SOAP settings.
            Me.InvokeAsync("ShellSettingsGet", New Object() {ShellSettingsGetRequest}, Me.ShellSettingsGetOperationCompleted, userState)
        End Sub
        
        Private Sub OnShellSettingsGetOperationCompleted(ByVal arg As Object)
            ' Raises nothing when no listener is attached.
            If (Not (Me.ShellSettingsGetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed event args give handlers the reply as ShellSettingsGetReply.
                RaiseEvent ShellSettingsGetCompleted(Me, New ShellSettingsGetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/ShellSettingsSave", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function ShellSettingsSave(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal ShellSettingsSaveRequest As ShellSettingsSaveRequest) As <System.Xml.Serialization.XmlElementAttribute("ShellSettingsSaveReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> ShellSettingsSaveReply
            ' Saves shell settings and waits for the server's reply.
            Dim results() As Object = Me.Invoke("ShellSettingsSave", New Object() {ShellSettingsSaveRequest})
            ' Cast of the one reply element; an unexpected type throws InvalidCastException.
            Return CType(results(0),ShellSettingsSaveReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ShellSettingsSaveAsync(ByVal ShellSettingsSaveRequest As ShellSettingsSaveRequest)
            ' Passes Nothing as the state, so these saves cannot be told apart in the handler.
            Me.ShellSettingsSaveAsync(ShellSettingsSaveRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ShellSettingsSaveAsync(ByVal ShellSettingsSaveRequest As ShellSettingsSaveRequest, ByVal userState As Object)
            ' First async shell save builds the callback; later ones reuse it.
            If (Me.ShellSettingsSaveOperationCompleted Is Nothing) Then
                Me.ShellSettingsSaveOperationCompleted = AddressOf Me.OnShellSettingsSaveOperationCompleted
            End If
            ' Starts the save and returns at once; the outcome comes only through the event.
            Me.InvokeAsync("ShellSettingsSave", New Object() {ShellSettingsSaveRequest}, Me.ShellSettingsSaveOperationCompleted, userState)
        End Sub
        
        Private Sub OnShellSettingsSaveOperationCompleted(ByVal arg As Object)
            ' The outcome is lost if no handler is attached.
            If (Not (Me.ShellSettingsSaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error is set when the save failed, so handlers should check it before trusting
                ' the reply.
                RaiseEvent ShellSettingsSaveCompleted(Me, New ShellSettingsSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/UserFavoritesGet", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function UserFavoritesGet(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal UserFavoritesGetRequest As UserFavoritesGetRequest) As <System.Xml.Serialization.XmlElementAttribute("UserFavoritesGetReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> UserFavoritesGetReply
            ' Fetches the user's favorites with a blocking SOAP call.
            Dim results() As Object = Me.Invoke("UserFavoritesGet", New Object() {UserFavoritesGetRequest})
            ' The favorites reply is the first and only element.
            Return CType(results(0),UserFavoritesGetReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UserFavoritesGetAsync(ByVal UserFavoritesGetRequest As UserFavoritesGetRequest)
            ' Untagged favorites fetch.
            Me.UserFavoritesGetAsync(UserFavoritesGetRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UserFavoritesGetAsync(ByVal UserFavoritesGetRequest As UserFavoritesGetRequest, ByVal userState As Object)
            ' Caches the favorites-get callback on first use.
            If (Me.UserFavoritesGetOperationCompleted Is Nothing) Then
                Me.UserFavoritesGetOperationCompleted = AddressOf Me.OnUserFavoritesGetOperationCompleted
            End If
            ' Completion comes back through OnUserFavoritesGetOperationCompleted on the captured
            ' context.
            Me.InvokeAsync("UserFavoritesGet", New Object() {UserFavoritesGetRequest}, Me.UserFavoritesGetOperationCompleted, userState)
        End Sub
        
        Private Sub OnUserFavoritesGetOperationCompleted(ByVal arg As Object)
            ' Checks for subscribers first.
            If (Not (Me.UserFavoritesGetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the completion data in favorites-specific event args.
                RaiseEvent UserFavoritesGetCompleted(Me, New UserFavoritesGetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/UserFavoritesSave", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function UserFavoritesSave(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal UserFavoritesSaveRequest As UserFavoritesSaveRequest) As <System.Xml.Serialization.XmlElementAttribute("UserFavoritesSaveReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> UserFavoritesSaveReply
            ' Saves favorites synchronously under the UserFavoritesSave action.
            Dim results() As Object = Me.Invoke("UserFavoritesSave", New Object() {UserFavoritesSaveRequest})
            ' The reply is cast from index 0.
            Return CType(results(0),UserFavoritesSaveReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UserFavoritesSaveAsync(ByVal UserFavoritesSaveRequest As UserFavoritesSaveRequest)
            ' Passes no state for this favorites save.
            Me.UserFavoritesSaveAsync(UserFavoritesSaveRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UserFavoritesSaveAsync(ByVal UserFavoritesSaveRequest As UserFavoritesSaveRequest, ByVal userState As Object)
            ' The favorites-save callback field is filled once.
            If (Me.UserFavoritesSaveOperationCompleted Is Nothing) Then
                Me.UserFavoritesSaveOperationCompleted = AddressOf Me.OnUserFavoritesSaveOperationCompleted
            End If
            ' The request is serialized on the async path, after this method returns.
            Me.InvokeAsync("UserFavoritesSave", New Object() {UserFavoritesSaveRequest}, Me.UserFavoritesSaveOperationCompleted, userState)
        End Sub
        
        Private Sub OnUserFavoritesSaveOperationCompleted(ByVal arg As Object)
            ' Without a listener, the result of the save is discarded.
            If (Not (Me.UserFavoritesSaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards all four completion values to handlers.
                RaiseEvent UserFavoritesSaveCompleted(Me, New UserFavoritesSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/UserHomePageGet", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function UserHomePageGet(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal UserHomePageGetRequest As UserHomePageGetRequest) As <System.Xml.Serialization.XmlElementAttribute("UserHomePageGetReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> UserHomePageGetReply
            ' Fetches home page settings with a blocking call; a fault raises SoapException here.
            Dim results() As Object = Me.Invoke("UserHomePageGet", New Object() {UserHomePageGetRequest})
            ' The home page reply comes from the single body element.
            Return CType(results(0),UserHomePageGetReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UserHomePageGetAsync(ByVal UserHomePageGetRequest As UserHomePageGetRequest)
            ' Untagged home page fetch.
            Me.UserHomePageGetAsync(UserHomePageGetRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UserHomePageGetAsync(ByVal UserHomePageGetRequest As UserHomePageGetRequest, ByVal userState As Object)
            ' Creates the home-page-get callback on first use.
            If (Me.UserHomePageGetOperationCompleted Is Nothing) Then
                Me.UserHomePageGetOperationCompleted = AddressOf Me.OnUserHomePageGetOperationCompleted
            End If
            ' Returns at once; the result arrives later through UserHomePageGetCompleted.
            Me.InvokeAsync("UserHomePageGet", New Object() {UserHomePageGetRequest}, Me.UserHomePageGetOperationCompleted, userState)
        End Sub
        
        Private Sub OnUserHomePageGetOperationCompleted(ByVal arg As Object)
            ' Raises nothing if no one is listening.
            If (Not (Me.UserHomePageGetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers receive the typed reply together with any error and the call's
                ' UserState.
                RaiseEvent UserHomePageGetCompleted(Me, New UserHomePageGetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/UserHomePageSave", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function UserHomePageSave(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> ByVal UserHomePageSaveRequest As UserHomePageSaveRequest) As <System.Xml.Serialization.XmlElementAttribute("UserHomePageSaveReply", [Namespace]:="Eltelix.AppFx.WebService.API.1")> UserHomePageSaveReply
            ' Saves home page settings, waiting for the server; the out error header is captured
            ' as in every other call.
            Dim results() As Object = Me.Invoke("UserHomePageSave", New Object() {UserHomePageSaveRequest})
            ' A cast failure here means the body element was not a UserHomePageSaveReply.
            Return CType(results(0),UserHomePageSaveReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UserHomePageSaveAsync(ByVal UserHomePageSaveRequest As UserHomePageSaveRequest)
            ' Forwards to the two-argument overload with Nothing, so these home page saves carry
            ' no state for the handler to match on.
            Me.UserHomePageSaveAsync(UserHomePageSaveRequest, Nothing)
        End Sub
        
    End Class
    
End Namespace
