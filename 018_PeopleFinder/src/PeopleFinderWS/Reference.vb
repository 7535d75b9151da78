' Client-side proxy for a SOAP people-search web service. CPeopleFinder exposes each of six remote
' operations in three styles: a blocking call, a Begin/End pair, and an event-based Async call.
' All of them go through the Invoke, BeginInvoke/EndInvoke and InvokeAsync methods of
' SoapHttpClientProtocol. Requests and replies travel as RequestStructure, ResponseStructure,
' CandidateStructure and AddressStructure, which are plain property bags that XmlSerializer maps
' to and from the service's XML namespace; two operations return a DataSet instead. In the Async
' style, InvokeAsync calls a per-operation private callback, which wraps the raw
' InvokeCompletedEventArgs in a typed CompletedEventArgs class and raises the matching public
' event. Beyond the base class, the proxy keeps only one cached callback delegate per operation
' and a flag recording whether UseDefaultCredentials was chosen by the caller or by the
' constructor.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PeopleFinderWS
    
    ''' <summary>
    ''' The binding name and namespace here must agree with the service description, because the
    ''' base class combines them with each method's SoapDocumentMethod attribute to build the
    ''' request envelope and the SOAPAction header.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="CPeopleFinderSoap", [Namespace]:="http://www.eltelix.com/PeopleFinder")>  _
    Public Class CPeopleFinder
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' This field and the five below each hold one cached completion delegate, one per
        ''' operation. Each is created on that operation's first Async call and reused afterwards,
        ''' so repeated calls do not allocate new delegates.
        ''' </summary>
        Private DummyMethodOperationCompleted As System.Threading.SendOrPostCallback
        
        Private PingOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AuthenticateSerialNoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SearchOperationCompleted As System.Threading.SendOrPostCallback
        
        Private TestSearchOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSiteInformationOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the caller has assigned UseDefaultCredentials, or once the constructor has
        ''' found the URL to be not local. While it stays False, moving Url from a local address to
        ''' a non-local one turns default credentials back off in the Url setter.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Sets the fixed endpoint, then decides whether to send the current Windows credentials
        ''' automatically. It does so only when IsLocalFileSystemWebService accepts the URL.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' This goes through the Shadows Url setter below rather than the base property, so the
            ' credential check there runs. This URL has no port, so the default 80 is used; 80 is
            ' below 1024, so the check returns False and the Else branch runs.
            Me.Url = "http://localhost/peoplefinder/peoplefinder.asmx"
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' The shadowed UseDefaultCredentials setter on the previous line has just set the
                ' flag to True. This reset must come after it, so the flag ends False and a later
                ' move away from the local URL can undo the automatic choice.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local URL, the credential setting is treated as already decided, so
                ' the Url setter will never change UseDefaultCredentials on its own.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that changing the endpoint can withdraw credentials the
        ''' constructor turned on automatically. Because Shadows is not an override, code holding
        ''' the object as SoapHttpClientProtocol reaches the base property and skips this check.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold. Example: the old URL names host localhost at
                ' port 8080 (local), the flag is still False, and the new URL names another host
                ' at port 80 (not local), so default credentials are switched off. If the caller
                ' had ever set UseDefaultCredentials, the flag is True and nothing changes.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes the base property directly, so the flag stays False and the
                    ' caller's choice is not recorded as explicit.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The base value is assigned only after the check, because the check reads the
                ' previous endpoint from MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property only to record that a value was chosen. After any assignment,
        ''' even of the current value, the Url setter no longer touches credentials.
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
        ''' Each event fires when the matching Async call finishes, on the context InvokeAsync
        ''' captured when the call started. Handlers read the reply from e.Result, which throws if
        ''' the call failed or was cancelled.
        ''' </summary>
        Public Event DummyMethodCompleted As DummyMethodCompletedEventHandler
        
        Public Event PingCompleted As PingCompletedEventHandler
        
        Public Event AuthenticateSerialNoCompleted As AuthenticateSerialNoCompletedEventHandler
        
        Public Event SearchCompleted As SearchCompletedEventHandler
        
        Public Event TestSearchCompleted As TestSearchCompletedEventHandler
        
        Public Event GetSiteInformationCompleted As GetSiteInformationCompletedEventHandler
        
        ''' <summary>
        ''' The action URI and the wrapped literal style tell the base class how to name the SOAP
        ''' action and wrap the four parameters in one request element. The name string passed to
        ''' Invoke must equal this method's name, because the base class finds the method's metadata
        ''' by that string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eltelix.com/PeopleFinder/DummyMethod", RequestNamespace:="http://www.eltelix.com/PeopleFinder", ResponseNamespace:="http://www.eltelix.com/PeopleFinder", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DummyMethod(ByVal input As RequestStructure, ByVal output As ResponseStructure, ByVal candidate As CandidateStructure, ByVal address As AddressStructure) As String
            ' All four arguments are sent as they are, and only results(0), the return value, is
            ' read back. Anything the service does to output, candidate or address does not reach
            ' the caller's objects.
            Dim results() As Object = Me.Invoke("DummyMethod", New Object() {input, output, candidate, address})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Starts the same request without blocking. The returned IAsyncResult must later be given
        ''' to EndDummyMethod, where a SOAP fault or transport error surfaces as an exception.
        ''' </summary>
        Public Function BeginDummyMethod(ByVal input As RequestStructure, ByVal output As ResponseStructure, ByVal candidate As CandidateStructure, ByVal address As AddressStructure, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("DummyMethod", New Object() {input, output, candidate, address}, callback, asyncState)
        End Function
        
        Public Function EndDummyMethod(ByVal asyncResult As System.IAsyncResult) As String
            ' EndInvoke blocks until the reply arrives if it has not yet done so, then rethrows
            ' any failure recorded during the call.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Overload without userState. Passing Nothing means this call cannot be singled out later
        ''' by CancelAsync.
        ''' </summary>
        Public Overloads Sub DummyMethodAsync(ByVal input As RequestStructure, ByVal output As ResponseStructure, ByVal candidate As CandidateStructure, ByVal address As AddressStructure)
            Me.DummyMethodAsync(input, output, candidate, address, Nothing)
        End Sub
        
        Public Overloads Sub DummyMethodAsync(ByVal input As RequestStructure, ByVal output As ResponseStructure, ByVal candidate As CandidateStructure, ByVal address As AddressStructure, ByVal userState As Object)
            ' The completion delegate is created lazily on the first Async call and kept in its
            ' field, so every later DummyMethodAsync call reuses the same instance.
            If (Me.DummyMethodOperationCompleted Is Nothing) Then
                Me.DummyMethodOperationCompleted = AddressOf Me.OnDummyMethodOperationCompleted
            End If
            ' Returns at once. The base class later calls OnDummyMethodOperationCompleted with an
            ' InvokeCompletedEventArgs that holds results, error, cancelled flag and userState.
            Me.InvokeAsync("DummyMethod", New Object() {input, output, candidate, address}, Me.DummyMethodOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for DummyMethodAsync. The argument is typed Object only because
        ''' SendOrPostCallback requires that signature.
        ''' </summary>
        Private Sub OnDummyMethodOperationCompleted(ByVal arg As Object)
            ' DummyMethodCompletedEvent is the hidden delegate field VB creates for the event.
            ' Checking it first avoids building event arguments when nobody has subscribed, so a
            ' reply that arrives with no handlers attached is dropped.
            If (Not (Me.DummyMethodCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed through unchanged. Nothing is
                ' cast until a handler reads Result.
                RaiseEvent DummyMethodCompleted(Me, New DummyMethodCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Ping has no parameters: New Object(-1) {} below is a zero-length array, so the request
        ''' carries an empty wrapper element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eltelix.com/PeopleFinder/Ping", RequestNamespace:="http://www.eltelix.com/PeopleFinder", ResponseNamespace:="http://www.eltelix.com/PeopleFinder", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Ping() As Boolean
            Dim results() As Object = Me.Invoke("Ping", New Object(-1) {})
            ' The single reply value is unboxed to Boolean. A reply that does not hold a Boolean
            ' makes this cast throw rather than return False.
            Return CType(results(0),Boolean)
        End Function
        
        Public Function BeginPing(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same empty argument array as Ping, so the Begin/End path sends an identical request.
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
        ''' PingAsync follows the same lazy-delegate and callback pattern as DummyMethodAsync.
        ''' </summary>
        Public Overloads Sub PingAsync(ByVal userState As Object)
            If (Me.PingOperationCompleted Is Nothing) Then
                Me.PingOperationCompleted = AddressOf Me.OnPingOperationCompleted
            End If
            Me.InvokeAsync("Ping", New Object(-1) {}, Me.PingOperationCompleted, userState)
        End Sub
        
        Private Sub OnPingOperationCompleted(ByVal arg As Object)
            If (Not (Me.PingCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent PingCompleted(Me, New PingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The four arguments become child elements of the wrapped request in this order: three
        ''' strings as text and RE_UserID as an Integer. Reordering the parameters changes the XML
        ''' the service receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eltelix.com/PeopleFinder/AuthenticateSerialNo", RequestNamespace:="http://www.eltelix.com/PeopleFinder", ResponseNamespace:="http://www.eltelix.com/PeopleFinder", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AuthenticateSerialNo(ByVal sAccountName As String, ByVal sPassword As String, ByVal sSerialNo As String, ByVal RE_UserID As Integer) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("AuthenticateSerialNo", New Object() {sAccountName, sPassword, sSerialNo, RE_UserID})
            ' The DataSet is rebuilt from the XML reply, so its tables and columns are whatever
            ' the service returns. Callers must check the table and row counts before indexing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Function BeginAuthenticateSerialNo(ByVal sAccountName As String, ByVal sPassword As String, ByVal sSerialNo As String, ByVal RE_UserID As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("AuthenticateSerialNo", New Object() {sAccountName, sPassword, sSerialNo, RE_UserID}, callback, asyncState)
        End Function
        
        Public Function EndAuthenticateSerialNo(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub AuthenticateSerialNoAsync(ByVal sAccountName As String, ByVal sPassword As String, ByVal sSerialNo As String, ByVal RE_UserID As Integer)
            Me.AuthenticateSerialNoAsync(sAccountName, sPassword, sSerialNo, RE_UserID, Nothing)
        End Sub
        
        Public Overloads Sub AuthenticateSerialNoAsync(ByVal sAccountName As String, ByVal sPassword As String, ByVal sSerialNo As String, ByVal RE_UserID As Integer, ByVal userState As Object)
            If (Me.AuthenticateSerialNoOperationCompleted Is Nothing) Then
                Me.AuthenticateSerialNoOperationCompleted = AddressOf Me.OnAuthenticateSerialNoOperationCompleted
            End If
            ' Same argument order as the blocking call, so both paths send the same request for
            ' the same inputs.
            Me.InvokeAsync("AuthenticateSerialNo", New Object() {sAccountName, sPassword, sSerialNo, RE_UserID}, Me.AuthenticateSerialNoOperationCompleted, userState)
        End Sub
        
        Private Sub OnAuthenticateSerialNoOperationCompleted(ByVal arg As Object)
            If (Not (Me.AuthenticateSerialNoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AuthenticateSerialNoCompleted(Me, New AuthenticateSerialNoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends one RequestStructure and receives one ResponseStructure. Request properties left
        ''' as Nothing are normally omitted from the XML rather than sent as empty elements.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eltelix.com/PeopleFinder/Search", RequestNamespace:="http://www.eltelix.com/PeopleFinder", ResponseNamespace:="http://www.eltelix.com/PeopleFinder", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Search(ByVal data As RequestStructure) As ResponseStructure
            Dim results() As Object = Me.Invoke("Search", New Object() {data})
            ' The reply's Candidates come back as an Object array, so callers still have to test
            ' and cast each element.
            Return CType(results(0),ResponseStructure)
        End Function
        
        Public Function BeginSearch(ByVal data As RequestStructure, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Search", New Object() {data}, callback, asyncState)
        End Function
        
        Public Function EndSearch(ByVal asyncResult As System.IAsyncResult) As ResponseStructure
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),ResponseStructure)
        End Function
        
        Public Overloads Sub SearchAsync(ByVal data As RequestStructure)
            Me.SearchAsync(data, Nothing)
        End Sub
        
        Public Overloads Sub SearchAsync(ByVal data As RequestStructure, ByVal userState As Object)
            If (Me.SearchOperationCompleted Is Nothing) Then
                Me.SearchOperationCompleted = AddressOf Me.OnSearchOperationCompleted
            End If
            ' userState travels with the call and comes back as e.UserState in SearchCompleted,
            ' which lets one handler tell several pending searches apart.
            Me.InvokeAsync("Search", New Object() {data}, Me.SearchOperationCompleted, userState)
        End Sub
        
        Private Sub OnSearchOperationCompleted(ByVal arg As Object)
            If (Not (Me.SearchCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SearchCompleted(Me, New SearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the account data as four separate strings and returns a plain string instead of a
        ''' ResponseStructure. Version is sent as text like the others.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eltelix.com/PeopleFinder/TestSearch", RequestNamespace:="http://www.eltelix.com/PeopleFinder", ResponseNamespace:="http://www.eltelix.com/PeopleFinder", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TestSearch(ByVal UserName As String, ByVal Password As String, ByVal UserData As String, ByVal Version As String) As String
            ' The string returned by the service is passed back unparsed, so any structure inside
            ' it is up to the caller to read.
            Dim results() As Object = Me.Invoke("TestSearch", New Object() {UserName, Password, UserData, Version})
            Return CType(results(0),String)
        End Function
        
        Public Function BeginTestSearch(ByVal UserName As String, ByVal Password As String, ByVal UserData As String, ByVal Version As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("TestSearch", New Object() {UserName, Password, UserData, Version}, callback, asyncState)
        End Function
        
        Public Function EndTestSearch(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub TestSearchAsync(ByVal UserName As String, ByVal Password As String, ByVal UserData As String, ByVal Version As String)
            Me.TestSearchAsync(UserName, Password, UserData, Version, Nothing)
        End Sub
        
        Public Overloads Sub TestSearchAsync(ByVal UserName As String, ByVal Password As String, ByVal UserData As String, ByVal Version As String, ByVal userState As Object)
            If (Me.TestSearchOperationCompleted Is Nothing) Then
                Me.TestSearchOperationCompleted = AddressOf Me.OnTestSearchOperationCompleted
            End If
            Me.InvokeAsync("TestSearch", New Object() {UserName, Password, UserData, Version}, Me.TestSearchOperationCompleted, userState)
        End Sub
        
        Private Sub OnTestSearchOperationCompleted(ByVal arg As Object)
            If (Not (Me.TestSearchCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent TestSearchCompleted(Me, New TestSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Looks up one site by its identifier string and returns the service's reply as a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eltelix.com/PeopleFinder/GetSiteInformation", RequestNamespace:="http://www.eltelix.com/PeopleFinder", ResponseNamespace:="http://www.eltelix.com/PeopleFinder", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSiteInformation(ByVal sSiteId As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("GetSiteInformation", New Object() {sSiteId})
            ' As with AuthenticateSerialNo, the shape of the DataSet depends entirely on the
            ' service's reply.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Function BeginGetSiteInformation(ByVal sSiteId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetSiteInformation", New Object() {sSiteId}, callback, asyncState)
        End Function
        
        Public Function EndGetSiteInformation(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetSiteInformationAsync(ByVal sSiteId As String)
            Me.GetSiteInformationAsync(sSiteId, Nothing)
        End Sub
        
        Public Overloads Sub GetSiteInformationAsync(ByVal sSiteId As String, ByVal userState As Object)
            If (Me.GetSiteInformationOperationCompleted Is Nothing) Then
                Me.GetSiteInformationOperationCompleted = AddressOf Me.OnGetSiteInformationOperationCompleted
            End If
            ' The last of the six Async operations. It follows the same pattern as the others and
            ' raises GetSiteInformationCompleted when done.
            Me.InvokeAsync("GetSiteInformation", New Object() {sSiteId}, Me.GetSiteInformationOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSiteInformationOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSiteInformationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSiteInformationCompleted(Me, New GetSiteInformationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards to the base class, which cancels the pending InvokeAsync call started with this
        ''' same userState. That call's completion event then reports Cancelled, and reading its
        ''' Result throws.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Returns True only for an absolute URL whose host is the text localhost (any letter case)
        ''' and whose port is 1024 or higher. Examples: localhost with no port means port 80, giving
        ''' False; localhost:8080 gives True; any other host at 8080 gives False.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A Nothing URL, or one that is the String.Empty reference, returns False before
            ' parsing. For Nothing this avoids the exception New Uri would raise.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' Relative or malformed text is not caught here: System.Uri throws, and the exception
            ' reaches the constructor or the Url setter that called this method.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' The host is compared as plain text, so a loopback IP address or the machine's own
            ' name counts as not local and never turns on default credentials.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Search request payload. XmlSerializer writes each public property as an element of the same
    ''' name in the service's namespace. Every property is a String, so values are sent exactly as
    ''' the caller formats them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.eltelix.com/PeopleFinder")>  _
    Public Class RequestStructure
        
        ''' <summary>
        ''' Backing fields hold exactly what the caller assigned; no property here validates, trims
        ''' or converts its value.
        ''' </summary>
        Private userIDField As String
        
        Private passwordField As String
        
        Private userDataField As String
        
        Private firstField As String
        
        Private middleField As String
        
        Private lastField As String
        
        Private maidenField As String
        
        Private sSNField As String
        
        Private dOBField As String
        
        Private streetField As String
        
        Private cityField As String
        
        Private stateField As String
        
        Private zipField As String
        
        ''' <summary>
        ''' UserID and Password travel inside the request body next to the search terms, separate
        ''' from the HTTP credentials the proxy may send.
        ''' </summary>
        Public Property UserID() As String
            Get
                Return Me.userIDField
            End Get
            Set
                Me.userIDField = value
            End Set
        End Property
        
        Public Property Password() As String
            Get
                Return Me.passwordField
            End Get
            Set
                Me.passwordField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Free text sent with the request. ResponseStructure has its own UserData property, and
        ''' nothing in this code copies one into the other.
        ''' </summary>
        Public Property UserData() As String
            Get
                Return Me.userDataField
            End Get
            Set
                Me.userDataField = value
            End Set
        End Property
        
        Public Property First() As String
            Get
                Return Me.firstField
            End Get
            Set
                Me.firstField = value
            End Set
        End Property
        
        Public Property Middle() As String
            Get
                Return Me.middleField
            End Get
            Set
                Me.middleField = value
            End Set
        End Property
        
        Public Property Last() As String
            Get
                Return Me.lastField
            End Get
            Set
                Me.lastField = value
            End Set
        End Property
        
        Public Property Maiden() As String
            Get
                Return Me.maidenField
            End Get
            Set
                Me.maidenField = value
            End Set
        End Property
        
        ''' <summary>
        ''' SSN is a String, so any formatting, such as dashes, is passed through untouched.
        ''' </summary>
        Public Property SSN() As String
            Get
                Return Me.sSNField
            End Get
            Set
                Me.sSNField = value
            End Set
        End Property
        
        ''' <summary>
        ''' DOB is a String, not a Date, so no date format is enforced on the client side.
        ''' </summary>
        Public Property DOB() As String
            Get
                Return Me.dOBField
            End Get
            Set
                Me.dOBField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Street, City, State and Zip share their names with AddressStructure's properties, but
        ''' the two classes are unrelated types and cannot be assigned to each other.
        ''' </summary>
        Public Property Street() As String
            Get
                Return Me.streetField
            End Get
            Set
                Me.streetField = value
            End Set
        End Property
        
        Public Property City() As String
            Get
                Return Me.cityField
            End Get
            Set
                Me.cityField = value
            End Set
        End Property
        
        Public Property State() As String
            Get
                Return Me.stateField
            End Get
            Set
                Me.stateField = value
            End Set
        End Property
        
        Public Property Zip() As String
            Get
                Return Me.zipField
            End Get
            Set
                Me.zipField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One address record made of string properties only. XmlSerializer relies on its implicit
    ''' parameterless constructor and its public read-write properties to rebuild it from XML.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.eltelix.com/PeopleFinder")>  _
    Public Class AddressStructure
        
        Private streetField As String
        
        Private cityField As String
        
        Private stateField As String
        
        Private zipField As String
        
        ''' <summary>
        ''' Dated holds a date as text; nothing in this class parses it.
        ''' </summary>
        Private datedField As String
        
        Private phoneField As String
        
        ''' <summary>
        ''' Verified is also a String, so any flag value from the service is kept as the service
        ''' wrote it.
        ''' </summary>
        Private verifiedField As String
        
        Public Property Street() As String
            Get
                Return Me.streetField
            End Get
            Set
                Me.streetField = value
            End Set
        End Property
        
        Public Property City() As String
            Get
                Return Me.cityField
            End Get
            Set
                Me.cityField = value
            End Set
        End Property
        
        Public Property State() As String
            Get
                Return Me.stateField
            End Get
            Set
                Me.stateField = value
            End Set
        End Property
        
        Public Property Zip() As String
            Get
                Return Me.zipField
            End Get
            Set
                Me.zipField = value
            End Set
        End Property
        
        Public Property Dated() As String
            Get
                Return Me.datedField
            End Get
            Set
                Me.datedField = value
            End Set
        End Property
        
        Public Property Phone() As String
            Get
                Return Me.phoneField
            End Get
            Set
                Me.phoneField = value
            End Set
        End Property
        
        Public Property Verified() As String
            Get
                Return Me.verifiedField
            End Get
            Set
                Me.verifiedField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One candidate record. DummyMethod is the only operation whose signature names
    ''' CandidateStructure and AddressStructure directly; Search only reaches them through Object
    ''' arrays.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.eltelix.com/PeopleFinder")>  _
    Public Class CandidateStructure
        
        Private firstField As String
        
        Private middleField As String
        
        Private lastField As String
        
        ''' <summary>
        ''' YOB and SSNState are Strings like every other field here, so any year or state code is
        ''' carried as text.
        ''' </summary>
        Private yOBField As String
        
        Private sSNStateField As String
        
        ''' <summary>
        ''' Addresses is an untyped Object array. Each element comes back as Object, so callers must
        ''' check its type before casting it to AddressStructure, and must allow for Nothing when
        ''' the reply has no addresses.
        ''' </summary>
        Private addressesField() As Object
        
        ''' <summary>
        ''' Scores and Category are single strings; any list or number inside them is left for the
        ''' caller to parse.
        ''' </summary>
        Private scoresField As String
        
        Private categoryField As String
        
        Public Property First() As String
            Get
                Return Me.firstField
            End Get
            Set
                Me.firstField = value
            End Set
        End Property
        
        Public Property Middle() As String
            Get
                Return Me.middleField
            End Get
            Set
                Me.middleField = value
            End Set
        End Property
        
        Public Property Last() As String
            Get
                Return Me.lastField
            End Get
            Set
                Me.lastField = value
            End Set
        End Property
        
        Public Property YOB() As String
            Get
                Return Me.yOBField
            End Get
            Set
                Me.yOBField = value
            End Set
        End Property
        
        Public Property SSNState() As String
            Get
                Return Me.sSNStateField
            End Get
            Set
                Me.sSNStateField = value
            End Set
        End Property
        
        Public Property Addresses() As Object()
            Get
                Return Me.addressesField
            End Get
            Set
                Me.addressesField = value
            End Set
        End Property
        
        Public Property Scores() As String
            Get
                Return Me.scoresField
            End Get
            Set
                Me.scoresField = value
            End Set
        End Property
        
        Public Property Category() As String
            Get
                Return Me.categoryField
            End Get
            Set
                Me.categoryField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply returned by Search. Status and Message describe the outcome as text, TID and UserData
    ''' are returned strings, and Candidates carries the result records.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.eltelix.com/PeopleFinder")>  _
    Public Class ResponseStructure
        
        ''' <summary>
        ''' Status is a String, not an enumeration, so callers compare it as text.
        ''' </summary>
        Private statusField As String
        
        Private messageField As String
        
        Private tIDField As String
        
        Private userDataField As String
        
        ''' <summary>
        ''' Like CandidateStructure.Addresses, this is an Object array. Its elements need a type
        ''' check before a cast, and the array itself may be Nothing.
        ''' </summary>
        Private candidatesField() As Object
        
        Public Property Status() As String
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        Public Property Message() As String
            Get
                Return Me.messageField
            End Get
            Set
                Me.messageField = value
            End Set
        End Property
        
        Public Property TID() As String
            Get
                Return Me.tIDField
            End Get
            Set
                Me.tIDField = value
            End Set
        End Property
        
        Public Property UserData() As String
            Get
                Return Me.userDataField
            End Get
            Set
                Me.userDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Callers must test for Nothing and for zero length before reading the first candidate.
        ''' </summary>
        Public Property Candidates() As Object()
            Get
                Return Me.candidatesField
            End Get
            Set
                Me.candidatesField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Typed result for DummyMethodAsync. It keeps the raw results array and casts only when Result
    ''' is read.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DummyMethodCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the array produced by InvokeAsync; only index 0, the return value, is ever read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so outside code cannot build these; in this code they are created only by
        ''' OnDummyMethodOperationCompleted.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' RaiseExceptionIfNecessary throws InvalidOperationException if the call was
                ' cancelled, and TargetInvocationException wrapping Error if it failed. So
                ' results(0) is read only after a successful call.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same shape as DummyMethodCompletedEventArgs, but results(0) is unboxed to Boolean.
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
        
        Public ReadOnly Property Result() As Boolean
            Get
                ' The error and cancel check must stay before the cast, so a failed Ping reports
                ' its own error instead of a cast or index error.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Typed result for AuthenticateSerialNoAsync, returning the reply DataSet.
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
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' As in the other result classes, the check runs on every read, so reading Result
                ' twice after a failure throws twice.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Typed result for SearchAsync. Result hands back the deserialized ResponseStructure itself
    ''' rather than a copy.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SearchCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As ResponseStructure
            Get
                Me.RaiseExceptionIfNecessary
                ' Every read of Result returns the same object, so a change made by one handler is
                ' visible to any other handler of the same event.
                Return CType(Me.results(0),ResponseStructure)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Typed result for TestSearchAsync, returning the service's string unparsed.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class TestSearchCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Typed result for GetSiteInformationAsync, returning the reply DataSet.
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
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Same guard as the other result classes: the failure or cancellation is raised
                ' first, and only then is results(0) cast to DataSet.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
End Namespace
