' Wraps the outcome of asynchronous service calls so that completion handlers can read a strongly
' typed reply. Each class pairs one reply type with the standard completion data (error, cancelled
' flag, user state) held by its AsyncCompletedEventArgs base. Code in the same assembly builds an
' instance through the Friend constructor, passing an object array whose first element is the
' reply. A handler then reads Result, which first throws if the call failed or was cancelled, and
' only then casts element 0 to the reply type. The classes share no state; each instance keeps its
' own reference to the array it was given.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace NonprofitCentralServiceProxy
    
    ''' <summary>
    ''' The DebuggerStepThrough attribute makes the debugger step over this class's members.
    ''' DesignerCategory("code") makes the designer open the file as plain code rather than as a
    ''' component.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class BatchDefaultsLoadCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the raw results of the call. Only index 0 is ever read, and it is expected to hold
        ''' a BatchDefaultsLoadReply.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passing these three values to the base class is what makes the inherited Error,
            ' Cancelled and UserState properties work, and RaiseExceptionIfNecessary depends on
            ' them.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As BatchDefaultsLoadReply
            Get
                ' Runs before the array is touched, so a failed or cancelled call never reaches
                ' the cast. A non-null Error is rethrown wrapped in a TargetInvocationException,
                ' and Cancelled raises InvalidOperationException.
                Me.RaiseExceptionIfNecessary
                ' Worked case: with results = {reply}, Error Nothing and Cancelled False, this
                ' returns that reply unchanged. The same array with Cancelled True never reaches
                ' this line.
                Return CType(Me.results(0),BatchDefaultsLoadReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for a call whose typed result is a BatchLoadReply. Handlers should test
    ''' Error and Cancelled before reading Result to avoid an exception.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class BatchLoadCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Friend scope means only code in this assembly can create these arguments, so outside
        ''' callers receive them and cannot build their own.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The array is stored by reference, not copied. Any later change to its elements by
            ' the code that created it shows up through Result.
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As BatchLoadReply
            Get
                Me.RaiseExceptionIfNecessary
                ' If element 0 is Nothing, CType to a class type yields Nothing rather than
                ' failing, so a successful call can still give a null BatchLoadReply.
                Return CType(Me.results(0),BatchLoadReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Typed completion arguments for a BatchSaveReply result. They carry no data beyond the
    ''' results array and the base-class fields.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class BatchSaveCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Because exception and cancelled go straight to the base class, a caller that sets
        ''' neither gets a Result that only depends on the array's contents.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As BatchSaveReply
            Get
                ' There is no caching, so every read of Result repeats this check and the cast
                ' below. Reading it twice after a failure throws twice.
                Me.RaiseExceptionIfNecessary
                ' An empty array causes IndexOutOfRangeException here and a Nothing array causes
                ' NullReferenceException. The creator must therefore supply at least one element
                ' when the call succeeds.
                Return CType(Me.results(0),BatchSaveReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments whose Result is a BatchTemplateGetMetaDataReply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class BatchTemplateGetMetaDataCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Declared as Object() so the same storage shape fits every reply type. The typed view
        ''' exists only in the Result getter.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As BatchTemplateGetMetaDataReply
            Get
                ' Order matters: this check runs first so that an error reply is never mistaken
                ' for a valid BatchTemplateGetMetaDataReply.
                Me.RaiseExceptionIfNecessary
                ' If element 0 holds an object of an unrelated type, this conversion throws
                ' InvalidCastException even with Option Strict Off, because CType still checks at
                ' run time.
                Return CType(Me.results(0),BatchTemplateGetMetaDataReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for a call returning a BatchValidateReply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class BatchValidateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' userState goes to the base class unchanged and comes back as UserState, which lets a
        ''' caller with several calls in flight tell which one completed.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As BatchValidateReply
            Get
                Me.RaiseExceptionIfNecessary
                ' Only the first array element is used. Any further elements are ignored by this
                ' class.
                Return CType(Me.results(0),BatchValidateReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Wraps a completed call whose typed result is a BusinessProcessGenerateActiveXScriptReply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class BusinessProcessGenerateActiveXScriptCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' The constructor does no validation: a Nothing or empty array is accepted here and only
        ''' causes trouble when Result is read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As BusinessProcessGenerateActiveXScriptReply
            Get
                ' When the call was cancelled, reading Result raises InvalidOperationException
                ' instead of returning a partial reply, so handlers should check Cancelled first.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),BusinessProcessGenerateActiveXScriptReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments exposing a BusinessProcessInformationReply through Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class BusinessProcessInformationCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Set once in the constructor and never reassigned, so the array reference stays fixed for
        ''' the object's lifetime.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As BusinessProcessInformationReply
            Get
                ' If Error is non-null, the original exception is available as the InnerException
                ' of the TargetInvocationException thrown here.
                Me.RaiseExceptionIfNecessary
                ' Worked case: results = {Nothing} with no error gives Result = Nothing, so
                ' callers must allow for a null BusinessProcessInformationReply.
                Return CType(Me.results(0),BusinessProcessInformationReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Typed completion data for a BusinessProcessOutputLoadReply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class BusinessProcessOutputLoadCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Parameters follow the base-class order (exception, cancelled, userState), with the
        ''' results array added in front.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As BusinessProcessOutputLoadReply
            Get
                Me.RaiseExceptionIfNecessary
                ' The cast succeeds only when element 0 is a BusinessProcessOutputLoadReply or
                ' Nothing. Anything else throws InvalidCastException.
                Return CType(Me.results(0),BusinessProcessOutputLoadReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for a call producing a CatalogBrowserGetCatalogItemReply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CatalogBrowserGetCatalogItemCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Instances can be built only from within this assembly, because the constructor is
        ''' Friend.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As CatalogBrowserGetCatalogItemReply
            Get
                ' Reading Result inside the handler therefore rethrows any service error. Code
                ' that must not throw should read Error first.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),CatalogBrowserGetCatalogItemReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Wraps the results of a call whose reply type is CatalogBrowserGetCatalogResourceReply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CatalogBrowserGetCatalogResourceCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Keeping the caller's array instead of copying it avoids an allocation, but element 0
            ' must not be replaced before handlers read Result.
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As CatalogBrowserGetCatalogResourceReply
            Get
                Me.RaiseExceptionIfNecessary
                ' Worked case: Error = Nothing, Cancelled = False and results = {} means the check
                ' passes but index 0 is out of range, which raises IndexOutOfRangeException.
                Return CType(Me.results(0),CatalogBrowserGetCatalogResourceReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments whose Result is a CatalogBrowserGetDependencyTreeReply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CatalogBrowserGetDependencyTreeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' The cancelled flag recorded here decides whether Result throws
        ''' InvalidOperationException, no matter what the array holds.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As CatalogBrowserGetDependencyTreeReply
            Get
                ' A cancelled call with a fully populated array still throws here, so the reply in
                ' element 0 is unreachable through Result in that case.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),CatalogBrowserGetDependencyTreeReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Typed completion arguments for a CatalogBrowserGetItemByIDReply result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CatalogBrowserGetItemByIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' The base class receives everything except the array, so Error, Cancelled and UserState
        ''' are available even when the array is Nothing.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As CatalogBrowserGetItemByIDReply
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the same object instance stored in element 0, not a copy, so changes
                ' made by one handler are seen by later readers.
                Return CType(Me.results(0),CatalogBrowserGetItemByIDReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments carrying a CatalogBrowserGetItemsReply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CatalogBrowserGetItemsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Passing a non-null exception marks the call as failed, which makes every later Result
        ''' read throw.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As CatalogBrowserGetItemsReply
            Get
                Me.RaiseExceptionIfNecessary
                ' Even when the reply holds a list of items, Result hands back the single reply
                ' object in element 0, not the elements of the results array.
                Return CType(Me.results(0),CatalogBrowserGetItemsReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Wraps a completed call that yields a CatalogBrowserLoadCatalogItemReply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CatalogBrowserLoadCatalogItemCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As CatalogBrowserLoadCatalogItemReply
            Get
                ' The check relies on the base-class state set in the constructor, so it cannot be
                ' skipped by reading the array some other way from outside. The field is Private.
                Me.RaiseExceptionIfNecessary
                ' The conversion is checked at run time, so a wrong payload type fails here rather
                ' than later in handler code.
                Return CType(Me.results(0),CatalogBrowserLoadCatalogItemReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for a call returning a CodeTableEntryAddReply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CodeTableEntryAddCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' The same four-argument shape is used by every class here, so the code that creates them
        ''' can build any of them from one pattern.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As CodeTableEntryAddReply
            Get
                ' Even after an add call failed, reading Result throws rather than returning
                ' Nothing. A null reply therefore means the service itself returned none.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),CodeTableEntryAddReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Typed completion data for a CodeTableEntryDeleteReply result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CodeTableEntryDeleteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' No defaulting happens here: if userState is Nothing, UserState on the base class is also
        ''' Nothing.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As CodeTableEntryDeleteReply
            Get
                Me.RaiseExceptionIfNecessary
                ' Worked case: results = {deleteReply, extra} returns deleteReply, and extra is
                ' never looked at.
                Return CType(Me.results(0),CodeTableEntryDeleteReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments whose Result is a CodeTableEntryGetDataReply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CodeTableEntryGetDataCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' The results argument is not checked against the reply type here. A mismatch surfaces
        ''' only as InvalidCastException when Result is read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As CodeTableEntryGetDataReply
            Get
                ' Accessing Result is the usual way a failure is surfaced to code that did not
                ' look at Error.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),CodeTableEntryGetDataReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Wraps the results of a call producing a CodeTableEntryGetDescriptionReply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CodeTableEntryGetDescriptionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Assignment shares the caller's array, so both this object and its creator refer to
            ' the same storage.
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As CodeTableEntryGetDescriptionReply
            Get
                Me.RaiseExceptionIfNecessary
                ' A failed or cancelled call throws before this line, so a returned value,
                ' including Nothing, always comes from a call that reported success.
                Return CType(Me.results(0),CodeTableEntryGetDescriptionReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments exposing a CodeTableEntryGetIDReply through Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CodeTableEntryGetIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' This constructor is the only place the results field is set.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As CodeTableEntryGetIDReply
            Get
                Me.RaiseExceptionIfNecessary
                ' With Option Strict Off the late-typed Object element still needs this explicit
                ' CType to produce the declared property type.
                Return CType(Me.results(0),CodeTableEntryGetIDReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Typed completion data for a call whose reply is a CodeTableEntryGetListReply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CodeTableEntryGetListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Cancellation and failure are independent inputs. Either one alone is enough to make
        ''' Result throw.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As CodeTableEntryGetListReply
            Get
                ' When both Error and Cancelled are set, the error takes precedence and a
                ' TargetInvocationException is thrown.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),CodeTableEntryGetListReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for a CodeTableEntryUpdateReply result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CodeTableEntryUpdateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Storing the array before any read means Result never sees an uninitialised field once
        ''' construction finishes.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As CodeTableEntryUpdateReply
            Get
                Me.RaiseExceptionIfNecessary
                ' The getter has no side effects apart from the check, so it may be read any
                ' number of times and yields the same element each time.
                Return CType(Me.results(0),CodeTableEntryUpdateReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Wraps a completed call whose Result is a CodeTableGetDescriptionReply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CodeTableGetDescriptionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' The debugger steps over this constructor because of the class-level DebuggerStepThrough
        ''' attribute, so breakpoints are needed to stop inside it.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As CodeTableGetDescriptionReply
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing results array passes the check but fails here with
                ' NullReferenceException.
                Return CType(Me.results(0),CodeTableGetDescriptionReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments carrying a CodeTableGetLookupInfoReply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CodeTableGetLookupInfoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Nothing is derived from the inputs: they are stored as given, and all interpretation
        ''' happens in Result.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As CodeTableGetLookupInfoReply
            Get
                ' This guarantees a caller never receives a lookup reply from a call that ended in
                ' error or cancellation.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),CodeTableGetLookupInfoReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Typed completion arguments whose Result is a CountryGetFormatsReply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CountryGetFormatsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' The exception may be Nothing for success. Any non-null value makes the call count as
        ''' failed, whatever the array holds.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As CountryGetFormatsReply
            Get
                Me.RaiseExceptionIfNecessary
                ' Worked case: exception = someError and results = {formatsReply} means this line
                ' is never reached, because the check above throws first.
                Return CType(Me.results(0),CountryGetFormatsReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for a call returning a CountryStateGetIDReply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CountryStateGetIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Being Friend, this constructor cannot be reached from other assemblies, which keeps the
        ''' pairing of array and reply type under this assembly's control.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As CountryStateGetIDReply
            Get
                Me.RaiseExceptionIfNecessary
                ' Element 0 is expected to be a CountryStateGetIDReply. Other elements play no
                ' part.
                Return CType(Me.results(0),CountryStateGetIDReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments exposing a DashboardGetMetaDataReply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DashboardGetMetaDataCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The stored reference stays valid as long as this object lives, so the reply survives
            ' even after the creator drops its own reference.
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As DashboardGetMetaDataReply
            Get
                ' Handlers reading Result in a Try block should expect TargetInvocationException
                ' for service errors and InvalidOperationException for cancellation.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),DashboardGetMetaDataReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Wraps a completed call whose typed result is a DataFormGetDropDownValueListReply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DataFormGetDropDownValueListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' The user state is opaque to this class. It is only stored by the base class and returned
        ''' unchanged.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As DataFormGetDropDownValueListReply
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the single reply object. Any value list it carries is reached through
                ' that reply, not through the results array.
                Return CType(Me.results(0),DataFormGetDropDownValueListReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments whose Result is a DataFormInstanceGetMetaDataReply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DataFormInstanceGetMetaDataCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' As in every class here, the base constructor must run before the field is set, so
        ''' base-class state exists first.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As DataFormInstanceGetMetaDataReply
            Get
                ' Because this check comes first, metadata from a failed call is never exposed
                ' through Result.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),DataFormInstanceGetMetaDataReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Typed completion data for a DataFormLoadReply result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DataFormLoadCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Supplying cancelled = True with a valid array still makes the loaded reply unreachable
        ''' through Result.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As DataFormLoadReply
            Get
                Me.RaiseExceptionIfNecessary
                ' Worked case: results = {loadReply}, no error, not cancelled, and the getter
                ' returns loadReply, typed as DataFormLoadReply.
                Return CType(Me.results(0),DataFormLoadReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for a call returning a DataFormSaveReply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DataFormSaveCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' No copy of exception is made; the same exception object later comes back as the inner
        ''' exception when Result is read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As DataFormSaveReply
            Get
                ' A save that failed surfaces here as TargetInvocationException, so handler code
                ' should not assume a save succeeded just because the event fired.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),DataFormSaveReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Wraps a completed call whose Result is a DataListGetMetaDataReply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DataListGetMetaDataCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Each instance keeps its own array reference, so concurrent completions of different
        ''' calls do not share results.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As DataListGetMetaDataReply
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing element yields a Nothing reply, which handlers must guard against
                ' before using its members.
                Return CType(Me.results(0),DataListGetMetaDataReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments carrying a DataListLoadMoreReply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DataListLoadMoreCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' The array's length is not fixed by this class, but at least one element is needed for
        ''' Result to succeed.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As DataListLoadMoreReply
            Get
                Me.RaiseExceptionIfNecessary
                ' Each completed call produces its own instance. Result returns that call's reply
                ' only and does not merge it with earlier replies.
                Return CType(Me.results(0),DataListLoadMoreReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Typed completion data for a SimpleDataListGetTranslationReply result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SimpleDataListGetTranslationCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Construction never throws on bad input, because all checks are deferred to the Result
        ''' getter.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As SimpleDataListGetTranslationReply
            Get
                ' Any failure reported by the call is rethrown here rather than being hidden
                ' behind a Nothing result.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),SimpleDataListGetTranslationReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments whose Result is a SimpleDataListLoadReply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SimpleDataListLoadCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' The parameter names match the base constructor's, so the three forwarded values map
        ''' one-to-one onto Error, Cancelled and UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As SimpleDataListLoadReply
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns element 0 as a SimpleDataListLoadReply. An empty array raises
                ' IndexOutOfRangeException here.
                Return CType(Me.results(0),SimpleDataListLoadReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Wraps a completed call whose typed result is a GlobalChangeInformationReply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GlobalChangeInformationCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Only this assembly can supply the results, so the element type at index 0 depends
        ''' entirely on the code that builds the instance.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As GlobalChangeInformationReply
            Get
                ' Reading Result after cancellation throws InvalidOperationException, even though
                ' the array may already be filled.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),GlobalChangeInformationReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments exposing a GlobalChangeListReply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GlobalChangeListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Failure and result data travel together in one object, so handlers get everything from a
        ''' single event argument.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As GlobalChangeListReply
            Get
                Me.RaiseExceptionIfNecessary
                ' The whole reply is returned as one object; its contents are not inspected or
                ' filtered by this getter.
                Return CType(Me.results(0),GlobalChangeListReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Typed completion data for a call whose reply is a GlobalChangeParametersLoadReply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GlobalChangeParametersLoadCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' The array is not checked for Nothing here. That surfaces only on a later Result read as
        ''' NullReferenceException.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As GlobalChangeParametersLoadReply
            Get
                Me.RaiseExceptionIfNecessary
                ' Worked case: results = {paramsReply} with no error returns paramsReply. results
                ' = {42} would throw InvalidCastException.
                Return CType(Me.results(0),GlobalChangeParametersLoadReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments whose Result is an IDMapReply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class IDMapCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' The cancelled flag is the only input that turns a successful-looking call into an
        ''' InvalidOperationException on read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As IDMapReply
            Get
                Me.RaiseExceptionIfNecessary
                ' The element is cast, not converted field by field, so the handler receives the
                ' very IDMapReply object that was stored.
                Return CType(Me.results(0),IDMapReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Wraps a completed call that returns an AllProductsExpiredReply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AllProductsExpiredCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' The fields are set once and never changed, so every handler sees the same outcome, no
        ''' matter how many handlers read it or in what order.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As AllProductsExpiredReply
            Get
                ' The getter throws before any reply data is exposed when the call failed.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),AllProductsExpiredReply)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments carrying a GetInstalledProductListReply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetInstalledProductListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' The constructor follows the same four-argument pattern as the other classes in this
        ''' namespace, so the building code can treat them alike.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As GetInstalledProductListReply
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the reply object itself. Any product list it holds is reached through
                ' that reply, while element 0 of the results array stays the only value read.
                Return CType(Me.results(0),GetInstalledProductListReply)
            End Get
        End Property
    End Class
    
End Namespace
