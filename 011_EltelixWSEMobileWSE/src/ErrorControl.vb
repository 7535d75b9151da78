''' <summary>
''' Shows an install error page built from the shared InstallOptions: the constructor copies its
''' error message into a label and, when a more-info URL is present, shows that URL as a link placed
''' just below the label. As a wizard page it offers no next or previous step, reports that it has
''' enough data, and saves nothing. The user can only read the error and follow the link, which
''' opens the URL through Process.Start.
''' </summary>
Friend Class ErrorControl
    Implements IInstallUserControl
    Private _installOptions As InstallOptions
    Public Sub New(ByVal installOptions As InstallOptions)
        InitializeComponent()
        _installOptions = installOptions
        Me.lblErrorValue.Text = _installOptions.ErrorMessage
        ' Len returns 0 for Nothing as well as for an empty string, so a missing URL hides the
        ' link.
        If Len(Me._installOptions.ErrorMoreInfoUrl) > 0 Then
            Me.lnkMoreInfo.Text = Me._installOptions.ErrorMoreInfoUrl
            Me.lnkMoreInfo.Visible = True
        Else
            Me.lnkMoreInfo.Visible = False
            Me.lnkMoreInfo.Text = ""
        End If
        ' Keeps the link's X position and sets its Y to the label's bottom edge, using the label's
        ' height as laid out at this point.
        Me.lnkMoreInfo.Location = New System.Drawing.Point(Me.lnkMoreInfo.Location.X, Me.lblErrorValue.Location.Y + Me.lblErrorValue.Height)
    End Sub

    Public ReadOnly Property Title() As String Implements MobileWSE.IInstallUserControl.Title
        Get
            Return "Prerequisites"
        End Get
    End Property

    Public ReadOnly Property NextStep() As MobileWSE.NavigationStep Implements MobileWSE.IInstallUserControl.NextStep
        Get
            Return NavigationStep.None
        End Get
    End Property

    Public ReadOnly Property PreviousStep() As MobileWSE.NavigationStep Implements MobileWSE.IInstallUserControl.PreviousStep
        Get
            Return NavigationStep.None
        End Get
    End Property

    Public ReadOnly Property SufficientDataToProceed() As Boolean Implements MobileWSE.IInstallUserControl.SufficientDataToProceed
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property ErrorMessage() As String Implements MobileWSE.IInstallUserControl.ErrorMessage
        Get
            Return String.Empty
        End Get
    End Property

    Public Function Save() As Boolean Implements MobileWSE.IInstallUserControl.Save
        Return True
    End Function

    Public Sub SetFocusToInvalidControl() Implements MobileWSE.IInstallUserControl.SetFocusToInvalidControl

    End Sub

    Public Sub SetFocusToFirstControl() Implements MobileWSE.IInstallUserControl.SetFocusToFirstControl

    End Sub

    Private Sub lnkMoreInfo_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkMoreInfo.LinkClicked
        ' The link is visible only when the URL is non-empty, so this only runs with a URL.
        Process.Start(Me._installOptions.ErrorMoreInfoUrl)
    End Sub
End Class
