Imports System.Configuration
Imports System.IO
Imports Microsoft.Win32
Imports Eltelix.PIA.RE7

Namespace WebServices.WSE.RE
''' <summary>
''' What the plug-in's dialogs share while it is open: the RE7 session, the web-services settings of
''' the database (the Eltelix.WebServices.Settings stream the RE web services read), the database's
''' general information, the installed service and the provisioning service.
''' </summary>
Friend NotInheritable Class Common

    Private Sub New()
    End Sub

    Private Shared _provisioningService As Provisioning.Service

    Friend Shared Property SessionContext As BBInterfaces.IBBSessionContext
    Friend Shared Property Settings As Eltelix.WebServices.Adapter.RE.WebServicesSettings
    Friend Shared Property DatabaseNumber As Integer
    Friend Shared Property OrganizationName As String
    Friend Shared Property MaxUsers As Integer
    Friend Shared Property SerialNumber As String
    Friend Shared Property Extension As String
    Friend Shared Property BBHosting As Boolean
    Friend Shared Property HasSupervisorRights As Boolean

    ''' <summary>Reads what the dialogs need from the session; called when the main dialog opens.</summary>
    Friend Shared Sub InitializeGlobals(ByVal sc As BBInterfaces.IBBSessionContext)
        SessionContext = sc
        If Settings IsNot Nothing Then Settings.Dispose()
        Settings = New Eltelix.WebServices.Adapter.RE.WebServicesSettings(sc)
        DatabaseNumber = GetDBNumber()
        HasSupervisorRights = sc.Security.HasSuperVisorRights(0)
        BBHosting = CBool(CType(sc, BBInterfaces.IBBSessionContext2).SessionEnvironment(BBInterfaces.EBBEnvironmentOptions.forceBBHosting))
        LoadGeneralInfo()
        LoadServiceProps()
    End Sub

    Private Shared Sub LoadGeneralInfo()
        Dim info As New RELibB.CGenInfo()
        info.Init(SessionContext)
        info.Load()
        OrganizationName = CStr(info(RELibB.EGENINFOFields.GENINFO_fld_ORGANIZATION_NAME))
        MaxUsers = CInt(Val(info(RELibB.EGENINFOFields.GENINFO_fld_NumUsersAllowed)))
        If MaxUsers > 25 Then MaxUsers = 25
        SerialNumber = CStr(info(RELibB.EGENINFOFields.GENINFO_fld_SERIAL_NUMBER))
        info.CloseDown()
    End Sub

    ''' <summary>The Extension of the installed service's configuration, else the one saved in the database.</summary>
    Private Shared Sub LoadServiceProps()
        Extension = Settings.Extension
        If Not BBHosting AndAlso ServiceFullPath.Length > 0 Then
            Try
                Dim element As KeyValueConfigurationElement = ConfigurationManager.OpenExeConfiguration(ServiceFullPath).AppSettings.Settings("Extension")
                If element IsNot Nothing AndAlso Not String.IsNullOrEmpty(element.Value) Then Extension = element.Value
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>The number in the session's registry root, "reini_3" gives 3.</summary>
    Private Shared Function GetDBNumber() As Integer
        Dim regRoot As String = SessionContext.RegRoot
        Dim ix As Integer = InStr(regRoot, "reini_", CompareMethod.Text)
        If ix > 0 Then Return Convert.ToInt32(regRoot.Substring(ix + 5))
        Return 0
    End Function

    ''' <summary>True when any feature of this database has a key.</summary>
    Friend Shared ReadOnly Property DatabaseIsStamped As Boolean
        Get
            Return Settings.Applications.Values.Any(Function(x) Not String.IsNullOrEmpty(x.Key))
        End Get
    End Property

    Friend Shared ReadOnly Property CurrentUserADPath As String
        Get
            Dim adPath As String = String.Empty
            If BBHosting Then
                Dim result As DirectoryServices.SearchResult = New DirectoryServices.DirectorySearcher("samaccountname=" + System.Environment.UserName).FindOne()
                If result IsNot Nothing Then adPath = result.Path
            End If
            Return adPath
        End Get
    End Property

    ''' <summary>The provisioning address this machine's RE7 settings name, when they name one.</summary>
    Friend Shared ReadOnly Property ProvisioningServiceOverrideUrl As String
        Get
            Return CStr(Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Eltelix\Raisers Edge\7.0", "ProvisioningUrl", String.Empty))
        End Get
    End Property

    Friend Shared ReadOnly Property ProvisioningService As Provisioning.Service
        Get
            If _provisioningService Is Nothing Then
                _provisioningService = New Provisioning.Service()
                If Not String.IsNullOrEmpty(ProvisioningServiceOverrideUrl) Then _provisioningService.Url = ProvisioningServiceOverrideUrl
            End If
            Return _provisioningService
        End Get
    End Property

    Friend Shared ReadOnly Property ProvisioningSDLK As String
        Get
            Return "PROVISIONING_KEY_PLACEHOLDER"
        End Get
    End Property

    Private Shared ReadOnly Property ServiceImagePath As String
        Get
            Return CStr(Registry.GetValue("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\" & My.Resources.Content.WindowsServiceName, "ImagePath", String.Empty))
        End Get
    End Property

    Friend Shared ReadOnly Property ServiceIsInstalledLocally As Boolean
        Get
            Return Not String.IsNullOrEmpty(ServiceImagePath)
        End Get
    End Property

    Friend Shared ReadOnly Property ServiceFullPath As String
        Get
            Dim imagePath As String = ServiceImagePath
            If String.IsNullOrEmpty(imagePath) Then Return String.Empty
            imagePath = imagePath.Replace("""", "")
            If File.Exists(imagePath) Then Return imagePath
            Return String.Empty
        End Get
    End Property

    Friend Shared ReadOnly Property ServiceLocation As String
        Get
            If ServiceFullPath.Length = 0 Then Return String.Empty
            Return Path.GetDirectoryName(ServiceFullPath)
        End Get
    End Property

    ''' <summary>Shows why when the user is not a supervisor of this database.</summary>
    Friend Shared Function HasRights() As Boolean
        If Not HasSupervisorRights Then
            MessageBox.Show(My.Resources.Errors.InsufficientRights, My.Resources.Content.WebServiceName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        Return HasSupervisorRights
    End Function

End Class

''' <summary>
''' The query category a feature's app reads its queries from, made through the RE7 query engine
''' when the database has none of that name yet.
''' </summary>
Friend Module QueryCategories

    Friend Sub CreateQueryCategory(ByVal name As String)
        Dim categories As Object = CType(Common.SessionContext, BBInterfaces.IBBCOMRoomate).CreateObjectInSameApartment("REQuEx7.CQueryCategories")
        categories.Init(Common.SessionContext)
        Try
            If categories.Item(name) Is Nothing Then
                Dim category As Object = categories.Add()
                category.Name = name
                category.Save()
            End If
        Finally
            categories.CloseDown()
        End Try
    End Sub

End Module
End Namespace
