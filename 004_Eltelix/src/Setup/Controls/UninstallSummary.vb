' Last page of the uninstall wizard. It states what will be removed and offers a check box to
' deactivate as well. Save stores the check box in Options.UninstallAndDeactivate, and
' StepsToExecuteOnComplete passes that same Options object to the SetupSteps it builds.
Imports Eltelix.WebServices.WSE.RE.Setup.Wizard

Namespace WebServices.WSE.RE.Setup.Controls
Friend NotInheritable Class UninstallSummary
    Implements Wizard.IWizardControl
    Public Event NavigateNext() Implements Wizard.IWizardControl.NavigateNext
    Public Event CloseWithoutPrompt() Implements Wizard.IWizardControl.CloseWithoutPrompt

    Public Property Options As Object Implements Wizard.IWizardControl.Options
    Public ReadOnly Property Title As String Implements Wizard.IWizardControl.Title
        Get
            Return "Ready to Uninstall"
        End Get
    End Property

    Public ReadOnly Property UIStyle As Wizard.UIStyleType Implements Wizard.IWizardControl.UIStyle
        Get
            Return UIStyleType.BannerImage
        End Get
    End Property

    Public ReadOnly Property NextStep As Wizard.IWizardControl Implements Wizard.IWizardControl.NextStep
        Get
            ' No further page follows, so the uninstall ends the flow here.
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property StepsToExecuteOnComplete As RollbackSteps Implements IWizardControl.StepsToExecuteOnComplete
        Get
            ' A new SetupSteps is built on each read. It shares the Options object that Save
            ' writes the deactivate choice into.
            Return New SetupSteps(options)
        End Get
    End Property

    Public ReadOnly Property PostExecutionStep As IWizardControl Implements IWizardControl.PostExecutionStep
        Get
            Return Nothing
        End Get
    End Property


    Public ReadOnly Property SufficientDataToProceed As Boolean Implements IWizardControl.SufficientDataToProceed
        Get
            ' The page has nothing to fill in, so it always lets the user proceed, and
            ' ErrorMessage stays empty.
            Return True
        End Get
    End Property

    Public ReadOnly Property ErrorMessage As String Implements Wizard.IWizardControl.ErrorMessage
        Get
            Return ""
        End Get
    End Property

    Public ReadOnly Property NextButtonText As String Implements Wizard.IWizardControl.NextButtonText
        Get
            ' Replaces the default button text. The instructions set at load refer to this button
            ' through the Install_UninstallButtonText resource.
            Return "Uninstall"
        End Get
    End Property

    Public ReadOnly Property CancelButtonDisabled As Boolean Implements Wizard.IWizardControl.CancelButtonDisabled
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property PreviousButtonDisabled As Boolean Implements Wizard.IWizardControl.PreviousButtonDisabled
        Get
            Return False
        End Get
    End Property

    Public Function Save() As Boolean Implements IWizardControl.Save
        options.UninstallAndDeactivate = Me.chkDeactivate.Checked
        Return True
    End Function

    Public Sub SetFocusToInvalidControl() Implements Wizard.IWizardControl.SetFocusToInvalidControl
    End Sub

    Public Sub SetFocusToFirstControl() Implements Wizard.IWizardControl.SetFocusToFirstControl
        chkDeactivate.Select()
    End Sub

    Public Sub OnNavigateComplete() Implements IWizardControl.OnNavigateComplete
    End Sub

    Private Sub UninstallReviewControl_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        'fix up affected labels in the event we have different version of the app
        Me.lblSummary.Text = String.Format("{0} will be removed from your computer.", My.Resources.Content.WindowsServiceName)
        ' Both labels are built from resources at load, so they match the service name and button
        ' captions held there.
        Me.lblInstructions.Text = String.Format("Click {0} to begin, or click {1} to exit.", My.Resources.Content.Install_UninstallButtonText, My.Resources.Content.Install_CancelText)
    End Sub
End Class
End Namespace
