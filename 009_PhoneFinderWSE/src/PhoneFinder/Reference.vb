' Client proxy for a SOAP phone-lookup service. CPhoneFinder exposes each remote operation in
' three forms: a blocking call, a Begin/End pair and an event-based Async call. All three go
' through the SoapHttpClientProtocol base, which posts a document/literal request and returns an
' object array whose first element is the operation's result. Each Async variant passes a
' per-operation SendOrPostCallback to InvokeAsync; the matching On...OperationCompleted method
' then wraps results, error, cancel flag and user state in a typed CompletedEventArgs and raises
' the matching event. Url and UseDefaultCredentials share a flag that decides whether leaving a
' local-host URL switches default credentials off.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PhoneFinder
    
    ''' <summary>
    ''' The binding name and namespace given here must match the service's description, since the
    ''' base class uses them to build the SOAP messages; DebuggerStepThrough makes the debugger step
    ''' over this class's members.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="CPhoneFinderSoap", [Namespace]:="http://www.eltelix.com/PhoneFinder")>  _
    Public Class CPhoneFinder
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Cached completion callback for DummyMethodAsync, created on first use and reused for
        ''' every later call; the four fields below play the same role for their own operations.
        ''' </summary>
        Private DummyMethodOperationCompleted As System.Threading.SendOrPostCallback
        
        Private PingOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AuthenticateSerialNoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private PerformSearchOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSiteInformationOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once credentials were chosen on purpose, either by the UseDefaultCredentials setter
        ''' or by the constructor for a non-local URL; while it is False, the Url setter may switch
        ''' default credentials off by itself.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Sets the default endpoint and picks credentials from it. With that endpoint, the URL has
        ''' no explicit port, so the http default of 80 is used, which fails the 1024 test in
        ''' IsLocalFileSystemWebService; the Else branch therefore runs and marks credentials as
        ''' explicitly chosen.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' Assigning through Me.Url runs the shadowing setter below, not the base property
            ' directly.
            Me.Url = "http://localhost/phonefinder/phonefinder.asmx"
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' Must follow the previous line: the shadowing UseDefaultCredentials setter has
                ' just set the flag to True, and this resets it so a later move to a remote URL
                ' can still turn default credentials off.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Hides the base Url so that changing the endpoint can also adjust UseDefaultCredentials.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Tests the old URL (still in MyBase.Url) before the assignment below overwrites
                ' it. Default credentials are dropped only when moving from a local-host URL to a
                ' non-local one, and only if nobody set them explicitly; for example, a change
                ' from port 8080 on localhost to a remote host clears them.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Hides the base property so that any explicit assignment is recorded and the Url setter
        ''' stops overriding it.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' VB backs each of these events with a hidden field named after the event plus "Event",
        ''' which the On...OperationCompleted methods test before raising.
        ''' </summary>
        Public Event DummyMethodCompleted As DummyMethodCompletedEventHandler
        
        Public Event PingCompleted As PingCompletedEventHandler
        
        Public Event AuthenticateSerialNoCompleted As AuthenticateSerialNoCompletedEventHandler
        
        Public Event PerformSearchCompleted As PerformSearchCompletedEventHandler
        
        Public Event GetSiteInformationCompleted As GetSiteInformationCompletedEventHandler
        
        ''' <summary>
        ''' The SOAP action and namespaces in this attribute, together with the method's own name,
        ''' are what Invoke uses to find the operation's metadata, so renaming the method breaks the
        ''' string passed to Invoke.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eltelix.com/PhoneFinder/DummyMethod", RequestNamespace:="http://www.eltelix.com/PhoneFinder", ResponseNamespace:="http://www.eltelix.com/PhoneFinder", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DummyMethod(ByVal InputField As PHONEFINDERINPUTFIELDS, ByVal OutputFields As PHONEFINDEROUTPUTFIELDS) As Object
            Dim results() As Object = Me.Invoke("DummyMethod", New Object() {InputField, OutputFields})
            Return CType(results(0),Object)
        End Function
        
        ''' <summary>
        ''' Starts the call without blocking; the IAsyncResult returned must be passed to
        ''' EndDummyMethod to get the result or the fault.
        ''' </summary>
        Public Function BeginDummyMethod(ByVal InputField As PHONEFINDERINPUTFIELDS, ByVal OutputFields As PHONEFINDEROUTPUTFIELDS, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("DummyMethod", New Object() {InputField, OutputFields}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Blocks until the call started by BeginDummyMethod finishes, then rethrows any failure
        ''' from that call.
        ''' </summary>
        Public Function EndDummyMethod(ByVal asyncResult As System.IAsyncResult) As Object
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Object)
        End Function
        
        ''' <summary>
        ''' Convenience overload that passes Nothing as the user state.
        ''' </summary>
        Public Overloads Sub DummyMethodAsync(ByVal InputField As PHONEFINDERINPUTFIELDS, ByVal OutputFields As PHONEFINDEROUTPUTFIELDS)
            Me.DummyMethodAsync(InputField, OutputFields, Nothing)
        End Sub
        
        ''' <summary>
        ''' The callback is created only once and then reused. InvokeAsync calls it back when the
        ''' request finishes, through the synchronization context captured at the start of the call,
        ''' so that in a UI application the event handler runs on the starting thread.
        ''' </summary>
        Public Overloads Sub DummyMethodAsync(ByVal InputField As PHONEFINDERINPUTFIELDS, ByVal OutputFields As PHONEFINDEROUTPUTFIELDS, ByVal userState As Object)
            If (Me.DummyMethodOperationCompleted Is Nothing) Then
                Me.DummyMethodOperationCompleted = AddressOf Me.OnDummyMethodOperationCompleted
            End If
            Me.InvokeAsync("DummyMethod", New Object() {InputField, OutputFields}, Me.DummyMethodOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' arg is the InvokeCompletedEventArgs the base builds. When no handler is attached, the
        ''' event args are never built and the outcome, including any error, is dropped.
        ''' </summary>
        Private Sub OnDummyMethodOperationCompleted(ByVal arg As Object)
            If (Not (Me.DummyMethodCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DummyMethodCompleted(Me, New DummyMethodCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eltelix.com/PhoneFinder/Ping", RequestNamespace:="http://www.eltelix.com/PhoneFinder", ResponseNamespace:="http://www.eltelix.com/PhoneFinder", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Ping() As Boolean
            ' New Object(-1) {} has upper bound -1, i.e. length 0, so the request carries no
            ' parameters.
            Dim results() As Object = Me.Invoke("Ping", New Object(-1) {})
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Asynchronous start of Ping; pair it with EndPing using the same IAsyncResult.
        ''' </summary>
        Public Function BeginPing(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Ping", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndPing(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub PingAsync()
            Me.PingAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Same pattern as DummyMethodAsync: lazy callback, then InvokeAsync with the user state
        ''' that CancelAsync and the completion args will carry.
        ''' </summary>
        Public Overloads Sub PingAsync(ByVal userState As Object)
            If (Me.PingOperationCompleted Is Nothing) Then
                Me.PingOperationCompleted = AddressOf Me.OnPingOperationCompleted
            End If
            Me.InvokeAsync("Ping", New Object(-1) {}, Me.PingOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises PingCompleted only when a handler is attached; the Boolean is read later through
        ''' PingCompletedEventArgs.Result.
        ''' </summary>
        Private Sub OnPingOperationCompleted(ByVal arg As Object)
            If (Not (Me.PingCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent PingCompleted(Me, New PingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eltelix.com/PhoneFinder/AuthenticateSerialNo", RequestNamespace:="http://www.eltelix.com/PhoneFinder", ResponseNamespace:="http://www.eltelix.com/PhoneFinder", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AuthenticateSerialNo(ByVal sAccountName As String, ByVal sPassword As String, ByVal sSerialNo As String, ByVal RE_UserID As Integer) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("AuthenticateSerialNo", New Object() {sAccountName, sPassword, sSerialNo, RE_UserID})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Same four arguments in the same order as the blocking call, followed by the callback and
        ''' the state for the asynchronous pattern.
        ''' </summary>
        Public Function BeginAuthenticateSerialNo(ByVal sAccountName As String, ByVal sPassword As String, ByVal sSerialNo As String, ByVal RE_UserID As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("AuthenticateSerialNo", New Object() {sAccountName, sPassword, sSerialNo, RE_UserID}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' The cast to DataSet succeeds only if the base deserialized the first result element as a
        ''' DataSet; any other type throws InvalidCastException here.
        ''' </summary>
        Public Function EndAuthenticateSerialNo(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub AuthenticateSerialNoAsync(ByVal sAccountName As String, ByVal sPassword As String, ByVal sSerialNo As String, ByVal RE_UserID As Integer)
            Me.AuthenticateSerialNoAsync(sAccountName, sPassword, sSerialNo, RE_UserID, Nothing)
        End Sub
        
        ''' <summary>
        ''' The argument array must keep the same order as the synchronous overload, because the
        ''' same operation metadata serializes both.
        ''' </summary>
        Public Overloads Sub AuthenticateSerialNoAsync(ByVal sAccountName As String, ByVal sPassword As String, ByVal sSerialNo As String, ByVal RE_UserID As Integer, ByVal userState As Object)
            If (Me.AuthenticateSerialNoOperationCompleted Is Nothing) Then
                Me.AuthenticateSerialNoOperationCompleted = AddressOf Me.OnAuthenticateSerialNoOperationCompleted
            End If
            Me.InvokeAsync("AuthenticateSerialNo", New Object() {sAccountName, sPassword, sSerialNo, RE_UserID}, Me.AuthenticateSerialNoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the base outcome in AuthenticateSerialNoCompletedEventArgs so handlers get a typed
        ''' DataSet result.
        ''' </summary>
        Private Sub OnAuthenticateSerialNoOperationCompleted(ByVal arg As Object)
            If (Not (Me.AuthenticateSerialNoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AuthenticateSerialNoCompleted(Me, New AuthenticateSerialNoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eltelix.com/PhoneFinder/PerformSearch", RequestNamespace:="http://www.eltelix.com/PhoneFinder", ResponseNamespace:="http://www.eltelix.com/PhoneFinder", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PerformSearch(ByVal sInputFields() As String) As String()
            Dim results() As Object = Me.Invoke("PerformSearch", New Object() {sInputFields})
            Return CType(results(0),String())
        End Function
        
        ''' <summary>
        ''' The same one-element wrapping of sInputFields applies to the asynchronous start.
        ''' </summary>
        Public Function BeginPerformSearch(ByVal sInputFields() As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("PerformSearch", New Object() {sInputFields}, callback, asyncState)
        End Function
        
        Public Function EndPerformSearch(ByVal asyncResult As System.IAsyncResult) As String()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String())
        End Function
        
        Public Overloads Sub PerformSearchAsync(ByVal sInputFields() As String)
            Me.PerformSearchAsync(sInputFields, Nothing)
        End Sub
        
        ''' <summary>
        ''' The lazy callback pattern again; the callback field is per operation, so concurrent
        ''' calls of different operations do not share completion handlers.
        ''' </summary>
        Public Overloads Sub PerformSearchAsync(ByVal sInputFields() As String, ByVal userState As Object)
            If (Me.PerformSearchOperationCompleted Is Nothing) Then
                Me.PerformSearchOperationCompleted = AddressOf Me.OnPerformSearchOperationCompleted
            End If
            Me.InvokeAsync("PerformSearch", New Object() {sInputFields}, Me.PerformSearchOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises PerformSearchCompleted with the raw result array, the error, the cancel flag and
        ''' the user state of the finished call.
        ''' </summary>
        Private Sub OnPerformSearchOperationCompleted(ByVal arg As Object)
            If (Not (Me.PerformSearchCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent PerformSearchCompleted(Me, New PerformSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eltelix.com/PhoneFinder/GetSiteInformation", RequestNamespace:="http://www.eltelix.com/PhoneFinder", ResponseNamespace:="http://www.eltelix.com/PhoneFinder", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSiteInformation(ByVal sSiteId As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("GetSiteInformation", New Object() {sSiteId})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Function BeginGetSiteInformation(ByVal sSiteId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetSiteInformation", New Object() {sSiteId}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Returns the DataSet from the call started by BeginGetSiteInformation; faults from that
        ''' call surface here.
        ''' </summary>
        Public Function EndGetSiteInformation(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetSiteInformationAsync(ByVal sSiteId As String)
            Me.GetSiteInformationAsync(sSiteId, Nothing)
        End Sub
        
        ''' <summary>
        ''' Posts GetSiteInformation asynchronously; the outcome arrives through
        ''' GetSiteInformationCompleted.
        ''' </summary>
        Public Overloads Sub GetSiteInformationAsync(ByVal sSiteId As String, ByVal userState As Object)
            If (Me.GetSiteInformationOperationCompleted Is Nothing) Then
                Me.GetSiteInformationOperationCompleted = AddressOf Me.OnGetSiteInformationOperationCompleted
            End If
            Me.InvokeAsync("GetSiteInformation", New Object() {sSiteId}, Me.GetSiteInformationOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Typed wrapper for the GetSiteInformation outcome, built only when a handler is attached.
        ''' </summary>
        Private Sub OnGetSiteInformationOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSiteInformationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSiteInformationCompleted(Me, New GetSiteInformationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards to the base, which cancels the pending Async call started with the same
        ''' userState object; its completed event then reports Cancelled.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether a URL counts as a local-host endpoint: the host must equal localhost
        ''' ignoring case, and the port must be at least 1024. A null URL returns False before any
        ''' Uri is built; a string that is not an absolute URI makes the Uri constructor throw.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            Dim wsUri As System.Uri = New System.Uri(url)
            ' For example, port 8080 on localhost gives True, while localhost with no port gives
            ' port 80 for http and therefore False.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Event payload for DummyMethodCompleted; the base class stores the error, cancel flag and
    ''' user state, and this class keeps the raw result array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DummyMethodCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly, such as the proxy's completion method, can create
        ''' one.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' RaiseExceptionIfNecessary throws when the call failed or was cancelled, so handlers
        ''' should check Error and Cancelled before reading Result.
        ''' </summary>
        Public ReadOnly Property Result() As Object
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Object)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Event payload for PingCompleted; Result converts the first element of the stored array to
    ''' Boolean.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PingCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Throws rather than returning a value when the ping failed or was cancelled.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Event payload for AuthenticateSerialNoCompleted, carrying the DataSet returned by the
    ''' service.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AuthenticateSerialNoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Reading Result rethrows a failed or cancelled call's outcome before the DataSet cast is
        ''' attempted.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Event payload for PerformSearchCompleted, carrying the string array returned by the service.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PerformSearchCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Returns the same array object the base deserialized, not a copy, after the usual error
        ''' and cancel check.
        ''' </summary>
        Public ReadOnly Property Result() As String()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Event payload for GetSiteInformationCompleted, carrying the returned DataSet.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetSiteInformationCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Error and cancel check first, then the cast of results(0) to DataSet.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for DummyMethodCompleted; sender is the CPhoneFinder instance that raised
    ''' the event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub DummyMethodCompletedEventHandler(ByVal sender As Object, ByVal e As DummyMethodCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub PingCompletedEventHandler(ByVal sender As Object, ByVal e As PingCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub AuthenticateSerialNoCompletedEventHandler(ByVal sender As Object, ByVal e As AuthenticateSerialNoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub PerformSearchCompletedEventHandler(ByVal sender As Object, ByVal e As PerformSearchCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub GetSiteInformationCompletedEventHandler(ByVal sender As Object, ByVal e As GetSiteInformationCompletedEventArgs)
    
    ''' <summary>
    ''' Nine field names for service input. XML serialization writes enum members by name, so
    ''' renaming a member changes what is sent; the implicit numeric values run from 0 to 8 in
    ''' declaration order.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.eltelix.com/PhoneFinder")>  _
    Public Enum PHONEFINDERINPUTFIELDS
        
        PHONEFINDERINPUTFIELDS_FLD_CONSUMERNAME
        
        PHONEFINDERINPUTFIELDS_FLD_BUSINESSNAME
        
        PHONEFINDERINPUTFIELDS_FLD_UNKNOWNNAME
        
        PHONEFINDERINPUTFIELDS_FLD_STREETADDRESS
        
        PHONEFINDERINPUTFIELDS_FLD_CITY
        
        PHONEFINDERINPUTFIELDS_FLD_STATE
        
        PHONEFINDERINPUTFIELDS_FLD_ZIPDPC
        
        PHONEFINDERINPUTFIELDS_FLD_PHONENUMBER
        
        PHONEFINDERINPUTFIELDS_FLD_CLIENTID
    End Enum
    
    ''' <summary>
    ''' Fourteen output field names, serialized by name in the same namespace as the input fields;
    ''' the implicit values run from 0 to 13 in declaration order.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.eltelix.com/PhoneFinder")>  _
    Public Enum PHONEFINDEROUTPUTFIELDS
        
        PHONEFINDEROUTPUTFIELDS_FLD_CONSUMERNAME
        
        PHONEFINDEROUTPUTFIELDS_FLD_BUSINESSNAME
        
        PHONEFINDEROUTPUTFIELDS_FLD_UNKNOWNNAME
        
        PHONEFINDEROUTPUTFIELDS_FLD_STREETADDRESS
        
        PHONEFINDEROUTPUTFIELDS_FLD_INPUTCITY
        
        PHONEFINDEROUTPUTFIELDS_FLD_INPUTSTATE
        
        PHONEFINDEROUTPUTFIELDS_FLD_INPUTZIPDPC
        
        PHONEFINDEROUTPUTFIELDS_FLD_PHONENUMBER
        
        PHONEFINDEROUTPUTFIELDS_FLD_CLIENTID
        
        PHONEFINDEROUTPUTFIELDS_FLD_APPENDEDPHONE
        
        PHONEFINDEROUTPUTFIELDS_FLD_PHONEMATCHTYPE
        
        PHONEFINDEROUTPUTFIELDS_FLD_MATCHCOMPOSITESCORE
        
        PHONEFINDEROUTPUTFIELDS_FLD_PHONESTATUS
        
        PHONEFINDEROUTPUTFIELDS_FLD_DNCSTATUS
    End Enum
End Namespace
