Namespace WebServices.WSE.RE
''' <summary>
''' One feature's dialog: its status and key, and the install, activate and uninstall wizard. An
''' activation keeps the key the provisioning service gives in the database's web-services
''' settings; FeatureUpdated tells the main dialog.
''' </summary>
Public Class FeatureForm
    Inherits Form

    ''' <summary>
    ''' Install and Activate raise this only when the wizard finished with OK. Uninstall raises it
    ''' whatever the wizard returned, so the main dialog can reread the keys.
    ''' </summary>
    Public Event FeatureUpdated()

    ''' <summary>
    ''' _service is the key into Common.Settings.Applications, and _feature is the object
    ''' Features.Feature.Get returns for it. Both are fixed for the life of the form.
    ''' </summary>
    Private ReadOnly _service As Application
    Private ReadOnly _feature As Features.Feature
    Private ReadOnly lblDescription As New Label
    Private ReadOnly lblStatusCaption As New Label With {.Text = "Status:"}
    Friend ReadOnly lblStatus As New Label With {.Name = "lblStatus"}
    Private ReadOnly lblKeyCaption As New Label With {.Text = "Key:"}
    Friend ReadOnly lblKey As New Label With {.Name = "lblKey"}
    Friend WithEvents lnkInstall As New LinkLabel With {.Name = "lnkInstall", .Text = "Install"}
    Friend WithEvents lnkUninstall As New LinkLabel With {.Name = "lnkUninstall", .Text = "Uninstall"}
    Friend WithEvents lnkActivate As New LinkLabel With {.Name = "lnkActivate", .Text = "Activate"}
    Friend WithEvents lnkCopyKey As New LinkLabel With {.Name = "lnkCopyKey", .Text = "Copy key"}
    Friend WithEvents lnkEmailKey As New LinkLabel With {.Name = "lnkEmailKey", .Text = "Email key"}
    Private WithEvents btnOK As New Button With {.Name = "btnOK", .Text = "OK", .DialogResult = DialogResult.OK}

    Public Sub New(ByVal service As Application)
        _service = service
        _feature = Features.Feature.Get(service)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(440, 200)
        Font = New Font("Arial", 9.0!)

        lblDescription.Text = _feature.Name & ": " & _feature.Description
        lblDescription.SetBounds(12, 12, 416, 34)
        lblStatusCaption.SetBounds(12, 56, 60, 18)
        lblStatus.SetBounds(76, 56, 120, 18)
        lblKeyCaption.SetBounds(12, 82, 60, 18)
        lblKey.SetBounds(76, 82, 352, 18)
        ' Install and Uninstall share these bounds. ShowState never shows both, because Install
        ' needs the service to be absent and Uninstall needs it installed. Under BB hosting with
        ' no local service, neither link shows.
        lnkInstall.SetBounds(12, 116, 80, 18)
        lnkUninstall.SetBounds(12, 116, 80, 18)
        lnkActivate.SetBounds(100, 116, 80, 18)
        lnkCopyKey.SetBounds(188, 116, 80, 18)
        lnkEmailKey.SetBounds(276, 116, 80, 18)
        btnOK.SetBounds(353, 163, 75, 25)
        AcceptButton = btnOK
        Controls.AddRange(New Control() {lblDescription, lblStatusCaption, lblStatus, lblKeyCaption, lblKey, lnkInstall, lnkUninstall, lnkActivate, lnkCopyKey, lnkEmailKey, btnOK})
    End Sub

    Private ReadOnly Property Key As String
        Get
            ' The key is read from the shared settings on each use, so ShowState sees a key that
            ' KeepKey or the wizard has just written. Common.InitializeGlobals must have run
            ' first, or Settings is Nothing.
            Return Common.Settings.Applications(_service).Key
        End Get
    End Property

    Private Sub FeatureForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The status and links are first set here, once the form loads, not in the constructor.
        ShowState()
    End Sub

    ''' <summary>Shows the status and the actions that fit it.</summary>
    Private Sub ShowState()
        ' Both Nothing and an empty key count as inactive, so clearing the key makes Activate show
        ' again.
        Dim active As Boolean = Not String.IsNullOrEmpty(Key)
        lblStatus.Text = If(active, My.Resources.Content.Status_Active, My.Resources.Content.Status_Inactive)
        lblStatus.ForeColor = If(active, Color.Green, Color.Red)
        lblKey.Text = If(active, Key, String.Empty)
        ' Install is offered only when the registry has no ImagePath for the Windows service and
        ' the session is not BB hosted.
        lnkInstall.Visible = Not Common.ServiceIsInstalledLocally AndAlso Not Common.BBHosting
        lnkUninstall.Visible = Common.ServiceIsInstalledLocally
        lnkActivate.Visible = Not active
        lnkCopyKey.Visible = active
        lnkEmailKey.Visible = active AndAlso _feature.SupportsEmailLink
    End Sub

    ''' <summary>Runs the setup wizard for this feature; returns its options when it finished with OK.</summary>
    Private Function RunWizard(ByVal action As Setup.Options.ActionType) As Setup.Options
        Using wizard As New Setup.SetupForm()
            wizard.Options.Action = action
            wizard.Options.Application = _service
            ' Only an OK result hands back the options; Using disposes the wizard either way.
            If wizard.ShowDialog(Me) = DialogResult.OK Then Return CType(wizard.Options, Setup.Options)
        End Using
        ' Cancel, or any other result, gives Nothing, which makes the Install and Activate
        ' handlers stop without refreshing.
        Return Nothing
    End Function

    ''' <summary>Keeps a key the wizard brought back and does what follows an activation.</summary>
    Private Sub KeepKey(ByVal options As Setup.Options)
        ' A wizard that finished without a key leaves the settings unsaved and skips
        ' OnAfterActivate.
        If options Is Nothing OrElse String.IsNullOrEmpty(options.Key) Then Return
        Common.Settings.Applications(_service).Key = options.Key
        ' The key is written to the database settings before the feature's after-activation step
        ' runs.
        Common.Settings.Save()
        _feature.OnAfterActivate()
    End Sub

    Private Sub lnkInstall_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkInstall.LinkClicked
        ' HasRights has already shown the warning, so a non-supervisor just gets nothing further.
        If Not Common.HasRights() Then Return
        Dim options As Setup.Options = RunWizard(Setup.Options.ActionType.Install)
        If options Is Nothing Then Return
        KeepKey(options)
        ShowState()
        RaiseEvent FeatureUpdated()
    End Sub

    Private Sub lnkActivate_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkActivate.LinkClicked
        If Not Common.HasRights() Then Return
        ' The feature may decline here, before any wizard opens.
        If Not _feature.ConfirmFeature() Then Return
        Dim options As Setup.Options = RunWizard(Setup.Options.ActionType.Activate)
        If options Is Nothing Then Return
        KeepKey(options)
        ShowState()
        RaiseEvent FeatureUpdated()
    End Sub

    Private Sub lnkUninstall_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkUninstall.LinkClicked
        If Not Common.HasRights() Then Return
        ' Unlike Install and Activate, the refresh and the event below happen even when the wizard
        ' is cancelled.
        RunWizard(Setup.Options.ActionType.Uninstall) ' its deactivation may have cleared the keys, OK or not
        ShowState()
        RaiseEvent FeatureUpdated()
    End Sub

    Private Sub lnkCopyKey_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkCopyKey.LinkClicked
        ' This link shows only while the key is non-empty, which matters because Clipboard.SetText
        ' rejects an empty string.
        Clipboard.SetText(Key)
    End Sub

    Private Sub lnkEmailKey_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkEmailKey.LinkClicked
        ' This link shows only for an active feature whose SupportsEmailLink is true.
        _feature.SendEmail()
    End Sub

End Class
End Namespace
