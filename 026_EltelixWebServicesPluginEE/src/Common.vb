' Holds plugin-wide shared state and helpers that the rest of the plugin reads through Shared
' members. InitializeGlobals fills this state from a host session context in a fixed order: it
' stores the context, loads settings, derives the database number, reads supervisor rights and
' general organisation info, records the plugin's own version, and then probes the locally
' installed Windows service. Later members read this state to choose between a hosted path and a
' local path. In the hosted path, endpoints come from a lazily created provisioning web service
' and the user's directory entry is looked up. In the local path, registry and configuration
' lookups find the installed service, its extension and its version.
Imports Eltelix.PIA.FE7.AFNInterfaces
Imports Eltelix.PIA.FE7.AFNLibB
Imports Eltelix.WebServices.CommonComponents
Imports Eltelix.WebServices.CommonComponents.DTO
Imports Eltelix.WebServices.CommonComponents.Utility
Imports Eltelix.WebServices.Plugin.EE.Features
Imports Microsoft.Win32
Imports System.Configuration
Imports System.DirectoryServices
Imports System.IO
Imports System.Reflection

''' <summary>
''' Every member is Shared, so any value set here is seen by every caller for the life of the
''' process.
''' </summary>
Friend NotInheritable Class Common

#Region " Global variables and properties available throughout the plugin "

    ''' <summary>
    ''' The private constructor stops instances from being created, because all access goes through
    ''' the Shared members.
    ''' </summary>
    Private Sub New()
    End Sub

    Private Shared _provisioningService As Provisioning.Service

    Private Shared _SessionContext As IBBSessionContext
    Friend Shared Property SessionContext() As IBBSessionContext
        Get
            Return _SessionContext
        End Get
        Set(ByVal value As IBBSessionContext)
            _SessionContext = value
        End Set
    End Property

    Private Shared _Settings As Settings
    Friend Shared Property Settings() As Settings
        Get
            Return _Settings
        End Get
        Set(ByVal value As Settings)
            _Settings = value
        End Set
    End Property

    Private Shared _DatabaseNumber As Integer
    Friend Shared Property DatabaseNumber() As Integer
        Get
            Return _DatabaseNumber
        End Get
        Set(ByVal value As Integer)
            _DatabaseNumber = value
        End Set
    End Property

    Private Shared _OrganizationName As String
    Friend Shared Property OrganizationName() As String
        Get
            Return _OrganizationName
        End Get
        Set(ByVal value As String)
            _OrganizationName = value
        End Set
    End Property

    Private Shared _MaxUsers As Integer
    Friend Shared Property MaxUsers() As Integer
        Get
            Return _MaxUsers
        End Get
        Set(ByVal value As Integer)
            _MaxUsers = value
        End Set
    End Property

    Private Shared _SerialNumber As String
    Friend Shared Property SerialNumber() As String
        Get
            Return _SerialNumber
        End Get
        Set(ByVal value As String)
            _SerialNumber = value
        End Set
    End Property

    Private Shared _Extension As String
    Friend Shared Property Extension() As String
        Get
            Return _Extension
        End Get
        Set(ByVal value As String)
            _Extension = value
        End Set
    End Property

    Private Shared _BBHosting As Boolean
    Friend Shared Property BBHosting() As Boolean
        Get
            Return _BBHosting
        End Get
        Set(ByVal value As Boolean)
            _BBHosting = value
        End Set
    End Property

    Private Shared _InstalledPluginVersion As Version
    Friend Shared Property InstalledPluginVersion() As Version
        Get
            Return _InstalledPluginVersion
        End Get
        Set(ByVal value As Version)
            _InstalledPluginVersion = value
        End Set
    End Property

    Private Shared _InstalledServiceVersion As Version = New Version(0, 0, 0, 0)
    Friend Shared Property InstalledServiceVersion() As Version
        Get
            Return _InstalledServiceVersion
        End Get
        Set(ByVal value As Version)
            _InstalledServiceVersion = value
        End Set
    End Property

    Friend Shared ReadOnly Property CurrentUserADPath() As String

        Get
            Dim userCurrentADPath As String = String.Empty

            ' Outside hosting, no directory lookup is made and the empty string is returned.
            If BBHosting Then
                ' Searches the directory for an account whose samaccountname equals the current
                ' Windows user name, and takes the path of the first hit. A missing match leaves
                ' the result empty.
                Dim domainSearcher As New DirectorySearcher("samaccountname=" + System.Environment.UserName)
                Try
                    Dim result As SearchResult = domainSearcher.FindOne()

                    If result IsNot Nothing Then
                        userCurrentADPath = result.Path
                    End If
                Finally
                    ' Disposing in Finally releases the searcher even when FindOne throws. The
                    ' exception still propagates to the caller.
                    domainSearcher.Dispose()
                End Try

                domainSearcher = Nothing
            End If

            Return userCurrentADPath
        End Get

    End Property

    Friend Shared ReadOnly Property DatabaseIsStamped() As Boolean
        Get
            ' True as soon as any configured app has a non-empty key, so one stamped app is
            ' enough.
            Return Settings.Apps.Any(Function(x) Not String.IsNullOrEmpty(x.Key))
        End Get
    End Property

    Friend Shared ReadOnly Property DatabaseIsStamped(service As Application) As Boolean
        Get
            ' First throws when Settings.Apps has no entry for the given service, so callers must
            ' pass an application that the settings contain.
            Return Not String.IsNullOrEmpty(Settings.Apps.First(Function(x) x.App = service).Key)
        End Get
    End Property

    Private Shared _HasSupervisorRights As Boolean
    Friend Shared Property HasSupervisorRights() As Boolean
        Get
            Return _HasSupervisorRights
        End Get
        Set(ByVal value As Boolean)
            _HasSupervisorRights = value
        End Set
    End Property

    Private Shared _WebServiceNeedsUpdating As Boolean
    Friend Shared Property WebServiceNeedsUpdating() As Boolean
        Get
            Return _WebServiceNeedsUpdating
        End Get
        Set(ByVal value As Boolean)
            _WebServiceNeedsUpdating = value
        End Set
    End Property

    Private Shared _WebServiceRolledBack As Boolean
    Friend Shared Property WebServiceRolledBack() As Boolean
        Get
            Return _WebServiceRolledBack
        End Get
        Set(ByVal value As Boolean)
            _WebServiceRolledBack = value
        End Set
    End Property

    Friend Shared ReadOnly Property WebServiceUrl(app As Application) As String
        Get
            Dim url As String

            If BBHosting Then
                ' In hosting, the endpoint is fetched from the provisioning service on every read,
                ' using the app's key. A result such as endpoint E with hosting extension X
                ' becomes "E/X".
                Dim reply As Provisioning.GetEndpointReply = ProvisioningService.GetEndpoint(Settings.GetAppSettings(app).Key,
                                                                        Feature.Get(app).ProvisioningApplication, True)
                url = reply.Endpoint + ("/" + Feature.Get(app).HostingExtension)
            Else
                ' Outside hosting, the fixed URL of the feature is used with no network call.
                url = Feature.Get(app).Url
            End If

            Return url
        End Get
    End Property

