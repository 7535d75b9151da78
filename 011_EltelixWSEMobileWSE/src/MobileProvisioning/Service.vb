' Provides a SOAP-over-HTTP client for a remote provisioning service that lists, sets and removes
' data sources, looks up endpoints, sets database numbers, checks customer details, and reads or
' writes admin settings. Each operation comes in three shapes: a blocking method that calls
' Invoke, a Begin/End pair built on BeginInvoke and EndInvoke, and a pair of ...Async overloads
' that send the result through a cached callback to a public Completed event. All three shapes
' pass the operation name as a string, plus an Object array in declared parameter order. The
' instance's Url, its completion delegates and its set of pending async calls are shared by all
' operations.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace MobileProvisioning
    
    ''' <summary>
    ''' Inheriting SoapHttpClientProtocol supplies Invoke, BeginInvoke, EndInvoke, InvokeAsync,
    ''' CancelAsync and the Url property. The binding attribute fixes the binding name and the XML
    ''' namespace for every message. DebuggerStepThrough makes the debugger step over these members,
    ''' so a breakpoint placed inside one is the only way to stop in it. The designer category keeps
    ''' the class opening as code rather than as a design surface.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="BasicHttpBinding_IService", [Namespace]:="http://www.provider.example/mobile/provisioning")>  _
    Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each operation has its own completion delegate. Each delegate starts as Nothing, is
        ''' created on the first ...Async call of its operation, and is reused by every later call
        ''' of that operation, so later async starts allocate no new delegate.
        ''' </summary>
        Private GetDataSourcesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SetDataSourceOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetEndpointOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SetDatabaseNumberOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ValidateCustomerInformationOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RemoveDataSourceOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetAdminSettingsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SetAdminSettingsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Sets a fixed local address as the default. A caller that targets any other host must
        ''' assign Url after construction and before the first call, because all three shapes send
        ''' their requests to whatever Url holds at that moment.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = "http://localhost/MobileProvisioning/Service.svc"
        End Sub
        
        ''' <summary>
        ''' Each Completed event is raised once per ...Async call of its operation, by the matching
        ''' On...OperationCompleted handler. If nobody has subscribed, that handler drops the
        ''' outcome, including any error, so a failed event-based call goes unnoticed unless someone
        ''' listens.
        ''' </summary>
        Public Event GetDataSourcesCompleted As GetDataSourcesCompletedEventHandler
        
        Public Event SetDataSourceCompleted As SetDataSourceCompletedEventHandler
        
        Public Event GetEndpointCompleted As GetEndpointCompletedEventHandler
        
        Public Event SetDatabaseNumberCompleted As SetDatabaseNumberCompletedEventHandler
        
        Public Event ValidateCustomerInformationCompleted As ValidateCustomerInformationCompletedEventHandler
        
        Public Event RemoveDataSourceCompleted As RemoveDataSourceCompletedEventHandler
        
        Public Event GetAdminSettingsCompleted As GetAdminSettingsCompletedEventHandler
        
        Public Event SetAdminSettingsCompleted As SetAdminSettingsCompletedEventHandler
        
        ''' <summary>
        ''' This is a document/literal wrapped call: the arguments are placed inside a request
        ''' element named after the operation, and the SOAPAction header carries the action given
        ''' here. The Begin, End and Async variants below have no SOAP attributes of their own. They
        ''' reach the service through the same operation name string, so renaming this method or
        ''' changing its parameters affects their messages as well.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.provider.example/mobile/provisioning/IService/GetDataSources", RequestNamespace:="http://www.provider.example/mobile/provisioning", ResponseNamespace:="http://www.provider.example/mobile/provisioning", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDataSources(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal endpoint As String) As <System.Xml.Serialization.XmlArrayAttribute(IsNullable:=true)> DataSource()
            ' Invoke serializes the arguments in this method's parameter order and blocks until
            ' the reply arrives. It returns the reply's values with the return value first. A SOAP
            ' fault is thrown as a SoapException and a transport failure as a WebException.
            ' Because the parameter is marked nullable, passing Nothing sends a nil endpoint
            ' element instead of leaving it out.
            Dim results() As Object = Me.Invoke("GetDataSources", New Object() {endpoint})
            ' The returned array is declared nullable, so a nil or missing array element in the
            ' reply comes back as Nothing rather than as an empty array. Check it before
            ' iterating.
            Return CType(results(0),DataSource())
        End Function
        
        Public Function BeginGetDataSources(ByVal endpoint As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Uses the same name and argument array as the blocking call. It returns immediately;
            ' callback runs once the reply or a failure arrives, and asyncState is carried on the
            ' returned IAsyncResult.
            Return Me.BeginInvoke("GetDataSources", New Object() {endpoint}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Pass the IAsyncResult that BeginGetDataSources returned on this same instance. EndInvoke
        ''' blocks if the call is still running and rethrows any fault or transport error at this
        ''' point, so errors appear here rather than at Begin.
        ''' </summary>
        Public Function EndGetDataSources(ByVal asyncResult As System.IAsyncResult) As DataSource()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),DataSource())
        End Function
        
        ''' <summary>
        ''' Starts the call without user state. Completions from several such calls cannot be told
        ''' apart by UserState in the event arguments.
        ''' </summary>
        Public Overloads Sub GetDataSourcesAsync(ByVal endpoint As String)
            Me.GetDataSourcesAsync(endpoint, Nothing)
        End Sub
        
        ''' <summary>
        ''' On first use the delegate is cached; afterwards InvokeAsync captures the caller's
        ''' synchronization context and posts the completion back to it. When started from a UI
        ''' thread, GetDataSourcesCompleted therefore runs on that thread. The base class rejects a
        ''' second start while a call with the same non-Nothing userState is still pending, so give
        ''' concurrent calls distinct state objects.
        ''' </summary>
        Public Overloads Sub GetDataSourcesAsync(ByVal endpoint As String, ByVal userState As Object)
            If (Me.GetDataSourcesOperationCompleted Is Nothing) Then
                Me.GetDataSourcesOperationCompleted = AddressOf Me.OnGetDataSourcesOperationCompleted
            End If
            Me.InvokeAsync("GetDataSources", New Object() {endpoint}, Me.GetDataSourcesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives InvokeCompletedEventArgs on the posted context. The test reads the event's
        ''' hidden backing field, which skips the cast and the new arguments object when nobody
        ''' listens. Results is passed through unchanged; when the call succeeds, slot zero holds
        ''' the DataSource array. Error, Cancelled and UserState report how the call ended.
        ''' </summary>
        Private Sub OnGetDataSourcesOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDataSourcesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetDataSourcesCompleted(Me, New GetDataSourcesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Each Integer or Boolean value travels with a ...Specified flag marked XmlIgnore. The
        ''' flag itself is never sent; the serializer emits the value element only when its flag is
        ''' True. For example, maxUsers 0 with maxUsersSpecified False sends no maxUsers element.
        ''' The same 0 with the flag True sends an element holding 0, which the service can tell
        ''' apart from no value at all.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.provider.example/mobile/provisioning/IService/SetDataSource", RequestNamespace:="http://www.provider.example/mobile/provisioning", ResponseNamespace:="http://www.provider.example/mobile/provisioning", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetDataSource(ByVal siteID As Integer, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal siteIDSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal email As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal serialNumber As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal organizationName As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal endpoint As String, ByVal databaseNumber As Integer, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal databaseNumberSpecified As Boolean, ByVal maxUsers As Integer, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal maxUsersSpecified As Boolean, ByVal mobileEnterprise As Boolean, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal mobileEnterpriseSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal userOrganizationalUnits As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> SetDataSourceReply
            ' The array lists all thirteen arguments, flags included, in declared order, because
            ' Invoke pairs values with parameters by position. Dropping or swapping one entry
            ' shifts every later value onto the wrong element.
            Dim results() As Object = Me.Invoke("SetDataSource", New Object() {siteID, siteIDSpecified, email, serialNumber, organizationName, endpoint, databaseNumber, databaseNumberSpecified, maxUsers, maxUsersSpecified, mobileEnterprise, mobileEnterpriseSpecified, userOrganizationalUnits})
            Return CType(results(0),SetDataSourceReply)
        End Function
        
        ''' <summary>
        ''' Builds the same thirteen-value array as the blocking call. When a parameter changes, the
        ''' three array literals for this operation must stay identical.
        ''' </summary>
        Public Function BeginSetDataSource(ByVal siteID As Integer, ByVal siteIDSpecified As Boolean, ByVal email As String, ByVal serialNumber As String, ByVal organizationName As String, ByVal endpoint As String, ByVal databaseNumber As Integer, ByVal databaseNumberSpecified As Boolean, ByVal maxUsers As Integer, ByVal maxUsersSpecified As Boolean, ByVal mobileEnterprise As Boolean, ByVal mobileEnterpriseSpecified As Boolean, ByVal userOrganizationalUnits As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("SetDataSource", New Object() {siteID, siteIDSpecified, email, serialNumber, organizationName, endpoint, databaseNumber, databaseNumberSpecified, maxUsers, maxUsersSpecified, mobileEnterprise, mobileEnterpriseSpecified, userOrganizationalUnits}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Rethrows any failure of the matching BeginSetDataSource. Otherwise it returns the reply
        ''' from slot zero, which is Nothing if the reply element was nil.
        ''' </summary>
        Public Function EndSetDataSource(ByVal asyncResult As System.IAsyncResult) As SetDataSourceReply
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),SetDataSourceReply)
        End Function
        
        Public Overloads Sub SetDataSourceAsync(ByVal siteID As Integer, ByVal siteIDSpecified As Boolean, ByVal email As String, ByVal serialNumber As String, ByVal organizationName As String, ByVal endpoint As String, ByVal databaseNumber As Integer, ByVal databaseNumberSpecified As Boolean, ByVal maxUsers As Integer, ByVal maxUsersSpecified As Boolean, ByVal mobileEnterprise As Boolean, ByVal mobileEnterpriseSpecified As Boolean, ByVal userOrganizationalUnits As String)
            Me.SetDataSourceAsync(siteID, siteIDSpecified, email, serialNumber, organizationName, endpoint, databaseNumber, databaseNumberSpecified, maxUsers, maxUsersSpecified, mobileEnterprise, mobileEnterpriseSpecified, userOrganizationalUnits, Nothing)
        End Sub
        
        ''' <summary>
        ''' Follows the same path as the other async starters: one cached delegate and the same
        ''' thirteen-value array. userState is the only thing that identifies this call, both in the
        ''' completion event and for CancelAsync.
        ''' </summary>
        Public Overloads Sub SetDataSourceAsync(ByVal siteID As Integer, ByVal siteIDSpecified As Boolean, ByVal email As String, ByVal serialNumber As String, ByVal organizationName As String, ByVal endpoint As String, ByVal databaseNumber As Integer, ByVal databaseNumberSpecified As Boolean, ByVal maxUsers As Integer, ByVal maxUsersSpecified As Boolean, ByVal mobileEnterprise As Boolean, ByVal mobileEnterpriseSpecified As Boolean, ByVal userOrganizationalUnits As String, ByVal userState As Object)
            If (Me.SetDataSourceOperationCompleted Is Nothing) Then
                Me.SetDataSourceOperationCompleted = AddressOf Me.OnSetDataSourceOperationCompleted
            End If
            Me.InvokeAsync("SetDataSource", New Object() {siteID, siteIDSpecified, email, serialNumber, organizationName, endpoint, databaseNumber, databaseNumberSpecified, maxUsers, maxUsersSpecified, mobileEnterprise, mobileEnterpriseSpecified, userOrganizationalUnits}, Me.SetDataSourceOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Passes the raw Results array, whose slot zero holds the SetDataSourceReply on success,
        ''' into the operation's own arguments type together with the error, cancel and state
        ''' values.
        ''' </summary>
        Private Sub OnSetDataSourceOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetDataSourceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetDataSourceCompleted(Me, New SetDataSourceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends a single nullable key string. This operation's three shapes follow the same path
        ''' as GetDataSources and differ only in the name string, the one-element array and the
        ''' reply type.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.provider.example/mobile/provisioning/IService/GetEndpoint", RequestNamespace:="http://www.provider.example/mobile/provisioning", ResponseNamespace:="http://www.provider.example/mobile/provisioning", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetEndpoint(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal key As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> GetEndpointReply
            Dim results() As Object = Me.Invoke("GetEndpoint", New Object() {key})
            Return CType(results(0),GetEndpointReply)
        End Function
        
        Public Function BeginGetEndpoint(ByVal key As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetEndpoint", New Object() {key}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Pair with the IAsyncResult from BeginGetEndpoint. A fault or transport error is thrown
        ''' here, and the reply is read from slot zero.
        ''' </summary>
        Public Function EndGetEndpoint(ByVal asyncResult As System.IAsyncResult) As GetEndpointReply
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),GetEndpointReply)
        End Function
        
        Public Overloads Sub GetEndpointAsync(ByVal key As String)
            Me.GetEndpointAsync(key, Nothing)
        End Sub
        
        Public Overloads Sub GetEndpointAsync(ByVal key As String, ByVal userState As Object)
            If (Me.GetEndpointOperationCompleted Is Nothing) Then
                Me.GetEndpointOperationCompleted = AddressOf Me.OnGetEndpointOperationCompleted
            End If
            ' Sends the same one-element array as the blocking call. The result arrives through
            ' GetEndpointCompleted on the context that was current when this method was called.
            Me.InvokeAsync("GetEndpoint", New Object() {key}, Me.GetEndpointOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetEndpointOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetEndpointCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetEndpointCompleted(Me, New GetEndpointCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This is a procedure, so the proxy reads no value from the reply and success is shown
        ''' only by returning without a SoapException or WebException. databaseNumber is sent only
        ''' when databaseNumberSpecified is True; with False the element is left out whatever the
        ''' number is.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.provider.example/mobile/provisioning/IService/SetDatabaseNumber", RequestNamespace:="http://www.provider.example/mobile/provisioning", ResponseNamespace:="http://www.provider.example/mobile/provisioning", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub SetDatabaseNumber(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal key As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal serialNumber As String, ByVal databaseNumber As Integer, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal databaseNumberSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal authKey As String)
            ' The five values go in declared order, with the flag directly after the number it
            ' governs, as in every array in this class. Invoke's return array is ignored.
            Me.Invoke("SetDatabaseNumber", New Object() {key, serialNumber, databaseNumber, databaseNumberSpecified, authKey})
        End Sub
        
        Public Function BeginSetDatabaseNumber(ByVal key As String, ByVal serialNumber As String, ByVal databaseNumber As Integer, ByVal databaseNumberSpecified As Boolean, ByVal authKey As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("SetDatabaseNumber", New Object() {key, serialNumber, databaseNumber, databaseNumberSpecified, authKey}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Call this for every BeginSetDatabaseNumber, because it is the only place where a failure
        ''' of that call is thrown.
        ''' </summary>
        Public Sub EndSetDatabaseNumber(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub
        
        Public Overloads Sub SetDatabaseNumberAsync(ByVal key As String, ByVal serialNumber As String, ByVal databaseNumber As Integer, ByVal databaseNumberSpecified As Boolean, ByVal authKey As String)
            Me.SetDatabaseNumberAsync(key, serialNumber, databaseNumber, databaseNumberSpecified, authKey, Nothing)
        End Sub
        
        Public Overloads Sub SetDatabaseNumberAsync(ByVal key As String, ByVal serialNumber As String, ByVal databaseNumber As Integer, ByVal databaseNumberSpecified As Boolean, ByVal authKey As String, ByVal userState As Object)
            If (Me.SetDatabaseNumberOperationCompleted Is Nothing) Then
                Me.SetDatabaseNumberOperationCompleted = AddressOf Me.OnSetDatabaseNumberOperationCompleted
            End If
            Me.InvokeAsync("SetDatabaseNumber", New Object() {key, serialNumber, databaseNumber, databaseNumberSpecified, authKey}, Me.SetDatabaseNumberOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetDatabaseNumberOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetDatabaseNumberCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' With no result to carry, the plain AsyncCompletedEventArgs is used, so
                ' subscribers see only Error, Cancelled and UserState. Check Error to learn
                ' whether the call failed.
                RaiseEvent SetDatabaseNumberCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The Boolean answer comes back through two ByRef parameters rather than a return value:
        ''' the answer itself and a flag saying whether the reply contained it. Only the four inputs
        ''' are placed in the request array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.provider.example/mobile/provisioning/IService/ValidateCustomerInformation", RequestNamespace:="http://www.provider.example/mobile/provisioning", ResponseNamespace:="http://www.provider.example/mobile/provisioning", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub ValidateCustomerInformation(ByVal siteID As Integer, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal siteIDSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal email As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal serialNumber As String, ByRef ValidateCustomerInformationResult As Boolean, <System.Xml.Serialization.XmlIgnoreAttribute()> ByRef ValidateCustomerInformationResultSpecified As Boolean)
            ' Invoke returns out values in declared order: slot zero is the answer and slot one is
            ' its Specified flag. For example, a reply carrying true gives True and True. A reply
            ' without the element gives False and False, which means no answer rather than a
            ' rejection, so test the flag before trusting the result.
            Dim results() As Object = Me.Invoke("ValidateCustomerInformation", New Object() {siteID, siteIDSpecified, email, serialNumber})
            ValidateCustomerInformationResult = CType(results(0),Boolean)
            ValidateCustomerInformationResultSpecified = CType(results(1),Boolean)
        End Sub
        
        Public Function BeginValidateCustomerInformation(ByVal siteID As Integer, ByVal siteIDSpecified As Boolean, ByVal email As String, ByVal serialNumber As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("ValidateCustomerInformation", New Object() {siteID, siteIDSpecified, email, serialNumber}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Fills the same two ByRef outputs from EndInvoke's array, with the same slot order and
        ''' the same meaning for a False flag. A fault is thrown here instead.
        ''' </summary>
        Public Sub EndValidateCustomerInformation(ByVal asyncResult As System.IAsyncResult, ByRef ValidateCustomerInformationResult As Boolean, ByRef ValidateCustomerInformationResultSpecified As Boolean)
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ValidateCustomerInformationResult = CType(results(0),Boolean)
            ValidateCustomerInformationResultSpecified = CType(results(1),Boolean)
        End Sub
        
        Public Overloads Sub ValidateCustomerInformationAsync(ByVal siteID As Integer, ByVal siteIDSpecified As Boolean, ByVal email As String, ByVal serialNumber As String)
            Me.ValidateCustomerInformationAsync(siteID, siteIDSpecified, email, serialNumber, Nothing)
        End Sub
        
        Public Overloads Sub ValidateCustomerInformationAsync(ByVal siteID As Integer, ByVal siteIDSpecified As Boolean, ByVal email As String, ByVal serialNumber As String, ByVal userState As Object)
            If (Me.ValidateCustomerInformationOperationCompleted Is Nothing) Then
                Me.ValidateCustomerInformationOperationCompleted = AddressOf Me.OnValidateCustomerInformationOperationCompleted
            End If
            Me.InvokeAsync("ValidateCustomerInformation", New Object() {siteID, siteIDSpecified, email, serialNumber}, Me.ValidateCustomerInformationOperationCompleted, userState)
        End Sub
        
        Private Sub OnValidateCustomerInformationOperationCompleted(ByVal arg As Object)
            If (Not (Me.ValidateCustomerInformationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the raw Results so that the answer and its flag stay in slots zero and
                ' one for the arguments type.
                RaiseEvent ValidateCustomerInformationCompleted(Me, New ValidateCustomerInformationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends key, serial number and authKey as three nullable strings, each emitted as nil when
        ''' Nothing. Like SetDatabaseNumber it returns nothing, so on the blocking path a thrown
        ''' exception is the only sign of failure.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.provider.example/mobile/provisioning/IService/RemoveDataSource", RequestNamespace:="http://www.provider.example/mobile/provisioning", ResponseNamespace:="http://www.provider.example/mobile/provisioning", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub RemoveDataSource(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal key As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal serialNumber As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal authKey As String)
            Me.Invoke("RemoveDataSource", New Object() {key, serialNumber, authKey})
        End Sub
        
        Public Function BeginRemoveDataSource(ByVal key As String, ByVal serialNumber As String, ByVal authKey As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("RemoveDataSource", New Object() {key, serialNumber, authKey}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Rethrows any fault from the matching BeginRemoveDataSource. If this is never called, a
        ''' failed removal goes unnoticed.
        ''' </summary>
        Public Sub EndRemoveDataSource(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub
        
        Public Overloads Sub RemoveDataSourceAsync(ByVal key As String, ByVal serialNumber As String, ByVal authKey As String)
            Me.RemoveDataSourceAsync(key, serialNumber, authKey, Nothing)
        End Sub
        
        Public Overloads Sub RemoveDataSourceAsync(ByVal key As String, ByVal serialNumber As String, ByVal authKey As String, ByVal userState As Object)
            If (Me.RemoveDataSourceOperationCompleted Is Nothing) Then
                Me.RemoveDataSourceOperationCompleted = AddressOf Me.OnRemoveDataSourceOperationCompleted
            End If
            Me.InvokeAsync("RemoveDataSource", New Object() {key, serialNumber, authKey}, Me.RemoveDataSourceOperationCompleted, userState)
        End Sub
        
        Private Sub OnRemoveDataSourceOperationCompleted(ByVal arg As Object)
            If (Not (Me.RemoveDataSourceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Carries no result, so on the event path Error is the only indication that the
                ' removal failed.
                RaiseEvent RemoveDataSourceCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' siteID is sent only when siteIDSpecified is True, and serialNumber is a nullable string.
        ''' The settings reply comes back in slot zero and is Nothing if the reply element is nil.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.provider.example/mobile/provisioning/IService/GetAdminSettings", RequestNamespace:="http://www.provider.example/mobile/provisioning", ResponseNamespace:="http://www.provider.example/mobile/provisioning", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAdminSettings(ByVal siteID As Integer, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal siteIDSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal serialNumber As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> GetAdminSettingsReply
            Dim results() As Object = Me.Invoke("GetAdminSettings", New Object() {siteID, siteIDSpecified, serialNumber})
            Return CType(results(0),GetAdminSettingsReply)
        End Function
        
        Public Function BeginGetAdminSettings(ByVal siteID As Integer, ByVal siteIDSpecified As Boolean, ByVal serialNumber As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetAdminSettings", New Object() {siteID, siteIDSpecified, serialNumber}, callback, asyncState)
        End Function
        
        Public Function EndGetAdminSettings(ByVal asyncResult As System.IAsyncResult) As GetAdminSettingsReply
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),GetAdminSettingsReply)
        End Function
        
        Public Overloads Sub GetAdminSettingsAsync(ByVal siteID As Integer, ByVal siteIDSpecified As Boolean, ByVal serialNumber As String)
            Me.GetAdminSettingsAsync(siteID, siteIDSpecified, serialNumber, Nothing)
        End Sub
        
        ''' <summary>
        ''' Caches its delegate on first use like the others and sends the same three-value array as
        ''' the blocking call. The reply reaches GetAdminSettingsCompleted through the Results
        ''' array.
        ''' </summary>
        Public Overloads Sub GetAdminSettingsAsync(ByVal siteID As Integer, ByVal siteIDSpecified As Boolean, ByVal serialNumber As String, ByVal userState As Object)
            If (Me.GetAdminSettingsOperationCompleted Is Nothing) Then
                Me.GetAdminSettingsOperationCompleted = AddressOf Me.OnGetAdminSettingsOperationCompleted
            End If
            Me.InvokeAsync("GetAdminSettings", New Object() {siteID, siteIDSpecified, serialNumber}, Me.GetAdminSettingsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAdminSettingsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAdminSettingsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAdminSettingsCompleted(Me, New GetAdminSettingsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Each of three values is followed by its flag, so siteID, maxUsers and mobileEnterprise
        ''' can each be left out independently. For example, mobileEnterprise False with
        ''' mobileEnterpriseSpecified True sends an explicit false, while both False sends no
        ''' mobileEnterprise element at all.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.provider.example/mobile/provisioning/IService/SetAdminSettings", RequestNamespace:="http://www.provider.example/mobile/provisioning", ResponseNamespace:="http://www.provider.example/mobile/provisioning", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub SetAdminSettings(ByVal siteID As Integer, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal siteIDSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal serialNumber As String, ByVal maxUsers As Integer, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal maxUsersSpecified As Boolean, ByVal mobileEnterprise As Boolean, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal mobileEnterpriseSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal authKey As String)
            ' The eight values go in declared order, with authKey last after the three
            ' value-and-flag pairs. As with the other procedures, nothing is read from the reply.
            Me.Invoke("SetAdminSettings", New Object() {siteID, siteIDSpecified, serialNumber, maxUsers, maxUsersSpecified, mobileEnterprise, mobileEnterpriseSpecified, authKey})
        End Sub
        
        Public Function BeginSetAdminSettings(ByVal siteID As Integer, ByVal siteIDSpecified As Boolean, ByVal serialNumber As String, ByVal maxUsers As Integer, ByVal maxUsersSpecified As Boolean, ByVal mobileEnterprise As Boolean, ByVal mobileEnterpriseSpecified As Boolean, ByVal authKey As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("SetAdminSettings", New Object() {siteID, siteIDSpecified, serialNumber, maxUsers, maxUsersSpecified, mobileEnterprise, mobileEnterpriseSpecified, authKey}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' The only place where a failure of a BeginSetAdminSettings call is thrown.
        ''' </summary>
        Public Sub EndSetAdminSettings(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub
        
        Public Overloads Sub SetAdminSettingsAsync(ByVal siteID As Integer, ByVal siteIDSpecified As Boolean, ByVal serialNumber As String, ByVal maxUsers As Integer, ByVal maxUsersSpecified As Boolean, ByVal mobileEnterprise As Boolean, ByVal mobileEnterpriseSpecified As Boolean, ByVal authKey As String)
            Me.SetAdminSettingsAsync(siteID, siteIDSpecified, serialNumber, maxUsers, maxUsersSpecified, mobileEnterprise, mobileEnterpriseSpecified, authKey, Nothing)
        End Sub
        
        Public Overloads Sub SetAdminSettingsAsync(ByVal siteID As Integer, ByVal siteIDSpecified As Boolean, ByVal serialNumber As String, ByVal maxUsers As Integer, ByVal maxUsersSpecified As Boolean, ByVal mobileEnterprise As Boolean, ByVal mobileEnterpriseSpecified As Boolean, ByVal authKey As String, ByVal userState As Object)
            If (Me.SetAdminSettingsOperationCompleted Is Nothing) Then
                Me.SetAdminSettingsOperationCompleted = AddressOf Me.OnSetAdminSettingsOperationCompleted
            End If
            Me.InvokeAsync("SetAdminSettings", New Object() {siteID, siteIDSpecified, serialNumber, maxUsers, maxUsersSpecified, mobileEnterprise, mobileEnterpriseSpecified, authKey}, Me.SetAdminSettingsOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetAdminSettingsOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetAdminSettingsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Like the other procedures, it raises plain AsyncCompletedEventArgs; subscribers
                ' must check Error to tell a failed call from a successful one.
                RaiseEvent SetAdminSettingsCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Makes the base class's protected CancelAsync public. It forwards userState so the base
        ''' class cancels whichever pending ...Async call was started with that same object,
        ''' whatever its operation; that call's Completed event then reports Cancelled. Blocking
        ''' calls and Begin/End calls are not tracked by user state and are not cancelled by this.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
    End Class
    
End Namespace
