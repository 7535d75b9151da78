' Provides the client side of a SOAP web service: an asynchronous SmartQueryLoad call on the
' AppFxWebService proxy, and the XML-serializable classes that carry replies and error details.
' SmartQueryLoadAsync hands the request to the base class's InvokeAsync together with a cached
' callback; when the call finishes, the base class invokes that callback, which repackages the
' outcome as SmartQueryLoadCompletedEventArgs and raises SmartQueryLoadCompleted. List-style
' replies wrap a ListOutput that pairs column metadata with rows of string values, while failures
' can arrive in a SOAP header that nests DataFormErrorInfo and, below it, SQLErrorInfo.
' Serialization attributes decide whether each member is written as an XML element or an attribute
' and whether it is left out when it holds its default. Wherever a property carries a
' DefaultValue, its backing field starts at that same value, so a fresh object writes none of
' those members and an absent one reads back as that default.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace NonprofitCentralServiceProxy
    
    Partial Public Class AppFxWebService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Delegate handed to InvokeAsync as the completion callback. It stays Nothing until the
        ''' first SmartQueryLoadAsync call creates it, and every later call reuses the same instance
        ''' instead of building a new delegate.
        ''' </summary>
        Private SmartQueryLoadOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Raised once for each SmartQueryLoadAsync call that reaches its completion callback,
        ''' whether the call succeeded, failed or was cancelled; handlers must check Error and
        ''' Cancelled before reading any result.
        ''' </summary>
        Public Event SmartQueryLoadCompleted As SmartQueryLoadCompletedEventHandler
        
        ''' <summary>
        ''' Starts the SmartQueryLoad operation without blocking and returns at once; the outcome
        ''' arrives later only through SmartQueryLoadCompleted. userState is passed through
        ''' unchanged to the event arguments, and it is also the key that CancelAsync uses to pick
        ''' out which pending call to cancel.
        ''' </summary>
        Public Overloads Sub SmartQueryLoadAsync(ByVal SmartQueryLoadRequest As SmartQueryLoadRequest, ByVal userState As Object)
            ' Lazy setup: the callback delegate is built on first use, so a proxy that never makes
            ' this call never allocates it.
            If (Me.SmartQueryLoadOperationCompleted Is Nothing) Then
                Me.SmartQueryLoadOperationCompleted = AddressOf Me.OnSmartQueryLoadOperationCompleted
            End If
            ' The operation name string must match the web method name the base class resolves,
            ' and the request goes in as the only element of the parameter array, which is the
            ' order the SOAP message expects.
            Me.InvokeAsync("SmartQueryLoad", New Object() {SmartQueryLoadRequest}, Me.SmartQueryLoadOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback supplied to InvokeAsync. arg is the InvokeCompletedEventArgs built
        ''' by the base class, holding the result array, any exception, the cancellation flag and
        ''' the caller's userState.
        ''' </summary>
        Private Sub OnSmartQueryLoadOperationCompleted(ByVal arg As Object)
            ' SmartQueryLoadCompletedEvent is the backing delegate Visual Basic creates for the
            ' event; it is Nothing when no handler is attached, so in that case the results are
            ' dropped without being repackaged.
            If (Not (Me.SmartQueryLoadCompletedEvent) Is Nothing) Then
                ' The cast fails with an exception if arg is not an InvokeCompletedEventArgs, so
                ' this method relies on being reached only through the InvokeAsync call above.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied across one to one. The reply
                ' stays inside the Results array, and the typed event arguments decide how it is
                ' extracted.
                RaiseEvent SmartQueryLoadCompleted(Me, New SmartQueryLoadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels the pending asynchronous call whose userState matches the argument. A call
        ''' started with a different or Nothing userState is not picked out by a value passed here.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Shadows only hides the base member by name; the work itself is done entirely by the
            ' base class.
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A Nothing URL returns False before any parsing takes place, so it never reaches the
            ' Uri constructor.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' The Uri constructor throws for text that is not an absolute URI, such as a bare
            ' path, so such input ends in an exception rather than a False result.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Both tests must pass. A loopback address written as an IP literal has a different
            ' Host string, so it does not count as local here.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' SOAP header class that the service uses to describe a failed request. Its Namespace and
    ''' IsNullable settings control how the header root element is written: it is never emitted as a
    ''' nil element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1", IsNullable:=false)>  _
    Public Class ResponseErrorHeader
        Inherits System.Web.Services.Protocols.SoapHeader
        
        ''' <summary>
        ''' Backing fields for the header's error details. None of them carries a default, so each
        ''' non-null string and the enum code are always written when the header is serialized.
        ''' </summary>
        Private nameField As String
        
        Private errorCodeField As ServiceErrorCode
        
        Private errorTextField As String
        
        Private exceptionDetailsField As String
        
        Private rootRequestNameField As String
        
        Private requestProcessorNameField As String
        
        ''' <summary>
        ''' Nested structured details for form and validation failures. The value is Nothing when
        ''' the header carries no such section.
        ''' </summary>
        Private dataFormErrorInfoField As DataFormErrorInfo
        
        ''' <summary>
        ''' Holds any XML attributes on the header element that match no declared member, so unknown
        ''' attributes survive a round trip instead of being dropped.
        ''' </summary>
        Private anyAttrField() As System.Xml.XmlAttribute
        
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        Public Property ErrorCode() As ServiceErrorCode
            Get
                Return Me.errorCodeField
            End Get
            Set
                Me.errorCodeField = value
            End Set
        End Property
        
        Public Property ErrorText() As String
            Get
                Return Me.errorTextField
            End Get
            Set
                Me.errorTextField = value
            End Set
        End Property
        
        Public Property ExceptionDetails() As String
            Get
                Return Me.exceptionDetailsField
            End Get
            Set
                Me.exceptionDetailsField = value
            End Set
        End Property
        
        Public Property RootRequestName() As String
            Get
                Return Me.rootRequestNameField
            End Get
            Set
                Me.rootRequestNameField = value
            End Set
        End Property
        
        Public Property RequestProcessorName() As String
            Get
                Return Me.requestProcessorNameField
            End Get
            Set
                Me.requestProcessorNameField = value
            End Set
        End Property
        
        Public Property DataFormErrorInfo() As DataFormErrorInfo
            Get
                Return Me.dataFormErrorInfoField
            End Get
            Set
                Me.dataFormErrorInfoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlAnyAttribute routes unrecognized attributes into this array during reading and writes
        ''' them back out when serializing.
        ''' </summary>
        <System.Xml.Serialization.XmlAnyAttributeAttribute()>  _
        Public Property AnyAttr() As System.Xml.XmlAttribute()
            Get
                Return Me.anyAttrField
            End Get
            Set
                Me.anyAttrField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes a data-form error: which form and field failed, the reason, and any database error
    ''' underneath. It serializes as XML elements in the same namespace as the error header.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class DataFormErrorInfo
        
        Private errorCodeField As DataFormErrorCode
        
        Private errorMsgField As String
        
        Private invalidFieldIDField As String
        
        Private invalidFieldReasonField As DataFormInvalidFieldReason
        
        ''' <summary>
        ''' Guid is a value type and has no DefaultValue here, so it is always written; when the
        ''' element is missing on read, it stays Guid.Empty.
        ''' </summary>
        Private invalidFormIDField As System.Guid
        
        Private invalidFieldCollectionFieldIDField As String
        
        ''' <summary>
        ''' Optional database-level detail. It is Nothing when the failure did not come from a SQL
        ''' error.
        ''' </summary>
        Private sQLErrorInfoField As SQLErrorInfo
        
        Public Property ErrorCode() As DataFormErrorCode
            Get
                Return Me.errorCodeField
            End Get
            Set
                Me.errorCodeField = value
            End Set
        End Property
        
        Public Property ErrorMsg() As String
            Get
                Return Me.errorMsgField
            End Get
            Set
                Me.errorMsgField = value
            End Set
        End Property
        
        Public Property InvalidFieldID() As String
            Get
                Return Me.invalidFieldIDField
            End Get
            Set
                Me.invalidFieldIDField = value
            End Set
        End Property
        
        Public Property InvalidFieldReason() As DataFormInvalidFieldReason
            Get
                Return Me.invalidFieldReasonField
            End Get
            Set
                Me.invalidFieldReasonField = value
            End Set
        End Property
        
        Public Property InvalidFormID() As System.Guid
            Get
                Return Me.invalidFormIDField
            End Get
            Set
                Me.invalidFormIDField = value
            End Set
        End Property
        
        Public Property InvalidFieldCollectionFieldID() As String
            Get
                Return Me.invalidFieldCollectionFieldIDField
            End Get
            Set
                Me.invalidFieldCollectionFieldIDField = value
            End Set
        End Property
        
        Public Property SQLErrorInfo() As SQLErrorInfo
            Get
                Return Me.sQLErrorInfoField
            End Get
            Set
                Me.sQLErrorInfoField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Carries the details of a database error. The numeric fields and flags are omitted from the
    ''' XML when they hold 0 or False and read back as those values when absent.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class SQLErrorInfo
        
        Private errorMessageField As String
        
        ''' <summary>
        ''' The zero initializers match the DefaultValue(0) attributes below; without that match, a
        ''' new object would serialize a value that readers treat as absent.
        ''' </summary>
        Private errorNumberField As Integer = 0
        
        Private severityField As Integer = 0
        
        Private stateField As Integer = 0
        
        Private procedureField As String
        
        Private lineNumberField As Integer = 0
        
        Private reThrowingProcedureField As String
        
        Private isConcurrencyErrorField As Boolean = false
        
        Private isRecordSecurityPermissionErrorField As Boolean = false
        
        Private wasRethrownByStandardHandlerField As Boolean = false
        
        Public Property ErrorMessage() As String
            Get
                Return Me.errorMessageField
            End Get
            Set
                Me.errorMessageField = value
            End Set
        End Property
        
        ''' <summary>
        ''' DefaultValue(0) makes the serializer skip this element when ErrorNumber is 0, so a 0 and
        ''' a missing element cannot be told apart on the receiving side.
        ''' </summary>
        <System.ComponentModel.DefaultValueAttribute(0)>  _
        Public Property ErrorNumber() As Integer
            Get
                Return Me.errorNumberField
            End Get
            Set
                Me.errorNumberField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute(0)>  _
        Public Property Severity() As Integer
            Get
                Return Me.severityField
            End Get
            Set
                Me.severityField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute(0)>  _
        Public Property State() As Integer
            Get
                Return Me.stateField
            End Get
            Set
                Me.stateField = value
            End Set
        End Property
        
        Public Property Procedure() As String
            Get
                Return Me.procedureField
            End Get
            Set
                Me.procedureField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute(0)>  _
        Public Property LineNumber() As Integer
            Get
                Return Me.lineNumberField
            End Get
            Set
                Me.lineNumberField = value
            End Set
        End Property
        
        Public Property ReThrowingProcedure() As String
            Get
                Return Me.reThrowingProcedureField
            End Get
            Set
                Me.reThrowingProcedureField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property IsConcurrencyError() As Boolean
            Get
                Return Me.isConcurrencyErrorField
            End Get
            Set
                Me.isConcurrencyErrorField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property IsRecordSecurityPermissionError() As Boolean
            Get
                Return Me.isRecordSecurityPermissionErrorField
            End Get
            Set
                Me.isRecordSecurityPermissionErrorField = value
            End Set
        End Property
        
        ''' <summary>
        ''' This flag is written as an XML attribute on the element rather than as a child element,
        ''' unlike every other member of this class, and it is omitted when False.
        ''' </summary>
        <System.ComponentModel.DefaultValueAttribute(false),  _
         System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property WasRethrownByStandardHandler() As Boolean
            Get
                Return Me.wasRethrownByStandardHandlerField
            End Get
            Set
                Me.wasRethrownByStandardHandlerField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply to a smart query load: the tabular output plus the field names and the table-valued
    ''' function details, which travel as attributes of the reply element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class SmartQueryLoadReply
        
        Private outputField As ListOutput
        
        Private fieldNamesField() As String
        
        Private tvfNameField As String
        
        Private tvfParameterListField As String
        
        Private recordTypeIDField As System.Guid
        
        Public Property Output() As ListOutput
            Get
                Return Me.outputField
            End Get
            Set
                Me.outputField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each name is written as a child element named "f" inside a FieldNames wrapper element,
        ''' which keeps the payload short when there are many fields.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("f")>  _
        Public Property FieldNames() As String()
            Get
                Return Me.fieldNamesField
            End Get
            Set
                Me.fieldNamesField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property TvfName() As String
            Get
                Return Me.tvfNameField
            End Get
            Set
                Me.tvfNameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property TvfParameterList() As String
            Get
                Return Me.tvfParameterListField
            End Get
            Set
                Me.tvfParameterListField = value
            End Set
        End Property
        
        ''' <summary>
        ''' As an attribute of the value type Guid with no DefaultValue, RecordTypeID is always
        ''' written, even when it is Guid.Empty.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property RecordTypeID() As System.Guid
            Get
                Return Me.recordTypeIDField
            End Get
            Set
                Me.recordTypeIDField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Tabular result shared by the query and search replies: Fields describes the columns and Rows
    ''' holds the data as strings. Nothing in these classes ties the length of a row's Values to the
    ''' number of Fields, so consumers have to check lengths themselves.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class ListOutput
        
        Private fieldsField() As ListOutputMetaField
        
        Private rowsField() As ListOutputRow
        
        ''' <summary>
        ''' Starts as an empty string rather than Nothing, so a ListOutput whose XML has no Name
        ''' attribute reads back with Name equal to "".
        ''' </summary>
        Private nameField As String = ""
        
        Private hadMoreResultsField As Boolean = false
        
        ''' <summary>
        ''' No initializer and no DefaultValue attribute, so RowCount is always written, even when
        ''' it is 0.
        ''' </summary>
        Private rowCountField As Integer
        
        <System.Xml.Serialization.XmlArrayItemAttribute("f")>  _
        Public Property Fields() As ListOutputMetaField()
            Get
                Return Me.fieldsField
            End Get
            Set
                Me.fieldsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Rows are written as "r" elements; IsNullable:=false means a Nothing entry in the array
        ''' is not written as a nil element.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("r", IsNullable:=false)>  _
        Public Property Rows() As ListOutputRow()
            Get
                Return Me.rowsField
            End Get
            Set
                Me.rowsField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute(""),  _
         System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Omitted from the XML when False, so only a truncated result carries the HadMoreResults
        ''' attribute.
        ''' </summary>
        <System.ComponentModel.DefaultValueAttribute(false),  _
         System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property HadMoreResults() As Boolean
            Get
                Return Me.hadMoreResultsField
            End Get
            Set
                Me.hadMoreResultsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property RowCount() As Integer
            Get
                Return Me.rowCountField
            End Get
            Set
                Me.rowCountField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Metadata for one output column, written entirely as XML attributes. DataType defaults to
    ''' String and is omitted when it has that value, so an element with no DataType attribute reads
    ''' back as a String column.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class ListOutputMetaField
        
        Private nameField As String
        
        ''' <summary>
        ''' The initializer must stay equal to the DefaultValue below; if they differ, a new object
        ''' would lose its DataType on a serialization round trip.
        ''' </summary>
        Private dataTypeField As FormFieldDataType = FormFieldDataType.[String]
        
        Private isPrimaryKeyField As Boolean = false
        
        Private isHiddenField As Boolean = false
        
        Private formatField As String = ""
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(FormFieldDataType.[String])>  _
        Public Property DataType() As FormFieldDataType
            Get
                Return Me.dataTypeField
            End Get
            Set
                Me.dataTypeField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute(false),  _
         System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property IsPrimaryKey() As Boolean
            Get
                Return Me.isPrimaryKeyField
            End Get
            Set
                Me.isPrimaryKeyField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute(false),  _
         System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property IsHidden() As Boolean
            Get
                Return Me.isHiddenField
            End Get
            Set
                Me.isHiddenField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property Format() As String
            Get
                Return Me.formatField
            End Get
            Set
                Me.formatField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One data row. Every cell is a string, whatever the column's declared DataType, so callers
    ''' convert values using the matching metadata.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class ListOutputRow
        
        Private valuesField() As String
        
        ''' <summary>
        ''' Each cell is written as a "v" element. A Nothing entry is written as a nil element, so
        ''' an empty cell stays distinct from a missing one.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("v")>  _
        Public Property Values() As String()
            Get
                Return Me.valuesField
            End Get
            Set
                Me.valuesField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply to a search list load: the same ListOutput result shape used by the smart query reply,
    ''' plus the filter values that applied to the search.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class SearchListLoadReply
        
        Private outputField As ListOutput
        
        Private filterField As DataFormItem
        
        Public Property Output() As ListOutput
            Get
                Return Me.outputField
            End Get
            Set
                Me.outputField = value
            End Set
        End Property
        
        Public Property Filter() As DataFormItem
            Get
                Return Me.filterField
            End Get
            Set
                Me.filterField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A set of form field values, placed in a different XML namespace from the reply classes, so
    ''' its elements are qualified separately when nested inside them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_dataforms")>  _
    Public Class DataFormItem
        
        Private valuesField() As DataFormFieldValue
        
        ''' <summary>
        ''' Each value is written as an "fv" element inside the Values wrapper.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("fv")>  _
        Public Property Values() As DataFormFieldValue()
            Get
                Return Me.valuesField
            End Get
            Set
                Me.valuesField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A single form field value identified by its ID attribute, with an optional display
    ''' translation alongside the raw value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_dataforms")>  _
    Public Class DataFormFieldValue
        
        ''' <summary>
        ''' Typed as Object, so the serializer records the runtime type with xsi:type; a runtime
        ''' type the XmlSerializer does not know causes an exception when the object is serialized.
        ''' </summary>
        Private valueField As Object
        
        Private valueTranslationField As String
        
        Private idField As String
        
        Public Property Value() As Object
            Get
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
        
        Public Property ValueTranslation() As String
            Get
                Return Me.valueTranslationField
            End Get
            Set
                Me.valueTranslationField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ID() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply that returns a feed as one XML string. The XML is carried as string content and is not
    ''' parsed as part of this object graph.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class RSSGetFeedReply
        
        Private feedXmlField As String
        
        Public Property FeedXml() As String
            Get
                Return Me.feedXmlField
            End Get
            Set
                Me.feedXmlField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply holding a single KPI value. Decimal cannot be Nothing, so HasValue is the only member
    ''' in this type that separates an absent value from a value of zero.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class KpiGetValueReply
        
        Private hasValueField As Boolean
        
        Private kpiValueField As Decimal
        
        ''' <summary>
        ''' With no DefaultValue, both attributes are always written; KpiValue is therefore present
        ''' even when HasValue is False.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property HasValue() As Boolean
            Get
                Return Me.hasValueField
            End Get
            Set
                Me.hasValueField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property KpiValue() As Decimal
            Get
                Return Me.kpiValueField
            End Get
            Set
                Me.kpiValueField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply holding a single dynamic goal value, written as an attribute that is always present
    ''' because it has no default.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class KpiGetDynamicGoalValueReply
        
        Private goalValueField As Decimal
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property GoalValue() As Decimal
            Get
                Return Me.goalValueField
            End Get
            Set
                Me.goalValueField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Metadata for a data list load: the output column definitions, the parameter form definition
    ''' and a flag that is omitted when False.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Class DataListLoadMetaData
        
        Private outputDefinitionField As DataListOutputType
        
        Private parameterDefinitionField As FormMetaData
        
        Private hasRSSFeedField As Boolean = false
        
        Public Property OutputDefinition() As DataListOutputType
            Get
                Return Me.outputDefinitionField
            End Get
            Set
                Me.outputDefinitionField = value
            End Set
        End Property
        
        Public Property ParameterDefinition() As FormMetaData
            Get
                Return Me.parameterDefinitionField
            End Get
            Set
                Me.parameterDefinitionField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute(false),  _
         System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property HasRSSFeed() As Boolean
            Get
                Return Me.hasRSSFeedField
            End Get
            Set
                Me.hasRSSFeedField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Column layout of a data list output, serialized in its own XML namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_datalist")>  _
    Public Class DataListOutputType
        
        Private outputFieldsField() As DataListOutputFieldType
        
        Private defaultImageKeyField As String
        
        ''' <summary>
        ''' Columns are written as "OutputField" elements, and Nothing entries are skipped rather
        ''' than written as nil elements.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("OutputField", IsNullable:=false)>  _
        Public Property OutputFields() As DataListOutputFieldType()
            Get
                Return Me.outputFieldsField
            End Get
            Set
                Me.outputFieldsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property DefaultImageKey() As String
            Get
                Return Me.defaultImageKeyField
            End Get
            Set
                Me.defaultImageKeyField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Definition of one data list output column, written entirely as XML attributes. Most optional
    ''' flags and strings are left out when they hold their defaults, and the
    ''' DisplaySequenceSpecified property governs DisplaySequence.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_datalist")>  _
    Public Class DataListOutputFieldType
        
        Private fieldIDField As String
        
        Private captionField As String
        
        Private isHiddenField As Boolean = false
        
        ''' <summary>
        ''' No initializer and no DefaultValue, unlike the matching member in ListOutputMetaField,
        ''' so DataType is always written and starts at the enum's zero value.
        ''' </summary>
        Private dataTypeField As FormFieldDataType
        
        Private iDColumnField As String
        
        Private recordTypeField As String
        
        Private isImageKeyField As Boolean = false
        
        Private displayBooleanAsCheckField As Boolean = false
        
        Private displayDateAsDateTimeField As Boolean = false
        
        Private groupCaptionFieldField As String
        
        Private captionResourceKeyField As String = ""
        
        Private formatField As String = ""
        
        ''' <summary>
        ''' The initializer matches the DefaultValue on TextAlign, so a new column writes no
        ''' TextAlign attribute.
        ''' </summary>
        Private textAlignField As OutputFieldTextAlignType = OutputFieldTextAlignType.[Default]
        
        Private displaySequenceField As Integer
        
        Private displaySequenceFieldSpecified As Boolean
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property FieldID() As String
            Get
                Return Me.fieldIDField
            End Get
            Set
                Me.fieldIDField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Caption() As String
            Get
                Return Me.captionField
            End Get
            Set
                Me.captionField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property IsHidden() As Boolean
            Get
                Return Me.isHiddenField
            End Get
            Set
                Me.isHiddenField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property DataType() As FormFieldDataType
            Get
                Return Me.dataTypeField
            End Get
            Set
                Me.dataTypeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property IDColumn() As String
            Get
                Return Me.iDColumnField
            End Get
            Set
                Me.iDColumnField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property RecordType() As String
            Get
                Return Me.recordTypeField
            End Get
            Set
                Me.recordTypeField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute(false),  _
         System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property IsImageKey() As Boolean
            Get
                Return Me.isImageKeyField
            End Get
            Set
                Me.isImageKeyField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property DisplayBooleanAsCheck() As Boolean
            Get
                Return Me.displayBooleanAsCheckField
            End Get
            Set
                Me.displayBooleanAsCheckField = value
            End Set
        End Property
        
        <System.ComponentModel.DefaultValueAttribute(false),  _
         System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property DisplayDateAsDateTime() As Boolean
            Get
                Return Me.displayDateAsDateTimeField
            End Get
            Set
                Me.displayDateAsDateTimeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property GroupCaptionField() As String
            Get
                Return Me.groupCaptionFieldField
            End Get
            Set
                Me.groupCaptionFieldField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property CaptionResourceKey() As String
            Get
                Return Me.captionResourceKeyField
            End Get
            Set
                Me.captionResourceKeyField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute("")>  _
        Public Property Format() As String
            Get
                Return Me.formatField
            End Get
            Set
                Me.formatField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(OutputFieldTextAlignType.[Default])>  _
        Public Property TextAlign() As OutputFieldTextAlignType
            Get
                Return Me.textAlignField
            End Get
            Set
                Me.textAlignField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The serializer writes this attribute only when DisplaySequenceSpecified is True, and on
        ''' read it sets that flag when the attribute is present; an unset flag means no order was
        ''' given, even if the value is 0.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property DisplaySequence() As Integer
            Get
                Return Me.displaySequenceField
            End Get
            Set
                Me.displaySequenceField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML; the serializer still uses the
        ''' "Specified" naming pattern to decide whether DisplaySequence is written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property DisplaySequenceSpecified() As Boolean
            Get
                Return Me.displaySequenceFieldSpecified
            End Get
            Set
                Me.displaySequenceFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Definition of a form, here the parameter form of a data list: its fields, an optional UI
    ''' component, and two layout flags that are omitted when False.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Public Class FormMetaData
        
        Private formFieldsField() As FormField
        
        Private formUIComponentField As FormUIComponent
        
        Private fixedDialogField As Boolean = false
        
        Private hideBackgroundPanelField As Boolean = false
        
        ''' <summary>
        ''' With no item name given, each entry is written under its type's element name, and
        ''' Nothing entries are skipped rather than written as nil elements.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property FormFields() As FormField()
            Get
                Return Me.formFieldsField
            End Get
            Set
                Me.formFieldsField = value
            End Set
        End Property
        
        Public Property FormUIComponent() As FormUIComponent
            Get
                Return Me.formUIComponentField
            End Get
            Set
                Me.formUIComponentField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property FixedDialog() As Boolean
            Get
                Return Me.fixedDialogField
            End Get
            Set
                Me.fixedDialogField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(),  _
         System.ComponentModel.DefaultValueAttribute(false)>  _
        Public Property HideBackgroundPanel() As Boolean
            Get
                Return Me.hideBackgroundPanelField
            End Get
            Set
                Me.hideBackgroundPanelField = value
            End Set
        End Property
    End Class
    
End Namespace
