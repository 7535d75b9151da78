Option Strict On
Option Explicit On


Namespace AutoUpdate
    
    ''' <summary>
    ''' SOAP client proxy for the update service's single GetLatestVersion operation, offering three
    ''' calling styles: a blocking call, a Begin/End pair, and an event-based Async method. The
    ''' constructor sets no Url, so callers must assign the inherited Url property before any call
    ''' is made.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="BasicHttpBinding_UpdateServiceContract", [Namespace]:="http://tempuri.org/")>  _
    Public Class UpdateService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion delegate handed to InvokeAsync. It is created on the first async call and
        ''' reused afterwards, so repeated calls do not allocate a new delegate.
        ''' </summary>
        Private GetLatestVersionOperationCompleted As System.Threading.SendOrPostCallback
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            
        End Sub
        
        '''<remarks/>
        Public Event GetLatestVersionCompleted As GetLatestVersionCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UpdateServiceContract/GetLatestVersion", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetLatestVersion(ByVal plugin As PluginName) As VersionInformation
            ' Invoke serializes the plugin argument as a wrapped literal SOAP body and blocks
            ' until the response arrives. Faults surface as exceptions, and the deserialized
            ' return value sits at index 0 of the results array.
            Dim results() As Object = Me.Invoke("GetLatestVersion", New Object() {plugin})
            Return CType(results(0),VersionInformation)
        End Function
        
        '''<remarks/>
        Public Function BeginGetLatestVersion(ByVal plugin As PluginName, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the request without blocking. The returned IAsyncResult must be passed to
            ' EndGetLatestVersion to obtain the answer.
            Return Me.BeginInvoke("GetLatestVersion", New Object() {plugin}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetLatestVersion(ByVal asyncResult As System.IAsyncResult) As VersionInformation
            ' EndInvoke waits for the call begun by BeginGetLatestVersion and rethrows any error
            ' it raised.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),VersionInformation)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetLatestVersionAsync(ByVal plugin As PluginName)
            ' Passes Nothing as the user state, so the completion event's UserState will be
            ' Nothing.
            Me.GetLatestVersionAsync(plugin, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetLatestVersionAsync(ByVal plugin As PluginName, ByVal userState As Object)
            ' Binds the handler only once and keeps it in the cached field for later calls.
            If (Me.GetLatestVersionOperationCompleted Is Nothing) Then
                Me.GetLatestVersionOperationCompleted = AddressOf Me.OnGetLatestVersionOperationCompleted
            End If
            ' InvokeAsync runs the request in the background and calls
            ' OnGetLatestVersionOperationCompleted when it finishes, passing userState through so
            ' the caller can match completions to requests or cancel them.
            Me.InvokeAsync("GetLatestVersion", New Object() {plugin}, Me.GetLatestVersionOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetLatestVersionOperationCompleted(ByVal arg As Object)
            ' With no subscribers the completion is dropped, including any error, so callers must
            ' subscribe before calling GetLatestVersionAsync to learn the outcome.
            If (Not (Me.GetLatestVersionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Copies results, error, cancellation flag and user state into the typed event
                ' arguments, whose Result property performs the cast.
                RaiseEvent GetLatestVersionCompleted(Me, New GetLatestVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Hides the base method and forwards to it. Pass the same userState that was given to
            ' GetLatestVersionAsync to cancel that request.
            MyBase.CancelAsync(userState)
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class VersionInformation
        
        ''' <summary>
        ''' Backing fields for the public properties, which the XML serializer fills from the
        ''' response elements.
        ''' </summary>
        Private versionField As String
        
        Private urlField As String
        
        Private releaseNotesField As String
        
        '''<remarks/>
        Public Property Version() As String
            Get
                Return Me.versionField
            End Get
            Set
                Me.versionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Url() As String
            Get
                Return Me.urlField
            End Get
            Set
                Me.urlField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ReleaseNotes() As String
            Get
                Return Me.releaseNotesField
            End Get
            Set
                Me.releaseNotesField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetLatestVersionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results of the call, with the response object at index 0 when the call succeeded.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly, such as the proxy's completion handler,
        ''' constructs these arguments.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As VersionInformation
            Get
                ' Throws if the call failed or was cancelled, so results(0) is read only after a
                ' successful call.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),VersionInformation)
            End Get
        End Property
    End Class
End Namespace
