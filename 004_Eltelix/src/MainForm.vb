Imports Eltelix.PIA.RE7

Namespace WebServices.WSE.RE
''' <summary>
''' The plug-in's main dialog: the four web-service features of the database with their status
''' (a feature is active when the settings hold its key); a feature's name opens its dialog.
''' </summary>
Public Class MainForm
    Inherits Form

    ''' <summary>
    ''' The session is kept here and passed to Common.InitializeGlobals only on Load, so the shared
    ''' globals are set up when the dialog is about to show and not when it is constructed.
    ''' </summary>
    Private ReadOnly _sessionContext As BBInterfaces.IBBSessionContext
    ''' <summary>
    ''' Holds one FeatureControl per entry of Applications, stacked in a single column; LoadFeatures
    ''' empties and refills it.
    ''' </summary>
    Private WithEvents pnlFeatures As New FlowLayoutPanel
    Private WithEvents btnOK As New Button
    Private ReadOnly lblIntro As New Label
    Private ReadOnly picBanner As New PictureBox

    ''' <summary>The features in the order the dialog lists them.</summary>
    Friend Shared ReadOnly Property Applications As Application()
        Get
            ' A new array is built on each read, so a caller that changes its copy doesn't change
            ' the list; the order here is the top-to-bottom order of the panel.
            Return New Application() {Application.REMobile, Application.RELO, Application.REEvents, Application.RERP}
        End Get
    End Property

    Public Sub New(ByVal sessionContext As BBInterfaces.IBBSessionContext)
        _sessionContext = sessionContext
        Text = My.Resources.Content.WebServiceName
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ' The layout is fixed in pixels: banner from 0 to 58, feature panel from 70 to 280 (70 +
        ' 210) and OK button from 292 to 317 (292 + 25), all within the 330-high client area.
        ClientSize = New Size(560, 330)
        Font = New Font("Arial", 9.0!)

        picBanner.Image = My.Resources.re_install_banner
        picBanner.SetBounds(0, 0, 560, 58)
        picBanner.SizeMode = PictureBoxSizeMode.StretchImage
        lblIntro.Text = My.Resources.Content.WebServiceDescription
        lblIntro.BackColor = Color.Transparent
        ' With the banner as parent, the label's transparent background shows the image behind it,
        ' and its bounds are relative to the banner, so (12, 12) with a height of 36 stays inside
        ' the 58-pixel image.
        lblIntro.Parent = picBanner
        lblIntro.SetBounds(12, 12, 536, 36)

        pnlFeatures.SetBounds(12, 70, 536, 210)
        pnlFeatures.FlowDirection = FlowDirection.TopDown
        pnlFeatures.WrapContents = False

        btnOK.Name = "btnOK"
        btnOK.Text = "OK"
        btnOK.SetBounds(473, 292, 75, 25)
        ' Together with AcceptButton, clicking OK or pressing Enter closes the dialog with OK when
        ' it is shown modally.
        btnOK.DialogResult = DialogResult.OK
        AcceptButton = btnOK

        Controls.Add(picBanner)
        Controls.Add(pnlFeatures)
        Controls.Add(btnOK)
    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' This runs before LoadFeatures, so the feature controls are built only after the shared
        ' globals have been set up from this session.
        Common.InitializeGlobals(_sessionContext)
        LoadFeatures()
    End Sub

    ''' <summary>One FeatureControl per feature; rebuilt after a feature changes, so each shows its status anew.</summary>
    Private Sub LoadFeatures()
        ' ToList takes a copy first, because removing controls while enumerating
        ' pnlFeatures.Controls itself would change the collection under the loop; each control is
        ' disposed because Remove alone doesn't free it.
        For Each c As Control In pnlFeatures.Controls.Cast(Of Control)().ToList()
            pnlFeatures.Controls.Remove(c)
            c.Dispose()
        Next
        For Each app As Application In Applications
            Dim feature As Features.Feature = Features.Feature.Get(app)
            Dim fc As New FeatureControl(app)
            fc.lnkName.Text = feature.Name & ":"
            fc.lblDescription.Text = feature.Description
            fc.Height = 48
            ' When a control raises FeatureUpdated, LoadFeatures runs and removes and disposes
            ' that same control while it builds the new set.
            AddHandler fc.FeatureUpdated, AddressOf LoadFeatures
            pnlFeatures.Controls.Add(fc)
            ' The status label is placed 6 pixels to the right of the name link; for example, a
            ' link that ends at x = 120 puts the status at x = 126.
            fc.lblStatus.Left = fc.lnkName.Right + 6
        Next
    End Sub

    Private Sub MainForm_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' The Nothing check covers a close before any settings were created, and clearing the
        ' reference after Dispose keeps later code from reaching a disposed object through Common.
        If Common.Settings IsNot Nothing Then
            Common.Settings.Dispose()
            Common.Settings = Nothing
        End If
    End Sub

End Class
End Namespace
