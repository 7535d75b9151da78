' Carry the outcome of asynchronous web service calls to event handlers, one class per operation,
' each typed to that operation's reply. Every instance keeps the raw object array handed to its
' Friend constructor and passes the error, cancellation flag and caller state to the
' AsyncCompletedEventArgs base. Reading Result first calls RaiseExceptionIfNecessary, so a failed
' or cancelled call throws rather than returning data. Only after that check does Result cast
' element zero of the array to the reply type. The classes share no state; each instance owns only
' the array reference it was given.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace NonprofitCentralServiceProxy
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetFiscalYearLastMonthCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the array exactly as the caller passed it; only element zero is ever read, by
        ''' Result below.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly can build these args; handlers outside it receive
        ''' instances but cannot construct their own.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base keeps exception as Error, cancelled as Cancelled and userState as
            ' UserState; VB requires this base call to run before the field assignment below.
            MyBase.New(exception, cancelled, userState)
            ' Stores the reference, not a copy, so later writes to the caller's array are visible
            ' through Result.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As GetFiscalYearLastMonthReply
            Get
                ' Throws when Error is set, wrapping it in a TargetInvocationException, or an
                ' InvalidOperationException when Cancelled is True, so the cast below only runs
                ' for a call that completed.
                Me.RaiseExceptionIfNecessary
                ' A Nothing element yields Nothing, an element of another type raises
                ' InvalidCastException, and an empty or Nothing array fails at the index rather
                ' than here.
                Return CType(Me.results(0),GetFiscalYearLastMonthReply)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetFormatPhonesSettingCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Per-instance storage for the reply payload; no other class in this namespace reads it.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Parameter order (results, exception, cancelled, userState) matches every sibling class,
        ''' so callers can build any of them the same way.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Kept for the lifetime of the args object, so Result can be read repeatedly and each
            ' read re-runs the error check.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As GetFormatPhonesSettingReply
            Get
                ' Placed before the array access so a cancelled call, whose array may hold nothing
                ' usable, never reaches the index.
                Me.RaiseExceptionIfNecessary
                ' Nothing is cached; each read re-casts element zero, so two reads return the same
                ' object only while that array slot is unchanged.
                Return CType(Me.results(0),GetFormatPhonesSettingReply)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PingSimpleCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same shape as every sibling field; here element zero is expected to carry text.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passing exception up is what lets RaiseExceptionIfNecessary rethrow it later; a
            ' Nothing exception with cancelled False marks a normal completion.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' The check uses the base's stored Error and Cancelled, not anything in the
                ' results array, so a populated array is still hidden when the call failed.
                Me.RaiseExceptionIfNecessary
                ' For a String target, CType on an Object uses VB's runtime conversion, so a
                ' non-string value such as the Integer 5 comes back as "5" instead of failing, and
                ' Nothing stays Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ServiceInfoGetVersionNumberCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element zero of this array holds a boxed number for the Integer result.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' UserState lets a handler match this completion to the call that started it when
            ' several are in flight at once.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' Throws before unboxing, so a failed call never yields a default number.
                Me.RaiseExceptionIfNecessary
                ' Integer is a value type, so a Nothing element converts to 0, the same as a
                ' genuine zero; a String element such as "12" is converted to 12 by VB's runtime
                ' conversion, while "abc" throws InvalidCastException.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ServiceInfoGetVersionInfoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Only the first slot is meaningful; any further elements are kept but never read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' No argument is validated here; a Nothing or empty results array is accepted and only
        ''' fails when Result is read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As ServiceVersionInfo
            Get
                ' When Cancelled is True this throws even if Error is Nothing, so a handler should
                ' test Cancelled before touching Result.
                Me.RaiseExceptionIfNecessary
                ' The cast is a direct reference conversion, so the object in the array is
                ' returned itself, not a new copy.
                Return CType(Me.results(0),ServiceVersionInfo)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ServiceInfoGetCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Assigned once in the constructor and never reassigned afterwards.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base stores userState as-is; whatever the caller supplied comes back unchanged
            ' through UserState.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As ServiceInfoGetReply
            Get
                ' Handlers that only need the error can read Error directly, which never throws,
                ' instead of going through this property.
                Me.RaiseExceptionIfNecessary
                ' An element holding a different reply type throws InvalidCastException here,
                ' after the error check has already passed.
                Return CType(Me.results(0),ServiceInfoGetReply)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SessionEndCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Private, so element zero is reachable only through the typed Result property.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' A non-Nothing exception together with cancelled True is accepted;
            ' RaiseExceptionIfNecessary reports the error first in that case.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As SessionEndReply
            Get
                ' Reading Result from inside a handler for a failed call raises the exception in
                ' that handler, so an unguarded read there propagates out of the event.
                Me.RaiseExceptionIfNecessary
                ' Returns whatever object sits in slot zero at read time; the array is never
                ' inspected beyond that index.
                Return CType(Me.results(0),SessionEndReply)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SessionStartCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The stored array may be larger than one element; the extra entries are ignored by this
        ''' class.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Runs before Me.results is set, so the base's state is in place before the payload is
            ' attached.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As SessionStartReply
            Get
                ' Throwing here means a caller never sees a SessionStartReply from a failed or
                ' cancelled call.
                Me.RaiseExceptionIfNecessary
                ' A Nothing slot in a successful call returns Nothing, so callers should check for
                ' Nothing before using members of the reply.
                Return CType(Me.results(0),SessionStartReply)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ShellGetAllTasksCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Typed as Object so a single array shape serves every operation; the typing happens only
        ''' in Result.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The same array object may be shared with the code that built it, since only the
            ' reference is kept.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As ShellGetAllTasksReply
            Get
                ' The guard makes every read of Result, not just the first, fail for an errored
                ' call.
                Me.RaiseExceptionIfNecessary
                ' InvalidCastException here means the slot held some other type, not that the call
                ' failed.
                Return CType(Me.results(0),ShellGetAllTasksReply)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ShellGetNavigationCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reading this field directly would bypass the error check; Result is the only accessor.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Base construction records cancellation; no separate flag is kept in this class.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As ShellGetNavigationReply
            Get
                ' With Error Nothing and Cancelled False this does nothing and the cast proceeds.
                Me.RaiseExceptionIfNecessary
                ' The result is only as typed as slot zero; the array itself carries no type
                ' information.
                Return CType(Me.results(0),ShellGetNavigationReply)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ShellGetQuickFindTasksCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' One array per instance; the class never resizes or replaces it.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The exception object itself is kept, so its type and stack trace reach the handler
            ' unchanged through Error.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As ShellGetQuickFindTasksReply
            Get
                ' A TargetInvocationException thrown here carries the original error as its
                ' InnerException.
                Me.RaiseExceptionIfNecessary
                ' Each read goes back to results(0), so it never returns a reply from another
                ' operation's call.
                Return CType(Me.results(0),ShellGetQuickFindTasksReply)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SmartFieldListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the payload until Result is read; nothing here clears it.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Cancelled is fixed at construction and cannot be changed later through this object.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As SmartFieldListReply
            Get
                ' The error check does not depend on the reply, so even a valid
                ' SmartFieldListReply in the array is hidden when Error is set.
                Me.RaiseExceptionIfNecessary
                ' A slot holding Nothing returns Nothing without an exception, because the
                ' conversion of a null reference to a reference type succeeds.
                Return CType(Me.results(0),SmartFieldListReply)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SmartFieldParametersLoadCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The field name matches the constructor parameter; Me. in the assignment below is what
        ''' targets the field.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Without Me. the assignment would set the parameter to itself and leave this field
            ' Nothing, so every Result read would fail at the index.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As SmartFieldParametersLoadReply
            Get
                ' Cancellation is reported as InvalidOperationException, distinct from the
                ' TargetInvocationException used for errors.
                Me.RaiseExceptionIfNecessary
                ' Index zero is hard-coded; the reply must be placed there for this property to
                ' find it.
                Return CType(Me.results(0),SmartFieldParametersLoadReply)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SmartQueryGetListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Payload array for this operation; the error and cancellation state live in the base, not
        ''' here.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The array is stored even when exception is set, but Result never reaches it in that
            ' case.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As SmartQueryGetListReply
            Get
                ' Call order matters: moving the cast above this line would let a failed call
                ' return or misread stale data.
                Me.RaiseExceptionIfNecessary
                ' Typed return lets handlers use the reply without their own cast; the check
                ' happens once, here.
                Return CType(Me.results(0),SmartQueryGetListReply)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SmartQueryGetMetaDataCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Its element zero must be a SmartQueryGetMetaDataReply or Nothing for Result to succeed.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Assignment happens after the base is ready, so the object is complete once the
            ' constructor returns.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As SmartQueryGetMetaDataReply
            Get
                ' Rethrows lazily: nothing is raised at construction, only when Result is read.
                Me.RaiseExceptionIfNecessary
                ' A successful call with a mismatched slot type still surfaces as
                ' InvalidCastException, not as an error in Error.
                Return CType(Me.results(0),SmartQueryGetMetaDataReply)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SmartQueryInstanceDeleteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Kept private so callers cannot swap the payload after completion.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Only the reference is held, so the reply stays alive as long as these args do.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As SmartQueryInstanceDeleteReply
            Get
                ' A handler that ignores Result entirely never sees an exception from this class,
                ' even for a failed call.
                Me.RaiseExceptionIfNecessary
                ' Returns the reply object itself; any changes the handler makes to it are visible
                ' to other holders of the same array.
                Return CType(Me.results(0),SmartQueryInstanceDeleteReply)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SmartQueryInstanceGetIDByNameCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' First element carries the reply; the array type is Object so no conversion happens on
        ''' storage.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' No defensive copy is made of the array.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As SmartQueryInstanceGetIDByNameReply
            Get
                ' Unlike Error, which only reports, this call throws, so it is the point where
                ' failures reach typed-result readers.
                Me.RaiseExceptionIfNecessary
                ' Cast succeeds for the exact reply type or a subclass, since CType on a reference
                ' allows a widening to the target.
                Return CType(Me.results(0),SmartQueryInstanceGetIDByNameReply)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SmartQueryInstanceGetMetaDataCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Shares its layout with every sibling class; only the reply type in Result differs.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stored once and never cleared, so the payload outlives the call that produced it.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As SmartQueryInstanceGetMetaDataReply
            Get
                ' Runs on every read, so handlers reading Result twice get the same exception
                ' twice.
                Me.RaiseExceptionIfNecessary
                ' Slot zero is read without a bounds check; an empty array throws
                ' IndexOutOfRangeException here.
                Return CType(Me.results(0),SmartQueryInstanceGetMetaDataReply)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SmartQueryInstanceSaveCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Payload for the save operation; only element zero is consumed.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Base call order is fixed by the language: it must be the first statement of the
            ' constructor.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As SmartQueryInstanceSaveReply
            Get
                ' Stops a handler from mistaking a cancelled save for a completed one.
                Me.RaiseExceptionIfNecessary
                ' Nothing in slot zero returns Nothing, which a handler must treat separately from
                ' a failure.
                Return CType(Me.results(0),SmartQueryInstanceSaveReply)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SmartQueryRefreshStaticIDSetCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw result storage; typing is deferred to the Result property.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stored even for a cancelled call, though Result will not expose it then.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As SmartQueryRefreshStaticIDSetReply
            Get
                ' Both failure conditions are checked before any array access.
                Me.RaiseExceptionIfNecessary
                ' Any type other than SmartQueryRefreshStaticIDSetReply in the slot raises
                ' InvalidCastException.
                Return CType(Me.results(0),SmartQueryRefreshStaticIDSetReply)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class BatchSettingsGetCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Private field; the only read path is Result.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The reference is kept as given; a Nothing argument leaves the field Nothing.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As BatchSettingsGetReply
            Get
                ' When this throws, the array is not touched, so a Nothing field does not matter
                ' for a failed call.
                Me.RaiseExceptionIfNecessary
                ' For a successful call with a Nothing array, this line throws
                ' NullReferenceException rather than returning Nothing.
                Return CType(Me.results(0),BatchSettingsGetReply)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class BatchSettingsSaveCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element zero is the save reply; further elements are ignored.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' No validation or copying happens at construction.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As BatchSettingsSaveReply
            Get
                ' Guards the cast so a failed save never returns a partial reply.
                Me.RaiseExceptionIfNecessary
                ' Each read re-casts from the array; nothing is stored in a typed field.
                Return CType(Me.results(0),BatchSettingsSaveReply)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ShellSettingsGetCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Payload storage for the settings fetch.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The same array instance is read by every later Result call.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As ShellSettingsGetReply
            Get
                ' Throws before data is returned when the call failed or was cancelled.
                Me.RaiseExceptionIfNecessary
                ' A Nothing slot returns Nothing; a wrong type throws InvalidCastException.
                Return CType(Me.results(0),ShellSettingsGetReply)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UserFavoritesGetCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the raw favorites payload until Result reads it.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Only the reference is kept; the caller's array is not duplicated.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As UserFavoritesGetReply
            Get
                ' Error and cancellation take precedence over any data present.
                Me.RaiseExceptionIfNecessary
                ' Slot zero is cast directly to UserFavoritesGetReply.
                Return CType(Me.results(0),UserFavoritesGetReply)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UserFavoritesSaveCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Only element zero matters for Result.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Kept for repeated reads; nothing clears it afterwards.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As UserFavoritesSaveReply
            Get
                ' A failed save surfaces here as TargetInvocationException wrapping the original
                ' error.
                Me.RaiseExceptionIfNecessary
                ' Returns the reply object without copying it.
                Return CType(Me.results(0),UserFavoritesSaveReply)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UserHomePageGetCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw result array for the home page fetch.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The payload is attached after the base has recorded the error and cancellation
            ' state.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As UserHomePageGetReply
            Get
                ' Ensures a handler cannot read home page data from a cancelled call.
                Me.RaiseExceptionIfNecessary
                ' A wrong slot type throws InvalidCastException even though the call itself
                ' succeeded.
                Return CType(Me.results(0),UserHomePageGetReply)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UserHomePageSaveCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Payload array; only index zero is consumed.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Reference assignment; later writes to the array by its creator are visible here.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As UserHomePageSaveReply
            Get
                ' The check is repeated on every read, not cached.
                Me.RaiseExceptionIfNecessary
                ' Returns Nothing if slot zero is Nothing.
                Return CType(Me.results(0),UserHomePageSaveReply)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UserMultiPageHistoryGetCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the raw reply for the multi-page history fetch.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stored as given, with no check on its length.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As UserMultiPageHistoryGetReply
            Get
                ' Cancellation is reported before any attempt to read the payload.
                Me.RaiseExceptionIfNecessary
                ' An empty array throws IndexOutOfRangeException at this index.
                Return CType(Me.results(0),UserMultiPageHistoryGetReply)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UserPageHistoryGetCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element zero carries the page history reply.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' No copy is made; the field aliases the argument.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As UserPageHistoryGetReply
            Get
                ' Failure and cancellation both stop the read here.
                Me.RaiseExceptionIfNecessary
                ' Casts slot zero; the element types of the reply are not checked here.
                Return CType(Me.results(0),UserPageHistoryGetReply)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UserPageHistoryUpdateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Payload storage for the history update.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The field is not read anywhere except Result.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As UserPageHistoryUpdateReply
            Get
                ' An update that errored throws here instead of returning a reply.
                Me.RaiseExceptionIfNecessary
                ' Returns the reply exactly as placed in slot zero.
                Return CType(Me.results(0),UserPageHistoryUpdateReply)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AdHocQueryProcessCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw result for the ad hoc query operation.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The array is kept whole even though only the first slot is read.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As AdHocQueryProcessReply
            Get
                ' Runs before the cast, so a failed query never produces a typed reply.
                Me.RaiseExceptionIfNecessary
                ' A mismatched slot type surfaces as InvalidCastException here.
                Return CType(Me.results(0),AdHocQueryProcessReply)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class BusinessProcessLaunchCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Payload array for the launch operation.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Only the reference is stored.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As BusinessProcessLaunchReply
            Get
                ' A cancelled launch throws InvalidOperationException on this line.
                Me.RaiseExceptionIfNecessary
                ' The result is slot zero, cast without copying.
                Return CType(Me.results(0),BusinessProcessLaunchReply)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DashboardGetDataCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the dashboard data payload.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Assigned after the base call; never reassigned.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As DashboardGetDataReply
            Get
                ' Rethrows the stored error through a wrapping exception.
                Me.RaiseExceptionIfNecessary
                ' Nothing in slot zero returns Nothing.
                Return CType(Me.results(0),DashboardGetDataReply)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DataListLoadCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw payload for the data list load.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The caller's array reference is kept as is.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As DataListLoadReply
            Get
                ' Both checks come from the base and apply to every read.
                Me.RaiseExceptionIfNecessary
                ' Index zero is read with no bounds check.
                Return CType(Me.results(0),DataListLoadReply)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class KpiGetDynamicGoalValueCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Last class in this set; it follows the same layout as the rest.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The payload is kept until these args are released.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As KpiGetDynamicGoalValueReply
            Get
                ' Stops the read when the goal value call failed or was cancelled.
                Me.RaiseExceptionIfNecessary
                ' Casts slot zero to KpiGetDynamicGoalValueReply; a wrong type throws
                ' InvalidCastException.
                Return CType(Me.results(0),KpiGetDynamicGoalValueReply)
            End Get
        End Property
    End Class
    
End Namespace
