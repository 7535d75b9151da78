''' <summary>
''' Final wizard page before uninstalling: it shows which service will be removed and lets the user
''' choose whether to also deactivate. Save writes that choice into the shared InstallOptions as
''' UninstallAndDeactivate. The page has no previous step, always allows proceeding and has no
''' validation to focus.
''' </summary>
Friend NotInheritable Class UninstallReviewControl
    Implements IInstallUserControl

    Private _installOptions As InstallOptions

    Sub New(ByVal installOptions As InstallOptions)
        InitializeComponent()

        _installOptions = installOptions
    End Sub

    Public ReadOnly Property Title() As String Implements IInstallUserControl.Title
        Get
            Return "Ready to Uninstall"
        End Get
    End Property

    Public ReadOnly Property NextStep() As NavigationStep Implements IInstallUserControl.NextStep
        Get
            Return NavigationStep.Execute
        End Get
    End Property

    Public ReadOnly Property PreviousStep() As NavigationStep Implements IInstallUserControl.PreviousStep
        Get
            Return NavigationStep.None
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
        ' Save always succeeds; the checkbox value is copied so the execution step can read the
        ' choice from the options object.
        _installOptions.UninstallAndDeactivate = chkDeactivate.Checked
        Return True
    End Function

    Public Sub SetFocusToInvalidControl() Implements IInstallUserControl.SetFocusToInvalidControl
        ' There is no invalid controls on the page.
    End Sub

    Public Sub SetFocusToFirstControl() Implements IInstallUserControl.SetFocusToFirstControl
        chkDeactivate.Select()
    End Sub

    ''' <summary>
    ''' The labels are built from resource strings so that the service name and button captions
    ''' shown match the ones the wizard uses.
    ''' </summary>
    Private Sub UninstallReviewControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblSummary.Text = String.Format("{0} will be removed from your computer.", My.Resources.Content.WindowsServiceName)
        lblInstructions.Text = String.Format("Click {0} to begin, or click {1} to exit.", My.Resources.Content.Install_UninstallButtonText, My.Resources.Content.Install_CancelText)
    End Sub
End Class
