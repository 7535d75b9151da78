' Wraps the outcome of asynchronous web-service calls in event-args objects for completion
' handlers, one class per reply type. Every class has the same shape. Its Friend constructor
' passes the exception, cancel flag and user state to
' System.ComponentModel.AsyncCompletedEventArgs and keeps the raw results array. Its Result
' property first calls RaiseExceptionIfNecessary, then casts element 0 to that class's reply type.
' A handler must therefore check Error or Cancelled, or be ready for Result to throw, before using
' the reply. Each instance keeps its own state; nothing is shared through static members.
Namespace NonprofitCentralServiceProxy
    
    ''' <summary>
    ''' Carries the outcome of one call whose reply is an InstalledProductCountReply. The same
    ''' constructor-then-Result pattern repeats in every class below; they differ only in the reply
    ''' type that Result declares and casts to.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class InstalledProductCountCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw return values of the call as an Object array. Only index 0 is ever read, so any
        ''' extra elements are ignored: a three-element array yields just its first item.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As InstalledProductCountReply
            Get
                ' Must run before the array is touched. If the call failed or was cancelled, the
                ' base class throws here, so the cast below is reached only when Error is Nothing
                ' and Cancelled is False.
                Me.RaiseExceptionIfNecessary
                ' VB arrays are zero-based, so results(0) is the first element the constructor
                ' received, not the second.
                Return CType(Me.results(0),InstalledProductCountReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' The DebuggerStepThrough attribute makes the debugger step over this class's members rather
    ''' than into them while stepping through a completion handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ProductIsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly can build one. The three trailing arguments go
        ''' straight to the base class, where they surface as Error, Cancelled and UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As ProductIsReply
            Get
                Me.RaiseExceptionIfNecessary
                ' The reply comes back as the same object stored in the array; nothing is rebuilt
                ' or copied during the cast.
                Return CType(Me.results(0),ProductIsReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' DesignerCategory("code") makes the designer open this class as plain code rather than as a
    ''' designable component.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UnlockModuleCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As UnlockModuleReply
            Get
                ' Example: with exception set to an IOException and cancelled False, this throws a
                ' TargetInvocationException whose InnerException is that IOException, and the
                ' reply is never cast.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),UnlockModuleReply)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class KpiDashboardGetMetaDataCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As KpiDashboardGetMetaDataReply
            Get
                ' Error is checked before Cancelled. If both an exception and cancelled=True were
                ' passed, the exception thrown is the TargetInvocationException wrapping the
                ' error, not the cancellation one.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),KpiDashboardGetMetaDataReply)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class KpiDashboardSaveCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Computed on every read with no caching, so each access repeats the failure check and the
        ''' cast. Read it once into a local when a handler uses the reply several times.
        ''' </summary>
        Public ReadOnly Property Result() As KpiDashboardSaveReply
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),KpiDashboardSaveReply)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class KpiGetMetaDataCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As KpiGetMetaDataReply
            Get
                Me.RaiseExceptionIfNecessary
                ' CType on an element that is Nothing yields Nothing without error. A successful
                ' call whose first result is Nothing therefore gives a Result of Nothing, which
                ' callers must test for.
                Return CType(Me.results(0),KpiGetMetaDataReply)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class KpiGetTreeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As KpiGetTreeReply
            Get
                Me.RaiseExceptionIfNecessary
                ' If element 0 holds an object of any type other than KpiGetTreeReply or a type
                ' derived from it, this cast throws InvalidCastException rather than returning
                ' Nothing.
                Return CType(Me.results(0),KpiGetTreeReply)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class KpiInstanceDeleteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As KpiInstanceDeleteReply
            Get
                Me.RaiseExceptionIfNecessary
                ' An empty results array passes the failure check and then fails here with
                ' IndexOutOfRangeException. A results array of Nothing fails with
                ' NullReferenceException instead.
                Return CType(Me.results(0),KpiInstanceDeleteReply)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class KpiInstanceGetIDByNameCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Keeps the array reference itself, because VB array assignment does not clone. A
            ' later change to element 0 by anything holding the same array shows up in Result.
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As KpiInstanceGetIDByNameReply
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),KpiInstanceGetIDByNameReply)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class KpiInstanceGetListByKpiCatalogIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Private and set only in the constructor, so Result is the only way outside code reaches
        ''' the returned value.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As KpiInstanceGetListByKpiCatalogIDReply
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),KpiInstanceGetListByKpiCatalogIDReply)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class KpiInstanceGetMetaDataCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' ReadOnly with no setter. This declared type names the same type as the CType target
        ''' below; the two are kept identical in every class here and must change together.
        ''' </summary>
        Public ReadOnly Property Result() As KpiInstanceGetMetaDataReply
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),KpiInstanceGetMetaDataReply)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class KpiInstanceGetStatusCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' The base constructor runs before results is assigned. It keeps the exception, cancel
        ''' flag and user state that the inherited Error, Cancelled and UserState properties return.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As KpiInstanceGetStatusReply
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),KpiInstanceGetStatusReply)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class KpiInstanceGetTreeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As KpiInstanceGetTreeReply
            Get
                ' Example: cancelled True with exception Nothing makes this throw
                ' InvalidOperationException, even when results(0) holds a valid
                ' KpiInstanceGetTreeReply. A cancelled call's reply is unreachable through Result.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),KpiInstanceGetTreeReply)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class KpiInstanceSaveCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' userState passes through untouched to UserState. This lets a handler shared by several
        ''' outstanding calls tell them apart.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As KpiInstanceSaveReply
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),KpiInstanceSaveReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' GeneratedCodeAttribute names the generating tool and a version string, marking the class as
    ''' tool output. The attribute has no effect on run-time behaviour.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class MergeTaskGetMetaDataCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As MergeTaskGetMetaDataReply
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),MergeTaskGetMetaDataReply)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PageDefinitionGetListByRecordTypeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Reading Error, Cancelled or UserState never throws; only this property enforces the
        ''' failure check. A handler can inspect those first and skip Result on failure.
        ''' </summary>
        Public ReadOnly Property Result() As PageDefinitionGetListByRecordTypeReply
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),PageDefinitionGetListByRecordTypeReply)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PageDefinitionGetMetaDataCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As PageDefinitionGetMetaDataReply
            Get
                Me.RaiseExceptionIfNecessary
                ' Worked case: results = {r} where r is a PageDefinitionGetMetaDataReply,
                ' exception Nothing, cancelled False. The check passes and r itself is returned.
                Return CType(Me.results(0),PageDefinitionGetMetaDataReply)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class QueryViewGetLookUpValuesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The element type is Object, so nothing checks the reply's type until Result casts it.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As QueryViewGetLookUpValuesReply
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),QueryViewGetLookUpValuesReply)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class QueryViewGetMetaDataCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As QueryViewGetMetaDataReply
            Get
                ' Skipping this call would let a faulted call with an empty array reach the index
                ' below. That would throw an indexing error that hides the real exception held in
                ' Error.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),QueryViewGetMetaDataReply)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class QueryViewGetRootListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' No argument is validated here. A Nothing or empty results array is accepted and only
        ''' causes trouble later, when Result is read on a call that did not fail.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As QueryViewGetRootListReply
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),QueryViewGetRootListReply)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class QueryViewGetTreeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As QueryViewGetTreeReply
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the stored object itself, so two reads of Result give the same
                ' QueryViewGetTreeReply instance unless element 0 was replaced in between.
                Return CType(Me.results(0),QueryViewGetTreeReply)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class QueryViewGetTreeNodeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Typed as QueryViewGetTreeNodeReply, so a handler gets the reply without casting. The
        ''' conversion from Object happens once per read inside this getter.
        ''' </summary>
        Public ReadOnly Property Result() As QueryViewGetTreeNodeReply
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),QueryViewGetTreeNodeReply)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class RecordOperationGetPromptCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Friend visibility means other assemblies can read instances of this class but cannot
        ''' create them.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As RecordOperationGetPromptReply
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),RecordOperationGetPromptReply)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class RecordOperationPerformCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As RecordOperationPerformReply
            Get
                Me.RaiseExceptionIfNecessary
                ' A reply of a type derived from RecordOperationPerformReply also passes this cast
                ' and is returned typed as the base reply.
                Return CType(Me.results(0),RecordOperationPerformReply)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReportRootFoldersGetListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' One array per instance and no static members, so instances for different calls never
        ''' share state through this class.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As ReportRootFoldersGetListReply
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ReportRootFoldersGetListReply)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReportsGenerateReportModelCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As ReportsGenerateReportModelReply
            Get
                ' For an error E this throws TargetInvocationException. When wrapping Result in a
                ' Try block, catch that type and read InnerException to reach E.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ReportsGenerateReportModelReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Inherits AsyncCompletedEventArgs, which supplies Error, Cancelled, UserState and the
    ''' RaiseExceptionIfNecessary check. This class adds just the results array and the typed
    ''' Result. Because the base derives from EventArgs, the class fits a generic EventHandler(Of
    ''' T).
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReportsGetDataSourceCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As ReportsGetDataSourceReply
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ReportsGetDataSourceReply)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReportsGetReportSpecCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' The parameter order (results, exception, cancelled, userState) is the same in every
        ''' constructor in this namespace, so one call shape builds any of these objects.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As ReportsGetReportSpecReply
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ReportsGetReportSpecReply)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReportsGetReportSpecByNameCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As ReportsGetReportSpecByNameReply
            Get
                ' Any exception raised here comes from the call's stored state, not from this
                ' getter's own work. The getter itself only indexes and casts.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ReportsGetReportSpecByNameReply)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReportsGetURLsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' The declared return type lets callers compiled with Option Strict On use the reply
        ''' without writing their own cast.
        ''' </summary>
        Public ReadOnly Property Result() As ReportsGetURLsReply
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ReportsGetURLsReply)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReportsPublishServerReportToCatalogCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds whatever the constructor received, including Nothing. No default array is created,
        ''' so a Nothing argument stays Nothing.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As ReportsPublishServerReportToCatalogReply
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ReportsPublishServerReportToCatalogReply)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SearchListGetListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' A handler that tests Error and Cancelled first can read this property without a Try
        ''' block. Reading it first instead moves failure handling into an exception path.
        ''' </summary>
        Public ReadOnly Property Result() As SearchListGetListReply
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),SearchListGetListReply)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SearchListGetMetaDataCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As SearchListGetMetaDataReply
            Get
                Me.RaiseExceptionIfNecessary
                ' Example: results holds two objects, a SearchListGetMetaDataReply and then a
                ' String. Result returns the reply, and the String is never looked at.
                Return CType(Me.results(0),SearchListGetMetaDataReply)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SearchListGetTranslationCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Assigns results after the base call. VB requires MyBase.New to be the first statement of
        ''' a constructor, which fixes this order.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As SearchListGetTranslationReply
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),SearchListGetTranslationReply)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetADGroupSidCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Only Result reads this array. Changing which element carries the reply therefore means
        ''' changing only the index and cast in the getter.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As GetADGroupSidReply
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),GetADGroupSidReply)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SecurityGetRoleFeaturePermTreeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As SecurityGetRoleFeaturePermTreeReply
            Get
                ' Cancellation and failure throw different exception types here. A handler that
                ' needs to tell them apart tests Cancelled and Error rather than relying on
                ' Result.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),SecurityGetRoleFeaturePermTreeReply)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SecurityUserGrantedFeatureCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Contains no logic specific to SecurityUserGrantedFeatureReply; only the type name
        ''' differs from the neighbouring classes. Behaviour described for any of them applies here.
        ''' </summary>
        Public ReadOnly Property Result() As SecurityUserGrantedFeatureReply
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),SecurityUserGrantedFeatureReply)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SyncRoleUsersCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As SyncRoleUsersReply
            Get
                Me.RaiseExceptionIfNecessary
                ' The cast is checked at run time, not compile time. The compiler accepts any
                ' Object in results(0), so a mismatch appears only as InvalidCastException when
                ' Result is read.
                Return CType(Me.results(0),SyncRoleUsersReply)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SelectionGetQueryInfoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' exception is Nothing for a successful call. With Error Nothing, only the cancelled flag
        ''' decides whether Result throws.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As SelectionGetQueryInfoReply
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),SelectionGetQueryInfoReply)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CurrentUserInfoGetCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As CurrentUserInfoGetReply
            Get
                Me.RaiseExceptionIfNecessary
                ' With Error Nothing and Cancelled False, returns element 0 viewed as a
                ' CurrentUserInfoGetReply. For results = {r}, that is r.
                Return CType(Me.results(0),CurrentUserInfoGetReply)
            End Get
        End Property
    End Class
    
End Namespace
