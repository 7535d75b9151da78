' Client-side proxy for a SOAP provisioning service, exposing eleven remote operations that list,
' create, look up, change, remove and validate data sources, endpoints, admin settings and vendor
' access. Each operation is offered three ways: a blocking call, a Begin/End pair built on
' IAsyncResult, and an event-based Async overload that reports through a matching Completed event.
' All three forms pass the operation name to the SoapHttpClientProtocol base class, which reads
' the SOAP attributes and parameter list of the synchronous method with that name, so that
' method's signature governs serialization for every form. On the event path, the Async overload
' lazily stores a callback delegate in a per-operation field, and the base class calls it when the
' request ends. That handler then wraps the outcome in event arguments and raises the event.
' Value-type arguments travel with a companion Specified flag that decides whether the element is
' written to the request at all.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WebServices.WSE.RE.Provisioning
    
    ''' <summary>
    ''' DebuggerStepThrough makes the debugger step over these members rather than into them.
    ''' DesignerCategory "code" makes Visual Studio open the class as code instead of in the
    ''' component designer. WebServiceBinding names the SOAP binding and its XML namespace, and
    ''' every SoapDocumentMethod attribute below resolves against that binding.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="BasicHttpBinding_IService", [Namespace]:="http://www.eltelix.com/webservices/provisioning")>  _
    Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each of these eleven SendOrPostCallback fields stays Nothing until the first event-based
        ''' call of its operation. From then on it holds a delegate to the matching private
        ''' On…OperationCompleted handler, so later calls on the same proxy reuse one delegate
        ''' instead of allocating a new one each time.
        ''' </summary>
        Private GetDataSourcesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SetDataSourceOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetEndpointOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SetDatabaseNumberOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ValidateCustomerInformationOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RemoveDataSourceOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetAdminSettingsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SetAdminSettingsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetVendorDataSourcesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SetVendorDataSourceOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ValidateVendorAccessOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Builds a proxy aimed at a local default address. Callers that need another host must
        ''' assign Url before making a call, because each Invoke, BeginInvoke and InvokeAsync reads
        ''' Url at the moment it starts.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = "http://localhost/MobileProvisioning/Service.svc"
        End Sub
        
        ''' <summary>
        ''' These Completed events are raised only by the private On…OperationCompleted handlers,
        ''' which run only for calls started through an …Async overload. Blocking calls and
        ''' Begin/End calls never raise them, so subscribing does nothing for those paths.
        ''' </summary>
        Public Event GetDataSourcesCompleted As GetDataSourcesCompletedEventHandler
        
        Public Event SetDataSourceCompleted As SetDataSourceCompletedEventHandler
        
        Public Event GetEndpointCompleted As GetEndpointCompletedEventHandler
        
        Public Event SetDatabaseNumberCompleted As SetDatabaseNumberCompletedEventHandler
        
        Public Event ValidateCustomerInformationCompleted As ValidateCustomerInformationCompletedEventHandler
        
        Public Event RemoveDataSourceCompleted As RemoveDataSourceCompletedEventHandler
        
        Public Event GetAdminSettingsCompleted As GetAdminSettingsCompletedEventHandler
        
        Public Event SetAdminSettingsCompleted As SetAdminSettingsCompletedEventHandler
        
        Public Event GetVendorDataSourcesCompleted As GetVendorDataSourcesCompletedEventHandler
        
        Public Event SetVendorDataSourceCompleted As SetVendorDataSourceCompletedEventHandler
        
        Public Event ValidateVendorAccessCompleted As ValidateVendorAccessCompletedEventHandler
        
        ''' <summary>
        ''' The first attribute argument becomes the SOAPAction header. Wrapped/Literal means the
        ''' arguments are written as child elements of one wrapper element named after the
        ''' operation, in the request namespace. IsNullable on endpoint sends Nothing as an explicit
        ''' nil element rather than leaving it out.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eltelix.com/webservices/provisioning/IService/GetDataSources", RequestNamespace:="http://www.eltelix.com/webservices/provisioning", ResponseNamespace:="http://www.eltelix.com/webservices/provisioning", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDataSources(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal endpoint As String, ByVal application As Application, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal applicationSpecified As Boolean) As <System.Xml.Serialization.XmlArrayAttribute(IsNullable:=true)> DataSource()
            ' Invoke sends the request, blocks until the reply arrives and returns the
            ' deserialized out values, with the return value at index 0. The object array must
            ' follow this method's declared parameter order, because the serializer maps values to
            ' parameters by position. If applicationSpecified is False, the application element is
            ' omitted whatever its value. A SOAP fault surfaces as a SoapException and a transport
            ' failure as a WebException.
            Dim results() As Object = Me.Invoke("GetDataSources", New Object() {endpoint, application, applicationSpecified})
            ' XmlArray with IsNullable means a nil array in the reply comes back as Nothing, not
            ' as an empty array, so callers should handle both Nothing and zero length.
            Return CType(results(0),DataSource())
        End Function
        
        ''' <summary>
        ''' Returns at once with an IAsyncResult. The optional callback fires when the reply
        ''' arrives. The string "GetDataSources" points the base class at the attributes on the
        ''' synchronous method, so it must stay identical to that method's name.
        ''' </summary>
        Public Function BeginGetDataSources(ByVal endpoint As String, ByVal application As Application, ByVal applicationSpecified As Boolean, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetDataSources", New Object() {endpoint, application, applicationSpecified}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Must receive the IAsyncResult from BeginGetDataSources. EndInvoke blocks if the call is
        ''' still running, and it rethrows any fault or transport error from the request here rather
        ''' than in the callback.
        ''' </summary>
        Public Function EndGetDataSources(ByVal asyncResult As System.IAsyncResult) As DataSource()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),DataSource())
        End Function
        
        ''' <summary>
        ''' Convenience overload that passes Nothing as userState. The completed event then carries
        ''' no caller token, and CancelAsync cannot single out this call by a distinct object.
        ''' </summary>
        Public Overloads Sub GetDataSourcesAsync(ByVal endpoint As String, ByVal application As Application, ByVal applicationSpecified As Boolean)
            Me.GetDataSourcesAsync(endpoint, application, applicationSpecified, Nothing)
        End Sub
        
        ''' <summary>
        ''' Event-based form: InvokeAsync returns immediately, and when the reply or an error
        ''' arrives the base class calls the stored delegate with an InvokeCompletedEventArgs.
        ''' userState is handed back in the event arguments and is the key CancelAsync uses.
        ''' </summary>
        Public Overloads Sub GetDataSourcesAsync(ByVal endpoint As String, ByVal application As Application, ByVal applicationSpecified As Boolean, ByVal userState As Object)
            ' Lazy one-time binding of the completion delegate; after the first call the field is
            ' reused unchanged.
            If (Me.GetDataSourcesOperationCompleted Is Nothing) Then
                Me.GetDataSourcesOperationCompleted = AddressOf Me.OnGetDataSourcesOperationCompleted
            End If
            Me.InvokeAsync("GetDataSources", New Object() {endpoint, application, applicationSpecified}, Me.GetDataSourcesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion bridge: arg is always the InvokeCompletedEventArgs that the base class builds
        ''' for InvokeAsync, so the cast below relies on this handler being reached only through the
        ''' delegate stored above.
        ''' </summary>
        Private Sub OnGetDataSourcesOperationCompleted(ByVal arg As Object)
            ' GetDataSourcesCompletedEvent is the hidden backing field VB creates for the event.
            ' Checking it skips building event arguments when no handler is attached, in which
            ' case the reply is silently dropped.
            If (Not (Me.GetDataSourcesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds the deserialized values (index 0 is the DataSource array) and is
                ' only meaningful when Error is Nothing and Cancelled is False. Error carries the
                ' fault or transport exception, and Cancelled is set when CancelAsync stopped the
                ' call.
                RaiseEvent GetDataSourcesCompleted(Me, New GetDataSourcesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes four value-type arguments (siteID, databaseNumber, maxUsers, mobileEnterprise)
        ''' plus application, each with a Specified flag. It also takes five nullable strings that
        ''' go out as nil elements when Nothing. The reply is a SetDataSourceReply, and because the
        ''' return allows nil, it may come back as Nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eltelix.com/webservices/provisioning/IService/SetDataSource", RequestNamespace:="http://www.eltelix.com/webservices/provisioning", ResponseNamespace:="http://www.eltelix.com/webservices/provisioning", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetDataSource(ByVal siteID As Integer, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal siteIDSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal email As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal serialNumber As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal organizationName As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal endpoint As String, ByVal databaseNumber As Integer, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal databaseNumberSpecified As Boolean, ByVal maxUsers As Integer, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal maxUsersSpecified As Boolean, ByVal mobileEnterprise As Boolean, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal mobileEnterpriseSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal userOrganizationalUnits As String, ByVal application As Application, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal applicationSpecified As Boolean) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> SetDataSourceReply
            ' Specified flags decide presence, not value. For example, with maxUsers = 0 and
            ' maxUsersSpecified = False the maxUsers element is left out and the service receives
            ' no value, while maxUsers = 0 with maxUsersSpecified = True sends an explicit 0. The
            ' fifteen entries must stay in declared parameter order.
            Dim results() As Object = Me.Invoke("SetDataSource", New Object() {siteID, siteIDSpecified, email, serialNumber, organizationName, endpoint, databaseNumber, databaseNumberSpecified, maxUsers, maxUsersSpecified, mobileEnterprise, mobileEnterpriseSpecified, userOrganizationalUnits, application, applicationSpecified})
            Return CType(results(0),SetDataSourceReply)
        End Function
        
        ''' <summary>
        ''' Same fifteen arguments in the same order as the blocking call, then callback and
        ''' asyncState. A mismatch in count or order here would put values into the wrong elements,
        ''' because serialization follows SetDataSource's signature.
        ''' </summary>
        Public Function BeginSetDataSource(ByVal siteID As Integer, ByVal siteIDSpecified As Boolean, ByVal email As String, ByVal serialNumber As String, ByVal organizationName As String, ByVal endpoint As String, ByVal databaseNumber As Integer, ByVal databaseNumberSpecified As Boolean, ByVal maxUsers As Integer, ByVal maxUsersSpecified As Boolean, ByVal mobileEnterprise As Boolean, ByVal mobileEnterpriseSpecified As Boolean, ByVal userOrganizationalUnits As String, ByVal application As Application, ByVal applicationSpecified As Boolean, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("SetDataSource", New Object() {siteID, siteIDSpecified, email, serialNumber, organizationName, endpoint, databaseNumber, databaseNumberSpecified, maxUsers, maxUsersSpecified, mobileEnterprise, mobileEnterpriseSpecified, userOrganizationalUnits, application, applicationSpecified}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Completes a BeginSetDataSource call. It returns the reply at index 0, or rethrows the
        ''' call's exception.
        ''' </summary>
        Public Function EndSetDataSource(ByVal asyncResult As System.IAsyncResult) As SetDataSourceReply
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),SetDataSourceReply)
        End Function
        
        ''' <summary>
        ''' Forwards to the full overload with a Nothing userState.
        ''' </summary>
        Public Overloads Sub SetDataSourceAsync(ByVal siteID As Integer, ByVal siteIDSpecified As Boolean, ByVal email As String, ByVal serialNumber As String, ByVal organizationName As String, ByVal endpoint As String, ByVal databaseNumber As Integer, ByVal databaseNumberSpecified As Boolean, ByVal maxUsers As Integer, ByVal maxUsersSpecified As Boolean, ByVal mobileEnterprise As Boolean, ByVal mobileEnterpriseSpecified As Boolean, ByVal userOrganizationalUnits As String, ByVal application As Application, ByVal applicationSpecified As Boolean)
            Me.SetDataSourceAsync(siteID, siteIDSpecified, email, serialNumber, organizationName, endpoint, databaseNumber, databaseNumberSpecified, maxUsers, maxUsersSpecified, mobileEnterprise, mobileEnterpriseSpecified, userOrganizationalUnits, application, applicationSpecified, Nothing)
        End Sub
        
        ''' <summary>
        ''' Lazily binds the completion delegate, then starts the request without blocking. The
        ''' result arrives through SetDataSourceCompleted.
        ''' </summary>
        Public Overloads Sub SetDataSourceAsync(ByVal siteID As Integer, ByVal siteIDSpecified As Boolean, ByVal email As String, ByVal serialNumber As String, ByVal organizationName As String, ByVal endpoint As String, ByVal databaseNumber As Integer, ByVal databaseNumberSpecified As Boolean, ByVal maxUsers As Integer, ByVal maxUsersSpecified As Boolean, ByVal mobileEnterprise As Boolean, ByVal mobileEnterpriseSpecified As Boolean, ByVal userOrganizationalUnits As String, ByVal application As Application, ByVal applicationSpecified As Boolean, ByVal userState As Object)
            If (Me.SetDataSourceOperationCompleted Is Nothing) Then
                Me.SetDataSourceOperationCompleted = AddressOf Me.OnSetDataSourceOperationCompleted
            End If
            Me.InvokeAsync("SetDataSource", New Object() {siteID, siteIDSpecified, email, serialNumber, organizationName, endpoint, databaseNumber, databaseNumberSpecified, maxUsers, maxUsersSpecified, mobileEnterprise, mobileEnterpriseSpecified, userOrganizationalUnits, application, applicationSpecified}, Me.SetDataSourceOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises SetDataSourceCompleted only when a handler is attached. The full Results array is
        ''' passed so the event arguments can expose the SetDataSourceReply at index 0.
        ''' </summary>
        Private Sub OnSetDataSourceOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetDataSourceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetDataSourceCompleted(Me, New SetDataSourceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Looks up an endpoint by a key string; a Nothing key is sent as a nil element. The
        ''' GetEndpointReply result is nullable, so a nil reply element yields Nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eltelix.com/webservices/provisioning/IService/GetEndpoint", RequestNamespace:="http://www.eltelix.com/webservices/provisioning", ResponseNamespace:="http://www.eltelix.com/webservices/provisioning", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetEndpoint(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal key As String, ByVal application As Application, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal applicationSpecified As Boolean) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> GetEndpointReply
            ' Three-element argument array in declared order. When applicationSpecified is False,
            ' only key is actually written to the request.
            Dim results() As Object = Me.Invoke("GetEndpoint", New Object() {key, application, applicationSpecified})
            Return CType(results(0),GetEndpointReply)
        End Function
        
        ''' <summary>
        ''' Begin form of GetEndpoint; pair it with EndGetEndpoint on the same IAsyncResult.
        ''' </summary>
        Public Function BeginGetEndpoint(ByVal key As String, ByVal application As Application, ByVal applicationSpecified As Boolean, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetEndpoint", New Object() {key, application, applicationSpecified}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Blocks until the call finishes, then casts index 0 to GetEndpointReply or rethrows the
        ''' failure.
        ''' </summary>
        Public Function EndGetEndpoint(ByVal asyncResult As System.IAsyncResult) As GetEndpointReply
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),GetEndpointReply)
        End Function
        
        ''' <summary>
        ''' Nothing userState overload.
        ''' </summary>
        Public Overloads Sub GetEndpointAsync(ByVal key As String, ByVal application As Application, ByVal applicationSpecified As Boolean)
            Me.GetEndpointAsync(key, application, applicationSpecified, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts GetEndpoint without blocking. The outcome is raised through GetEndpointCompleted
        ''' once the delegate field has been bound.
        ''' </summary>
        Public Overloads Sub GetEndpointAsync(ByVal key As String, ByVal application As Application, ByVal applicationSpecified As Boolean, ByVal userState As Object)
            If (Me.GetEndpointOperationCompleted Is Nothing) Then
                Me.GetEndpointOperationCompleted = AddressOf Me.OnGetEndpointOperationCompleted
            End If
            Me.InvokeAsync("GetEndpoint", New Object() {key, application, applicationSpecified}, Me.GetEndpointOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps Results, Error, Cancelled and UserState into GetEndpointCompletedEventArgs, but
        ''' only when someone has subscribed.
        ''' </summary>
        Private Sub OnGetEndpointOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetEndpointCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetEndpointCompleted(Me, New GetEndpointCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' No return value: success is signalled only by the absence of an exception.
        ''' databaseNumber is written only when databaseNumberSpecified is True, and the strings
        ''' key, serialNumber and authKey go out as nil when Nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eltelix.com/webservices/provisioning/IService/SetDatabaseNumber", RequestNamespace:="http://www.eltelix.com/webservices/provisioning", ResponseNamespace:="http://www.eltelix.com/webservices/provisioning", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub SetDatabaseNumber(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal key As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal serialNumber As String, ByVal databaseNumber As Integer, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal databaseNumberSpecified As Boolean, ByVal application As Application, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal applicationSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal authKey As String)
            ' The results array from Invoke is discarded because the operation returns nothing. A
            ' fault still throws from here.
            Me.Invoke("SetDatabaseNumber", New Object() {key, serialNumber, databaseNumber, databaseNumberSpecified, application, applicationSpecified, authKey})
        End Sub
        
        ''' <summary>
        ''' Begin form; callers should still call EndSetDatabaseNumber, since that is the only place
        ''' a failure of this void call becomes visible.
        ''' </summary>
        Public Function BeginSetDatabaseNumber(ByVal key As String, ByVal serialNumber As String, ByVal databaseNumber As Integer, ByVal databaseNumberSpecified As Boolean, ByVal application As Application, ByVal applicationSpecified As Boolean, ByVal authKey As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("SetDatabaseNumber", New Object() {key, serialNumber, databaseNumber, databaseNumberSpecified, application, applicationSpecified, authKey}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Returns nothing, but EndInvoke both waits for completion and rethrows any fault, so
        ''' skipping this call hides errors.
        ''' </summary>
        Public Sub EndSetDatabaseNumber(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub
        
        ''' <summary>
        ''' Nothing userState overload.
        ''' </summary>
        Public Overloads Sub SetDatabaseNumberAsync(ByVal key As String, ByVal serialNumber As String, ByVal databaseNumber As Integer, ByVal databaseNumberSpecified As Boolean, ByVal application As Application, ByVal applicationSpecified As Boolean, ByVal authKey As String)
            Me.SetDatabaseNumberAsync(key, serialNumber, databaseNumber, databaseNumberSpecified, application, applicationSpecified, authKey, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the void operation asynchronously. Completion, including any error, is reported
        ''' through SetDatabaseNumberCompleted.
        ''' </summary>
        Public Overloads Sub SetDatabaseNumberAsync(ByVal key As String, ByVal serialNumber As String, ByVal databaseNumber As Integer, ByVal databaseNumberSpecified As Boolean, ByVal application As Application, ByVal applicationSpecified As Boolean, ByVal authKey As String, ByVal userState As Object)
            If (Me.SetDatabaseNumberOperationCompleted Is Nothing) Then
                Me.SetDatabaseNumberOperationCompleted = AddressOf Me.OnSetDatabaseNumberOperationCompleted
            End If
            Me.InvokeAsync("SetDatabaseNumber", New Object() {key, serialNumber, databaseNumber, databaseNumberSpecified, application, applicationSpecified, authKey}, Me.SetDatabaseNumberOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Void operations get plain AsyncCompletedEventArgs, since there are no results to carry.
        ''' Handlers learn the outcome only from Error and Cancelled.
        ''' </summary>
        Private Sub OnSetDatabaseNumberOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetDatabaseNumberCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetDatabaseNumberCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The result comes back through two ByRef parameters rather than a return value: the
        ''' Boolean answer and a flag saying whether the reply contained that element at all.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eltelix.com/webservices/provisioning/IService/ValidateCustomerInformation", RequestNamespace:="http://www.eltelix.com/webservices/provisioning", ResponseNamespace:="http://www.eltelix.com/webservices/provisioning", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub ValidateCustomerInformation(ByVal siteID As Integer, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal siteIDSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal email As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal serialNumber As String, ByRef ValidateCustomerInformationResult As Boolean, <System.Xml.Serialization.XmlIgnoreAttribute()> ByRef ValidateCustomerInformationResultSpecified As Boolean)
            ' Only four arguments are sent; the two ByRef parameters are outputs and are not part
            ' of the request array.
            Dim results() As Object = Me.Invoke("ValidateCustomerInformation", New Object() {siteID, siteIDSpecified, email, serialNumber})
            ' results(0) is the Boolean answer. If the reply omitted it, this is False by default,
            ' so a False here is only meaningful together with the flag set next.
            ValidateCustomerInformationResult = CType(results(0),Boolean)
            ' results(1) tells whether the reply contained the result element. Example: a reply
            ' without it gives ValidateCustomerInformationResult = False and
            ' ValidateCustomerInformationResultSpecified = False, and callers should treat that as
            ' "no answer" rather than "invalid".
            ValidateCustomerInformationResultSpecified = CType(results(1),Boolean)
        End Sub
        
        ''' <summary>
        ''' Begin form taking the four request arguments only; the outputs are collected by
        ''' EndValidateCustomerInformation.
        ''' </summary>
        Public Function BeginValidateCustomerInformation(ByVal siteID As Integer, ByVal siteIDSpecified As Boolean, ByVal email As String, ByVal serialNumber As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("ValidateCustomerInformation", New Object() {siteID, siteIDSpecified, email, serialNumber}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Fills the same two ByRef outputs from the finished call, with the same index meaning as
        ''' the blocking form, or rethrows the call's failure.
        ''' </summary>
        Public Sub EndValidateCustomerInformation(ByVal asyncResult As System.IAsyncResult, ByRef ValidateCustomerInformationResult As Boolean, ByRef ValidateCustomerInformationResultSpecified As Boolean)
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ValidateCustomerInformationResult = CType(results(0),Boolean)
            ValidateCustomerInformationResultSpecified = CType(results(1),Boolean)
        End Sub
        
        ''' <summary>
        ''' Nothing userState overload.
        ''' </summary>
        Public Overloads Sub ValidateCustomerInformationAsync(ByVal siteID As Integer, ByVal siteIDSpecified As Boolean, ByVal email As String, ByVal serialNumber As String)
            Me.ValidateCustomerInformationAsync(siteID, siteIDSpecified, email, serialNumber, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the validation without blocking. The answer and its presence flag arrive later
        ''' inside ValidateCustomerInformationCompletedEventArgs.
        ''' </summary>
        Public Overloads Sub ValidateCustomerInformationAsync(ByVal siteID As Integer, ByVal siteIDSpecified As Boolean, ByVal email As String, ByVal serialNumber As String, ByVal userState As Object)
            If (Me.ValidateCustomerInformationOperationCompleted Is Nothing) Then
                Me.ValidateCustomerInformationOperationCompleted = AddressOf Me.OnValidateCustomerInformationOperationCompleted
            End If
            Me.InvokeAsync("ValidateCustomerInformation", New Object() {siteID, siteIDSpecified, email, serialNumber}, Me.ValidateCustomerInformationOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The whole Results array is forwarded, so the event arguments can expose both the answer
        ''' at index 0 and the presence flag at index 1.
        ''' </summary>
        Private Sub OnValidateCustomerInformationOperationCompleted(ByVal arg As Object)
            If (Not (Me.ValidateCustomerInformationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ValidateCustomerInformationCompleted(Me, New ValidateCustomerInformationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Void removal call keyed by key and serialNumber; authKey is sent alongside. Success is
        ''' signalled only by the absence of an exception.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eltelix.com/webservices/provisioning/IService/RemoveDataSource", RequestNamespace:="http://www.eltelix.com/webservices/provisioning", ResponseNamespace:="http://www.eltelix.com/webservices/provisioning", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub RemoveDataSource(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal key As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal serialNumber As String, ByVal application As Application, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal applicationSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal authKey As String)
            ' Returned results are ignored. A SOAP fault from the service is thrown as a
            ' SoapException from here.
            Me.Invoke("RemoveDataSource", New Object() {key, serialNumber, application, applicationSpecified, authKey})
        End Sub
        
        ''' <summary>
        ''' Begin form; EndRemoveDataSource must follow to observe errors.
        ''' </summary>
        Public Function BeginRemoveDataSource(ByVal key As String, ByVal serialNumber As String, ByVal application As Application, ByVal applicationSpecified As Boolean, ByVal authKey As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("RemoveDataSource", New Object() {key, serialNumber, application, applicationSpecified, authKey}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Waits for completion and rethrows failures; there is no value to return.
        ''' </summary>
        Public Sub EndRemoveDataSource(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub
        
        ''' <summary>
        ''' Nothing userState overload.
        ''' </summary>
        Public Overloads Sub RemoveDataSourceAsync(ByVal key As String, ByVal serialNumber As String, ByVal application As Application, ByVal applicationSpecified As Boolean, ByVal authKey As String)
            Me.RemoveDataSourceAsync(key, serialNumber, application, applicationSpecified, authKey, Nothing)
        End Sub
        
        ''' <summary>
        ''' Non-blocking removal; the outcome is reported through RemoveDataSourceCompleted.
        ''' </summary>
        Public Overloads Sub RemoveDataSourceAsync(ByVal key As String, ByVal serialNumber As String, ByVal application As Application, ByVal applicationSpecified As Boolean, ByVal authKey As String, ByVal userState As Object)
            If (Me.RemoveDataSourceOperationCompleted Is Nothing) Then
                Me.RemoveDataSourceOperationCompleted = AddressOf Me.OnRemoveDataSourceOperationCompleted
            End If
            Me.InvokeAsync("RemoveDataSource", New Object() {key, serialNumber, application, applicationSpecified, authKey}, Me.RemoveDataSourceOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises RemoveDataSourceCompleted with plain AsyncCompletedEventArgs, because nothing is
        ''' returned beyond success, error or cancellation.
        ''' </summary>
        Private Sub OnRemoveDataSourceOperationCompleted(ByVal arg As Object)
            If (Not (Me.RemoveDataSourceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RemoveDataSourceCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Reads the settings for a site. siteID is sent only when siteIDSpecified is True, so
        ''' leaving the flag False sends no site identifier even if siteID holds a value. The reply
        ''' may be Nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eltelix.com/webservices/provisioning/IService/GetAdminSettings", RequestNamespace:="http://www.eltelix.com/webservices/provisioning", ResponseNamespace:="http://www.eltelix.com/webservices/provisioning", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAdminSettings(ByVal siteID As Integer, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal siteIDSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal serialNumber As String, ByVal application As Application, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal applicationSpecified As Boolean) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> GetAdminSettingsReply
            ' Five arguments in declared order; the reply object sits at index 0 of the results.
            Dim results() As Object = Me.Invoke("GetAdminSettings", New Object() {siteID, siteIDSpecified, serialNumber, application, applicationSpecified})
            Return CType(results(0),GetAdminSettingsReply)
        End Function
        
        ''' <summary>
        ''' Begin form of GetAdminSettings.
        ''' </summary>
        Public Function BeginGetAdminSettings(ByVal siteID As Integer, ByVal siteIDSpecified As Boolean, ByVal serialNumber As String, ByVal application As Application, ByVal applicationSpecified As Boolean, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetAdminSettings", New Object() {siteID, siteIDSpecified, serialNumber, application, applicationSpecified}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Casts index 0 to GetAdminSettingsReply after the call finishes, or rethrows the call's
        ''' exception.
        ''' </summary>
        Public Function EndGetAdminSettings(ByVal asyncResult As System.IAsyncResult) As GetAdminSettingsReply
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),GetAdminSettingsReply)
        End Function
        
        ''' <summary>
        ''' Nothing userState overload.
        ''' </summary>
        Public Overloads Sub GetAdminSettingsAsync(ByVal siteID As Integer, ByVal siteIDSpecified As Boolean, ByVal serialNumber As String, ByVal application As Application, ByVal applicationSpecified As Boolean)
            Me.GetAdminSettingsAsync(siteID, siteIDSpecified, serialNumber, application, applicationSpecified, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts GetAdminSettings asynchronously and reports through GetAdminSettingsCompleted.
        ''' </summary>
        Public Overloads Sub GetAdminSettingsAsync(ByVal siteID As Integer, ByVal siteIDSpecified As Boolean, ByVal serialNumber As String, ByVal application As Application, ByVal applicationSpecified As Boolean, ByVal userState As Object)
            If (Me.GetAdminSettingsOperationCompleted Is Nothing) Then
                Me.GetAdminSettingsOperationCompleted = AddressOf Me.OnGetAdminSettingsOperationCompleted
            End If
            Me.InvokeAsync("GetAdminSettings", New Object() {siteID, siteIDSpecified, serialNumber, application, applicationSpecified}, Me.GetAdminSettingsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Builds GetAdminSettingsCompletedEventArgs from the base-class outcome only when the
        ''' event has subscribers.
        ''' </summary>
        Private Sub OnGetAdminSettingsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAdminSettingsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAdminSettingsCompleted(Me, New GetAdminSettingsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Writes site settings. Each of siteID, maxUsers, mobileEnterprise and application is sent
        ''' only when its Specified flag is True. For example, mobileEnterprise = False with
        ''' mobileEnterpriseSpecified = False sends nothing for that setting, while with the flag
        ''' True it sends an explicit false.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eltelix.com/webservices/provisioning/IService/SetAdminSettings", RequestNamespace:="http://www.eltelix.com/webservices/provisioning", ResponseNamespace:="http://www.eltelix.com/webservices/provisioning", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub SetAdminSettings(ByVal siteID As Integer, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal siteIDSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal serialNumber As String, ByVal maxUsers As Integer, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal maxUsersSpecified As Boolean, ByVal mobileEnterprise As Boolean, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal mobileEnterpriseSpecified As Boolean, ByVal application As Application, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal applicationSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal authKey As String)
            ' Ten arguments in declared order; the result array is ignored because the operation
            ' is void.
            Me.Invoke("SetAdminSettings", New Object() {siteID, siteIDSpecified, serialNumber, maxUsers, maxUsersSpecified, mobileEnterprise, mobileEnterpriseSpecified, application, applicationSpecified, authKey})
        End Sub
        
        ''' <summary>
        ''' Begin form with the same ten arguments followed by callback and asyncState.
        ''' </summary>
        Public Function BeginSetAdminSettings(ByVal siteID As Integer, ByVal siteIDSpecified As Boolean, ByVal serialNumber As String, ByVal maxUsers As Integer, ByVal maxUsersSpecified As Boolean, ByVal mobileEnterprise As Boolean, ByVal mobileEnterpriseSpecified As Boolean, ByVal application As Application, ByVal applicationSpecified As Boolean, ByVal authKey As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("SetAdminSettings", New Object() {siteID, siteIDSpecified, serialNumber, maxUsers, maxUsersSpecified, mobileEnterprise, mobileEnterpriseSpecified, application, applicationSpecified, authKey}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Waits and rethrows any failure of SetAdminSettings.
        ''' </summary>
        Public Sub EndSetAdminSettings(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub
        
        ''' <summary>
        ''' Nothing userState overload.
        ''' </summary>
        Public Overloads Sub SetAdminSettingsAsync(ByVal siteID As Integer, ByVal siteIDSpecified As Boolean, ByVal serialNumber As String, ByVal maxUsers As Integer, ByVal maxUsersSpecified As Boolean, ByVal mobileEnterprise As Boolean, ByVal mobileEnterpriseSpecified As Boolean, ByVal application As Application, ByVal applicationSpecified As Boolean, ByVal authKey As String)
            Me.SetAdminSettingsAsync(siteID, siteIDSpecified, serialNumber, maxUsers, maxUsersSpecified, mobileEnterprise, mobileEnterpriseSpecified, application, applicationSpecified, authKey, Nothing)
        End Sub
        
        ''' <summary>
        ''' Non-blocking SetAdminSettings; completion is signalled through
        ''' SetAdminSettingsCompleted.
        ''' </summary>
        Public Overloads Sub SetAdminSettingsAsync(ByVal siteID As Integer, ByVal siteIDSpecified As Boolean, ByVal serialNumber As String, ByVal maxUsers As Integer, ByVal maxUsersSpecified As Boolean, ByVal mobileEnterprise As Boolean, ByVal mobileEnterpriseSpecified As Boolean, ByVal application As Application, ByVal applicationSpecified As Boolean, ByVal authKey As String, ByVal userState As Object)
            If (Me.SetAdminSettingsOperationCompleted Is Nothing) Then
                Me.SetAdminSettingsOperationCompleted = AddressOf Me.OnSetAdminSettingsOperationCompleted
            End If
            Me.InvokeAsync("SetAdminSettings", New Object() {siteID, siteIDSpecified, serialNumber, maxUsers, maxUsersSpecified, mobileEnterprise, mobileEnterpriseSpecified, application, applicationSpecified, authKey}, Me.SetAdminSettingsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Void operation, so plain AsyncCompletedEventArgs carry only Error, Cancelled and
        ''' UserState.
        ''' </summary>
        Private Sub OnSetAdminSettingsOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetAdminSettingsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetAdminSettingsCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a VendorDataSource array that may be Nothing when the reply carries a nil array.
        ''' Callers must handle Nothing separately from an empty array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eltelix.com/webservices/provisioning/IService/GetVendorDataSources", RequestNamespace:="http://www.eltelix.com/webservices/provisioning", ResponseNamespace:="http://www.eltelix.com/webservices/provisioning", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetVendorDataSources(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal serialNumber As String, ByVal application As Application, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal applicationSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal authKey As String) As <System.Xml.Serialization.XmlArrayAttribute(IsNullable:=true)> VendorDataSource()
            ' Four arguments in declared order. The array is read from index 0 of the results.
            Dim results() As Object = Me.Invoke("GetVendorDataSources", New Object() {serialNumber, application, applicationSpecified, authKey})
            Return CType(results(0),VendorDataSource())
        End Function
        
        ''' <summary>
        ''' Begin form of GetVendorDataSources.
        ''' </summary>
        Public Function BeginGetVendorDataSources(ByVal serialNumber As String, ByVal application As Application, ByVal applicationSpecified As Boolean, ByVal authKey As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetVendorDataSources", New Object() {serialNumber, application, applicationSpecified, authKey}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Casts index 0 back to a VendorDataSource array once the call is done, or rethrows the
        ''' failure.
        ''' </summary>
        Public Function EndGetVendorDataSources(ByVal asyncResult As System.IAsyncResult) As VendorDataSource()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),VendorDataSource())
        End Function
        
        ''' <summary>
        ''' Nothing userState overload.
        ''' </summary>
        Public Overloads Sub GetVendorDataSourcesAsync(ByVal serialNumber As String, ByVal application As Application, ByVal applicationSpecified As Boolean, ByVal authKey As String)
            Me.GetVendorDataSourcesAsync(serialNumber, application, applicationSpecified, authKey, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the vendor lookup asynchronously and reports through
        ''' GetVendorDataSourcesCompleted.
        ''' </summary>
        Public Overloads Sub GetVendorDataSourcesAsync(ByVal serialNumber As String, ByVal application As Application, ByVal applicationSpecified As Boolean, ByVal authKey As String, ByVal userState As Object)
            If (Me.GetVendorDataSourcesOperationCompleted Is Nothing) Then
                Me.GetVendorDataSourcesOperationCompleted = AddressOf Me.OnGetVendorDataSourcesOperationCompleted
            End If
            Me.InvokeAsync("GetVendorDataSources", New Object() {serialNumber, application, applicationSpecified, authKey}, Me.GetVendorDataSourcesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Passes the full Results array so the event arguments can expose the VendorDataSource
        ''' array at index 0.
        ''' </summary>
        Private Sub OnGetVendorDataSourcesOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetVendorDataSourcesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetVendorDataSourcesCompleted(Me, New GetVendorDataSourcesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' dataSourceID has no IsNullable attribute, unlike vendorID and authKey, so a Nothing
        ''' dataSourceID is omitted from the request instead of being sent as nil. The enable value
        ''' is written only when enableSpecified is True.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eltelix.com/webservices/provisioning/IService/SetVendorDataSource", RequestNamespace:="http://www.eltelix.com/webservices/provisioning", ResponseNamespace:="http://www.eltelix.com/webservices/provisioning", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub SetVendorDataSource(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal vendorID As String, ByVal dataSourceID As String, ByVal enable As Boolean, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal enableSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal authKey As String)
            ' Void call; the five values must keep this order to match the parameter list that the
            ' serializer reads.
            Me.Invoke("SetVendorDataSource", New Object() {vendorID, dataSourceID, enable, enableSpecified, authKey})
        End Sub
        
        ''' <summary>
        ''' Begin form of SetVendorDataSource.
        ''' </summary>
        Public Function BeginSetVendorDataSource(ByVal vendorID As String, ByVal dataSourceID As String, ByVal enable As Boolean, ByVal enableSpecified As Boolean, ByVal authKey As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("SetVendorDataSource", New Object() {vendorID, dataSourceID, enable, enableSpecified, authKey}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Waits for SetVendorDataSource to finish and rethrows any error it raised.
        ''' </summary>
        Public Sub EndSetVendorDataSource(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub
        
        ''' <summary>
        ''' Nothing userState overload.
        ''' </summary>
        Public Overloads Sub SetVendorDataSourceAsync(ByVal vendorID As String, ByVal dataSourceID As String, ByVal enable As Boolean, ByVal enableSpecified As Boolean, ByVal authKey As String)
            Me.SetVendorDataSourceAsync(vendorID, dataSourceID, enable, enableSpecified, authKey, Nothing)
        End Sub
        
        ''' <summary>
        ''' Non-blocking SetVendorDataSource; completion comes through SetVendorDataSourceCompleted.
        ''' </summary>
        Public Overloads Sub SetVendorDataSourceAsync(ByVal vendorID As String, ByVal dataSourceID As String, ByVal enable As Boolean, ByVal enableSpecified As Boolean, ByVal authKey As String, ByVal userState As Object)
            If (Me.SetVendorDataSourceOperationCompleted Is Nothing) Then
                Me.SetVendorDataSourceOperationCompleted = AddressOf Me.OnSetVendorDataSourceOperationCompleted
            End If
            Me.InvokeAsync("SetVendorDataSource", New Object() {vendorID, dataSourceID, enable, enableSpecified, authKey}, Me.SetVendorDataSourceOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Void operation, reported with plain AsyncCompletedEventArgs.
        ''' </summary>
        Private Sub OnSetVendorDataSourceOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetVendorDataSourceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetVendorDataSourceCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Like ValidateCustomerInformation, the answer returns through a ByRef Boolean plus a
        ''' ByRef presence flag. As in SetVendorDataSource, a Nothing dataSourceID is omitted rather
        ''' than sent as nil.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eltelix.com/webservices/provisioning/IService/ValidateVendorAccess", RequestNamespace:="http://www.eltelix.com/webservices/provisioning", ResponseNamespace:="http://www.eltelix.com/webservices/provisioning", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub ValidateVendorAccess(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal vendorID As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal vendorKey As String, ByVal dataSourceID As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal authKey As String, ByRef ValidateVendorAccessResult As Boolean, <System.Xml.Serialization.XmlIgnoreAttribute()> ByRef ValidateVendorAccessResultSpecified As Boolean)
            ' Four request values; the ByRef outputs are filled from the results below.
            Dim results() As Object = Me.Invoke("ValidateVendorAccess", New Object() {vendorID, vendorKey, dataSourceID, authKey})
            ' Index 0 is the access answer, False by default when the reply lacked it.
            ValidateVendorAccessResult = CType(results(0),Boolean)
            ' Index 1 tells whether the reply carried the answer; check it before trusting a False
            ' result.
            ValidateVendorAccessResultSpecified = CType(results(1),Boolean)
        End Sub
        
        ''' <summary>
        ''' Begin form taking only the four request arguments.
        ''' </summary>
        Public Function BeginValidateVendorAccess(ByVal vendorID As String, ByVal vendorKey As String, ByVal dataSourceID As String, ByVal authKey As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("ValidateVendorAccess", New Object() {vendorID, vendorKey, dataSourceID, authKey}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Fills both ByRef outputs from the completed call using the same index meaning, or
        ''' rethrows its failure.
        ''' </summary>
        Public Sub EndValidateVendorAccess(ByVal asyncResult As System.IAsyncResult, ByRef ValidateVendorAccessResult As Boolean, ByRef ValidateVendorAccessResultSpecified As Boolean)
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ValidateVendorAccessResult = CType(results(0),Boolean)
            ValidateVendorAccessResultSpecified = CType(results(1),Boolean)
        End Sub
        
        ''' <summary>
        ''' Nothing userState overload.
        ''' </summary>
        Public Overloads Sub ValidateVendorAccessAsync(ByVal vendorID As String, ByVal vendorKey As String, ByVal dataSourceID As String, ByVal authKey As String)
            Me.ValidateVendorAccessAsync(vendorID, vendorKey, dataSourceID, authKey, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the access check without blocking; both output values arrive in
        ''' ValidateVendorAccessCompletedEventArgs.
        ''' </summary>
        Public Overloads Sub ValidateVendorAccessAsync(ByVal vendorID As String, ByVal vendorKey As String, ByVal dataSourceID As String, ByVal authKey As String, ByVal userState As Object)
            If (Me.ValidateVendorAccessOperationCompleted Is Nothing) Then
                Me.ValidateVendorAccessOperationCompleted = AddressOf Me.OnValidateVendorAccessOperationCompleted
            End If
            Me.InvokeAsync("ValidateVendorAccess", New Object() {vendorID, vendorKey, dataSourceID, authKey}, Me.ValidateVendorAccessOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises ValidateVendorAccessCompleted with the full Results array when handlers are
        ''' attached.
        ''' </summary>
        Private Sub OnValidateVendorAccessOperationCompleted(ByVal arg As Object)
            If (Not (Me.ValidateVendorAccessCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ValidateVendorAccessCompleted(Me, New ValidateVendorAccessCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base class's protected CancelAsync to make it public. Passing the userState
        ''' object given to an …Async overload cancels that pending call, and its Completed event
        ''' then reports Cancelled as True.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
    End Class
End Namespace
