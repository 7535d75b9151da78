' Shows and manages the state of a mobile web service and of the database key that activates it;
' the service runs either as a local Windows service or hosted when Utility.BBHosting is set. Load
' gathers state from the session, the service's registry entry, the service's exe configuration
' file and license data into private flags. SetupFormControls turns those flags into label text,
' colors, link visibility and layout. Link and button handlers run InstallForm, ProgressForm or
' EditDomainForm dialogs, update the flags and the property bag, save the bag, and call
' SetupFormControls again so the display follows the new state. Install, uninstall, activate and
' deactivate call HasRights first and stop when it returns False.
Imports System.ServiceProcess
Imports System.IO
Imports Eltelix.PIA.RE7
Partial Friend Class MainForm
    ''' <summary>
    ''' Session passed in by the constructor; Load reads rights, the registry root, general info and
    ''' license data through it, so it must be set before the form loads.
    ''' </summary>
    Private _sessionContext As BBInterfaces.IBBSessionContext
    ''' <summary>
    ''' Holds the key, server name and endpoint URL. Handlers change its properties and then call
    ''' Save; it is disposed when the form closes.
    ''' </summary>
    Private _bag As MobileWSEPropertyBag
    ''' <summary>
    ''' True when the bag holds a non-empty key. This flag drives the database status, the key
    ''' display and which help group is shown.
    ''' </summary>
    Private _databaseIsStamped As Boolean
    ''' <summary>
    ''' True when the service's registry entry has a non-empty ImagePath. Install sets it and
    ''' uninstall clears it.
    ''' </summary>
    Private _serviceIsInstalledLocally As Boolean
    Private _hasSupervisorRights As Boolean
    Private _installPath As String
    ''' <summary>
    ''' Set in Load by comparing the serial number with a fixed value.
    ''' </summary>
    Private _isSampleData As Boolean
    ''' <summary>
    ''' Cached result of the last connection check. It comes from the initial-load progress dialog
    ''' or from TestConnection, and uninstall clears it.
    ''' </summary>
    Private _pingSuccess As Boolean
    ''' <summary>
    ''' Gates the silent TestConnection inside SetupFormControls. Load sets it to False before its
    ''' first SetupFormControls call.
    ''' </summary>
    Private _pingNeeded As Boolean = True
    ''' <summary>
    ''' Domain read from, and written to, the "Domain" app setting in the service's config file.
    ''' </summary>
    Private _domainName As String
    Private _connectedToADomain As Boolean
    ''' <summary>
    ''' A single tooltip reused by each copy-key click and disposed when the form closes.
    ''' </summary>
    Private ReadOnly _copyKeyTip As New ToolTip


    Public Sub New()
        InitializeComponent()

    End Sub
    ''' <summary>
    ''' Opens the form without the authentication-error flag, passing False to the two-argument
    ''' constructor.
    ''' </summary>
    Public Sub New(ByVal sessionContext As BBInterfaces.IBBSessionContext)
        Me.New(sessionContext, False)
    End Sub

    ''' <summary>
    ''' Chains to the parameterless constructor so the designer controls exist before the bag is
    ''' built from the session and the title is set.
    ''' </summary>
    Public Sub New(ByVal sc As BBInterfaces.IBBSessionContext, ByVal handlingAuthenticationError As Boolean)
        Me.New()
        Me._sessionContext = sc
        Me._bag = New MobileWSEPropertyBag(Me._sessionContext)
        Me.Text = My.Resources.Content.WebServiceName
    End Sub

    ''' <summary>
    ''' Sets up the form's controls based on current state
    ''' </summary>
    Private Sub SetupFormControls()
        ' A local service reports its real running state. Otherwise the server label only shows
        ' whether the last ping succeeded.
        If _serviceIsInstalledLocally Then
            RefreshServiceStatus()
        Else
            If _pingNeeded Then
                _pingSuccess = TestConnection(True)
            End If
            If _pingSuccess Then
                Me.lblServerStatusValue.Text = My.Resources.Content.Status_Installed
                Me.lblServerStatusValue.ForeColor = Color.Green
            Else
                Me.lblServerStatusValue.Text = My.Resources.Content.Status_NotInstalled
                Me.lblServerStatusValue.ForeColor = Color.Red
            End If
        End If

        ' Start and stop make sense only for a locally registered service. The refresh button
        ' stays hidden whatever the state.
        Me.btnStartService.Visible = _serviceIsInstalledLocally
        Me.btnStopService.Visible = _serviceIsInstalledLocally
        Me.btnRefreshService.Visible = False

        If _databaseIsStamped Then
            Me.lblDatabaseStatusValue.Text = My.Resources.Content.Status_Active
            Me.lblDatabaseStatusValue.ForeColor = Color.Green
        Else
            Me.lblDatabaseStatusValue.Text = My.Resources.Content.Status_Inactive
            Me.lblDatabaseStatusValue.ForeColor = Color.Red
        End If

        ' Install is offered only when there is no local service and no reachable endpoint. For
        ' example, a successful ping with no local service hides install and shows "Installed".
        Me.lnkInstall.Visible = Not _serviceIsInstalledLocally AndAlso Not _pingSuccess
        Me.lnkUninstall.Visible = _serviceIsInstalledLocally

        ' Activation needs a service to talk to, either local or hosted, and applies only while no
        ' key is stored.
        Me.lnkActivate.Visible = (_serviceIsInstalledLocally OrElse Utility.BBHosting) AndAlso Not _databaseIsStamped
        Me.lnkDeactivate.Visible = _databaseIsStamped
        Me.lnkTestConnection.Visible = _databaseIsStamped AndAlso Not Utility.BBHosting

        ' When deactivate shows without the test link, it takes over the test link's position so
        ' no empty slot is left.
        If lnkDeactivate.Visible AndAlso Not lnkTestConnection.Visible Then
            lnkDeactivate.Location = lnkTestConnection.Location
        End If

        ' A stamped database shows its key in regular type. Otherwise the label is hidden, or
        ' shows the not-installed help text, and is set in italics.
        If _databaseIsStamped Then
            lblKeyValue.Text = _bag.Key
            lblKeyValue.Font = New System.Drawing.Font(lblKeyValue.Font, FontStyle.Regular)
            lblKeyValue.Visible = True
        Else
            If _serviceIsInstalledLocally OrElse Utility.BBHosting Then
                lblKeyValue.Visible = False
            Else
                lblKeyValue.Text = My.Resources.Content.Help_NotInstalled
                lblKeyValue.Visible = True
            End If
            Me.lblKeyValue.Font = New System.Drawing.Font(lblKeyValue.Font, FontStyle.Italic)
        End If

        Me.lnkCopyKey.Visible = _databaseIsStamped
        Me.lnkCopyKey.Enabled = _databaseIsStamped
        Me.lnkEmailKey.Visible = _databaseIsStamped
        Me.lnkEmailKey.Enabled = _databaseIsStamped

        lblDomainValue.Text = _domainName

        ' The visibility before this call is kept so the 65-pixel shift below happens only when
        ' the group actually appears or disappears. Repeated refreshes therefore do not stack
        ' offsets; for example, a Height of 400 becomes 465 once and stays there.
        Dim originalVisibility As Boolean = authenticationGroup.Visible
        authenticationGroup.Visible = Not Utility.BBHosting AndAlso _serviceIsInstalledLocally AndAlso _connectedToADomain
        If authenticationGroup.Visible <> originalVisibility Then ' this indicates a change in the group box's presence
            ' The form grows and the controls below the group move down by the same amount. The
            ' hide branch undoes exactly this change.
            If authenticationGroup.Visible Then
                Me.Height = Me.Height + 65
                lblOK.Top = lblOK.Top + 65
                grpHelpActive.Top = grpHelpActive.Top + 65
                grpHelpInactive.Top = grpHelpInactive.Top + 65
                grpHelpUninstalled.Top = grpHelpUninstalled.Top + 65
            Else
                grpHelpActive.Top = grpHelpActive.Top - 65
                grpHelpInactive.Top = grpHelpInactive.Top - 65
                grpHelpUninstalled.Top = grpHelpUninstalled.Top - 65
                lblOK.Top = lblOK.Top - 65
                Me.Height = Me.Height - 65
            End If
        End If

        ' Exactly one help group is visible: active when a key exists, inactive when a service is
        ' available but there is no key, and uninstalled otherwise.
        If _databaseIsStamped Then
            Me.grpHelpActive.Visible = True
            Me.grpHelpInactive.Visible = False
            Me.grpHelpUninstalled.Visible = False
        Else
            If _serviceIsInstalledLocally OrElse Utility.BBHosting Then
                Me.grpHelpActive.Visible = False
                Me.grpHelpInactive.Visible = True
                Me.grpHelpUninstalled.Visible = False
            Else
                Me.grpHelpActive.Visible = False
                Me.grpHelpInactive.Visible = False
                Me.grpHelpUninstalled.Visible = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Updates UI with current service running state
    ''' </summary>
    Private Sub RefreshServiceStatus()
        ' The controller is opened by the service name from resources. Reading Status queries the
        ' service control manager, and the Using block releases the controller afterwards.
        Using ctrlr As New ServiceController(My.Resources.Content.WindowsServiceName)
            If ctrlr IsNot Nothing Then
                If ctrlr.Status = ServiceControllerStatus.Running Then
                    Me.lblServerStatusValue.Text = My.Resources.Content.Status_Running
                    Me.lblServerStatusValue.ForeColor = Color.Green
                Else
                    Me.lblServerStatusValue.Text = My.Resources.Content.Status_Stopped
                    Me.lblServerStatusValue.ForeColor = Color.Red
                End If
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Attempts to connect to the service through its defined endpoint
    ''' </summary>
    ''' <param name="silent">Toggles messagebox statuses</param>
    Private Function TestConnection(ByVal silent As Boolean) As Boolean
        ' Stays False unless the response matches, so any exception or mismatch returns False.
        Dim result As Boolean
        Dim toSend As String = "PingTest"
        Dim response As String = String.Empty

        Dim endpoint As String = Utility.EndpointUrl
        ' Hosted endpoints carry an extra path segment, giving base +
        ' "/EltelixMobileService/Ping?value=PingTest" instead of base + "/Ping?value=PingTest".
        If Utility.BBHosting Then
            endpoint = endpoint + "/EltelixMobileService"
        End If
        ' The probe value travels as the query string, and the service is expected to echo it
        ' back.
        endpoint = endpoint + "/Ping?value=" + toSend

        Dim request As System.Net.WebRequest = System.Net.WebRequest.Create(endpoint)
        Dim reader As StreamReader = Nothing
        Try
            ' The response is read completely inside the Using block. The reader is closed in
            ' Finally so it is released on both the success path and the failure path.
            Using res As System.Net.WebResponse = request.GetResponse()
                reader = New StreamReader(res.GetResponseStream())
                response = reader.ReadToEnd()
            End Using

            ' The service returns the echoed value as a quoted string, so the expected body is
            ' "PingTest" including the double quotes. A bare PingTest counts as a failure.
            If response = """" + toSend + """" Then
                result = True
            End If
            ' Silent callers, such as SetupFormControls, get only the Boolean. Interactive callers
            ' also get a message box with the outcome.
            If Not silent Then
                If result Then
                    MessageBox.Show(My.Resources.Content.ConnectionSuccessful, My.Resources.Content.WebServiceName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show(My.Resources.Errors.ConnectionUnsuccessful, My.Resources.Content.WebServiceName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If

        Catch ex As Exception
            ' On failure, the exception text is added under the generic failure message, but only
            ' when not silent.
            If Not silent Then
                MessageBox.Show(My.Resources.Errors.ConnectionUnsuccessful + vbNewLine + vbNewLine + ex.Message, _
                    My.Resources.Content.WebServiceName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Finally
            If reader IsNot Nothing Then
                reader.Close()
            End If
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Checks that current user has supervisor rights
    ''' </summary>
    Private Function HasRights() As Boolean
        ' Warns the user when rights are missing. Callers return early on False, so no dialog
        ' opens and no state changes.
        If Not _hasSupervisorRights Then
            MessageBox.Show(My.Resources.Errors.InsufficientRights, My.Resources.Content.WebServiceName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        Return _hasSupervisorRights

    End Function

    ''' <summary>
    ''' Writes the domain into the "Domain" app setting of the service's exe configuration. Nothing
    ''' is written when the service's registry entry has no ImagePath.
    ''' </summary>
    Private Sub SaveDomainName(ByVal domain As String)
        ' first, make sure the value exists -- i.e. that there's a proper installation
        Dim psPath As String = CStr(Microsoft.Win32.Registry.GetValue("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\" + My.Resources.Content.WindowsServiceName, "ImagePath", String.Empty))

        ' ImagePath is the service executable, and OpenExeConfiguration opens that executable's
        ' .config file.
        If Not String.IsNullOrEmpty(psPath) Then
            ' open up the mobile service's config file
            Dim config As System.Configuration.Configuration = System.Configuration.ConfigurationManager.OpenExeConfiguration(psPath)
            ' get the domain element based off the key
            Dim element As System.Configuration.KeyValueConfigurationElement = config.AppSettings.Settings("Domain")
            If Not element Is Nothing Then
                ' only save the config if it has changed
                If Not element.Value = domain Then ' the key was found and the domain has changed
                    element.Value = domain
                    config.Save()
                End If
            Else
                ' the key is missing, which should never happen since it is set up during installation
                config.AppSettings.Settings.Add("Domain", domain)
                config.Save()
            End If
        End If
    End Sub


    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim needsUpdate As Boolean = False

        ' Each flag below is read once here. The handlers then keep the flags in step with the
        ' actions they perform.
        Me._hasSupervisorRights = Me._sessionContext.Security.HasSuperVisorRights(0) ' check security rights
        Me._databaseIsStamped = Len(Me._bag.Key) > 0 ' if the key is present, then the database is stamped
        Me._serviceIsInstalledLocally = Not String.IsNullOrEmpty(CStr(Microsoft.Win32.Registry.GetValue("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\" & My.Resources.Content.WindowsServiceName, "ImagePath", String.Empty)))

        Dim regRoot As String = _sessionContext.RegRoot
        ' InStr is 1-based, so Substring(pos + 5) starts just after "reini_". For example,
        ' "ABC\reini_12" gives pos 5 and Substring(10), which is "12", so the database number is
        ' 12.
        Dim pos As Integer = InStr(regRoot, "reini_", CompareMethod.Text)
        If (pos > 0) Then
            Utility.DatabaseNumber = Convert.ToInt32(regRoot.Substring(pos + 5))
        End If

        ' General info is loaded, read and closed before the license check, and the organization,
        ' user limit and serial number are stored in Utility.
        Dim info As New RELibB.CGenInfoClass()
        info.Init(_sessionContext)
        info.Load()
        Utility.OrganizationName = CStr(info.Fields(RELibB.EGENINFOFields.giTblGenInfo_strOrganization))
        Utility.MaxUsers = CInt(info.Fields(RELibB.EGENINFOFields.giTblGenInfo_lMaxUsers))
        ' Caps the user count at 25; for example, 40 becomes 25 and 10 stays 10.
        If Utility.MaxUsers > 25 Then
            Utility.MaxUsers = 25
        End If
        Utility.SerialNumber = CStr(info.Fields(RELibB.EGENINFOFields.giTblGenInfo_SerialNumber))
        info.CloseDown()

        ' Retrieve information from the License Manager
        _isSampleData = Utility.SerialNumber.Equals("WRE11111", StringComparison.InvariantCultureIgnoreCase)

        Dim lic As New RELibB.CCommonCodeClass()
        lic.Init(Me._sessionContext)
        ' The common-code object is cast to its interface to ask whether the Mobile Enterprise
        ' product type is licensed.
        Utility.MobileEnterprise = CType(lic, RELibB._CCommonCode).ProductIs(BBInterfaces.EBBProductTypes.eProdMobileEnterprise)
        lic.CloseDown()

        ' If our service is hosted on BB we only need to know the database status, and we already know that by now.
        Utility.BBHosting = CBool(CType(_sessionContext, BBInterfaces.IBBSessionContext2).SessionEnvironment(BBInterfaces.EBBEnvironmentOptions.forceBBHosting))
        ' In hosted mode there is no local service to show, so the service group is hidden and
        ' everything below it moves up by 65 pixels with the form shrinking to match.
        If Utility.BBHosting Then
            'change UI
            serviceGroup.Visible = False
            databaseGroup.Top = databaseGroup.Top - 65
            grpHelpActive.Top = grpHelpActive.Top - 65
            grpHelpInactive.Top = grpHelpInactive.Top - 65
            grpHelpUninstalled.Top = grpHelpUninstalled.Top - 65
            lblOK.Top = lblOK.Top - 65
            Me.Height = Me.Height - 65
        Else
            ' Domain membership later decides whether the authentication group can appear.
            _connectedToADomain = NetworkInformation.LocalComputer.Status = NetworkInformation.JoinStatus.Domain

            Dim psPath As String = CStr(Microsoft.Win32.Registry.GetValue("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\" + My.Resources.Content.WindowsServiceName, "ImagePath", String.Empty))
            If Not String.IsNullOrEmpty(psPath) Then
                ' open up the mobile service's config file
                Dim config As System.Configuration.Configuration = System.Configuration.ConfigurationManager.OpenExeConfiguration(psPath)
                ' get the domain element based off the key
                Dim element As System.Configuration.KeyValueConfigurationElement = config.AppSettings.Settings("Domain")
                If Not element Is Nothing Then
                    ' the key was found
                    _domainName = element.Value
                End If
            End If
        End If

        ' set the ADPath of the current user
        If Utility.BBHosting Then
            ' In hosted mode, the current Windows user is looked up in the directory by account
            ' name. If a match is found, its path is stored as the user's AD path.
            Using searcher As New DirectoryServices.DirectorySearcher("samaccountname=" + Environment.UserName)
                Dim result As DirectoryServices.SearchResult = searcher.FindOne()
                If Not result Is Nothing Then
                    Utility.CurrentUserADPath = result.Path
                End If
            End Using
        End If

        If Not Utility.BBHosting Then
            ' This assembly's version is shown on the form and later compared with the installed
            ' service's file version.
            Dim newVersion As Version = Me.GetType.Assembly.GetName.Version
            lblVersion.Text = "Ver: " & newVersion.ToString

            If _serviceIsInstalledLocally Then
                Dim psPath As String = CStr(Microsoft.Win32.Registry.GetValue("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\" + My.Resources.Content.WindowsServiceName, "ImagePath", String.Empty))
                If Not String.IsNullOrEmpty(psPath) Then
                    ' open up the mobile service's config file
                    Dim config As System.Configuration.Configuration = System.Configuration.ConfigurationManager.OpenExeConfiguration(psPath)
                    ' get the extension element based off the key
                    Dim element As System.Configuration.KeyValueConfigurationElement = config.AppSettings.Settings("Extension")
                    ' A non-empty "Extension" setting is appended to the service bus base to build
                    ' the endpoint URL. Without it, Utility.EndpointUrl keeps its prior value.
                    If Not element Is Nothing Then
                        ' the key was found
                        Dim endpointExtension As String = element.Value
                        If Not String.IsNullOrEmpty(endpointExtension) Then
                            ' append extension to url base
                            Utility.EndpointUrl = Utility.ServiceBusBaseUrl + endpointExtension
                        End If
                    End If

                    ' check to see if we need to update the current Mobile service
                    Dim versionInfo As FileVersionInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(psPath)
                    Dim oldVersion As New Version(versionInfo.FileVersion)
                    If oldVersion < newVersion Then
                        needsUpdate = True
                    End If
                End If
            Else
                ' Without a local service, the endpoint saved in the bag is used, such as one
                ' saved by an install on another machine.
                Utility.EndpointUrl = Me._bag.EndpointUrl
            End If
        End If

        If Me._databaseIsStamped Then
            ' For a stamped database, a progress dialog runs the initial load with the key and
            ' reports whether the ping succeeded.
            Dim mainFormProgOpt As New MainFormProgressOptions
            mainFormProgOpt.Action = MainFormProgressOptions.ActionType.InitialLoad
            mainFormProgOpt.Key = _bag.Key
            Using progressDialog As New ProgressForm(mainFormProgOpt)
                progressDialog.ShowDialog()
                _pingSuccess = mainFormProgOpt.PingSuccess
            End Using
        End If

        ' Load clears this before it first calls SetupFormControls. Later refreshes therefore
        ' reuse the cached _pingSuccess, which stays False when the database is not stamped and
        ' is cleared on uninstall.
        _pingNeeded = False

        ' update the form based on current state
        Me.SetupFormControls()

        ' The update prompt appears only after the form is laid out. Answering No closes the form
        ' rather than running it against an older service.
        If needsUpdate Then
            If MessageBox.Show(My.Resources.Content.UpdatedWebServiceAvailable, My.Resources.Content.WebServiceName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                'launch the installation
                Dim installationForm As New InstallForm
                ' Runs the installer in update mode and then rereads the running state, because
                ' the update may have stopped or restarted the service.
                installationForm.Action = InstallOptions.ActionType.Update
                Using installer As InstallForm = installationForm
                    installer.ShowDialog()
                End Using
                Me.RefreshServiceStatus()
            Else
                ' cancel launching the form at all; don't force installation
                Me.Close()
            End If
        End If

    End Sub

    Private Sub lnkInstall_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkInstall.LinkClicked
        If Not HasRights() Then
            Return
        End If

        ' Proceeds when there is no key yet, or when the user answers anything but No to the
        ' already-stamped warning.
        If String.IsNullOrEmpty(Me._bag.Key) OrElse MessageBox.Show(My.Resources.Content.DatabaseAlreadyStamped, My.Resources.Content.WebServiceName, MessageBoxButtons.YesNo, MessageBoxIcon.Information) <> System.Windows.Forms.DialogResult.No Then
            ' Install the service
            Using installDialog As New InstallForm
                Dim result As DialogResult
                installDialog.Action = InstallOptions.ActionType.Install
                result = installDialog.ShowDialog()
                If result = System.Windows.Forms.DialogResult.OK Then
                    ' The install dialog may return without a key, so install can succeed while
                    ' the database stays unstamped.
                    If Len(installDialog.Key) > 0 Then
                        Me._bag.Key = installDialog.Key
                        Me._databaseIsStamped = True
                    End If

                    ' Records this machine and the endpoint in the bag before saving, so other
                    ' machines can find the service.
                    Me._bag.ServerName = My.Computer.Name
                    Me._bag.EndpointUrl = Utility.EndpointUrl
                    Me._serviceIsInstalledLocally = True

                    _bag.Save()

                    ' The domain name and the layout are refreshed after the save. A query
                    ' category is then created because the service is now in use.
                    _domainName = GetDomainName()

                    Me.SetupFormControls()

                    CreateMobileQueryCategory()

                End If
            End Using
        End If
    End Sub

    Private Sub lnkUninstall_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkUninstall.LinkClicked
        If Not HasRights() Then
            Return
        End If

        ' The uninstall dialog gets the current key so it can deactivate as well when asked.
        Using installDialog As New InstallForm
            Dim result As DialogResult
            installDialog.Action = InstallOptions.ActionType.Uninstall
            installDialog.Key = _bag.Key

            result = installDialog.ShowDialog()
            If result = System.Windows.Forms.DialogResult.OK Then
                ' The key is cleared only when the user chose to deactivate too. Otherwise the
                ' database stays stamped while the service is removed.
                If installDialog.UninstallAndDeactivate Then
                    Me._bag.Key = String.Empty
                    Me._databaseIsStamped = False
                End If

                Me._bag.ServerName = String.Empty
                Me._bag.EndpointUrl = String.Empty
                Me._serviceIsInstalledLocally = False
                ' Cleared so the next SetupFormControls shows the server as not installed instead
                ' of a stale ping result.
                _pingSuccess = False

                _bag.Save()

                ' The endpoint is cleared in both the bag and Utility so later probes do not
                ' target the removed service.
                Utility.EndpointUrl = String.Empty

                Me.SetupFormControls()
            End If
        End Using
    End Sub

    Private Sub lnkTestConnection_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkTestConnection.LinkClicked
        ' The test runs inside the progress dialog; this handler does not change any state.
        Dim mainFormProgOpt As New MainFormProgressOptions
        mainFormProgOpt.Action = MainFormProgressOptions.ActionType.TestConnection
        Using progressDialog As New ProgressForm(mainFormProgOpt)
            progressDialog.ShowDialog()
        End Using
    End Sub

    Private Sub lnkActivate_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkActivate.LinkClicked
        Dim result As DialogResult

        If Not HasRights() Then
            Return
        End If

        Using installDialog As New InstallForm
            installDialog.Action = InstallOptions.ActionType.Activate

            result = installDialog.ShowDialog()
            If result = System.Windows.Forms.DialogResult.OK Then
                ' The database is marked stamped only when the dialog returns a key. The endpoint
                ' is stored only for non-hosted setups, where Utility.EndpointUrl came from the
                ' local config.
                If Len(installDialog.Key) > 0 Then
                    Me._bag.Key = installDialog.Key
                    If Not Utility.BBHosting Then
                        Me._bag.EndpointUrl = Utility.EndpointUrl
                    End If
                    _bag.Save()
                    Me._databaseIsStamped = True
                End If


                Me.SetupFormControls()

                ' A query category is created after activation, as it is after install.
                CreateMobileQueryCategory()

            End If
        End Using
    End Sub

    Private Sub lnkDeactivate_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkDeactivate.LinkClicked
        If Not HasRights() Then
            Return
        End If

        ' Any answer other than No continues to deactivation.
        If MessageBox.Show(My.Resources.Content.DeactivateConfirmation, My.Resources.Content.WebServiceName, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        Dim mainFormProgOpt As New MainFormProgressOptions
        mainFormProgOpt.Action = MainFormProgressOptions.ActionType.Deactivate
        mainFormProgOpt.Key = _bag.Key
        ' The progress dialog performs the deactivation with the current key. The key is cleared
        ' and saved only when it returns OK, so a failed or cancelled run leaves the state as it
        ' was.
        Using progressDialog As New ProgressForm(mainFormProgOpt)
            Dim res As DialogResult = progressDialog.ShowDialog()
            If res = System.Windows.Forms.DialogResult.OK Then
                _databaseIsStamped = False
                _bag.Key = String.Empty
                _bag.Save()
                SetupFormControls()
            End If
        End Using
    End Sub

    Private Sub btnStartService_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnStartService.Click
        Dim mainFormProgOpt As New MainFormProgressOptions
        mainFormProgOpt.Action = MainFormProgressOptions.ActionType.StartService
        ' The status is refreshed after the dialog whatever its result, so the label shows the
        ' actual state even if the start failed.
        Using progressDialog As New ProgressForm(mainFormProgOpt)
            progressDialog.ShowDialog()
        End Using
        RefreshServiceStatus()
    End Sub

    Private Sub btnStopService_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnStopService.Click
        Dim mainFormProgOpt As New MainFormProgressOptions
        mainFormProgOpt.Action = MainFormProgressOptions.ActionType.StopService
        ' As with start, the status is reread after the dialog closes whatever its result.
        Using progressDialog As New ProgressForm(mainFormProgOpt)
            progressDialog.ShowDialog()
        End Using
        RefreshServiceStatus()
    End Sub

    Private Sub btnRefreshService_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRefreshService.Click
        RefreshServiceStatus()
    End Sub

    Private Sub lblOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOK.Click
        ' Ending with DialogResult OK lets the caller of ShowDialog tell this close apart from
        ' closing the window directly.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub


    Private Sub MainForm_Closed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Closed
        ' The bag is Nothing when only the parameterless constructor ran, hence the check before
        ' Dispose.
        If Me._bag IsNot Nothing Then
            Me._bag.Dispose()
        End If
        _copyKeyTip.Dispose()
    End Sub

    Private Sub MainForm_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseMove
        ' Moving over the form clears the hover border on the OK label, in case its MouseLeave did
        ' not arrive.
        Me.lblOK.BorderStyle = System.Windows.Forms.BorderStyle.None

    End Sub

    Private Sub lblOK_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles lblOK.MouseEnter
        If Type.GetType("Mono.Runtime") IsNot Nothing Then Return ' Mono: a new border recreates the label's window and loses the click
        Me.lblOK.BorderStyle = Windows.Forms.BorderStyle.FixedSingle

    End Sub

    Private Sub lblOK_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles lblOK.MouseLeave
        Me.lblOK.BorderStyle = System.Windows.Forms.BorderStyle.None
    End Sub

    Private Sub lnkCopyKey_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCopyKey.LinkClicked
        ' Copies the key to the clipboard
        Windows.Forms.Clipboard.SetText(lblKeyValue.Text)

        ' display a tooltip to let the user know it's been copied
        Dim x As Integer = lnkCopyKey.Left + lnkCopyKey.Parent.Left + lnkCopyKey.Width + 10
        ' The tooltip is placed in form coordinates by adding the parent container's offset to the
        ' link's position: 10 pixels right of the link and 28 pixels below its top. It shows for
        ' 1000 milliseconds.
        Dim y As Integer = lnkCopyKey.Top + lnkCopyKey.Parent.Top + 28
        Dim t As ToolTip = _copyKeyTip
        t.Show(My.Resources.Content.CopyKeySuccess, Me, x, y, 1000)
    End Sub

    Private Sub lnkEmailKey_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkEmailKey.LinkClicked
        ' Email the key
        Dim subject As String = "The Raiser's Edge Mobile"
        ' "%0A" is a URL-encoded line feed, so the mailto body breaks into lines in the mail
        ' client.
        Dim newLine As String = "%0A"
        Dim body As String = "You are only a few steps away from accessing The Raiser’s Edge information on your mobile device!" & newLine & newLine & _
                             "1. Download The Raiser’s Edge mobile app by Eltelix from your respective app store, such as Apple iTunes, or the Android or Blackberry marketplaces." & newLine & newLine & _
                             "2. After you download the app, add your account with your Raiser’s Edge username, and the key below:" & newLine & _
                             "Key: " & _bag.Key & newLine & newLine & _
                             "3. Finally, to sign in to the app, enter your Raiser’s Edge password." & newLine & newLine & _
                             "If you do not have a Raiser’s Edge username, or have forgotten it, please see your Raiser’s Edge administrator."

        ' Starting a mailto URI opens the default mail client through the shell with the subject
        ' and body filled in. Any failure falls back to a message telling the user to copy the key
        ' instead.
        Dim mailUri As String = String.Format("mailto:?subject={0}&body={1}", subject, body)
        Try
            System.Diagnostics.Process.Start(mailUri)
        Catch ex As Exception
            MessageBox.Show("Unable to launch email client. Please copy the key using the link provided and manually distribute it to your users.", My.Resources.Content.WebServiceName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub lnkEditDomain_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkEditDomain.LinkClicked
        Using domainDialog As New EditDomainForm()
            domainDialog.Text = My.Resources.Content.WebServiceName
            domainDialog.txtDomain.Text = _domainName
            ' Cancel leaves everything unchanged. OK trims the text, writes it to the service's
            ' config, and updates the label.
            If domainDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                _domainName = Trim(domainDialog.txtDomain.Text)
                SaveDomainName(_domainName)
                lblDomainValue.Text = _domainName
            End If
        End Using
    End Sub
End Class
