' Holds a SOAP client for the scorecard service in the scorecard.api namespace, plus the
' XML-serializable request, response and header types it sends and receives. ScorecardService runs
' each of its two operations, GetVersionInfo and GetScorecardData, either synchronously through
' Invoke or asynchronously through InvokeAsync. In the asynchronous path, a cached callback wraps
' the raw result array into a typed completed event. Every call carries the Security object held
' in SecurityValue as a SOAP header. The endpoint comes from application settings. The constructor
' and the shadowing Url and UseDefaultCredentials properties together decide when the process's
' default credentials are used for a localhost endpoint.
Namespace ScorecardGeneratorReference
    
    ''' <summary>
    ''' SoapHttpClientProtocol supplies Invoke, InvokeAsync, CancelAsync, Url and credential
    ''' handling; this class adds the typed operations, the header property and the localhost
    ''' credential rule on top.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1087.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="Application", [Namespace]:="scorecard.api")>  _
    Public Class ScorecardService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Header object sent with both operations; it stays Nothing until a caller assigns
        ''' SecurityValue.
        ''' </summary>
        Private securityValueField As Security
        
        ''' <summary>
        ''' Completion callback handed to InvokeAsync; it is built on the first async GetVersionInfo
        ''' call and then reused for every later one.
        ''' </summary>
        Private GetVersionInfoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Same lazily built, reused callback as above, for GetScorecardData.
        ''' </summary>
        Private GetScorecardDataOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only while default credentials were chosen by the constructor's localhost rule;
        ''' the Url setter may switch them back off only in that state.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' Goes through the shadowing Url setter below, so the endpoint read from application
            ' settings passes the same credential check as later changes.
            Me.Url = My.MySettings.Default.Eltelix_WSE_DES_ScorecardGeneratorReference_ScorecardService
            ' Example: a settings URL with host localhost on port 8080 counts as local, so default
            ' credentials are turned on; the same host on port 80, or any other host, does not.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' The UseDefaultCredentials setter has just marked the flag True, so it is reset
                ' here; it must stay False to record that the localhost rule, not a caller, turned
                ' credentials on.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A non-local endpoint is treated as explicitly configured, so later Url changes
                ' never alter UseDefaultCredentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Named in both operations' SoapHeader attribute; whatever object is here when a call
        ''' starts is the header serialized into that request.
        ''' </summary>
        Public Property SecurityValue() As Security
            Get
                Return Me.securityValueField
            End Get
            Set
                Me.securityValueField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows rather than overrides the base Url, so this credential logic runs only when the
        ''' property is reached through a ScorecardService-typed reference.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Example: built with localhost on port 8080 (credentials on, flag False), then
                ' pointed at another host: all three checks hold, so default credentials are
                ' switched off. If a caller had set UseDefaultCredentials itself, the flag would
                ' be True and the setting would be left alone.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so the explicit flag stays False.
                    MyBase.UseDefaultCredentials = false
                End If
                ' Stored only after the checks, so they compare the previous URL with the new one.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any write here, including False, counts as explicit and turns off the Url setter's reset
        ''' from then on.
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
        
        '''<remarks/>
        Public Event GetVersionInfoCompleted As GetVersionInfoCompletedEventHandler
        
        '''<remarks/>
        Public Event GetScorecardDataCompleted As GetScorecardDataCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("GetVersionInfo", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("SecurityValue")>  _
        Public Function GetVersionInfo(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="scorecard.api")> ByVal GetVersionInfoRequest As GetVersionInfoRequest) As <System.Xml.Serialization.XmlElementAttribute("GetVersionInfoResponse", [Namespace]:="scorecard.api")> GetVersionInfoResponse
            ' Invoke serializes the request as the bare body element, adds the Security header,
            ' sends the call synchronously and returns the deserialized outputs, of which element
            ' 0 is the response. A SOAP fault or transport failure comes out of Invoke as an
            ' exception.
            Dim results() As Object = Me.Invoke("GetVersionInfo", New Object() {GetVersionInfoRequest})
            Return CType(results(0),GetVersionInfoResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetVersionInfoAsync(ByVal GetVersionInfoRequest As GetVersionInfoRequest)
            ' Overload without a user state; the result arrives only through
            ' GetVersionInfoCompleted.
            Me.GetVersionInfoAsync(GetVersionInfoRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetVersionInfoAsync(ByVal GetVersionInfoRequest As GetVersionInfoRequest, ByVal userState As Object)
            ' A SendOrPostCallback is created once per instance and cached in the field, so
            ' repeated async calls share one delegate.
            If (Me.GetVersionInfoOperationCompleted Is Nothing) Then
                Me.GetVersionInfoOperationCompleted = AddressOf Me.OnGetVersionInfoOperationCompleted
            End If
            ' Returns at once. When the call ends, the callback is posted to the synchronization
            ' context captured here, with an InvokeCompletedEventArgs carrying the results, error,
            ' cancel flag and userState.
            Me.InvokeAsync("GetVersionInfo", New Object() {GetVersionInfoRequest}, Me.GetVersionInfoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetVersionInfoOperationCompleted(ByVal arg As Object)
            ' GetVersionInfoCompletedEvent is the backing field Visual Basic creates for the
            ' event; with no handler attached, the finished result is dropped.
            If (Not (Me.GetVersionInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The results array is passed on unread; casting and error checks wait until a
                ' handler reads Result.
                RaiseEvent GetVersionInfoCompleted(Me, New GetVersionInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("GetScorecardData", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("SecurityValue")>  _
        Public Function GetScorecardData(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="scorecard.api")> ByVal GetScorecardDataRequest As GetScorecardDataRequest) As <System.Xml.Serialization.XmlElementAttribute("GetScorecardDataResponse", [Namespace]:="scorecard.api")> GetScorecardDataResponse
            ' Same path as GetVersionInfo: a bare request element with the Security header, then
            ' element 0 of the outputs cast to GetScorecardDataResponse.
            Dim results() As Object = Me.Invoke("GetScorecardData", New Object() {GetScorecardDataRequest})
            Return CType(results(0),GetScorecardDataResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetScorecardDataAsync(ByVal GetScorecardDataRequest As GetScorecardDataRequest)
            Me.GetScorecardDataAsync(GetScorecardDataRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetScorecardDataAsync(ByVal GetScorecardDataRequest As GetScorecardDataRequest, ByVal userState As Object)
            If (Me.GetScorecardDataOperationCompleted Is Nothing) Then
                Me.GetScorecardDataOperationCompleted = AddressOf Me.OnGetScorecardDataOperationCompleted
            End If
            ' Non-blocking; completion flows through OnGetScorecardDataOperationCompleted to the
            ' GetScorecardDataCompleted event.
            Me.InvokeAsync("GetScorecardData", New Object() {GetScorecardDataRequest}, Me.GetScorecardDataOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetScorecardDataOperationCompleted(ByVal arg As Object)
            ' Raises the event only when a handler is attached; otherwise the result is discarded.
            If (Not (Me.GetScorecardDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetScorecardDataCompleted(Me, New GetScorecardDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' The base cancels the pending async call that was started with this same userState
            ' object.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Example: host LOCALHOST on port 5000 gives True; host localhost on the default port 80
        ''' gives False; any other host gives False.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing and the empty string give False before any Uri is built.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed URL makes New Uri throw UriFormatException instead of
            ' returning False.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Needs a port of 1024 or above; the host comparison ignores case, so LocalHost also
            ' matches.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="scorecard.api"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="scorecard.api", IsNullable:=false)>  _
    Public Class Security
        Inherits System.Web.Services.Protocols.SoapHeader
        
        ''' <summary>
        ''' Because Security derives from SoapHeader, ScorecardService serializes this object into
        ''' the SOAP header in the scorecard.api namespace, with AuthToken and Timestamp written as
        ''' the strings given.
        ''' </summary>
        Private authTokenField As String
        
        Private timestampField As String
        
        '''<remarks/>
        Public Property AuthToken() As String
            Get
                Return Me.authTokenField
            End Get
            Set
                Me.authTokenField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Timestamp() As String
            Get
                Return Me.timestampField
            End Get
            Set
                Me.timestampField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="scorecard_generator.service.scorecard")>  _
    Public Class SimilarOrgPercent
        
        ''' <summary>
        ''' ScorecardParser stores this Single under its Condition key as text produced by CStr.
        ''' </summary>
        Private percentField As Single
        
        ''' <summary>
        ''' ScorecardParser matches this text against the capitalized stem of a Count field, e.g.
        ''' Donor for donorCount.
        ''' </summary>
        Private conditionField As String
        
        '''<remarks/>
        Public Property Percent() As Single
            Get
                Return Me.percentField
            End Get
            Set
                Me.percentField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Condition() As String
            Get
                Return Me.conditionField
            End Get
            Set
                Me.conditionField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="scorecard_generator.service.scorecard")>  _
    Public Class Scorecard
        
        Private descriptionField As String
        
        Private serverNameField As String
        
        ''' <summary>
        ''' Kept as a String because its XML type is xs:integer, which XmlSerializer maps to String
        ''' so values wider than Long still fit.
        ''' </summary>
        Private idField As String
        
        ''' <summary>
        ''' With the nullable XmlArray attribute on the property, a Nothing array is written as an
        ''' element marked xsi:nil instead of being left out; ScorecardParser loops over it for the
        ''' chosen scorecard.
        ''' </summary>
        Private similarOrgPercentsField() As SimilarOrgPercent
        
        Private databaseNameField As String
        
        ''' <summary>
        ''' Serialized with DataType date, so only the calendar date is sent and read; the time part
        ''' comes back as midnight.
        ''' </summary>
        Private generatedTimestampField As System.DateTime
        
        ''' <summary>
        ''' ScorecardParser reads this as brace-enclosed name:value pairs; for the
        ''' all-active-records scorecard it parses it as JSON and reads totalRecords.
        ''' </summary>
        Private dataField As String
        
        ''' <summary>
        ''' ScorecardParser keys InfoTable by this value, so each name must be unique within one
        ''' response.
        ''' </summary>
        Private nameField As String
        
        '''<remarks/>
        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ServerName() As String
            Get
                Return Me.serverNameField
            End Get
            Set
                Me.serverNameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
        Public Property Id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayAttribute(IsNullable:=true)>  _
        Public Property SimilarOrgPercents() As SimilarOrgPercent()
            Get
                Return Me.similarOrgPercentsField
            End Get
            Set
                Me.similarOrgPercentsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DatabaseName() As String
            Get
                Return Me.databaseNameField
            End Get
            Set
                Me.databaseNameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property GeneratedTimestamp() As Date
            Get
                Return Me.generatedTimestampField
            End Get
            Set
                Me.generatedTimestampField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Data() As String
            Get
                Return Me.dataField
            End Get
            Set
                Me.dataField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="scorecard.api")>  _
    Public Class GetScorecardDataResponse
        
        ''' <summary>
        ''' The wrapper element is nullable and stays in scorecard.api, while each item is read in
        ''' the scorecard_generator.service.scorecard namespace.
        ''' </summary>
        Private scorecardsField() As Scorecard
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayAttribute(IsNullable:=true),  _
         System.Xml.Serialization.XmlArrayItemAttribute([Namespace]:="scorecard_generator.service.scorecard")>  _
        Public Property Scorecards() As Scorecard()
            Get
                Return Me.scorecardsField
            End Get
            Set
                Me.scorecardsField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="scorecard.api")>  _
    Public Class GetScorecardDataRequest
        
        Private serialNumberField As String
        
        Private databaseNameField As String
        
        ''' <summary>
        ''' Nullable so the type can be left unset; with IsNullable True an unset value goes out as
        ''' an xsi:nil element rather than being omitted. Set values serialize by enum name,
        ''' DataHealthCheck or Fundraising.
        ''' </summary>
        Private scorecardTypeField As System.Nullable(Of ScorecardType)
        
        ''' <summary>
        ''' Also nillable. SerialNumber and DatabaseName have no such attribute, so Nothing in
        ''' either drops its element from the request.
        ''' </summary>
        Private serverNameField As String
        
        '''<remarks/>
        Public Property SerialNumber() As String
            Get
                Return Me.serialNumberField
            End Get
            Set
                Me.serialNumberField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DatabaseName() As String
            Get
                Return Me.databaseNameField
            End Get
            Set
                Me.databaseNameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property ScorecardType() As System.Nullable(Of ScorecardType)
            Get
                Return Me.scorecardTypeField
            End Get
            Set
                Me.scorecardTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property ServerName() As String
            Get
                Return Me.serverNameField
            End Get
            Set
                Me.serverNameField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="scorecard_generator.utils.version_utils")>  _
    Public Class VersionInfo
        
        ''' <summary>
        ''' One of four build-description strings filled from GetVersionInfo's response.
        ''' </summary>
        Private buildIdField As String
        
        Private jobNameField As String
        
        Private buildNumberField As String
        
        Private projectCommitField As String
        
        '''<remarks/>
        Public Property BuildId() As String
            Get
                Return Me.buildIdField
            End Get
            Set
                Me.buildIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property JobName() As String
            Get
                Return Me.jobNameField
            End Get
            Set
                Me.jobNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BuildNumber() As String
            Get
                Return Me.buildNumberField
            End Get
            Set
                Me.buildNumberField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ProjectCommit() As String
            Get
                Return Me.projectCommitField
            End Get
            Set
                Me.projectCommitField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="scorecard.api")>  _
    Public Class GetVersionInfoResponse
        
        ''' <summary>
        ''' Nillable: an xsi:nil element deserializes to Nothing, so readers check VersionInfo
        ''' before using its fields.
        ''' </summary>
        Private versionInfoField As VersionInfo
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property VersionInfo() As VersionInfo
            Get
                Return Me.versionInfoField
            End Get
            Set
                Me.versionInfoField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="scorecard.api")>  _
    Public Class GetVersionInfoRequest
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1087.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetVersionInfoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw outputs from InvokeAsync; element 0 is the response.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Error, cancel flag and userState go to AsyncCompletedEventArgs, which Result
            ' consults before reading results.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As GetVersionInfoResponse
            Get
                ' Throws if the call failed or was cancelled: a TargetInvocationException wrapping
                ' the error, or InvalidOperationException on cancel. This means results(0) is read
                ' only after success.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),GetVersionInfoResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1087.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetScorecardDataCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw outputs from InvokeAsync; element 0 is the GetScorecardDataResponse.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As GetScorecardDataResponse
            Get
                ' Same guard as the GetVersionInfo args: a failed or cancelled call throws here
                ' instead of returning a response.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),GetScorecardDataResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1087.0")>  _
    Public Delegate Sub GetVersionInfoCompletedEventHandler(ByVal sender As Object, ByVal e As GetVersionInfoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1087.0")>  _
    Public Delegate Sub GetScorecardDataCompletedEventHandler(ByVal sender As Object, ByVal e As GetScorecardDataCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="scorecard.api")>  _
    Public Enum ScorecardType
        
        '''<remarks/>
        DataHealthCheck
        
        '''<remarks/>
        Fundraising
    End Enum
End Namespace
