' Describes one wizard page. It links to later pages through NextStep and PostExecutionStep and
' exposes its title and button settings. It reports readiness through SufficientDataToProceed,
' with ErrorMessage and SetFocusToInvalidControl for the failing case. It stores input through
' Save and raises NavigateNext or CloseWithoutPrompt itself.
Namespace WebServices.WSE.RE.Setup.Wizard
    Public Interface IWizardControl

        ReadOnly Property Title() As String
        Property Options() As Object
        ReadOnly Property UIStyle() As UIStyleType
        ReadOnly Property NextStep() As IWizardControl
        ReadOnly Property StepsToExecuteOnComplete() As RollbackSteps
        ReadOnly Property PostExecutionStep() As IWizardControl
        ReadOnly Property SufficientDataToProceed() As Boolean
        ReadOnly Property ErrorMessage() As String
        ReadOnly Property NextButtonText() As String
        ReadOnly Property CancelButtonDisabled() As Boolean
        ReadOnly Property PreviousButtonDisabled() As Boolean

        Function Save() As Boolean

        Sub SetFocusToInvalidControl()
        Sub SetFocusToFirstControl()
        Sub OnNavigateComplete()

        Event NavigateNext()
        Event CloseWithoutPrompt()
    End Interface

End Namespace