#End Region

#Region " Common common methods and properties used throughout the plugin "
    ''' <summary>
    ''' SessionContext must be set first, because GetDBNumber, the rights check and LoadGeneralInfo
    ''' all read it.
    ''' </summary>
    Friend Shared Sub InitializeGlobals(ByVal sc As IBBSessionContext)
        'Initialize the session context
        SessionContext = sc

        'Load the config settings from the XML file
        Settings = WebServicesSettings.Load(sc, True)

        DatabaseNumber = GetDBNumber()

        HasSupervisorRights = SessionContext.Security.HasSupervisorRights()

        LoadGeneralInfo()

        'Set the installed version
        InstalledPluginVersion = Assembly.GetExecutingAssembly().GetName.Version

        LoadServiceProps()

    End Sub

    Friend Shared Sub LoadServiceProps()
        ' In hosting, nothing here runs, so Extension and the service version keep their current
        ' values.
        If (Not BBHosting) Then
            If ServiceIsInstalledLocally Then
                ' The service's ImagePath in the registry gives the service executable. Its own
                ' .config holds the Extension override, and its folder holds the version file.
                Dim strImagePath As String = CType(Registry.GetValue("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\" + My.Resources.Content.WindowsServiceName, "ImagePath", String.Empty), String)
                If Not String.IsNullOrEmpty(strImagePath) Then
                    'Remove any quotes that would break opening the service configuration
                    strImagePath = strImagePath.Replace("""", "")
                    Try
                        'Open the configuration object for the running service
                        Dim serviceConfig As Configuration = ConfigurationManager.OpenExeConfiguration(strImagePath)

                        ' Starts from the settings default. A non-empty "Extension" app setting in
                        ' the service config then overrides it, while a missing or empty value
                        ' keeps the default.
                        Extension = Settings.Extension
                        Dim extensionElement As KeyValueConfigurationElement = serviceConfig.AppSettings.Settings("Extension")
                        If extensionElement IsNot Nothing Then
                            Dim ext As String = extensionElement.Value
                            If Not String.IsNullOrEmpty(ext) Then
                                Extension = ext
                            End If
                        End If

                        'Replace the web.config file name with the name of the file that contains the version info for the service.
                        Dim versionFile As String = Path.Combine(Path.GetDirectoryName(strImagePath), My.Resources.Content.ServiceVersionFileName)
                        'Set the service version now that we have its location
                        InstalledServiceVersion = New Version(FileVersionInfo.GetVersionInfo(versionFile).ProductVersion)

                        If InstalledServiceVersion < InstalledPluginVersion Then
                            WebServiceNeedsUpdating = True
                        End If

                    Catch ex As Exception
                        'If we couldn't get config settings from the installed service, use default values
                        Extension = Settings.Extension
                    End Try
                End If
            Else
                'Not installed locally, use default settings
                Extension = Settings.Extension
            End If
        End If
    End Sub

    Private Shared Sub LoadGeneralInfo()
        ' Init must come before Load, and CloseDown is called after the three fields are read.
        Dim objGenInfo As New CGeneralinfo
        With objGenInfo
            .Init(SessionContext)
            .Load()

            OrganizationName = CType(.Fields(EGENERALINFO7Fields.aftnFullName), String)
            MaxUsers = CType(.Fields(EGENERALINFO7Fields.aftnOptUsers), Integer)
            ' Caps the licensed user count, so 40 becomes 25 while 10 stays 10.
            If MaxUsers > 25 Then
                MaxUsers = 25
            End If
            SerialNumber = CType(.Fields(EGENERALINFO7Fields.aftcSerialNumber), String)

            .CloseDown()
        End With
        objGenInfo = Nothing
    End Sub

    Private Shared Function GetDBNumber() As Integer
        Dim strReg As String, ix As Integer
        strReg = SessionContext.RegRoot
        ' InStr is 1-based and case-insensitive here. For "Software\afnini_12", ix is 10, and
        ' zero-based Substring(16) skips the seven-character marker to give "12".
        ix = InStr(strReg, "afnini_", CompareMethod.Text)
        If ix > 0 Then
            ' Convert.ToInt32 throws if anything non-numeric follows the marker. A root without
            ' the marker yields 0.
            Return Convert.ToInt32(strReg.Substring(ix + 6))
        Else
            Return 0
        End If
    End Function
#End Region

#Region " Properties exposing web services "

    Friend Shared ReadOnly Property SupportedApplications() As Application()
        Get
            Return New Application() {Application.EECustom}
        End Get
    End Property

    Friend Shared ReadOnly Property ProvisioningService() As Provisioning.Service
        Get
            ' Created on first access and then reused, with its Url set once from Consts.
            If _provisioningService Is Nothing Then
                _provisioningService = New Provisioning.Service()
                _provisioningService.Url = Consts.UrlProvisioningService
            End If

            Return _provisioningService
        End Get
    End Property

    Private Shared _pluginUpdateService As AutoUpdate.UpdateService
    Friend Shared ReadOnly Property PluginUpdateService() As AutoUpdate.UpdateService
        Get
            If _pluginUpdateService Is Nothing Then
                _pluginUpdateService = New AutoUpdate.UpdateService
                _pluginUpdateService.Url = Consts.UrlPluginUpdateService
            End If
            Return _pluginUpdateService
        End Get
    End Property

    Private Shared _environment As Environment = Environment.Unknown
    Friend Shared ReadOnly Property EnvironmentConfig() As Environment
        Get
            ' Resolved from the app settings only on the first read. After that the cached value
            ' is returned, because every branch replaces Unknown.
            If (_environment = Environment.Unknown) Then
                Dim env As String = ConfigurationManager.AppSettings("Environment")

                If (Not String.IsNullOrEmpty(env)) Then
                    env = env.ToUpper()
                End If

                ' The match is case-insensitive through ToUpper. A missing, empty or unrecognised
                ' value, including Nothing, falls to Prod.
                Select Case env
                    Case "DEV"
                        _environment = Environment.Dev
                    Case "TEST"
                        _environment = Environment.Test
                    Case Else
                        _environment = Environment.Prod
                End Select
            End If

            Return _environment
        End Get
    End Property

#End Region

    Friend Shared ReadOnly Property ServiceLocation As String
        'To get to the service folder location we need to check the registry, the config file for the plugin assumes that the service is sitting next to the plugin which is not the case.
        Get
            Dim fullPath As String = ServiceFullPath
            ' Returns the folder of the service executable, or an empty string when the path is
            ' empty or the file is absent.
            If Not String.IsNullOrEmpty(fullPath) AndAlso File.Exists(fullPath) Then
                Return Path.GetDirectoryName(fullPath)
            Else
                Return String.Empty
            End If
        End Get
    End Property

    Friend Shared ReadOnly Property ServiceFullPath As String
        'To get to the service folder location we need to check the registry, the config file for the plugin assumes that the service is sitting next to the plugin which is not the case.
        Get
            Dim strImagePath As String = CType(Registry.GetValue("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\" + My.Resources.Content.WindowsServiceName, "ImagePath", String.Empty), String)
            If Not String.IsNullOrEmpty(strImagePath) Then
                'Remove any quotes that could mess up the file existing check
                strImagePath = strImagePath.Replace("""", "")

                ' Only a path that exists on disk is returned. A registry entry that points to a
                ' missing file gives an empty string.
                If File.Exists(strImagePath) Then
                    Return strImagePath
                End If
            End If

            Return String.Empty
        End Get
    End Property

    Friend Shared ReadOnly Property ServiceIsInstalledLocally As Boolean
        Get
            ' Tests only that the registry ImagePath value is present and does not check the file,
            ' unlike ServiceFullPath.
            Return Not String.IsNullOrEmpty(CType(Registry.GetValue("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\" + My.Resources.Content.WindowsServiceName, "ImagePath", String.Empty), String))
        End Get
    End Property

    Friend Shared Function HasRights() As Boolean
        If (Not (HasSupervisorRights)) Then
            ' Warns the user before returning False, so callers can stop an action with a single
            ' check and no message of their own.
            System.Windows.Forms.MessageBox.Show(My.Resources.Errors.InsufficientRights,
                            My.Resources.Content.WebServiceName,
                            System.Windows.Forms.MessageBoxButtons.OK,
                            System.Windows.Forms.MessageBoxIcon.Warning)
        End If

        Return HasSupervisorRights
    End Function

    Friend Shared Function GetSDLK() As String
        Dim arg1 As String = "laireS"
        Dim arg2 As String = "etaD"
        ' Reverses each literal with StrReverse and concatenates the second before the first.
        Return StrReverse(arg2) + StrReverse(arg1)
    End Function

    Friend Shared ReadOnly Property ProvisioningSDLK As String
        Get
            Return "PROVISIONING_KEY_PLACEHOLDER"
        End Get
    End Property

    Friend Shared ReadOnly Property PluginUpdateEnabled As Boolean
        Get
            ' Updates stay enabled unless WSDisableUpdateCheck parses as true.
            Return Not CheckConfigKey("WSDisableUpdateCheck")
        End Get
    End Property

    Friend Shared Function DebugMode() As Boolean
        Return CheckConfigKey("DebugMode")
    End Function

    Friend Shared Function CheckConfigKey(key As String) As Boolean
        Dim value As Boolean = False
        Dim appSetting = ConfigurationManager.AppSettings(key)

        If Not String.IsNullOrWhiteSpace(appSetting) Then
            ' A missing, blank or unparseable value such as "yes" leaves the result False.
            ' Boolean.TryParse accepts "true" in any letter case.
            Boolean.TryParse(appSetting, value)
        End If

        Return value
    End Function
End Class
