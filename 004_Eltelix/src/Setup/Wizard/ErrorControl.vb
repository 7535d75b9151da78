' Acts as the closing wizard page shown after setup fails, meeting the IWizardControl contract
' with fixed answers rather than user input. It reports no following step, no rollback steps and
' no post-execution step, and it always passes validation and saving. Only a Finish button stays
' usable, because both Cancel and Previous are reported as disabled. The failure details come from
' whoever adds controls to the description panel through ErrorDescriptionControls.
Namespace WebServices.WSE.RE.Setup.Wizard
Public NotInheritable Class ErrorControl
    Implements IWizardControl

    ''' <summary>
    ''' Both events exist only to satisfy the interface; nothing in this class raises them.
    ''' </summary>
    Public Event NavigateNext As IWizardControl.NavigateNextEventHandler Implements IWizardControl.NavigateNext
    Public Event CloseWithoutPrompt As IWizardControl.CloseWithoutPromptEventHandler Implements IWizardControl.CloseWithoutPrompt

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Typed as Object and never read by this control, so any options object can be assigned
    ''' without a cast.
    ''' </summary>
    Private _Options As Object
    Public Property Options() As Object Implements IWizardControl.Options
        Get
            Return _Options
        End Get
        Set(ByVal value As Object)
            _Options = value
        End Set
    End Property

    Public ReadOnly Property Title() As String Implements IWizardControl.Title
        Get
            Return "Setup Failed"
        End Get
    End Property

    Public ReadOnly Property UIStyle() As UIStyleType Implements IWizardControl.UIStyle
        Get
            Return UIStyleType.BannerImage
        End Get
    End Property

    ''' <summary>
    ''' The next step, the completion steps and the post-execution step all return Nothing.
    ''' </summary>
    Public ReadOnly Property NextStep() As IWizardControl Implements IWizardControl.NextStep
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property StepsToExecuteOnComplete() As RollbackSteps Implements IWizardControl.StepsToExecuteOnComplete
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property PostExecutionStep() As IWizardControl Implements IWizardControl.PostExecutionStep
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Always True, and ErrorMessage is always empty, so this page can never fail a validation
    ''' check.
    ''' </summary>
    Public ReadOnly Property SufficientDataToProceed() As Boolean Implements IWizardControl.SufficientDataToProceed
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property ErrorMessage() As String Implements IWizardControl.ErrorMessage
        Get
            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' Returns True without storing anything, because the page has no values of its own to persist.
    ''' </summary>
    Public Function Save() As Boolean Implements IWizardControl.Save
        Return True
    End Function

    Public ReadOnly Property NextButtonText() As String Implements IWizardControl.NextButtonText
        Get
            Return "Finish"
        End Get
    End Property

    ''' <summary>
    ''' Cancel and Previous are both reported disabled, leaving Finish as the way out of the page.
    ''' </summary>
    Public ReadOnly Property CancelButtonDisabled() As Boolean Implements IWizardControl.CancelButtonDisabled
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property PreviousButtonDisabled() As Boolean Implements IWizardControl.PreviousButtonDisabled
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' There is nothing to validate or focus on this page, so this and the two handlers below are
    ''' left empty.
    ''' </summary>
    Public Sub SetFocusToInvalidControl() Implements IWizardControl.SetFocusToInvalidControl
        ' Do nothing.
    End Sub

    Public Sub SetFocusToFirstControl() Implements IWizardControl.SetFocusToFirstControl
        ' Do nothing.
    End Sub

    Public Sub OnNavigateComplete() Implements IWizardControl.OnNavigateComplete
        ' Do nothing.
    End Sub

    ''' <summary>
    ''' Returns the panel's live collection, so controls a caller adds or removes show up on the
    ''' panel straight away.
    ''' </summary>
    Public ReadOnly Property ErrorDescriptionControls() As System.Windows.Forms.Control.ControlCollection
        Get
            Return Me.pnlErrorDescription.Controls
        End Get
    End Property

End Class
End Namespace
