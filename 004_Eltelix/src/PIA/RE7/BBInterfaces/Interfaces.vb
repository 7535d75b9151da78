' Declares managed views of COM interfaces so .NET code can call objects supplied by the COM side.
' Each interface is matched to its COM counterpart by the IID in its Guid attribute, and calls go
' through vtable slots taken in declaration order. The session context is the hub: it hands out
' the transactor, the security checker and a keyed collection of global objects. It also sets and
' reads objects keyed by a license string.
Imports System.Collections

Namespace PIA.RE7.BBInterfaces
    ''' <summary>
    ''' The Guid must equal the COM interface's IID, because a cast from a COM object queries for
    ''' exactly that IID and fails with InvalidCastException on a mismatch.
    ''' </summary>
    <System.Runtime.InteropServices.ComImport(), System.Runtime.InteropServices.Guid("65248E45-A58A-4131-BAE5-1BD6E550CC57")> _
    Public Interface IBBCOMRoomate
        ''' <summary>
        ''' The IDispatch marshaling returns the created object as a late-bound Object, so callers
        ''' reach its members through IDispatch rather than a typed interface.
        ''' </summary>
        Function CreateObjectInSameApartment(ByVal progid As String) _
            As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)> Object
    End Interface

    ''' <summary>
    ''' Member order fixes the vtable slots, so adding, removing or reordering members here sends
    ''' calls to the wrong COM method.
    ''' </summary>
    <System.Runtime.InteropServices.ComImport(), System.Runtime.InteropServices.Guid("604F98BB-7EFD-11D2-BC71-00E0290E1343")> _
    Public Interface IBBSecurityAccess
        Function HasSuperVisorRights(Optional ByVal UserID As Integer = 0) As Boolean
        Function HasFeatureAccessRestrictions(Optional ByVal lFeature As ESecurityFeatureTypes = 0, Optional ByVal lSpecific As Integer = 0, Optional ByVal bFlag As Boolean = False) As Boolean
        Function AccessTo(ByVal lSector As Integer, Optional ByVal lSpecific As Integer = 0) As Boolean
        Function AccessToCodeTables(ByVal lTable As Integer, ByVal lSpecific As Integer) As Boolean
        Function AccessToReports(ByVal lProduct As Integer, ByVal lGroup As Integer, Optional ByVal lReport As Integer = 0, Optional ByVal lSpecific As Integer = 0) As Boolean
        Function AccessToDashboards(ByVal lAccess As Integer) As Boolean
        Function AccessToConstituent(ByVal lSector As Integer, ByVal lAccess As Integer, ByVal lRecordID As Integer) As Integer
    End Interface

    <System.Runtime.InteropServices.ComImport(), System.Runtime.InteropServices.Guid("DEF4E461-4E47-11D2-BCC0-00E0290E1347")> _
    Public Interface IBBTransactor
        Sub BeginTrans(Optional ByVal sDescription As String = Nothing)
        Sub Commit()
        Sub Rollback()
        ReadOnly Property TranCount As Integer
    End Interface

    <System.Runtime.InteropServices.ComImport(), System.Runtime.InteropServices.Guid("9C06FD18-0D04-11D2-BC7D-00E0290E1347")> _
    Public Interface IBBSessionContext
        Property RegRoot() As String
        Property CurrentUserID() As Integer
        ReadOnly Property Transactor() As IBBTransactor
        ''' <summary>
        ''' As the Default property, SuperData can be read as context(sLicKey), and the value comes
        ''' back as a late-bound IDispatch object.
        ''' </summary>
        Default ReadOnly Property SuperData(ByVal sLicKey As String) _
            As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)> Object
        ReadOnly Property GlobalObjects() As IBBStandardCollection
        ReadOnly Property Security() As IBBSecurityAccess
        Property MsgBoxCaption As String
        Property ModuleNumber As Integer
        ReadOnly Property MainForm As Object
        ReadOnly Property VersionInfo(ByVal lInfo As BBVersionInfo) As Integer
        Sub SetSuperData(ByVal sLicKey As String, ByVal oSuperData As Object)
        ReadOnly Property LockInfo(ByVal sLicKey As String) As Object
        Sub CloseDown()
    End Interface

    <System.Runtime.InteropServices.ComImport(), System.Runtime.InteropServices.Guid("0069592C-03C3-499D-8560-C5609514950C")> _
    Public Interface IBBSessionContext2
        ''' <summary>
        ''' This has its own IID, so a session object must be cast to IBBSessionContext2 to reach
        ''' SessionEnvironment, which as the default property reads as context2(option).
        ''' </summary>
        Default ReadOnly Property SessionEnvironment(ByVal lEnvironmentOption As EBBEnvironmentOptions) _
            As Object
    End Interface

    <System.Runtime.InteropServices.ComImport(), System.Runtime.InteropServices.Guid("46E1D224-10EC-11D2-BC9B-00E0290E133D")> _
    Public Interface IBBStandardCollection
        Inherits IEnumerable


        ''' <summary>
        ''' Item is ByRef, so the COM implementation may replace the caller's variable.
        ''' </summary>
        Sub Add(ByRef Item As Object, ByVal Key As String)
        Default Property Item(ByVal Index As Object) As Object
        ReadOnly Property Count As Integer
        Function Exists(ByVal Key As Object) As Boolean
        Sub RemoveAll()
    End Interface
End Namespace

Namespace PIA.RE7.RELibA
    ''' <summary>
    ''' Reference this object on the client ("New"), and encapsulate the language specific terms here.
    ''' </summary>
    <System.Runtime.InteropServices.ComImport(), System.Runtime.InteropServices.Guid("D1423C3A-4B9A-11D4-80B5-00B0D0119B1C")> _
    Public Interface _CStringLocalizer
        ''' <summary>
        ''' ParamArray lets callers pass any number of extra arguments after the key, or none, and
        ''' they arrive as one Object array.
        ''' </summary>
        Function BBString(ByVal sStringKey As String, ByVal ParamArray Args() As Object) _
            As String
    End Interface
End Namespace
