''' <summary>
''' Wizard page that shows, read-only, where the service will be installed just before the install
''' runs. It takes the shared InstallOptions in its constructor and reads only InstallLocation from
''' it, when the page loads. Navigation goes back to the credentials step and forward to execution.
''' Because the page collects no input, it always reports enough data, no error and a successful
''' save.
''' </summary>
Friend NotInheritable Class InstallReviewControl
    Implements IInstallUserControl

    ''' <summary>
    ''' Shared wizard options object; this page only reads InstallLocation from it.
    ''' </summary>
    Private _installOptions As InstallOptions

    Sub New(ByVal installOptions As InstallOptions)
        InitializeComponent()

        _installOptions = installOptions
    End Sub

    Public ReadOnly Property Title() As String Implements IInstallUserControl.Title
        Get
            Return "Ready to Install"
        End Get
    End Property

    Public ReadOnly Property NextStep() As NavigationStep Implements IInstallUserControl.NextStep
        Get
            Return NavigationStep.Execute
        End Get
    End Property

    Public ReadOnly Property PreviousStep() As NavigationStep Implements IInstallUserControl.PreviousStep
        Get
            Return NavigationStep.ClarifyCredentials
        End Get
    End Property

    Public ReadOnly Property SufficientDataToProceed() As Boolean Implements IInstallUserControl.SufficientDataToProceed
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property ErrorMessage() As String Implements IInstallUserControl.ErrorMessage
        Get
            Return String.Empty
        End Get
    End Property

    Public Function Save() As Boolean Implements IInstallUserControl.Save
        Return True
    End Function

    Public Sub SetFocusToInvalidControl() Implements IInstallUserControl.SetFocusToInvalidControl
        ' There is no invalid controls on the page.
    End Sub

    Public Sub SetFocusToFirstControl() Implements IInstallUserControl.SetFocusToFirstControl
        ' This page does not receive focus
    End Sub

    ''' <summary>
    ''' The path is shortened to fit lblPathValue's current width and font. When the shortened text
    ''' differs from the full location, a tooltip on the label shows the full path.
    ''' </summary>
    Private Sub InstallReviewControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblPathCaption.Text = String.Format("{0} will be installed at the following location:", My.Resources.Content.WindowsServiceName)
        lblInstructions.Text = String.Format("Click {0} to begin, or click {1} to exit.", My.Resources.Content.Install_InstallButtonText, My.Resources.Content.Install_CancelText)
        lblPathValue.Text = Utility.ShortenStringForFixedWidth(_installOptions.InstallLocation, _
            lblPathValue.Width, lblPathValue.Font)

        If Not String.Equals(lblPathValue.Text, _installOptions.InstallLocation) Then
            Dim tt As New ToolTip
            tt.SetToolTip(lblPathValue, _installOptions.InstallLocation)
            tt.Active = True
        End If
    End Sub
End Class
