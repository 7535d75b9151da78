' Builds the configuration dialog shown from the dashboard. Build wraps the markup from Body,
' whose service and Windows Authentication panels carry cmd attributes that Body pairs with
' handler functions through ModalHandler entries. The service handlers drive the Windows service
' through ProgressForm and SetupForm dialogs, then ask for the modal or the dashboard to refresh.
' The domain in the authentication panel comes from GetDomainName, which tries the service
' config's Domain setting, then the most common domain among active Windows-auth logons, then the
' machine's domain, and writes its answer back through SaveDomainName. _domainName holds the last
' value shown so EditDomain can prefill its text box.
Imports Eltelix.WebServices.Plugin.EE.Setup.Wizard
Imports System.Configuration
Imports System.DirectoryServices.ActiveDirectory
Imports System.ServiceProcess

Public Class ConfigurationModal
    Inherits Modal

#Region "Properties"
    Public Event FeatureUpdated()
    ''' <summary>
    ''' Both Id and Build use this constant, so the identifier the base Modal sees stays the same in
    ''' both places.
    ''' </summary>
    Public Const CONFIG_MODAL_ID As String = "dlgConfiguration"
    ''' <summary>
    ''' Evaluated once, when the instance is created. It is true only when the registry holds a
    ''' non-empty ImagePath for the service named in the resources. Registry.GetValue returns the
    ''' String.Empty default when the value is absent and Nothing when the key is absent, and both
    ''' count as not installed. UninstallService clears it after a confirmed uninstall.
    ''' </summary>
    Private _serviceIsInstalledLocally As Boolean = Not String.IsNullOrEmpty(Microsoft.Win32.Registry.GetValue("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\" & My.Resources.Content.WindowsServiceName, "ImagePath", String.Empty))
    ''' <summary>
    ''' Set by GetDomainName on every render and by EditDomain after the user confirms. EditDomain
    ''' reads it to prefill its dialog.
    ''' </summary>
    Private _domainName As String

    Friend Overrides ReadOnly Property Id As String
        Get
            Return CONFIG_MODAL_ID
        End Get
    End Property
#End Region

#Region "Constructor"
    Friend Sub New()
    End Sub
#End Region

#Region "Methods"
#Region "AddSegment"
#Region "Build"
    ''' <summary>
    ''' Body is evaluated on each call, so every build re-reads the service status and the domain.
    ''' The OK button is wired to Save.
    ''' </summary>
    Friend Overrides Function Build() As ModalData
        Return Build(CONFIG_MODAL_ID, "Configuration Options", Body(), True, "OK", AddressOf Save, vbNullString, Function(formValues) New ModalReturn() With {.RefreshDashboard = True})
    End Function
#End Region

#Region "Body"
    Private Function Body() As ModalData
        Dim data As New ModalData
        ' Each Command string is the same as a cmd attribute on a button or link in ServiceBody or
        ' WindowsAuthBody. That pairing is how a click reaches its handler, so renaming one side
        ' alone breaks the link.
        data.Handlers.Add(New ModalHandler() With {.Command = "configform_startservice", .Handler = AddressOf StartService, .Modal = Me})
        data.Handlers.Add(New ModalHandler() With {.Command = "configform_stopservice", .Handler = AddressOf StopService, .Modal = Me})
        data.Handlers.Add(New ModalHandler() With {.Command = "configform_restartservice", .Handler = AddressOf RestartService, .Modal = Me})
        data.Handlers.Add(New ModalHandler() With {.Command = "configform_uninstallservice", .Handler = AddressOf UninstallService, .Modal = Me})
        data.Handlers.Add(New ModalHandler() With {.Command = "configform_editdomain", .Handler = AddressOf EditDomain, .Modal = Me})
        ' An embedded expression that evaluates to Nothing adds no node to the element, so only
        ' the panels that return content appear.
        data.Markup = <p>
                              <%= ServiceBody() %>
                              <%= WindowsAuthBody() %>
                              <%= DetailsBody() %>
                          </p>
        Return data
    End Function
#End Region
#End Region

#Region "Private Methods"
#Region "ServiceBody"
    ''' <summary>
    ''' The status cell is filled at render time by GetServiceStatus. The uninstall link also
    ''' carries Bootstrap's data-dismiss="modal", so the dialog closes when it is clicked.
    ''' </summary>
    Private Function ServiceBody() As XElement
        Return _
           <p style="margin-top:0; margin-bottom:0;">
                   <div class="panel panel-primary">
                       <div class="panel-heading">
                           <div class="panel-title">
                               Service
                           </div>
                       </div>
                       <div class="panel-body">
                           <div class="container-non-responsive">
                               <div class="row">
                                   <div class="col-xs-4">
                                    Status: <%= GetServiceStatus() %>
                                   </div>

                                   <div class="col-xs-4">
                                       <button type="button" class="btn btn-default btn-sm" cmd="configform_startservice">
                                           <span class="glyphicon glyphicon-play"></span>
                                       </button>

                                       <button type="button" class="btn btn-default btn-sm" cmd="configform_stopservice">
                                           <span class="glyphicon glyphicon-stop"></span>
                                       </button>

                                       <button type="button" class="btn btn-default btn-sm" cmd="configform_restartservice">
                                           <span class="glyphicon glyphicon-refresh"></span>
                                       </button>
                                   </div>

                                   <div class="col-xs-4">
                                       <%= <a href="#" data-dismiss="modal" cmd=<%= "configform_uninstallservice" %>>Uninstall service</a> %>
                                   </div>

                               </div>
                           </div>
                       </div>

                   </div>

               </p>
    End Function
#End Region

#Region "WindowsAuthBody"
    ''' <summary>
    ''' The link text is resolved by GetDomainName while the markup is built. That call may write
    ''' the Domain setting back to the service config as a side effect of rendering.
    ''' </summary>
    Private Function WindowsAuthBody() As XElement
        Return _
           <p style="margin-top:0; margin-bottom:0;">
                   <div class="panel panel-primary">
                       <div class="panel-heading">
                           <div class="panel-title">
                               Windows Authentication
                           </div>
                       </div>
                       <div class="panel-body">
                           <div class="container-non-responsive">
                               <div class="row">
                                   <div class="col-xs-12">
                                    Domain: <%= <a href="#" cmd=<%= "configform_editdomain" %>><%= GetDomainName() %></a> %>
                                   </div>

                               </div>
                           </div>
                       </div>

                   </div>
               </p>
    End Function
#End Region

#Region "DetailsBody"
    Private Function DetailsBody() As XElement
        Dim details As XElement = _
           <p style="margin-top:0; margin-bottom:0;">
                   <br/>
                   <div class="panel panel-primary">
                       <div class="panel-body">
                           <div class="container-non-responsive">
                               <div class="row">
                                   <div class="col-xs-12">
                                    {What details should go here???}
                                   </div>
                                   <!--<div class="col-xs-4">
                            {start stop buttons here}
                                        </div>-->

                               </div>
                           </div>
                       </div>

                   </div>
               </p>
        Return Nothing
    End Function
#End Region

    ''' <summary>
    ''' The ServiceController constructor does not check that the service exists. Reading Status
    ''' does, and it throws InvalidOperationException when the service can't be found, which leaves
    ''' serviceRunning False. Any state other than Running, such as StartPending, is shown in red as
    ''' stopped.
    ''' </summary>
    Private Function GetServiceStatus() As XElement
        Dim serviceRunning As Boolean = False
        Using sc = New System.ServiceProcess.ServiceController(My.Resources.Content.WindowsServiceName)
            If sc IsNot Nothing Then
                Try
                    serviceRunning = (sc.Status = ServiceProcess.ServiceControllerStatus.Running)
                Catch ex As InvalidOperationException
                    ' A service that is not installed is shown as stopped.
                End Try
            End If
        End Using
        Return <span style=<%= "color:" & If(serviceRunning, "green", "red") %>>
                       <%= If(serviceRunning, My.Resources.Content.Status_Running, My.Resources.Content.Status_Stopped) %>
                   </span>
    End Function

    ''' <summary>
    ''' The markup has no input fields to persist, so OK only asks for a dashboard refresh, and
    ''' formValues is not read.
    ''' </summary>
    Private Function Save(ByVal formValues As Specialized.NameValueCollection) As ModalReturn
        Dim ret = New ModalReturn()
        ret.RefreshDashboard = True
        Return ret
    End Function

#Region "StartService"
    ''' <summary>
    ''' ShowDialog blocks until the progress form closes. The ModalReturn that redraws this modal is
    ''' therefore built only after the start attempt has ended, so the new status can show.
    ''' </summary>
    Private Function StartService(formvalues As System.Collections.Specialized.NameValueCollection) As ModalReturn
        Dim action As MainFormProgress = New MainFormProgress
        action.Action = MainFormProgress.ActionType.StartService

        Using pWizard = New ProgressForm(action) With {.Title = My.Resources.Content.WebServiceName}
            pWizard.ShowDialog()
        End Using

        Return New ModalReturn() With {
            .RefreshModal = True
        }
    End Function
#End Region

#Region "StopService"
    ''' <summary>
    ''' Same flow as StartService, with the StopService action.
    ''' </summary>
    Private Function StopService(ByVal formValues As Specialized.NameValueCollection) As ModalReturn
        Dim action As MainFormProgress = New MainFormProgress
        action.Action = MainFormProgress.ActionType.StopService


        Using pWizard = New ProgressForm(action) With {.Title = My.Resources.Content.WebServiceName}
            pWizard.ShowDialog()
        End Using

        Return New ModalReturn() With {
            .RefreshModal = True
        }
    End Function
#End Region

#Region "RestartService"
    ''' <summary>
    ''' Runs two progress dialogs one after the other, reusing one MainFormProgress object and
    ''' switching its Action between them. The start dialog opens only after the stop dialog has
    ''' closed, so the two never overlap.
    ''' </summary>
    Private Function RestartService(ByVal formValues As Specialized.NameValueCollection) As ModalReturn
        Dim action As MainFormProgress = New MainFormProgress
        action.Action = MainFormProgress.ActionType.StopService


        Using pWizard = New ProgressForm(action) With {.Title = My.Resources.Content.WebServiceName}
            pWizard.ShowDialog()
        End Using

        ' The first ProgressForm has already been disposed at this point, so changing Action on
        ' the shared object affects only the second form.
        action.Action = MainFormProgress.ActionType.StartService
        Using pWizard = New ProgressForm(action) With {.Title = My.Resources.Content.WebServiceName}
            pWizard.ShowDialog()
        End Using

        Return New ModalReturn() With {
            .RefreshModal = True
        }
    End Function
#End Region

#Region "UninstallService"
    Private Function UninstallService(formvalues As System.Collections.Specialized.NameValueCollection) As ModalReturn
        ' Without rights the handler returns a ModalReturn with neither refresh flag set here.
        If Not Common.HasRights Then
            Return New ModalReturn()
        End If

        Using ef = New Setup.SetupForm
            ef.Options.Action = Setup.Options.ActionType.Uninstall
            ' Only a confirmed uninstall clears the install flag and Common.Extension. A cancelled
            ' setup leaves both unchanged, though the dashboard is refreshed either way.
            If ef.ShowDialog() = DialogResult.OK Then
                _serviceIsInstalledLocally = False
                Common.Extension = String.Empty
            End If
        End Using

        Return New ModalReturn() With {
            .RefreshDashboard = True
        }
    End Function
#End Region


#Region "Edit Domain"
    ''' <summary>
    ''' The entry is trimmed, then cached and written to the config. The modal is asked to refresh
    ''' whether or not the dialog was confirmed. If the trimmed text is empty, the saved setting is
    ''' blank, and the next render falls back to the database and machine lookups again.
    ''' </summary>
    Private Function EditDomain(ByVal formValues As Collections.Specialized.NameValueCollection) As ModalReturn
        Using dlg = New EditDomainForm
            dlg.Text = "Edit domain"
            dlg.txtDomain.Text = _domainName
            If dlg.ShowDialog() = DialogResult.OK Then
                _domainName = Trim(dlg.txtDomain.Text)
                SaveDomainName(_domainName)
                'Reload modal
                Build()
            End If
        End Using

        Dim mr As New ModalReturn
        mr.RefreshModal = True
        Return mr
    End Function

#End Region

#Region "Get Domain Logic"

    Private Function GetDomainName() As String
        Dim domainValue = ""

        ' When Common.ServiceFullPath is empty there is no config file to read, so the lookup goes
        ' straight to the database guess.
        Dim webServicePath = Common.ServiceFullPath
        'Get the last used domain name
        If Not String.IsNullOrEmpty(webServicePath) Then
            ' OpenExeConfiguration takes the executable's path and opens the .config file beside
            ' it. A missing Domain key yields Nothing, which leaves domainValue empty.
            Dim config As Configuration = ConfigurationManager.OpenExeConfiguration(webServicePath)
            Dim domainSetting = config.AppSettings.Settings("Domain")
            If domainSetting IsNot Nothing Then
                domainValue = domainSetting.Value
            End If
        End If

        If String.IsNullOrEmpty(domainValue) Then

            'WHen in doubt, guess the most popular domain.  We only know
            'About people that are logging in frequently
            Dim db As New EEDatabaseAccess(Common.SessionContext)
            ' Only logons of active users flagged for Windows authentication are counted.
            Dim ds = db.ExecuteDataset("select Logon from dbo.Users where UseWindowsAuthentication = -1 and inactive = 0", False)
            If ds IsNot Nothing AndAlso ds.Tables.Count > 0 Then

                Dim domainList As New Dictionary(Of String, Integer)
                For Each dr In ds.Tables(0).AsEnumerable()
                    Dim logon As String = dr.Field(Of String)(0)
                    If Not String.IsNullOrWhiteSpace(logon) Then
                        Dim idxSlash = logon.IndexOf("\", StringComparison.Ordinal)
                        If idxSlash > 0 Then
                            Dim domainName = logon.Substring(0, idxSlash).ToUpper  'There may be case differences in the domain part.
                            ' Counts are tallied under the upper-cased domain. For example,
                            ' sales\x and SALES\y give SALES a count of 2.
                            If domainList.ContainsKey(domainName) Then
                                domainList(domainName) += 1
                            Else
                                domainList.Add(domainName, 1)
                            End If
                        End If
                    End If
                Next
                'Merely count the number of occurences and count them.  
                'There are more clever ways of doing this, but there probably isn't ever going to be a large number of
                'domains in the user list.
                Dim c As Integer = 0
                ' The strict greater-than keeps the first domain enumerated when counts tie. With
                ' A=3 then B=3, A is kept.
                For Each d In domainList
                    If d.Value > c Then
                        domainValue = d.Key
                        c = d.Value
                    End If
                Next

                ' An empty tally leaves domainValue empty, so nothing is saved here and the
                ' machine lookup below runs.
                If Not String.IsNullOrEmpty(domainValue) Then
                    'Save for next time it's needed
                    SaveDomainName(domainValue)
                End If

            End If
        End If

        If String.IsNullOrEmpty(domainValue) Then
            'Last resort is the machine domain
            Dim localComp = NetworkInformation.LocalComputer
            ' On a machine that is not domain-joined the result is an empty string. That empty
            ' value is still saved, so later renders repeat the database and machine lookups.
            If localComp.Status = NetworkInformation.JoinStatus.Domain Then
                Try
                    ' If GetCurrentDomain throws, the catch uses the domain name reported for the
                    ' local computer instead of the environment's value.
                    Dim d = Domain.GetCurrentDomain()
                    ' Env var may be shortened name (esp for big companies)
                    domainValue = Environment.UserDomainName 'Shortened domain name
                    'ex: x12345|NorthPOle = "x12345"
                Catch ex As Exception

                    domainValue = localComp.DomainName
                    'domain name is long form name.

                End Try
            Else
                domainValue = ""
            End If
            SaveDomainName(domainValue)
        End If
        _domainName = domainValue
        Return domainValue
    End Function

    ''' <summary>
    ''' The file is saved only when the key is missing or its value differs. Repeated renders with
    ''' an unchanged domain therefore leave the config untouched, while an absent key is added even
    ''' when the domain is empty.
    ''' </summary>
    Private Sub SaveDomainName(ByVal domain As String)

        Dim webServicePath = Common.ServiceFullPath
        'Write the domain back to the web service config
        If Not String.IsNullOrEmpty(webServicePath) Then
            Dim config As Configuration = ConfigurationManager.OpenExeConfiguration(webServicePath)
            Dim domainSetting As KeyValueConfigurationElement = config.AppSettings.Settings.Item("Domain")
            If domainSetting IsNot Nothing Then
                If domainSetting.Value <> domain Then
                    domainSetting.Value = domain
                    config.Save()
                End If
            Else
                config.AppSettings.Settings.Add("Domain", domain)
                config.Save()
            End If
        End If
    End Sub

#End Region
#End Region
#End Region
End Class
