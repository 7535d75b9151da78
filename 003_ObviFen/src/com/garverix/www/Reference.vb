Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace com.garverix.www
    
    ''' <summary>
    ''' Serialized by member name in the service's XML namespace, so a renamed member no longer
    ''' matches what the service sends or expects.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/DES/GarveRix")>  _
    Public Enum SourceApplication
        
        ''' <summary>
        ''' Member 0, and so the value an unassigned SourceApplication variable or field holds; a
        ''' caller that never sets the argument sends this name.
        ''' </summary>
        GarveRixClient
        
        ''' <summary>
        ''' Member 1. XmlSerializer writes enum names rather than numbers, so reordering these
        ''' members changes only the values compared inside the program, not what goes over the
        ''' wire.
        ''' </summary>
        GarveRixOnline
        
        ''' <summary>
        ''' Member 2. AuthenticateSerialNo is the only method in GarveRix below that takes a
        ''' SourceApplication, passing it as its third argument.
        ''' </summary>
        RaisersEdge
    End Enum
    
    ''' <summary>
    ''' Each delegate is raised when its asynchronous web method finishes; read e.Error and
    ''' e.Cancelled before touching e.Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub PingCompletedEventHandler(ByVal sender As Object, ByVal e As PingCompletedEventArgs)
    
    ''' <summary>
    ''' Handler type for the Authenticate call; its args expose Result as a DataSet.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub AuthenticateCompletedEventHandler(ByVal sender As Object, ByVal e As AuthenticateCompletedEventArgs)
    
    ''' <summary>
    ''' Handler type for AuthenticateVersion; Result is a DataSet, read the same way as
    ''' Authenticate's.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub AuthenticateVersionCompletedEventHandler(ByVal sender As Object, ByVal e As AuthenticateVersionCompletedEventArgs)
    
    ''' <summary>
    ''' Handler type for AuthenticateSerialNo, the operation GarveRix below also calls
    ''' synchronously; Result is a DataSet.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub AuthenticateSerialNoCompletedEventHandler(ByVal sender As Object, ByVal e As AuthenticateSerialNoCompletedEventArgs)
    
    ''' <summary>
    ''' Handler type for GetSiteInformation, whose synchronous form in GarveRix takes a site id
    ''' string; Result is a DataSet.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub GetSiteInformationCompletedEventHandler(ByVal sender As Object, ByVal e As GetSiteInformationCompletedEventArgs)
    
    ''' <summary>
    ''' Handler type for Search; Result is a String, matching the synchronous Search that sends a
    ''' DataSet and gets text back.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub SearchCompletedEventHandler(ByVal sender As Object, ByVal e As SearchCompletedEventArgs)
    
    ''' <summary>
    ''' Handler type for GetRequests; Result is a DataSet.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub GetRequestsCompletedEventHandler(ByVal sender As Object, ByVal e As GetRequestsCompletedEventArgs)
    
    ''' <summary>
    ''' Handler type for GetRequestStatus; Result is a String, matching the synchronous form that
    ''' takes an Integer request id.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub GetRequestStatusCompletedEventHandler(ByVal sender As Object, ByVal e As GetRequestStatusCompletedEventArgs)
    
    ''' <summary>
    ''' Handler type for GetRequestClientDataId; Result is a String even though GetRequest and
    ''' GetPDF take their ids as Integer, so passing it on needs a conversion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub GetRequestClientDataIdCompletedEventHandler(ByVal sender As Object, ByVal e As GetRequestClientDataIdCompletedEventArgs)
    
    ''' <summary>
    ''' Handler type for GetRequest; Result is a DataSet.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub GetRequestCompletedEventHandler(ByVal sender As Object, ByVal e As GetRequestCompletedEventArgs)
    
    ''' <summary>
    ''' Handler type for GetClientData; Result is a DataSet.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub GetClientDataCompletedEventHandler(ByVal sender As Object, ByVal e As GetClientDataCompletedEventArgs)
    
    ''' <summary>
    ''' Handler type for GetPDF; Result is typed as a DataSet, not as a byte array or stream.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub GetPDFCompletedEventHandler(ByVal sender As Object, ByVal e As GetPDFCompletedEventArgs)
    
    ''' <summary>
    ''' DeleteJobs, Abandon and SetIP report through the base AsyncCompletedEventArgs, so no Result
    ''' exists and only Error and Cancelled carry the outcome.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub DeleteJobsCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Handler type for Abandon, which returns nothing, so the base args are enough.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub AbandonCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Handler type for SiteHasGarveRix; its Result is a Boolean converted the same way as Ping's.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub SiteHasGarveRixCompletedEventHandler(ByVal sender As Object, ByVal e As SiteHasGarveRixCompletedEventArgs)
    
    ''' <summary>
    ''' Handler type for SetIP; like Abandon it has no return value to carry.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub SetIPCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Outcome of an asynchronous Ping. The same layout repeats in every args class below: index 0
    ''' of results holds the method's return value. DebuggerStepThrough makes the debugger skip over
    ''' these members.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PingCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Kept by reference as passed in; it must hold at least one element or Result throws
        ''' IndexOutOfRangeException.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly can create these; exception and cancelled go
        ''' straight to the base class.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class keeps userState and hands it back as UserState, which lets one
            ' handler tell apart several calls started with different tokens; Error and Cancelled
            ' are what RaiseExceptionIfNecessary later consults.
            MyBase.New(exception, cancelled, userState)
            ' No check is made here: a Nothing array is accepted and only fails, as
            ' NullReferenceException, when Result is read after a successful call, because
            ' RaiseExceptionIfNecessary throws first for a failed or cancelled one.
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Throws instead of returning when the call failed or was cancelled, so a handler that
        ''' must not throw checks Error and Cancelled first.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Rethrows the stored error wrapped in TargetInvocationException, or throws
                ' InvalidOperationException when the call was cancelled.
                Me.RaiseExceptionIfNecessary
                ' With Option Strict Off, a Nothing entry converts to False instead of failing, so
                ' False may also mean no value came back.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of an asynchronous Authenticate, built like PingCompletedEventArgs but with a
    ''' DataSet in place of the Boolean.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AuthenticateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply values in order; Result reads only index 0, so any further elements are ignored.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' All four arguments are stored as given; none is validated.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' As in Ping, reading Result throws on error or cancellation; a Nothing DataSet passes the
        ''' cast unchanged, so test for Nothing before reading its tables.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Must stay before the index: if it came after, a failed call whose results are
                ' Nothing would surface as NullReferenceException instead of the service's error.
                Me.RaiseExceptionIfNecessary
                ' An entry of any other type makes this cast throw InvalidCastException; Nothing
                ' passes through as Nothing.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of an asynchronous AuthenticateVersion, with the same layout as the Authenticate
    ''' args.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AuthenticateVersionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply values for AuthenticateVersion; only index 0 is read.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Same as Authenticate: Result is the returned DataSet or Nothing.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Throws on error or cancellation before any indexing, as every Result here does.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of an asynchronous AuthenticateSerialNo, the one authentication call GarveRix also
    ''' offers synchronously.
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
        ''' Same as Authenticate: Result is the returned DataSet or Nothing.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Same cast and failure rules as the return of the synchronous
                ' AuthenticateSerialNo in GarveRix.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of an asynchronous GetSiteInformation, with a DataSet Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetSiteInformationCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Only element 0 is read; the array is never changed after construction.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Same as Authenticate: Result is the returned DataSet or Nothing.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of an asynchronous Search; unlike the DataSet-returning args, Result is text.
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
        
        ''' <summary>
        ''' Result is a string; a Nothing reply stays Nothing rather than becoming an empty string.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Option Strict Off lets CType on an Object use VB's runtime conversion, so a
                ' non-string entry such as the Integer 5 comes back as "5" rather than throwing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of an asynchronous GetRequests, with a DataSet Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetRequestsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Same as Authenticate: Result is the returned DataSet or Nothing.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of an asynchronous GetRequestStatus, with a String Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetRequestStatusCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Same as Search: Nothing is passed through, not turned into an empty string.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Same conversion as Search's Result: an Integer entry 3 would read as "3".
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of an asynchronous GetRequestClientDataId, with a String Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetRequestClientDataIdCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Same as Search: Nothing is passed through, not turned into an empty string.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of an asynchronous GetRequest; its synchronous form in GarveRix returns the same
    ''' DataSet type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetRequestCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Same as Authenticate: Result is the returned DataSet or Nothing.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of an asynchronous GetClientData, with a DataSet Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetClientDataCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Same as Authenticate: Result is the returned DataSet or Nothing.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of an asynchronous GetPDF, with a DataSet Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetPDFCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Same as Authenticate: Result is the returned DataSet or Nothing.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of an asynchronous SiteHasGarveRix, with a Boolean Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SiteHasGarveRixCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' As with Ping, a Nothing entry reads as False, which callers cannot tell apart from a
        ''' real False.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Runtime conversion: a String entry "True" would become True here, while an entry
                ' that cannot convert, such as "yes", throws InvalidCastException.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' SOAP client of the GarveRix service: the operations the plug-in calls, each a document/literal
    ''' call in the service's namespace. The callers set Url from the WPURL registry value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="GarveRixSoap", [Namespace]:="http://tempuri.org/DES/GarveRix")>  _
    Partial Public Class GarveRix
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each new instance starts on the default endpoint set below; another endpoint must be
        ''' assigned to Url after construction and before the first call, because Invoke reads Url
        ''' when it sends.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' Default endpoint written into every instance; it is replaced whenever a caller
            ' assigns Url.
            Me.Url = "https://service.example/des/lookup.asmx"
        End Sub
        
        ''' <summary>
        ''' The first string is sent as the SOAPAction header; Wrapped puts the parameters inside an
        ''' element named after the operation in the request namespace, and Literal serializes them
        ''' by XmlSerializer schema rather than SOAP encoding. Changing any of these changes the
        ''' message the service receives.
        ''' </summary>
        <SoapDocumentMethodAttribute("http://tempuri.org/DES/GarveRix/Ping", RequestNamespace:="http://tempuri.org/DES/GarveRix", ResponseNamespace:="http://tempuri.org/DES/GarveRix", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>  _
        Public Function Ping() As Boolean
            ' New Object(-1) {} has upper bound -1, so it is an empty array, matching Ping's lack
            ' of parameters. Invoke blocks until the reply arrives and throws SoapException when
            ' the service returns a fault.
            Dim results() As Object = Me.Invoke("Ping", New Object(-1) {})
            ' Under Option Strict Off this uses VB's runtime conversion, so Nothing becomes False
            ' and a String "True" becomes True.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Same wrapped literal binding as Ping; the five parameters become child elements in the
        ''' order declared.
        ''' </summary>
        <SoapDocumentMethodAttribute("http://tempuri.org/DES/GarveRix/AuthenticateSerialNo", RequestNamespace:="http://tempuri.org/DES/GarveRix", ResponseNamespace:="http://tempuri.org/DES/GarveRix", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>  _
        Public Function AuthenticateSerialNo(ByVal userName As String, ByVal password As String, ByVal sourceApplication As SourceApplication, ByVal serialNo As String, ByVal applicationUserName As String) As System.Data.DataSet
            ' The first argument must equal this method's name, because Invoke uses it to find the
            ' method's SOAP metadata, and the array must list the arguments in declaration order
            ' since they are matched by position.
            Dim results() As Object = Me.Invoke("AuthenticateSerialNo", New Object() {userName, password, sourceApplication, serialNo, applicationUserName})
            ' Returns the DataSet rebuilt from the reply, or Nothing if the reply carries none;
            ' any other type would throw InvalidCastException.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' SOAPAction and wrapper element for GetSiteInformation; siteId is sent as a string
        ''' element.
        ''' </summary>
        <SoapDocumentMethodAttribute("http://tempuri.org/DES/GarveRix/GetSiteInformation", RequestNamespace:="http://tempuri.org/DES/GarveRix", ResponseNamespace:="http://tempuri.org/DES/GarveRix", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>  _
        Public Function GetSiteInformation(ByVal siteId As String) As System.Data.DataSet
            ' A single-element array, because the operation has one parameter.
            Dim results() As Object = Me.Invoke("GetSiteInformation", New Object() {siteId})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' DataSet implements IXmlSerializable, so the whole set, schema included, is written into
        ''' the request body; a large set makes a large request.
        ''' </summary>
        <SoapDocumentMethodAttribute("http://tempuri.org/DES/GarveRix/Search", RequestNamespace:="http://tempuri.org/DES/GarveRix", ResponseNamespace:="http://tempuri.org/DES/GarveRix", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>  _
        Public Function Search(ByVal ds As System.Data.DataSet) As String
            Dim results() As Object = Me.Invoke("Search", New Object() {ds})
            ' The reply text comes back as a String; Nothing stays Nothing.
            Return CType(results(0),String)
        End Function
        
        <SoapDocumentMethodAttribute("http://tempuri.org/DES/GarveRix/GetRequestStatus", RequestNamespace:="http://tempuri.org/DES/GarveRix", ResponseNamespace:="http://tempuri.org/DES/GarveRix", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>  _
        Public Function GetRequestStatus(ByVal requestId As Integer) As String
            ' The Integer is boxed into the Object array; the serializer writes it as an int
            ' element.
            Dim results() As Object = Me.Invoke("GetRequestStatus", New Object() {requestId})
            Return CType(results(0),String)
        End Function
        
        <SoapDocumentMethodAttribute("http://tempuri.org/DES/GarveRix/GetRequestClientDataId", RequestNamespace:="http://tempuri.org/DES/GarveRix", ResponseNamespace:="http://tempuri.org/DES/GarveRix", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>  _
        Public Function GetRequestClientDataId(ByVal requestId As Integer) As String
            ' Same single-Integer request as GetRequestStatus, sent to a different operation name.
            Dim results() As Object = Me.Invoke("GetRequestClientDataId", New Object() {requestId})
            Return CType(results(0),String)
        End Function
        
        <SoapDocumentMethodAttribute("http://tempuri.org/DES/GarveRix/GetRequest", RequestNamespace:="http://tempuri.org/DES/GarveRix", ResponseNamespace:="http://tempuri.org/DES/GarveRix", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>  _
        Public Function GetRequest(ByVal requestId As Integer) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("GetRequest", New Object() {requestId})
            ' Same DataSet cast as the other DataSet operations: Nothing passes, another type
            ' throws InvalidCastException.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        <SoapDocumentMethodAttribute("http://tempuri.org/DES/GarveRix/GetPDF", RequestNamespace:="http://tempuri.org/DES/GarveRix", ResponseNamespace:="http://tempuri.org/DES/GarveRix", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>  _
        Public Function GetPDF(ByVal clientRequestId As Integer, ByVal requestDataId As Integer) As System.Data.DataSet
            ' Two Integer arguments, clientRequestId then requestDataId; swapping them in the
            ' array would send each value under the other's element name.
            Dim results() As Object = Me.Invoke("GetPDF", New Object() {clientRequestId, requestDataId})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' No return value, so the response wrapper carries no result element to read.
        ''' </summary>
        <SoapDocumentMethodAttribute("http://tempuri.org/DES/GarveRix/Abandon", RequestNamespace:="http://tempuri.org/DES/GarveRix", ResponseNamespace:="http://tempuri.org/DES/GarveRix", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>  _
        Public Sub Abandon()
            ' The returned array is discarded, but the call still blocks until the reply and still
            ' throws on a fault or transport error.
            Me.Invoke("Abandon", New Object(-1) {})
        End Sub
    End Class
End Namespace
