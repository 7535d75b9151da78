' Stands in for the FE7 host's AFNInterfaces type library: the session, data-object and rule interfaces and
' the enums that 025, 026, 027 and 031 use. Interfaces are COM-imported so C# callers can use their
' parameterized properties (Fields(x)) the way they use the host's interop types.
Namespace FE7.AFNInterfaces

    Public Enum BBModuleNumber
        eModCOM70 = 70
        eModEEWebserviceNoTuition = 121
    End Enum

    Public Enum EEltelixSystems
        bbsEducationEdge = 8192
    End Enum

    Public Enum ECodeTableNumbers
        ectnNone = 0
    End Enum

    Public Enum EStaticTableNumbers
        estnNone = 0
    End Enum

    Public Enum EBBEnvironmentOptions
        ebbBBHosting = 1
    End Enum

    Public Enum ESBHelpContextIDs
        Eltelix_ShortcutKeys = 1
    End Enum

    Public Enum BBVersionInfo
        EducationEdge = 1
    End Enum

    ''' <summary>The lock row this session holds in dbo.LOCKCONNECTIONS.</summary>
    Public Class BBLockInfo
        Public LockConnectionsID As Integer
    End Class

    <ComImport, Guid("6A1D0001-5E7A-4C1B-9E01-00000000F701")>
    Public Interface IBBSessionContext
        Property ModuleNumber As BBModuleNumber
        Property MsgBoxCaption As String
        Property RegRoot As String
        Property CurrentUserID As Integer
        Sub SetSuperData(ByVal key As String, ByVal superData As Object)
        ReadOnly Property LockInfo(ByVal key As String) As BBLockInfo
        ReadOnly Property Security As IBBSecurity
        ReadOnly Property Transactor As IBBTransactor
        ReadOnly Property VersionInfo(ByVal which As BBVersionInfo) As Integer
        Sub CloseDown()
    End Interface

    <ComImport, Guid("6A1D0001-5E7A-4C1B-9E01-00000000F702")>
    Public Interface IBBSessionContextEx
        ReadOnly Property SessionEnvironment(ByVal opt As EBBEnvironmentOptions) As Object
    End Interface

    <ComImport, Guid("6A1D0001-5E7A-4C1B-9E01-00000000F703")>
    Public Interface IBBSecurity
        Function HasSupervisorRights() As Boolean
    End Interface

    <ComImport, Guid("6A1D0001-5E7A-4C1B-9E01-00000000F704")>
    Public Interface IBBTransactor
        Sub BeginTrans()
        Sub Commit()
        Sub Rollback()
    End Interface

    <ComImport, Guid("6A1D0001-5E7A-4C1B-9E01-00000000F705")>
    Public Interface IBBCOMRoomate
        Function CreateObjectInSameApartment(ByVal progId As String) As Object
    End Interface

    <ComImport, Guid("6A1D0001-5E7A-4C1B-9E01-00000000F706")>
    Public Interface IBBAppStart
        Sub InitForStartup(ByVal sessionContext As IBBSessionContext)
        Sub GetInstalledCountry()
    End Interface

    <ComImport, Guid("6A1D0001-5E7A-4C1B-9E01-00000000F707")>
    Public Interface IBBSuperDataExtension
        Property TryTrustedConnectionFirst As Boolean
        Property ApplicationName As String
    End Interface

    <ComImport, Guid("6A1D0001-5E7A-4C1B-9E01-00000000F708")>
    Public Interface IBBDataObject
        Sub CloseDown()
        ReadOnly Property Dirty As Boolean
    End Interface

    <ComImport, Guid("6A1D0001-5E7A-4C1B-9E01-00000000F709")>
    Public Interface IBBDataCollection
        Inherits IEnumerable
    End Interface

    <ComImport, Guid("6A1D0001-5E7A-4C1B-9E01-00000000F70A")>
    Public Interface IBBOverride
        Property Fields(ByVal field As Integer, ByVal overrideKey As String) As Object
    End Interface

    <ComImport, Guid("6A1D0001-5E7A-4C1B-9E01-00000000F70B")>
    Public Interface IBBSpecificRule
        Function Valid(ByVal ruleNumber As Integer, ByRef result As Integer) As Boolean
    End Interface

    <ComImport, Guid("6A1D0001-5E7A-4C1B-9E01-00000000F70C")>
    Public Interface IBBWarningRule
        Property OverrideAllWarnings As Boolean
    End Interface

End Namespace
