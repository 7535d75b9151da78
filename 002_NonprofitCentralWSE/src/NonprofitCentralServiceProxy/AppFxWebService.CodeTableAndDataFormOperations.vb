' Sends a series of remote SOAP operations as typed calls on a web service client. The operations
' are named after code tables, countries, dashboards, data forms and data lists. Most operations
' have four parts. A blocking function serializes its request object as the bare body of a
' document/literal message through the base Invoke and casts the first result to the reply type. A
' one-argument Async overload forwards with a Nothing user state, and a two-argument overload
' lazily caches a completion callback in a field and starts InvokeAsync; that callback turns the
' base class's InvokeCompletedEventArgs into a typed Completed event. Every operation here also
' copies a response header into the member named ResponseErrorHeaderValue.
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
        ''' Completion callback for the asynchronous list call on code table entries. InvokeAsync
        ''' hands it an InvokeCompletedEventArgs typed as Object, which is why the parameter is
        ''' Object and is cast below.
        ''' </summary>
        Private Sub OnCodeTableEntryGetListOperationCompleted(ByVal arg As Object)
            ' CodeTableEntryGetListCompletedEvent is the backing delegate that VB generates for
            ' the event, and it is Nothing while no handler is attached. The args are built and
            ' the event raised only when someone listens; a finished call with no subscriber is
            ' dropped, including any error it carried.
            If (Not (Me.CodeTableEntryGetListCompletedEvent) Is Nothing) Then
                ' For calls started through InvokeAsync the base class passes this type, so the
                ' cast holds; any other argument would throw InvalidCastException.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed on unchanged. The event is
                ' raised even when Error is set or the call was cancelled, so handlers must check
                ' those before using the reply.
                RaiseEvent CodeTableEntryGetListCompleted(Me, New CodeTableEntryGetListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/CodeTableEntryUpdate", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function CodeTableEntryUpdate(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal CodeTableEntryUpdateRequest As CodeTableEntryUpdateRequest) As <System.Xml.Serialization.XmlElementAttribute("CodeTableEntryUpdateReply", Namespace:="Eltelix.AppFx.WebService.API.1")> CodeTableEntryUpdateReply
            ' Invoke finds this method's SOAP metadata by the name string, so the string must
            ' match the function name exactly or the call fails. It serializes the one-element
            ' array as the bare body, meaning the request object itself is the body element with
            ' no wrapper. It then posts with the SOAP action from the attribute and blocks until
            ' the reply arrives. A SOAP fault is thrown as a SoapException rather than returned.
            Dim results() As Object = Me.Invoke("CodeTableEntryUpdate", New Object() {CodeTableEntryUpdateRequest})
            ' With a bare signature and a single return value, the deserialized reply is the only
            ' entry, at index 0. A reply element that deserializes to nothing gives Nothing here,
            ' not an exception.
            Return CType(results(0),CodeTableEntryUpdateReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CodeTableEntryUpdateAsync(ByVal CodeTableEntryUpdateRequest As CodeTableEntryUpdateRequest)
            ' With Nothing as the user state, the Completed event cannot tell this call apart from
            ' other pending calls of the same operation; use the two-argument overload to tag each
            ' call.
            Me.CodeTableEntryUpdateAsync(CodeTableEntryUpdateRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CodeTableEntryUpdateAsync(ByVal CodeTableEntryUpdateRequest As CodeTableEntryUpdateRequest, ByVal userState As Object)
            ' The completion delegate is created on first use and kept in a field, so later calls
            ' reuse one SendOrPostCallback instead of allocating a new one. The check-then-assign
            ' is not locked, but two racing threads would only each build an equivalent delegate
            ' to the same method.
            If (Me.CodeTableEntryUpdateOperationCompleted Is Nothing) Then
                Me.CodeTableEntryUpdateOperationCompleted = AddressOf Me.OnCodeTableEntryUpdateOperationCompleted
            End If
            ' InvokeAsync returns at once. The base class runs the request and posts the callback
            ' through the synchronization context captured here, so under a UI context the
            ' Completed event is raised on the thread that started the call. A non-Nothing
            ' userState still attached to a pending call is rejected by the base class.
            Me.InvokeAsync("CodeTableEntryUpdate", New Object() {CodeTableEntryUpdateRequest}, Me.CodeTableEntryUpdateOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Bridges the untyped completion of the update call to the typed
        ''' CodeTableEntryUpdateCompleted event.
        ''' </summary>
        Private Sub OnCodeTableEntryUpdateOperationCompleted(ByVal arg As Object)
            If (Not (Me.CodeTableEntryUpdateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Results array is handed over as is, with the reply at index 0; no cast to
                ' CodeTableEntryUpdateReply happens in this method.
                RaiseEvent CodeTableEntryUpdateCompleted(Me, New CodeTableEntryUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/CodeTableGetDescription", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function CodeTableGetDescription(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal CodeTableGetDescriptionRequest As CodeTableGetDescriptionRequest) As <System.Xml.Serialization.XmlElementAttribute("CodeTableGetDescriptionReply", Namespace:="Eltelix.AppFx.WebService.API.1")> CodeTableGetDescriptionReply
            ' Same blocking shape as the update call. Here the header attribute comes before the
            ' method attribute, which changes nothing, since attribute order carries no meaning.
            Dim results() As Object = Me.Invoke("CodeTableGetDescription", New Object() {CodeTableGetDescriptionRequest})
            ' The return attribute names the reply element CodeTableGetDescriptionReply in the API
            ' namespace, which is how the serializer knows to build this type for results(0).
            Return CType(results(0),CodeTableGetDescriptionReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CodeTableGetDescriptionAsync(ByVal CodeTableGetDescriptionRequest As CodeTableGetDescriptionRequest)
            ' Forwards to the overload below; the two overloads differ only in whether the caller
            ' supplies a user state.
            Me.CodeTableGetDescriptionAsync(CodeTableGetDescriptionRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CodeTableGetDescriptionAsync(ByVal CodeTableGetDescriptionRequest As CodeTableGetDescriptionRequest, ByVal userState As Object)
            ' This operation has its own cached callback field, separate from every other
            ' operation's, so completions of different operations never share a handler.
            If (Me.CodeTableGetDescriptionOperationCompleted Is Nothing) Then
                Me.CodeTableGetDescriptionOperationCompleted = AddressOf Me.OnCodeTableGetDescriptionOperationCompleted
            End If
            ' Example: calling this twice with states A and B while both are pending yields two
            ' CodeTableGetDescriptionCompleted events. Their UserState values A and B let the
            ' handler match each reply to its request, in whatever order the two finish.
            Me.InvokeAsync("CodeTableGetDescription", New Object() {CodeTableGetDescriptionRequest}, Me.CodeTableGetDescriptionOperationCompleted, userState)
        End Sub
        
        Private Sub OnCodeTableGetDescriptionOperationCompleted(ByVal arg As Object)
            ' Without this guard the event args would be built for nobody; with it, an unobserved
            ' completion costs only the cast check.
            If (Not (Me.CodeTableGetDescriptionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Cancelled is True when the base class's CancelAsync was called with this call's
                ' user state before it finished.
                RaiseEvent CodeTableGetDescriptionCompleted(Me, New CodeTableGetDescriptionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/CodeTableGetLookupInfo", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function CodeTableGetLookupInfo(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal CodeTableGetLookupInfoRequest As CodeTableGetLookupInfoRequest) As <System.Xml.Serialization.XmlElementAttribute("CodeTableGetLookupInfoReply", Namespace:="Eltelix.AppFx.WebService.API.1")> CodeTableGetLookupInfoReply
            ' Blocks the calling thread for the whole round trip. The proxy's Timeout property
            ' bounds the wait, and when it runs out a WebException is thrown instead of a reply
            ' being returned.
            Dim results() As Object = Me.Invoke("CodeTableGetLookupInfo", New Object() {CodeTableGetLookupInfoRequest})
            ' The cast is explicit even with Option Strict Off, so a wrong reply type fails here
            ' at once rather than later at the caller.
            Return CType(results(0),CodeTableGetLookupInfoReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CodeTableGetLookupInfoAsync(ByVal CodeTableGetLookupInfoRequest As CodeTableGetLookupInfoRequest)
            ' Offered for callers that start one lookup at a time and need no state back in the
            ' Completed handler.
            Me.CodeTableGetLookupInfoAsync(CodeTableGetLookupInfoRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CodeTableGetLookupInfoAsync(ByVal CodeTableGetLookupInfoRequest As CodeTableGetLookupInfoRequest, ByVal userState As Object)
            If (Me.CodeTableGetLookupInfoOperationCompleted Is Nothing) Then
                Me.CodeTableGetLookupInfoOperationCompleted = AddressOf Me.OnCodeTableGetLookupInfoOperationCompleted
            End If
            ' The request object goes into a new one-element array, in the same parameter order as
            ' the blocking LookupInfo call, so the message on the wire is the same for both paths.
            Me.InvokeAsync("CodeTableGetLookupInfo", New Object() {CodeTableGetLookupInfoRequest}, Me.CodeTableGetLookupInfoOperationCompleted, userState)
        End Sub
        
        Private Sub OnCodeTableGetLookupInfoOperationCompleted(ByVal arg As Object)
            If (Not (Me.CodeTableGetLookupInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Runs on the context captured when InvokeAsync was called, so a UI handler can
                ' touch controls directly.
                RaiseEvent CodeTableGetLookupInfoCompleted(Me, New CodeTableGetLookupInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/CountryGetFormats", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function CountryGetFormats(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal CountryGetFormatsRequest As CountryGetFormatsRequest) As <System.Xml.Serialization.XmlElementAttribute("CountryGetFormatsReply", Namespace:="Eltelix.AppFx.WebService.API.1")> CountryGetFormatsReply
            ' With ParameterStyle Bare and Use Literal, the XML on the wire is the
            ' CountryGetFormatsRequest element in the API namespace, exactly as the XmlSerializer
            ' writes it, with no SOAP encoding attributes.
            Dim results() As Object = Me.Invoke("CountryGetFormats", New Object() {CountryGetFormatsRequest})
            ' Only index 0 is read; a bare reply has no further out values to unpack.
            Return CType(results(0),CountryGetFormatsReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CountryGetFormatsAsync(ByVal CountryGetFormatsRequest As CountryGetFormatsRequest)
            ' Forwards with a Nothing user state to the general overload.
            Me.CountryGetFormatsAsync(CountryGetFormatsRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CountryGetFormatsAsync(ByVal CountryGetFormatsRequest As CountryGetFormatsRequest, ByVal userState As Object)
            If (Me.CountryGetFormatsOperationCompleted Is Nothing) Then
                Me.CountryGetFormatsOperationCompleted = AddressOf Me.OnCountryGetFormatsOperationCompleted
            End If
            ' The method name given here must match the blocking function's name, because
            ' InvokeAsync resolves the same metadata by name as Invoke does.
            Me.InvokeAsync("CountryGetFormats", New Object() {CountryGetFormatsRequest}, Me.CountryGetFormatsOperationCompleted, userState)
        End Sub
        
        Private Sub OnCountryGetFormatsOperationCompleted(ByVal arg As Object)
            If (Not (Me.CountryGetFormatsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' CountryGetFormatsCompleted is raised on the success, error and cancel paths
                ' alike; only the flags in the args tell them apart.
                RaiseEvent CountryGetFormatsCompleted(Me, New CountryGetFormatsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/CountryStateGetID", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function CountryStateGetID(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal CountryStateGetIDRequest As CountryStateGetIDRequest) As <System.Xml.Serialization.XmlElementAttribute("CountryStateGetIDReply", Namespace:="Eltelix.AppFx.WebService.API.1")> CountryStateGetIDReply
            ' The SOAP action sent is the string in the method attribute above (the API namespace,
            ' a slash and the operation name). The first argument here only selects the metadata
            ' and is not the action itself.
            Dim results() As Object = Me.Invoke("CountryStateGetID", New Object() {CountryStateGetIDRequest})
            ' A Nothing reply passes through CType as Nothing, so callers should check for it
            ' before reading the state ID.
            Return CType(results(0),CountryStateGetIDReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CountryStateGetIDAsync(ByVal CountryStateGetIDRequest As CountryStateGetIDRequest)
            ' Forwards to the overload that takes a user state, passing Nothing.
            Me.CountryStateGetIDAsync(CountryStateGetIDRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CountryStateGetIDAsync(ByVal CountryStateGetIDRequest As CountryStateGetIDRequest, ByVal userState As Object)
            If (Me.CountryStateGetIDOperationCompleted Is Nothing) Then
                Me.CountryStateGetIDOperationCompleted = AddressOf Me.OnCountryStateGetIDOperationCompleted
            End If
            ' Starting the call before a handler is attached is allowed; any handler attached
            ' before completion still receives the event.
            Me.InvokeAsync("CountryStateGetID", New Object() {CountryStateGetIDRequest}, Me.CountryStateGetIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnCountryStateGetIDOperationCompleted(ByVal arg As Object)
            If (Not (Me.CountryStateGetIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the raw completion data in CountryStateGetIDCompletedEventArgs for
                ' subscribers.
                RaiseEvent CountryStateGetIDCompleted(Me, New CountryStateGetIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/DashboardGetMetaData", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function DashboardGetMetaData(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal DashboardGetMetaDataRequest As DashboardGetMetaDataRequest) As <System.Xml.Serialization.XmlElementAttribute("DashboardGetMetaDataReply", Namespace:="Eltelix.AppFx.WebService.API.1")> DashboardGetMetaDataReply
            ' The out header member named in the attribute is shared by all operations on this
            ' instance. Read it right after the call it belongs to, before another call on the
            ' same proxy can replace it.
            Dim results() As Object = Me.Invoke("DashboardGetMetaData", New Object() {DashboardGetMetaDataRequest})
            ' Returns the deserialized DashboardGetMetaDataReply taken from index 0 of the
            ' results.
            Return CType(results(0),DashboardGetMetaDataReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DashboardGetMetaDataAsync(ByVal DashboardGetMetaDataRequest As DashboardGetMetaDataRequest)
            ' Shorthand for the two-argument overload with no user state.
            Me.DashboardGetMetaDataAsync(DashboardGetMetaDataRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DashboardGetMetaDataAsync(ByVal DashboardGetMetaDataRequest As DashboardGetMetaDataRequest, ByVal userState As Object)
            If (Me.DashboardGetMetaDataOperationCompleted Is Nothing) Then
                ' AddressOf binds to this instance, so the cached delegate keeps the proxy
                ' reachable for as long as the field holds it.
                Me.DashboardGetMetaDataOperationCompleted = AddressOf Me.OnDashboardGetMetaDataOperationCompleted
            End If
            Me.InvokeAsync("DashboardGetMetaData", New Object() {DashboardGetMetaDataRequest}, Me.DashboardGetMetaDataOperationCompleted, userState)
        End Sub
        
        Private Sub OnDashboardGetMetaDataOperationCompleted(ByVal arg As Object)
            If (Not (Me.DashboardGetMetaDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event fires once per completed call, whether or not the reply deserialized
                ' successfully.
                RaiseEvent DashboardGetMetaDataCompleted(Me, New DashboardGetMetaDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/DataFormGetDropDownValueList", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function DataFormGetDropDownValueList(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal DataFormGetDropDownValueListRequest As DataFormGetDropDownValueListRequest) As <System.Xml.Serialization.XmlElementAttribute("DataFormGetDropDownValueListReply", Namespace:="Eltelix.AppFx.WebService.API.1")> DataFormGetDropDownValueListReply
            ' The drop-down value list arrives as one DataFormGetDropDownValueListReply object;
            ' nothing here pages or splits it.
            Dim results() As Object = Me.Invoke("DataFormGetDropDownValueList", New Object() {DataFormGetDropDownValueListRequest})
            Return CType(results(0),DataFormGetDropDownValueListReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DataFormGetDropDownValueListAsync(ByVal DataFormGetDropDownValueListRequest As DataFormGetDropDownValueListRequest)
            ' Forwards with Nothing as the user state.
            Me.DataFormGetDropDownValueListAsync(DataFormGetDropDownValueListRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DataFormGetDropDownValueListAsync(ByVal DataFormGetDropDownValueListRequest As DataFormGetDropDownValueListRequest, ByVal userState As Object)
            If (Me.DataFormGetDropDownValueListOperationCompleted Is Nothing) Then
                Me.DataFormGetDropDownValueListOperationCompleted = AddressOf Me.OnDataFormGetDropDownValueListOperationCompleted
            End If
            ' Concurrent drop-down requests on one proxy are allowed as long as each carries a
            ' distinct non-Nothing user state, or Nothing.
            Me.InvokeAsync("DataFormGetDropDownValueList", New Object() {DataFormGetDropDownValueListRequest}, Me.DataFormGetDropDownValueListOperationCompleted, userState)
        End Sub
        
        Private Sub OnDataFormGetDropDownValueListOperationCompleted(ByVal arg As Object)
            If (Not (Me.DataFormGetDropDownValueListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises DataFormGetDropDownValueListCompleted with the args taken unchanged from
                ' the base class.
                RaiseEvent DataFormGetDropDownValueListCompleted(Me, New DataFormGetDropDownValueListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/DataFormInstanceGetMetaData", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function DataFormInstanceGetMetaData(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal DataFormInstanceGetMetaDataRequest As DataFormInstanceGetMetaDataRequest) As <System.Xml.Serialization.XmlElementAttribute("DataFormInstanceGetMetaDataReply", Namespace:="Eltelix.AppFx.WebService.API.1")> DataFormInstanceGetMetaDataReply
            ' Sends the instance metadata request synchronously and returns its reply element cast
            ' to DataFormInstanceGetMetaDataReply.
            Dim results() As Object = Me.Invoke("DataFormInstanceGetMetaData", New Object() {DataFormInstanceGetMetaDataRequest})
            Return CType(results(0),DataFormInstanceGetMetaDataReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DataFormInstanceGetMetaDataAsync(ByVal DataFormInstanceGetMetaDataRequest As DataFormInstanceGetMetaDataRequest)
            ' Forwards to the overload below with Nothing as the user state.
            Me.DataFormInstanceGetMetaDataAsync(DataFormInstanceGetMetaDataRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DataFormInstanceGetMetaDataAsync(ByVal DataFormInstanceGetMetaDataRequest As DataFormInstanceGetMetaDataRequest, ByVal userState As Object)
            If (Me.DataFormInstanceGetMetaDataOperationCompleted Is Nothing) Then
                Me.DataFormInstanceGetMetaDataOperationCompleted = AddressOf Me.OnDataFormInstanceGetMetaDataOperationCompleted
            End If
            ' Starts the call without blocking; the outcome is seen only through
            ' DataFormInstanceGetMetaDataCompleted.
            Me.InvokeAsync("DataFormInstanceGetMetaData", New Object() {DataFormInstanceGetMetaDataRequest}, Me.DataFormInstanceGetMetaDataOperationCompleted, userState)
        End Sub
        
        Private Sub OnDataFormInstanceGetMetaDataOperationCompleted(ByVal arg As Object)
            If (Not (Me.DataFormInstanceGetMetaDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers get the reply and error through the typed args; this method does not
                ' inspect them.
                RaiseEvent DataFormInstanceGetMetaDataCompleted(Me, New DataFormInstanceGetMetaDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/DataFormLoad", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function DataFormLoad(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal DataFormLoadRequest As DataFormLoadRequest) As <System.Xml.Serialization.XmlElementAttribute("DataFormLoadReply", Namespace:="Eltelix.AppFx.WebService.API.1")> DataFormLoadReply
            ' Loading uses the same single-request, single-reply exchange as every other operation
            ' here, and any failure is thrown from Invoke before the cast.
            Dim results() As Object = Me.Invoke("DataFormLoad", New Object() {DataFormLoadRequest})
            ' results(0) holds the DataFormLoadReply deserialized from the DataFormLoadReply
            ' element in the API namespace.
            Return CType(results(0),DataFormLoadReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DataFormLoadAsync(ByVal DataFormLoadRequest As DataFormLoadRequest)
            ' Forwards to the two-argument overload with no user state.
            Me.DataFormLoadAsync(DataFormLoadRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DataFormLoadAsync(ByVal DataFormLoadRequest As DataFormLoadRequest, ByVal userState As Object)
            If (Me.DataFormLoadOperationCompleted Is Nothing) Then
                Me.DataFormLoadOperationCompleted = AddressOf Me.OnDataFormLoadOperationCompleted
            End If
            ' Load and save each cache their own callback, so a pending load and a pending save on
            ' the same proxy complete through separate events.
            Me.InvokeAsync("DataFormLoad", New Object() {DataFormLoadRequest}, Me.DataFormLoadOperationCompleted, userState)
        End Sub
        
        Private Sub OnDataFormLoadOperationCompleted(ByVal arg As Object)
            If (Not (Me.DataFormLoadCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised for every finished load call that has at least one subscriber.
                RaiseEvent DataFormLoadCompleted(Me, New DataFormLoadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/DataFormSave", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out)>  _
        Public Function DataFormSave(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal DataFormSaveRequest As DataFormSaveRequest) As <System.Xml.Serialization.XmlElementAttribute("DataFormSaveReply", Namespace:="Eltelix.AppFx.WebService.API.1")> DataFormSaveReply
            ' Nothing here ties a save to an earlier load, so any link between the two travels
            ' inside the request and reply objects.
            Dim results() As Object = Me.Invoke("DataFormSave", New Object() {DataFormSaveRequest})
            ' A save that the service rejects with a SOAP fault throws before this line, so
            ' reaching it means a reply element was received.
            Return CType(results(0),DataFormSaveReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DataFormSaveAsync(ByVal DataFormSaveRequest As DataFormSaveRequest)
            ' Forwards with Nothing as the user state.
            Me.DataFormSaveAsync(DataFormSaveRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DataFormSaveAsync(ByVal DataFormSaveRequest As DataFormSaveRequest, ByVal userState As Object)
            If (Me.DataFormSaveOperationCompleted Is Nothing) Then
                Me.DataFormSaveOperationCompleted = AddressOf Me.OnDataFormSaveOperationCompleted
            End If
            ' Posts the save without waiting; the caller must not treat the save as done until
            ' DataFormSaveCompleted arrives with Error equal to Nothing.
            Me.InvokeAsync("DataFormSave", New Object() {DataFormSaveRequest}, Me.DataFormSaveOperationCompleted, userState)
        End Sub
        
        Private Sub OnDataFormSaveOperationCompleted(ByVal arg As Object)
            If (Not (Me.DataFormSaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Save failures surface only through invokeArgs.Error here, never as an exception
                ' on the thread that called DataFormSaveAsync.
                RaiseEvent DataFormSaveCompleted(Me, New DataFormSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/DataListGetMetaData", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function DataListGetMetaData(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal DataListGetMetaDataRequest As DataListGetMetaDataRequest) As <System.Xml.Serialization.XmlElementAttribute("DataListGetMetaDataReply", Namespace:="Eltelix.AppFx.WebService.API.1")> DataListGetMetaDataReply
            ' Fetches data list metadata through the same blocking Invoke path as the other
            ' operations.
            Dim results() As Object = Me.Invoke("DataListGetMetaData", New Object() {DataListGetMetaDataRequest})
            ' Casts the single bare reply at index 0 to DataListGetMetaDataReply.
            Return CType(results(0),DataListGetMetaDataReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DataListGetMetaDataAsync(ByVal DataListGetMetaDataRequest As DataListGetMetaDataRequest)
            ' Forwards to the user-state overload with Nothing.
            Me.DataListGetMetaDataAsync(DataListGetMetaDataRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DataListGetMetaDataAsync(ByVal DataListGetMetaDataRequest As DataListGetMetaDataRequest, ByVal userState As Object)
            If (Me.DataListGetMetaDataOperationCompleted Is Nothing) Then
                Me.DataListGetMetaDataOperationCompleted = AddressOf Me.OnDataListGetMetaDataOperationCompleted
            End If
            ' The operation name and the one-element request array mirror the blocking call, so
            ' both paths send the same message.
            Me.InvokeAsync("DataListGetMetaData", New Object() {DataListGetMetaDataRequest}, Me.DataListGetMetaDataOperationCompleted, userState)
        End Sub
        
        Private Sub OnDataListGetMetaDataOperationCompleted(ByVal arg As Object)
            If (Not (Me.DataListGetMetaDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises DataListGetMetaDataCompleted with the unchanged Results, Error, Cancelled
                ' and UserState values.
                RaiseEvent DataListGetMetaDataCompleted(Me, New DataListGetMetaDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ResponseErrorHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("Eltelix.AppFx.WebService.API.1/DataListLoadMore", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function DataListLoadMore(<System.Xml.Serialization.XmlElementAttribute(Namespace:="Eltelix.AppFx.WebService.API.1")> ByVal DataListLoadMoreRequest As DataListLoadMoreRequest) As <System.Xml.Serialization.XmlElementAttribute("DataListLoadMoreReply", Namespace:="Eltelix.AppFx.WebService.API.1")> DataListLoadMoreReply
            ' Requests further data list content synchronously, with the request carried as the
            ' bare body.
            Dim results() As Object = Me.Invoke("DataListLoadMore", New Object() {DataListLoadMoreRequest})
            ' Returns the reply at index 0 cast to DataListLoadMoreReply; an empty reply comes
            ' back as Nothing.
            Return CType(results(0),DataListLoadMoreReply)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DataListLoadMoreAsync(ByVal DataListLoadMoreRequest As DataListLoadMoreRequest)
            ' Forwards with Nothing as the user state, so the Completed handler cannot pick this
            ' call out from other pending load-more calls.
            Me.DataListLoadMoreAsync(DataListLoadMoreRequest, Nothing)
        End Sub
        
    End Class
    
End Namespace
