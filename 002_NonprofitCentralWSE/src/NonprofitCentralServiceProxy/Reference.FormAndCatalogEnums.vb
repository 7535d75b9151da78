' Declares the enumerations and completion-event argument types that the web service proxy
' exchanges with the service. Each enum carries an XmlType attribute naming its schema namespace,
' and the XML serializer reads and writes a member by its name, so the member spelling is the text
' on the wire. KpiGoalAimType1 is mapped to the schema name KpiGoalAimType through TypeName, and
' bracketed members such as [String] only escape Visual Basic keywords. The four EventArgs classes
' wrap the results array, exception, cancel flag and user state of a finished asynchronous call.
' Their Result property checks for failure before casting the first array element to the reply
' type.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace NonprofitCentralServiceProxy
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(TypeName:="KpiGoalAimType", [Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Enum KpiGoalAimType1
        
        '''<remarks/>
        High
        
        '''<remarks/>
        Low
        
        '''<remarks/>
        Middle
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Public Enum FormFieldDataType
        
        '''<remarks/>
        [String]
        
        '''<remarks/>
        [Integer]
        
        '''<remarks/>
        [Long]
        
        '''<remarks/>
        TinyInt
        
        '''<remarks/>
        [Date]
        
        '''<remarks/>
        Money
        
        '''<remarks/>
        [Decimal]
        
        '''<remarks/>
        [Boolean]
        
        '''<remarks/>
        Guid
        
        '''<remarks/>
        XML
        
        '''<remarks/>
        FuzzyDate
        
        '''<remarks/>
        MonthDay
        
        '''<remarks/>
        EmailAddress
        
        '''<remarks/>
        WebAddress
        
        '''<remarks/>
        Binary
        
        '''<remarks/>
        SmallInt
        
        '''<remarks/>
        HourMinute
        
        '''<remarks/>
        Year
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Public Enum FormUIComponentType
        
        '''<remarks/>
        DefaultUI
        
        '''<remarks/>
        CustomComponent
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Public Enum ExportType
        
        '''<remarks/>
        none
        
        '''<remarks/>
        xml
        
        '''<remarks/>
        csv
        
        '''<remarks/>
        tiff
        
        '''<remarks/>
        pdf
        
        '''<remarks/>
        mhtml
        
        '''<remarks/>
        xls
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Public Enum ActionItemType
        
        '''<remarks/>
        ExecuteCLRAction
        
        '''<remarks/>
        ExecuteRecordOperation
        
        '''<remarks/>
        ShowAddDataForm
        
        '''<remarks/>
        ShowDataForm
        
        '''<remarks/>
        ShowPage
        
        '''<remarks/>
        ShowReport
        
        '''<remarks/>
        StartBusinessProcess
        
        '''<remarks/>
        ActionGroup
        
        '''<remarks/>
        BrowseQueryResults
        
        '''<remarks/>
        RunBusinessProcess
        
        '''<remarks/>
        ExecuteCustomSectionMethod
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Public Enum CatalogImplementationType
        
        '''<remarks/>
        SP
        
        '''<remarks/>
        CLR
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Public Enum CatalogItemType
        
        '''<remarks/>
        AddDataFormTemplateSpec
        
        '''<remarks/>
        CodeTableSpec
        
        '''<remarks/>
        DataListSpec
        
        '''<remarks/>
        EditDataFormTemplateSpec
        
        '''<remarks/>
        FunctionalAreaSpec
        
        '''<remarks/>
        PackageSpec
        
        '''<remarks/>
        PageDefinitionSpec
        
        '''<remarks/>
        QueryViewSpec
        
        '''<remarks/>
        QueryViewSpecExtension
        
        '''<remarks/>
        ReportSpec
        
        '''<remarks/>
        SearchListSpec
        
        '''<remarks/>
        SimpleDataListSpec
        
        '''<remarks/>
        SmartQuerySpec
        
        '''<remarks/>
        SQLFunctionSpec
        
        '''<remarks/>
        SQLStoredProcedureSpec
        
        '''<remarks/>
        TableSpec
        
        '''<remarks/>
        TableSpecExtension
        
        '''<remarks/>
        TaskSpec
        
        '''<remarks/>
        TranslationFunctionSpec
        
        '''<remarks/>
        ViewDataFormTemplateSpec
        
        '''<remarks/>
        BatchTypeSpec
        
        '''<remarks/>
        IDMapperSpec
        
        '''<remarks/>
        BusinessProcessSpec
        
        '''<remarks/>
        RecordOperationSpec
        
        '''<remarks/>
        FlashDashSpec
        
        '''<remarks/>
        KpiSpec
        
        '''<remarks/>
        MergeTaskSpec
        
        '''<remarks/>
        SmartFieldSpec
        
        '''<remarks/>
        GlobalChangeSpec
        
        '''<remarks/>
        WebDashboardPageSpec
        
        '''<remarks/>
        SystemPrivilegeSpec
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Public Enum ImpliedSecurityFeatureType
        
        '''<remarks/>
        Datalist
        
        '''<remarks/>
        RecordOperation
        
        '''<remarks/>
        DataFormSpec
        
        '''<remarks/>
        SearchList
        
        '''<remarks/>
        SimpleDataList
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Public Enum InstalledProductListOperators
        
        '''<remarks/>
        Any
        
        '''<remarks/>
        All
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Public Enum IDSetJoinType
        
        '''<remarks/>
        Inner
        
        '''<remarks/>
        Left
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Public Enum IDMapperSourceIDValueSource
        
        '''<remarks/>
        AppUserID
        
        '''<remarks/>
        ContextID
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_pagedefinition")>  _
    Public Enum DataListDetailDockStyle
        
        '''<remarks/>
        Bottom
        
        '''<remarks/>
        Right
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_table")>  _
    Public Enum CardinalityEnumType
        
        '''<remarks/>
        ManyToOne
        
        '''<remarks/>
        OneToOne
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_table")>  _
    Public Enum DirectionEnumType
        
        '''<remarks/>
        ASC
        
        '''<remarks/>
        DESC
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Enum ActiveXScriptType
        
        '''<remarks/>
        SqlAgentJob
        
        '''<remarks/>
        WsfScriptOnly
        
        '''<remarks/>
        WsfWithXml
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Enum DataFormCatalogItemTypes
        
        '''<remarks/>
        DataFormInstance
        
        '''<remarks/>
        DataListFilter
        
        '''<remarks/>
        SearchFilter
        
        '''<remarks/>
        SmartQuery
        
        '''<remarks/>
        BusinessProcessForm
        
        '''<remarks/>
        Kpi
        
        '''<remarks/>
        SmartFieldForm
        
        '''<remarks/>
        MergeTask
        
        '''<remarks/>
        GlobalChangeForm
        
        '''<remarks/>
        ReportParameterForm
        
        '''<remarks/>
        QueryParameterForm
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Enum DataFormInvalidFieldReason
        
        '''<remarks/>
        RequiredFldMissing
        
        '''<remarks/>
        DataTooLong
        
        '''<remarks/>
        InvalidDataFormat
        
        '''<remarks/>
        ValueGreaterThanMax
        
        '''<remarks/>
        ValueLessThanMin
        
        '''<remarks/>
        DataNotUnique
        
        '''<remarks/>
        InvalidCodeTableEntry
        
        '''<remarks/>
        DBForeignKeyFailure
        
        '''<remarks/>
        DBConstraintFailure
        
        '''<remarks/>
        CustomException
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Enum DataFormErrorCode
        
        '''<remarks/>
        GeneralError
        
        '''<remarks/>
        InvalidFieldID
        
        '''<remarks/>
        InsufficientFields
        
        '''<remarks/>
        InvalidFieldValue
        
        '''<remarks/>
        ConcurrencyViolation
        
        '''<remarks/>
        RecordNotFound
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Enum DataFormMode
        
        '''<remarks/>
        View
        
        '''<remarks/>
        Edit
        
        '''<remarks/>
        Add
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Enum AggregateType
        
        '''<remarks/>
        None
        
        '''<remarks/>
        Count
        
        '''<remarks/>
        Sum
        
        '''<remarks/>
        Min
        
        '''<remarks/>
        Max
        
        '''<remarks/>
        Average
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SearchListLoadCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results of the finished call as passed to the constructor; Result reads only index
        ''' 0, so any further elements are kept but never used here.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend scope limits construction to code in this assembly, so consumers receive
        ''' instances only through completion events. Arguments are not checked: a Nothing results
        ''' array is accepted here and fails later with a NullReferenceException when a successful
        ''' Result indexes it.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class keeps the exception, cancel flag and user state as its Error,
            ' Cancelled and UserState properties, which RaiseExceptionIfNecessary checks before
            ' any result is handed out.
            MyBase.New(exception, cancelled, userState)
            ' Only the array reference is stored, so later changes to that same array are visible
            ' through Result.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As SearchListLoadReply
            Get
                ' Throws before the cast when the call failed or was cancelled. A non-Nothing
                ' Error is rethrown wrapped in a TargetInvocationException, and Cancelled raises
                ' InvalidOperationException. Handlers that want to avoid these exceptions should
                ' test Error and Cancelled first.
                Me.RaiseExceptionIfNecessary
                ' Index 0 is expected to hold the SearchListLoadReply. CType returns Nothing when
                ' that slot is Nothing and throws InvalidCastException if it holds some other
                ' type; an empty array gives IndexOutOfRangeException instead.
                Return CType(Me.results(0),SearchListLoadReply)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SmartQueryLoadCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same layout as the other completion arguments here: one slot per returned value, with
        ''' the SmartQueryLoadReply expected at index 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Every argument except results goes straight to AsyncCompletedEventArgs. UserState
        ''' therefore returns whatever object was passed as userState, which lets a handler match
        ''' this completion to its own request when several smart query loads are outstanding.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As SmartQueryLoadReply
            Get
                ' The check runs on every read and nothing is cached or cleared, so reading Result
                ' twice after a failure throws twice.
                Me.RaiseExceptionIfNecessary
                ' Example: with results = {reply}, Error Nothing and Cancelled False, the check
                ' above passes and reply comes back typed as SmartQueryLoadReply.
                Return CType(Me.results(0),SmartQueryLoadReply)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class RSSGetFeedCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Typed as an Object array so the constructor signature matches the other completion
        ''' argument classes here; the RSSGetFeedReply type is recovered only by the cast in Result.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Cancelled and exception are independent inputs. If both are set,
        ''' RaiseExceptionIfNecessary tests the error first, so a handler sees the
        ''' TargetInvocationException rather than the cancellation.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As RSSGetFeedReply
            Get
                ' Without this line, a failed or cancelled call would reach the array read below,
                ' and the handler would get whatever the array holds instead of the stored
                ' exception.
                Me.RaiseExceptionIfNecessary
                ' The feed reply returned is whatever object sits in slot 0; its contents are not
                ' validated here.
                Return CType(Me.results(0),RSSGetFeedReply)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class KpiGetValueCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Stored privately with no other accessor, so Result is the single way a handler reaches
        ''' the KpiGetValueReply.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Because Option Strict is Off, a call site that passes an Object where exception is
        ''' expected still compiles. The value is converted at run time and fails with
        ''' InvalidCastException if it is not an Exception.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' After this call Error, Cancelled and UserState are fixed for the life of the
            ' instance, since AsyncCompletedEventArgs exposes them read-only and this class never
            ' touches them again.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As KpiGetValueReply
            Get
                ' Example: with exception = Nothing and cancelled = True, this line throws
                ' InvalidOperationException and the KPI value is never read, even if results(0)
                ' holds a reply.
                Me.RaiseExceptionIfNecessary
                ' The cast is the only type check on the KPI reply. A results array whose first
                ' element is a different reply type is accepted by the constructor and fails here,
                ' at read time, with InvalidCastException.
                Return CType(Me.results(0),KpiGetValueReply)
            End Get
        End Property
    End Class
    
End Namespace
