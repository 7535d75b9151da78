' A fixed wizard page titled "Setup Failed" that shows error details in its description panel.
' Callers fill the panel through ErrorDescriptionControls. The wizard reads the IWizardControl
' members to learn that this page has no following page, no completion or post-execution steps,
' and no input to check. It shows a Finish button with Cancel and Previous disabled. Save always
' returns True and both focus methods are empty.
Namespace Setup.Wizard
Public NotInheritable Class ErrorControl
    Implements IWizardControl

    ''' <summary>
    ''' Returns the panel's own control collection, so controls added through it appear on the page
    ''' directly.
    ''' </summary>
    Public ReadOnly Property ErrorDescriptionControls() As Control.ControlCollection
        Get
            Return Me.pnlErrorDescription.Controls
        End Get
    End Property

    Public Event NavigateNext As IWizardControl.NavigateNextEventHandler Implements IWizardControl.NavigateNext
    Public Event CloseWithoutPrompt As IWizardControl.CloseWithoutPromptEventHandler Implements IWizardControl.CloseWithoutPrompt

    Public Property Options() As Object Implements IWizardControl.Options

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
    ''' Returning Nothing here, together with the "Finish" caption, means this page offers no step
    ''' to move on to.
    ''' </summary>
    Public ReadOnly Property NextStep() As IWizardControl Implements IWizardControl.NextStep
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' No RollbackSteps are returned, so this page adds no work to run when the wizard completes.
    ''' </summary>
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
    ''' This is always True and ErrorMessage is always empty, because the page has no fields whose
    ''' validation could fail.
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

    Public Function Save() As Boolean Implements IWizardControl.Save
        Return True
    End Function

    Public Sub SetFocusToInvalidControl() Implements IWizardControl.SetFocusToInvalidControl
    End Sub

    Public Sub SetFocusToFirstControl() Implements IWizardControl.SetFocusToFirstControl
    End Sub

    Public ReadOnly Property NextButtonText() As String Implements IWizardControl.NextButtonText
        Get
            Return "Finish"
        End Get
    End Property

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

    Public Sub OnNavigateComplete() Implements IWizardControl.OnNavigateComplete

    End Sub
End Class

End Namespace
