' A SOAP client proxy for a provisioning web service. It turns method calls into document/literal
' requests and turns replies into the types declared beside it. Each remote operation can be
' called four ways: a blocking Invoke, a Begin/End pair over IAsyncResult, and two Async overloads
' that finish through a cached SendOrPostCallback and a matching Completed event. Every form packs
' its arguments into an Object array in the declared parameter order and names the operation as a
' string. The base protocol matches that string to the attributed synchronous method to build and
' read the message. The per-operation callback fields are the only state this class adds, and Url
' must hold the target address before any call.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Provisioning
    
    ''' <summary>
    ''' Transport settings such as Url, Timeout and Credentials come from SoapHttpClientProtocol.
    ''' The binding attribute names the binding and the XML namespace, and each SoapDocumentMethod
    ''' attribute below repeats that namespace for both request and response wrappers.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="BasicHttpBinding_IService", [Namespace]:="http://www.eltelix.com/webservices/provisioning")>  _
    Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callback for GetDataSourcesAsync. It stays Nothing until the first Async call
        ''' creates it, and later calls reuse the same delegate instead of allocating a new one per
        ''' request. The other ten fields below follow the same lazy pattern for their own
        ''' operations.
        ''' </summary>
        Private GetDataSourcesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Filled on the first SetDataSourceAsync call; it points at the handler that wraps the
        ''' SetDataSourceReply result.
        ''' </summary>
        Private SetDataSourceOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetEndpointOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Its handler raises a plain AsyncCompletedEventArgs, because SetDatabaseNumber returns no
        ''' value.
        ''' </summary>
        Private SetDatabaseNumberOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Its handler passes both the Boolean result and its Specified flag on through Results.
        ''' </summary>
        Private ValidateCustomerInformationOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RemoveDataSourceOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetAdminSettingsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SetAdminSettingsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetVendorDataSourcesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SetVendorDataSourceOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ValidateVendorAccessOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Relies on the base constructor for default transport settings, then sets only the
        ''' address.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' A fixed default address. Assign Url to the real service before calling, because
            ' every Invoke, BeginInvoke and InvokeAsync reads Url when the request is made.
            Me.Url = "http://localhost/WSProvisioning/Service.svc"
        End Sub
        
        ''' <summary>
        ''' Raised by OnGetDataSourcesOperationCompleted when an asynchronous GetDataSources ends,
        ''' whether it succeeded, failed or was cancelled. VB backs this event with a hidden
        ''' GetDataSourcesCompletedEvent field, which that handler tests before raising.
        ''' </summary>
        Public Event GetDataSourcesCompleted As GetDataSourcesCompletedEventHandler
        
        Public Event SetDataSourceCompleted As SetDataSourceCompletedEventHandler
        
        Public Event GetEndpointCompleted As GetEndpointCompletedEventHandler
        
        ''' <summary>
        ''' SetDatabaseNumber has no result, so this event's arguments carry only Error, Cancelled
        ''' and UserState.
        ''' </summary>
        Public Event SetDatabaseNumberCompleted As SetDatabaseNumberCompletedEventHandler
        
        Public Event ValidateCustomerInformationCompleted As ValidateCustomerInformationCompletedEventHandler
        
        ''' <summary>
        ''' Like SetDatabaseNumberCompleted, this event reports completion without any result data.
        ''' </summary>
        Public Event RemoveDataSourceCompleted As RemoveDataSourceCompletedEventHandler
        
        Public Event GetAdminSettingsCompleted As GetAdminSettingsCompletedEventHandler
        
        Public Event SetAdminSettingsCompleted As SetAdminSettingsCompletedEventHandler
        
        Public Event GetVendorDataSourcesCompleted As GetVendorDataSourcesCompletedEventHandler
        
        Public Event SetVendorDataSourceCompleted As SetVendorDataSourceCompletedEventHandler
        
        Public Event ValidateVendorAccessCompleted As ValidateVendorAccessCompletedEventHandler
        
        ''' <summary>
        ''' Blocking call. The attribute gives the SOAP action and the wrapper namespaces. A Nothing
        ''' endpoint is sent as an xsi:nil element. Under the XmlSerializer Specified convention,
        ''' application is written only when applicationSpecified is True: with applicationSpecified
        ''' False, no application element is sent, whatever value is passed.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eltelix.com/webservices/provisioning/IService/GetDataSources", RequestNamespace:="http://www.eltelix.com/webservices/provisioning", ResponseNamespace:="http://www.eltelix.com/webservices/provisioning", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDataSources(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal endpoint As String, ByVal application As Application, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal applicationSpecified As Boolean) As <System.Xml.Serialization.XmlArrayAttribute(IsNullable:=true)> DataSource()
            ' Invoke finds the method named by the string in this class and serializes the array
            ' against its parameters by position. It then posts the request and blocks until the
            ' reply; a SOAP fault surfaces here as a SoapException. If the array order drifts from
            ' the parameter list, values land in the wrong elements.
            Dim results() As Object = Me.Invoke("GetDataSources", New Object() {endpoint, application, applicationSpecified})
            ' results(0) holds the deserialized array. The return is marked nullable, so a nil
            ' reply comes back as Nothing, and callers must handle Nothing as well as an empty
            ' array.
            Return CType(results(0),DataSource())
        End Function

        ''' <summary>
        ''' Starts the same request without blocking. The callback runs once the reply arrives, and
        ''' asyncState comes back through the IAsyncResult. Finish each call with EndGetDataSources
        ''' on the returned object.
        ''' </summary>
        Public Function BeginGetDataSources(ByVal endpoint As String, ByVal application As Application, ByVal applicationSpecified As Boolean, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetDataSources", New Object() {endpoint, application, applicationSpecified}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Must receive the IAsyncResult from BeginGetDataSources. It waits if the call has not
        ''' finished yet.
        ''' </summary>
        Public Function EndGetDataSources(ByVal asyncResult As System.IAsyncResult) As DataSource()
            ' EndInvoke rethrows any transport or SOAP error from the request, so failures of the
            ' Begin/End path appear here.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),DataSource())
        End Function

        ''' <summary>
        ''' Passes Nothing as userState, so the Completed handler cannot tell such calls apart by
        ''' state.
        ''' </summary>
        Public Overloads Sub GetDataSourcesAsync(ByVal endpoint As String, ByVal application As Application, ByVal applicationSpecified As Boolean)
            Me.GetDataSourcesAsync(endpoint, application, applicationSpecified, Nothing)
        End Sub

        ''' <summary>
        ''' Event-based form. The result arrives through the GetDataSourcesCompleted event, not as a
        ''' return value.
        ''' </summary>
        Public Overloads Sub GetDataSourcesAsync(ByVal endpoint As String, ByVal application As Application, ByVal applicationSpecified As Boolean, ByVal userState As Object)
            ' The callback delegate is built once per proxy instance and kept in the field for all
            ' later calls.
            If (Me.GetDataSourcesOperationCompleted Is Nothing) Then
                Me.GetDataSourcesOperationCompleted = AddressOf Me.OnGetDataSourcesOperationCompleted
            End If
            ' InvokeAsync starts the request through an AsyncOperation. When the reply or error
            ' arrives, it posts OnGetDataSourcesOperationCompleted through the synchronization
            ' context of the calling thread. userState identifies this call to the handler and to
            ' CancelAsync.
            Me.InvokeAsync("GetDataSources", New Object() {endpoint, application, applicationSpecified}, Me.GetDataSourcesOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Bridges the untyped SendOrPostCallback to the typed event. It expects arg to be the
        ''' InvokeCompletedEventArgs supplied by the base class.
        ''' </summary>
        Private Sub OnGetDataSourcesOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the results are dropped without notice, including any
            ' error.
            If (Not (Me.GetDataSourcesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Copies Results, Error, Cancelled and UserState into the typed arguments, so the
                ' handler can read the DataSource array without casting.
                RaiseEvent GetDataSourcesCompleted(Me, New GetDataSourcesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Sends fifteen values. Five Specified flags decide whether siteID, databaseNumber,
        ''' maxUsers, mobileEnterprise and application are written. For example, siteID 12 with
        ''' siteIDSpecified False sends no siteID element at all. The five nullable strings go out
        ''' as nil when Nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eltelix.com/webservices/provisioning/IService/SetDataSource", RequestNamespace:="http://www.eltelix.com/webservices/provisioning", ResponseNamespace:="http://www.eltelix.com/webservices/provisioning", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetDataSource(ByVal siteID As Integer, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal siteIDSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal email As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal serialNumber As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal organizationName As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal endpoint As String, ByVal databaseNumber As Integer, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal databaseNumberSpecified As Boolean, ByVal maxUsers As Integer, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal maxUsersSpecified As Boolean, ByVal mobileEnterprise As Boolean, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal mobileEnterpriseSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal userOrganizationalUnits As String, ByVal application As Application, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal applicationSpecified As Boolean) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> SetDataSourceReply
            ' Each flag sits right after its value in the array, mirroring the parameter list.
            ' Reordering either one without the other shifts every later element.
            Dim results() As Object = Me.Invoke("SetDataSource", New Object() {siteID, siteIDSpecified, email, serialNumber, organizationName, endpoint, databaseNumber, databaseNumberSpecified, maxUsers, maxUsersSpecified, mobileEnterprise, mobileEnterpriseSpecified, userOrganizationalUnits, application, applicationSpecified})
            ' The reply is declared nullable, so this cast can yield Nothing when the service
            ' returns nil.
            Return CType(results(0),SetDataSourceReply)
        End Function

        ''' <summary>
        ''' Takes the same fifteen values plus callback and state; the Specified rules match the
        ''' blocking form.
        ''' </summary>
        Public Function BeginSetDataSource(ByVal siteID As Integer, ByVal siteIDSpecified As Boolean, ByVal email As String, ByVal serialNumber As String, ByVal organizationName As String, ByVal endpoint As String, ByVal databaseNumber As Integer, ByVal databaseNumberSpecified As Boolean, ByVal maxUsers As Integer, ByVal maxUsersSpecified As Boolean, ByVal mobileEnterprise As Boolean, ByVal mobileEnterpriseSpecified As Boolean, ByVal userOrganizationalUnits As String, ByVal application As Application, ByVal applicationSpecified As Boolean, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("SetDataSource", New Object() {siteID, siteIDSpecified, email, serialNumber, organizationName, endpoint, databaseNumber, databaseNumberSpecified, maxUsers, maxUsersSpecified, mobileEnterprise, mobileEnterpriseSpecified, userOrganizationalUnits, application, applicationSpecified}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Rethrows any error from the request and returns the reply, which may be Nothing.
        ''' </summary>
        Public Function EndSetDataSource(ByVal asyncResult As System.IAsyncResult) As SetDataSourceReply
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),SetDataSourceReply)
        End Function

        ''' <summary>
        ''' Forwards with a Nothing userState, so the Completed handler sees no caller state.
        ''' </summary>
        Public Overloads Sub SetDataSourceAsync(ByVal siteID As Integer, ByVal siteIDSpecified As Boolean, ByVal email As String, ByVal serialNumber As String, ByVal organizationName As String, ByVal endpoint As String, ByVal databaseNumber As Integer, ByVal databaseNumberSpecified As Boolean, ByVal maxUsers As Integer, ByVal maxUsersSpecified As Boolean, ByVal mobileEnterprise As Boolean, ByVal mobileEnterpriseSpecified As Boolean, ByVal userOrganizationalUnits As String, ByVal application As Application, ByVal applicationSpecified As Boolean)
            Me.SetDataSourceAsync(siteID, siteIDSpecified, email, serialNumber, organizationName, endpoint, databaseNumber, databaseNumberSpecified, maxUsers, maxUsersSpecified, mobileEnterprise, mobileEnterpriseSpecified, userOrganizationalUnits, application, applicationSpecified, Nothing)
        End Sub

        ''' <summary>
        ''' Same argument order as SetDataSource. The outcome arrives through
        ''' SetDataSourceCompleted.
        ''' </summary>
        Public Overloads Sub SetDataSourceAsync(ByVal siteID As Integer, ByVal siteIDSpecified As Boolean, ByVal email As String, ByVal serialNumber As String, ByVal organizationName As String, ByVal endpoint As String, ByVal databaseNumber As Integer, ByVal databaseNumberSpecified As Boolean, ByVal maxUsers As Integer, ByVal maxUsersSpecified As Boolean, ByVal mobileEnterprise As Boolean, ByVal mobileEnterpriseSpecified As Boolean, ByVal userOrganizationalUnits As String, ByVal application As Application, ByVal applicationSpecified As Boolean, ByVal userState As Object)
            If (Me.SetDataSourceOperationCompleted Is Nothing) Then
                Me.SetDataSourceOperationCompleted = AddressOf Me.OnSetDataSourceOperationCompleted
            End If
            ' The array passed here must stay identical in order to the one in SetDataSource,
            ' because both are matched to the attributed method by position.
            Me.InvokeAsync("SetDataSource", New Object() {siteID, siteIDSpecified, email, serialNumber, organizationName, endpoint, databaseNumber, databaseNumberSpecified, maxUsers, maxUsersSpecified, mobileEnterprise, mobileEnterpriseSpecified, userOrganizationalUnits, application, applicationSpecified}, Me.SetDataSourceOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Runs in the context captured when the request started, once the request completes.
        ''' </summary>
        Private Sub OnSetDataSourceOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetDataSourceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the raw Results so the handler gets the SetDataSourceReply through the
                ' typed arguments.
                RaiseEvent SetDataSourceCompleted(Me, New SetDataSourceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Looks up data by key. A Nothing key is sent as nil, and application goes out only when
        ''' applicationSpecified is True. The GetEndpointReply result can be Nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eltelix.com/webservices/provisioning/IService/GetEndpoint", RequestNamespace:="http://www.eltelix.com/webservices/provisioning", ResponseNamespace:="http://www.eltelix.com/webservices/provisioning", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetEndpoint(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal key As String, ByVal application As Application, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal applicationSpecified As Boolean) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> GetEndpointReply
            ' Three array slots in the declared order. The Specified flag occupies a slot but
            ' never appears as its own element.
            Dim results() As Object = Me.Invoke("GetEndpoint", New Object() {key, application, applicationSpecified})
            ' Casts the single reply element; a nil reply gives Nothing.
            Return CType(results(0),GetEndpointReply)
        End Function

        ''' <summary>
        ''' Non-blocking start. Complete it with EndGetEndpoint to get the reply or the error.
        ''' </summary>
        Public Function BeginGetEndpoint(ByVal key As String, ByVal application As Application, ByVal applicationSpecified As Boolean, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetEndpoint", New Object() {key, application, applicationSpecified}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Waits for the call if it is still running and surfaces any failure as an exception.
        ''' </summary>
        Public Function EndGetEndpoint(ByVal asyncResult As System.IAsyncResult) As GetEndpointReply
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),GetEndpointReply)
        End Function

        ''' <summary>
        ''' Starts the call with no caller state attached.
        ''' </summary>
        Public Overloads Sub GetEndpointAsync(ByVal key As String, ByVal application As Application, ByVal applicationSpecified As Boolean)
            Me.GetEndpointAsync(key, application, applicationSpecified, Nothing)
        End Sub

        ''' <summary>
        ''' The event-based path reports the reply through GetEndpointCompleted.
        ''' </summary>
        Public Overloads Sub GetEndpointAsync(ByVal key As String, ByVal application As Application, ByVal applicationSpecified As Boolean, ByVal userState As Object)
            If (Me.GetEndpointOperationCompleted Is Nothing) Then
                Me.GetEndpointOperationCompleted = AddressOf Me.OnGetEndpointOperationCompleted
            End If
            ' Lazily wires the shared callback above, then queues the request under userState.
            Me.InvokeAsync("GetEndpoint", New Object() {key, application, applicationSpecified}, Me.GetEndpointOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Turns the base completion data into GetEndpointCompletedEventArgs for subscribers.
        ''' </summary>
        Private Sub OnGetEndpointOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetEndpointCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, Cancelled and UserState pass through unchanged beside Results.
                RaiseEvent GetEndpointCompleted(Me, New GetEndpointCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The operation returns nothing. Success shows only as the absence of an exception.
        ''' databaseNumber and application are written only when their Specified flags are True;
        ''' key, serialNumber and authKey go out as nil when Nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eltelix.com/webservices/provisioning/IService/SetDatabaseNumber", RequestNamespace:="http://www.eltelix.com/webservices/provisioning", ResponseNamespace:="http://www.eltelix.com/webservices/provisioning", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub SetDatabaseNumber(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal key As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal serialNumber As String, ByVal databaseNumber As Integer, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal databaseNumberSpecified As Boolean, ByVal application As Application, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal applicationSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal authKey As String)
            ' The results array from Invoke is ignored, because the reply carries no value.
            Me.Invoke("SetDatabaseNumber", New Object() {key, serialNumber, databaseNumber, databaseNumberSpecified, application, applicationSpecified, authKey})
        End Sub

        ''' <summary>
        ''' Seven request values plus callback and state, in the same order as the blocking call.
        ''' </summary>
        Public Function BeginSetDatabaseNumber(ByVal key As String, ByVal serialNumber As String, ByVal databaseNumber As Integer, ByVal databaseNumberSpecified As Boolean, ByVal application As Application, ByVal applicationSpecified As Boolean, ByVal authKey As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("SetDatabaseNumber", New Object() {key, serialNumber, databaseNumber, databaseNumberSpecified, application, applicationSpecified, authKey}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Call it even though nothing is returned: it ends the operation and rethrows any failure,
        ''' and a skipped call would hide errors.
        ''' </summary>
        Public Sub EndSetDatabaseNumber(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub

        ''' <summary>
        ''' Forwards with a Nothing userState.
        ''' </summary>
        Public Overloads Sub SetDatabaseNumberAsync(ByVal key As String, ByVal serialNumber As String, ByVal databaseNumber As Integer, ByVal databaseNumberSpecified As Boolean, ByVal application As Application, ByVal applicationSpecified As Boolean, ByVal authKey As String)
            Me.SetDatabaseNumberAsync(key, serialNumber, databaseNumber, databaseNumberSpecified, application, applicationSpecified, authKey, Nothing)
        End Sub

        ''' <summary>
        ''' The outcome arrives through SetDatabaseNumberCompleted, carrying only status fields.
        ''' </summary>
        Public Overloads Sub SetDatabaseNumberAsync(ByVal key As String, ByVal serialNumber As String, ByVal databaseNumber As Integer, ByVal databaseNumberSpecified As Boolean, ByVal application As Application, ByVal applicationSpecified As Boolean, ByVal authKey As String, ByVal userState As Object)
            If (Me.SetDatabaseNumberOperationCompleted Is Nothing) Then
                Me.SetDatabaseNumberOperationCompleted = AddressOf Me.OnSetDatabaseNumberOperationCompleted
            End If
            ' Uses the same seven-slot array as the blocking form; changing one without the other
            ' breaks the positional mapping.
            Me.InvokeAsync("SetDatabaseNumber", New Object() {key, serialNumber, databaseNumber, databaseNumberSpecified, application, applicationSpecified, authKey}, Me.SetDatabaseNumberOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for the void operation.
        ''' </summary>
        Private Sub OnSetDatabaseNumberOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetDatabaseNumberCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises a plain AsyncCompletedEventArgs with no Results, since the reply has no
                ' value to expose.
                RaiseEvent SetDatabaseNumberCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The reply has two outputs mapped to ByRef parameters: the Boolean result and its
        ''' Specified flag. The flag is False when the service left the element out. Check it before
        ''' trusting the Boolean, because an omitted result also leaves the Boolean False.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eltelix.com/webservices/provisioning/IService/ValidateCustomerInform"& _ 
            "ation", RequestNamespace:="http://www.eltelix.com/webservices/provisioning", ResponseNamespace:="http://www.eltelix.com/webservices/provisioning", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub ValidateCustomerInformation(ByVal siteID As Integer, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal siteIDSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal email As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal serialNumber As String, ByRef ValidateCustomerInformationResult As Boolean, <System.Xml.Serialization.XmlIgnoreAttribute()> ByRef ValidateCustomerInformationResultSpecified As Boolean)
            ' Only the four inputs go into the array. The ByRef outputs are filled from the
            ' results afterwards.
            Dim results() As Object = Me.Invoke("ValidateCustomerInformation", New Object() {siteID, siteIDSpecified, email, serialNumber})
            ' results(0) is the value and results(1) its Specified flag, in ByRef parameter order.
            ' A reply carrying true gives True and True; a reply without the element gives False
            ' and False.
            ValidateCustomerInformationResult = CType(results(0),Boolean)
            ValidateCustomerInformationResultSpecified = CType(results(1),Boolean)
        End Sub

        ''' <summary>
        ''' The Begin form leaves out the ByRef outputs; they are returned by
        ''' EndValidateCustomerInformation.
        ''' </summary>
        Public Function BeginValidateCustomerInformation(ByVal siteID As Integer, ByVal siteIDSpecified As Boolean, ByVal email As String, ByVal serialNumber As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("ValidateCustomerInformation", New Object() {siteID, siteIDSpecified, email, serialNumber}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Rethrows any error, then fills both ByRef outputs in the same order as the blocking
        ''' form.
        ''' </summary>
        Public Sub EndValidateCustomerInformation(ByVal asyncResult As System.IAsyncResult, ByRef ValidateCustomerInformationResult As Boolean, ByRef ValidateCustomerInformationResultSpecified As Boolean)
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ValidateCustomerInformationResult = CType(results(0),Boolean)
            ValidateCustomerInformationResultSpecified = CType(results(1),Boolean)
        End Sub

        ''' <summary>
        ''' Starts validation with no caller state.
        ''' </summary>
        Public Overloads Sub ValidateCustomerInformationAsync(ByVal siteID As Integer, ByVal siteIDSpecified As Boolean, ByVal email As String, ByVal serialNumber As String)
            Me.ValidateCustomerInformationAsync(siteID, siteIDSpecified, email, serialNumber, Nothing)
        End Sub

        ''' <summary>
        ''' Both outputs reach the handler through ValidateCustomerInformationCompleted, not through
        ''' parameters.
        ''' </summary>
        Public Overloads Sub ValidateCustomerInformationAsync(ByVal siteID As Integer, ByVal siteIDSpecified As Boolean, ByVal email As String, ByVal serialNumber As String, ByVal userState As Object)
            If (Me.ValidateCustomerInformationOperationCompleted Is Nothing) Then
                Me.ValidateCustomerInformationOperationCompleted = AddressOf Me.OnValidateCustomerInformationOperationCompleted
            End If
            ' Sends the four inputs. The outputs are not part of the request array.
            Me.InvokeAsync("ValidateCustomerInformation", New Object() {siteID, siteIDSpecified, email, serialNumber}, Me.ValidateCustomerInformationOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for customer validation.
        ''' </summary>
        Private Sub OnValidateCustomerInformationOperationCompleted(ByVal arg As Object)
            If (Not (Me.ValidateCustomerInformationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds both Booleans, value first and Specified flag second, and is
                ' handed whole to the typed arguments.
                RaiseEvent ValidateCustomerInformationCompleted(Me, New ValidateCustomerInformationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Returns nothing. Success is known only when no exception is raised. key, serialNumber
        ''' and authKey are sent as nil when Nothing, and application only when applicationSpecified
        ''' is True.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eltelix.com/webservices/provisioning/IService/RemoveDataSource", RequestNamespace:="http://www.eltelix.com/webservices/provisioning", ResponseNamespace:="http://www.eltelix.com/webservices/provisioning", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub RemoveDataSource(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal key As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal serialNumber As String, ByVal application As Application, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal applicationSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal authKey As String)
            ' Five slots in parameter order; the reply has no value to read.
            Me.Invoke("RemoveDataSource", New Object() {key, serialNumber, application, applicationSpecified, authKey})
        End Sub

        ''' <summary>
        ''' Non-blocking start. Pair it with EndRemoveDataSource to observe any failure.
        ''' </summary>
        Public Function BeginRemoveDataSource(ByVal key As String, ByVal serialNumber As String, ByVal application As Application, ByVal applicationSpecified As Boolean, ByVal authKey As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("RemoveDataSource", New Object() {key, serialNumber, application, applicationSpecified, authKey}, callback, asyncState)
        End Function

        ''' <summary>
        ''' The only way to learn whether a Begin-started removal failed, since EndInvoke rethrows
        ''' errors.
        ''' </summary>
        Public Sub EndRemoveDataSource(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub

        ''' <summary>
        ''' Forwards with a Nothing userState.
        ''' </summary>
        Public Overloads Sub RemoveDataSourceAsync(ByVal key As String, ByVal serialNumber As String, ByVal application As Application, ByVal applicationSpecified As Boolean, ByVal authKey As String)
            Me.RemoveDataSourceAsync(key, serialNumber, application, applicationSpecified, authKey, Nothing)
        End Sub

        ''' <summary>
        ''' The outcome arrives through RemoveDataSourceCompleted.
        ''' </summary>
        Public Overloads Sub RemoveDataSourceAsync(ByVal key As String, ByVal serialNumber As String, ByVal application As Application, ByVal applicationSpecified As Boolean, ByVal authKey As String, ByVal userState As Object)
            If (Me.RemoveDataSourceOperationCompleted Is Nothing) Then
                Me.RemoveDataSourceOperationCompleted = AddressOf Me.OnRemoveDataSourceOperationCompleted
            End If
            ' Uses the same five-slot array order as the blocking RemoveDataSource.
            Me.InvokeAsync("RemoveDataSource", New Object() {key, serialNumber, application, applicationSpecified, authKey}, Me.RemoveDataSourceOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for the void removal.
        ''' </summary>
        Private Sub OnRemoveDataSourceOperationCompleted(ByVal arg As Object)
            If (Not (Me.RemoveDataSourceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Status only, with no Results, because the operation returns nothing.
                RaiseEvent RemoveDataSourceCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' siteID and application are written only when their Specified flags are True; a Nothing
        ''' serialNumber goes out as nil. The GetAdminSettingsReply result may be Nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eltelix.com/webservices/provisioning/IService/GetAdminSettings", RequestNamespace:="http://www.eltelix.com/webservices/provisioning", ResponseNamespace:="http://www.eltelix.com/webservices/provisioning", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAdminSettings(ByVal siteID As Integer, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal siteIDSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal serialNumber As String, ByVal application As Application, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal applicationSpecified As Boolean) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> GetAdminSettingsReply
            ' Five slots, each flag right after its value. For example, siteID 7 with
            ' siteIDSpecified False omits siteID from the request.
            Dim results() As Object = Me.Invoke("GetAdminSettings", New Object() {siteID, siteIDSpecified, serialNumber, application, applicationSpecified})
            ' A nil reply gives Nothing, so callers must check before reading settings.
            Return CType(results(0),GetAdminSettingsReply)
        End Function

        ''' <summary>
        ''' Non-blocking start; EndGetAdminSettings returns the reply.
        ''' </summary>
        Public Function BeginGetAdminSettings(ByVal siteID As Integer, ByVal siteIDSpecified As Boolean, ByVal serialNumber As String, ByVal application As Application, ByVal applicationSpecified As Boolean, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetAdminSettings", New Object() {siteID, siteIDSpecified, serialNumber, application, applicationSpecified}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Rethrows any request failure before casting the reply.
        ''' </summary>
        Public Function EndGetAdminSettings(ByVal asyncResult As System.IAsyncResult) As GetAdminSettingsReply
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),GetAdminSettingsReply)
        End Function

        ''' <summary>
        ''' Forwards with a Nothing userState.
        ''' </summary>
        Public Overloads Sub GetAdminSettingsAsync(ByVal siteID As Integer, ByVal siteIDSpecified As Boolean, ByVal serialNumber As String, ByVal application As Application, ByVal applicationSpecified As Boolean)
            Me.GetAdminSettingsAsync(siteID, siteIDSpecified, serialNumber, application, applicationSpecified, Nothing)
        End Sub

        ''' <summary>
        ''' The reply arrives through GetAdminSettingsCompleted.
        ''' </summary>
        Public Overloads Sub GetAdminSettingsAsync(ByVal siteID As Integer, ByVal siteIDSpecified As Boolean, ByVal serialNumber As String, ByVal application As Application, ByVal applicationSpecified As Boolean, ByVal userState As Object)
            If (Me.GetAdminSettingsOperationCompleted Is Nothing) Then
                Me.GetAdminSettingsOperationCompleted = AddressOf Me.OnGetAdminSettingsOperationCompleted
            End If
            ' Lazily sets the callback, then queues the request with the same array order as the
            ' blocking call.
            Me.InvokeAsync("GetAdminSettings", New Object() {siteID, siteIDSpecified, serialNumber, application, applicationSpecified}, Me.GetAdminSettingsOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Wraps the base completion data for GetAdminSettingsCompleted subscribers.
        ''' </summary>
        Private Sub OnGetAdminSettingsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAdminSettingsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes Results through so the typed arguments can expose the settings reply.
                RaiseEvent GetAdminSettingsCompleted(Me, New GetAdminSettingsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Sends ten values and returns nothing. Four Specified flags decide whether siteID,
        ''' maxUsers, mobileEnterprise and application are written. For example, maxUsers 50 with
        ''' maxUsersSpecified False leaves the maxUsers element out. serialNumber and authKey go as
        ''' nil when Nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eltelix.com/webservices/provisioning/IService/SetAdminSettings", RequestNamespace:="http://www.eltelix.com/webservices/provisioning", ResponseNamespace:="http://www.eltelix.com/webservices/provisioning", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub SetAdminSettings(ByVal siteID As Integer, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal siteIDSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal serialNumber As String, ByVal maxUsers As Integer, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal maxUsersSpecified As Boolean, ByVal mobileEnterprise As Boolean, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal mobileEnterpriseSpecified As Boolean, ByVal application As Application, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal applicationSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal authKey As String)
            ' The results are ignored because the reply is empty; an exception is the only sign of
            ' failure.
            Me.Invoke("SetAdminSettings", New Object() {siteID, siteIDSpecified, serialNumber, maxUsers, maxUsersSpecified, mobileEnterprise, mobileEnterpriseSpecified, application, applicationSpecified, authKey})
        End Sub

        ''' <summary>
        ''' Ten request values plus callback and state, in the same order as SetAdminSettings.
        ''' </summary>
        Public Function BeginSetAdminSettings(ByVal siteID As Integer, ByVal siteIDSpecified As Boolean, ByVal serialNumber As String, ByVal maxUsers As Integer, ByVal maxUsersSpecified As Boolean, ByVal mobileEnterprise As Boolean, ByVal mobileEnterpriseSpecified As Boolean, ByVal application As Application, ByVal applicationSpecified As Boolean, ByVal authKey As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("SetAdminSettings", New Object() {siteID, siteIDSpecified, serialNumber, maxUsers, maxUsersSpecified, mobileEnterprise, mobileEnterpriseSpecified, application, applicationSpecified, authKey}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Ends the call and rethrows any failure; there is no value to return.
        ''' </summary>
        Public Sub EndSetAdminSettings(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub

        ''' <summary>
        ''' Forwards with a Nothing userState.
        ''' </summary>
        Public Overloads Sub SetAdminSettingsAsync(ByVal siteID As Integer, ByVal siteIDSpecified As Boolean, ByVal serialNumber As String, ByVal maxUsers As Integer, ByVal maxUsersSpecified As Boolean, ByVal mobileEnterprise As Boolean, ByVal mobileEnterpriseSpecified As Boolean, ByVal application As Application, ByVal applicationSpecified As Boolean, ByVal authKey As String)
            Me.SetAdminSettingsAsync(siteID, siteIDSpecified, serialNumber, maxUsers, maxUsersSpecified, mobileEnterprise, mobileEnterpriseSpecified, application, applicationSpecified, authKey, Nothing)
        End Sub

        ''' <summary>
        ''' The outcome arrives through SetAdminSettingsCompleted, without a result.
        ''' </summary>
        Public Overloads Sub SetAdminSettingsAsync(ByVal siteID As Integer, ByVal siteIDSpecified As Boolean, ByVal serialNumber As String, ByVal maxUsers As Integer, ByVal maxUsersSpecified As Boolean, ByVal mobileEnterprise As Boolean, ByVal mobileEnterpriseSpecified As Boolean, ByVal application As Application, ByVal applicationSpecified As Boolean, ByVal authKey As String, ByVal userState As Object)
            If (Me.SetAdminSettingsOperationCompleted Is Nothing) Then
                Me.SetAdminSettingsOperationCompleted = AddressOf Me.OnSetAdminSettingsOperationCompleted
            End If
            ' Keep this array aligned with SetAdminSettings; the two are mapped by position to the
            ' same parameters.
            Me.InvokeAsync("SetAdminSettings", New Object() {siteID, siteIDSpecified, serialNumber, maxUsers, maxUsersSpecified, mobileEnterprise, mobileEnterpriseSpecified, application, applicationSpecified, authKey}, Me.SetAdminSettingsOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for the void settings update.
        ''' </summary>
        Private Sub OnSetAdminSettingsOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetAdminSettingsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises status-only arguments, since there is no reply value.
                RaiseEvent SetAdminSettingsCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Returns a VendorDataSource array. serialNumber and authKey go as nil when Nothing, and
        ''' application only when applicationSpecified is True. A nil array reply becomes Nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eltelix.com/webservices/provisioning/IService/GetVendorDataSources", RequestNamespace:="http://www.eltelix.com/webservices/provisioning", ResponseNamespace:="http://www.eltelix.com/webservices/provisioning", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetVendorDataSources(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal serialNumber As String, ByVal application As Application, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal applicationSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal authKey As String) As <System.Xml.Serialization.XmlArrayAttribute(IsNullable:=true)> VendorDataSource()
            ' Four slots in parameter order, with authKey last.
            Dim results() As Object = Me.Invoke("GetVendorDataSources", New Object() {serialNumber, application, applicationSpecified, authKey})
            ' Callers must handle both Nothing and an empty array.
            Return CType(results(0),VendorDataSource())
        End Function

        ''' <summary>
        ''' Non-blocking start; EndGetVendorDataSources yields the array.
        ''' </summary>
        Public Function BeginGetVendorDataSources(ByVal serialNumber As String, ByVal application As Application, ByVal applicationSpecified As Boolean, ByVal authKey As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetVendorDataSources", New Object() {serialNumber, application, applicationSpecified, authKey}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Rethrows any failure, then casts the array, which may be Nothing.
        ''' </summary>
        Public Function EndGetVendorDataSources(ByVal asyncResult As System.IAsyncResult) As VendorDataSource()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),VendorDataSource())
        End Function

        ''' <summary>
        ''' Forwards with a Nothing userState.
        ''' </summary>
        Public Overloads Sub GetVendorDataSourcesAsync(ByVal serialNumber As String, ByVal application As Application, ByVal applicationSpecified As Boolean, ByVal authKey As String)
            Me.GetVendorDataSourcesAsync(serialNumber, application, applicationSpecified, authKey, Nothing)
        End Sub

        ''' <summary>
        ''' The array arrives through GetVendorDataSourcesCompleted.
        ''' </summary>
        Public Overloads Sub GetVendorDataSourcesAsync(ByVal serialNumber As String, ByVal application As Application, ByVal applicationSpecified As Boolean, ByVal authKey As String, ByVal userState As Object)
            If (Me.GetVendorDataSourcesOperationCompleted Is Nothing) Then
                Me.GetVendorDataSourcesOperationCompleted = AddressOf Me.OnGetVendorDataSourcesOperationCompleted
            End If
            ' Reuses the cached callback and queues the request under userState.
            Me.InvokeAsync("GetVendorDataSources", New Object() {serialNumber, application, applicationSpecified, authKey}, Me.GetVendorDataSourcesOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Builds typed arguments from the base completion data.
        ''' </summary>
        Private Sub OnGetVendorDataSourcesOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetVendorDataSourcesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results carries the vendor array for the typed arguments.
                RaiseEvent GetVendorDataSourcesCompleted(Me, New GetVendorDataSourcesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' dataSourceID has no nullable attribute, unlike vendorID and authKey. A Nothing
        ''' dataSourceID therefore leaves the element absent instead of sending nil. enable is
        ''' written only when enableSpecified is True, so enable False with the flag True is sent
        ''' explicitly.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eltelix.com/webservices/provisioning/IService/SetVendorDataSource", RequestNamespace:="http://www.eltelix.com/webservices/provisioning", ResponseNamespace:="http://www.eltelix.com/webservices/provisioning", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub SetVendorDataSource(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal vendorID As String, ByVal dataSourceID As String, ByVal enable As Boolean, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal enableSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal authKey As String)
            ' Five slots; no reply value is read.
            Me.Invoke("SetVendorDataSource", New Object() {vendorID, dataSourceID, enable, enableSpecified, authKey})
        End Sub

        ''' <summary>
        ''' Non-blocking start. Finish with EndSetVendorDataSource to see any failure.
        ''' </summary>
        Public Function BeginSetVendorDataSource(ByVal vendorID As String, ByVal dataSourceID As String, ByVal enable As Boolean, ByVal enableSpecified As Boolean, ByVal authKey As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("SetVendorDataSource", New Object() {vendorID, dataSourceID, enable, enableSpecified, authKey}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Ends the call and rethrows any request error.
        ''' </summary>
        Public Sub EndSetVendorDataSource(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub

        ''' <summary>
        ''' Forwards with a Nothing userState.
        ''' </summary>
        Public Overloads Sub SetVendorDataSourceAsync(ByVal vendorID As String, ByVal dataSourceID As String, ByVal enable As Boolean, ByVal enableSpecified As Boolean, ByVal authKey As String)
            Me.SetVendorDataSourceAsync(vendorID, dataSourceID, enable, enableSpecified, authKey, Nothing)
        End Sub

        ''' <summary>
        ''' The outcome arrives through SetVendorDataSourceCompleted.
        ''' </summary>
        Public Overloads Sub SetVendorDataSourceAsync(ByVal vendorID As String, ByVal dataSourceID As String, ByVal enable As Boolean, ByVal enableSpecified As Boolean, ByVal authKey As String, ByVal userState As Object)
            If (Me.SetVendorDataSourceOperationCompleted Is Nothing) Then
                Me.SetVendorDataSourceOperationCompleted = AddressOf Me.OnSetVendorDataSourceOperationCompleted
            End If
            ' Uses the same five-slot order as the blocking form.
            Me.InvokeAsync("SetVendorDataSource", New Object() {vendorID, dataSourceID, enable, enableSpecified, authKey}, Me.SetVendorDataSourceOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for the void vendor update.
        ''' </summary>
        Private Sub OnSetVendorDataSourceOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetVendorDataSourceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Status-only arguments, because the reply has no result.
                RaiseEvent SetVendorDataSourceCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Like customer validation, the outputs come back through ByRef parameters as value and
        ''' Specified flag. A missing dataSourceID is omitted, while vendorID, vendorKey and authKey
        ''' go as nil when Nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eltelix.com/webservices/provisioning/IService/ValidateVendorAccess", RequestNamespace:="http://www.eltelix.com/webservices/provisioning", ResponseNamespace:="http://www.eltelix.com/webservices/provisioning", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub ValidateVendorAccess(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal vendorID As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal vendorKey As String, ByVal dataSourceID As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal authKey As String, ByRef ValidateVendorAccessResult As Boolean, <System.Xml.Serialization.XmlIgnoreAttribute()> ByRef ValidateVendorAccessResultSpecified As Boolean)
            ' Four inputs only; the outputs are read from the results below.
            Dim results() As Object = Me.Invoke("ValidateVendorAccess", New Object() {vendorID, vendorKey, dataSourceID, authKey})
            ' results(0) is the access decision and results(1) tells whether the service sent it.
            ' A False Specified flag means the decision was not provided.
            ValidateVendorAccessResult = CType(results(0),Boolean)
            ValidateVendorAccessResultSpecified = CType(results(1),Boolean)
        End Sub

        ''' <summary>
        ''' Omits the ByRef outputs; EndValidateVendorAccess supplies them.
        ''' </summary>
        Public Function BeginValidateVendorAccess(ByVal vendorID As String, ByVal vendorKey As String, ByVal dataSourceID As String, ByVal authKey As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("ValidateVendorAccess", New Object() {vendorID, vendorKey, dataSourceID, authKey}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Rethrows failures, then fills the value and flag in the same order as the blocking call.
        ''' </summary>
        Public Sub EndValidateVendorAccess(ByVal asyncResult As System.IAsyncResult, ByRef ValidateVendorAccessResult As Boolean, ByRef ValidateVendorAccessResultSpecified As Boolean)
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ValidateVendorAccessResult = CType(results(0),Boolean)
            ValidateVendorAccessResultSpecified = CType(results(1),Boolean)
        End Sub

        ''' <summary>
        ''' Forwards with a Nothing userState.
        ''' </summary>
        Public Overloads Sub ValidateVendorAccessAsync(ByVal vendorID As String, ByVal vendorKey As String, ByVal dataSourceID As String, ByVal authKey As String)
            Me.ValidateVendorAccessAsync(vendorID, vendorKey, dataSourceID, authKey, Nothing)
        End Sub

        ''' <summary>
        ''' Both outputs reach ValidateVendorAccessCompleted through Results.
        ''' </summary>
        Public Overloads Sub ValidateVendorAccessAsync(ByVal vendorID As String, ByVal vendorKey As String, ByVal dataSourceID As String, ByVal authKey As String, ByVal userState As Object)
            If (Me.ValidateVendorAccessOperationCompleted Is Nothing) Then
                Me.ValidateVendorAccessOperationCompleted = AddressOf Me.OnValidateVendorAccessOperationCompleted
            End If
            ' Sends the four inputs in parameter order.
            Me.InvokeAsync("ValidateVendorAccess", New Object() {vendorID, vendorKey, dataSourceID, authKey}, Me.ValidateVendorAccessOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for vendor access validation.
        ''' </summary>
        Private Sub OnValidateVendorAccessOperationCompleted(ByVal arg As Object)
            If (Not (Me.ValidateVendorAccessCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results carries the decision and its Specified flag into the typed arguments.
                RaiseEvent ValidateVendorAccessCompleted(Me, New ValidateVendorAccessCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Shadows the base method and forwards to it, which aborts the pending InvokeAsync request
        ''' registered under userState. Blocking calls and Begin/End pairs are not registered by
        ''' userState, so this cannot cancel them.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
    End Class
End Namespace
