Imports Eltelix.WebServices.Revisions.EE

Namespace Setup.Wizard
    ''' <summary>
    ''' Contract for one wizard page. Pages link into a chain through NextStep, and a NextStep of
    ''' Nothing marks the last page.
    ''' </summary>
    Public Interface IWizardControl

#Region "Properties"

        'Gets or sets the options necessary for this wizard control to execute on save.
        Property Options As Object

        'Gets the control's title.
        ReadOnly Property Title As String

        'Gets the control's UI Style
        ReadOnly Property UIStyle As UIStyleType

        'Gets the next step. Null if complete.
        ReadOnly Property NextStep As IWizardControl

        'Gets the steps to mark as successfully completed upon execution failure
        ReadOnly Property StepsToExecuteOnComplete As RollbackSteps

        'Gets the control for execution after completion of wizard.
        ReadOnly Property PostExecutionStep As IWizardControl

        'Gets whether or not there is sufficient data for this control to execute.
        ReadOnly Property SufficientDataToProceed As Boolean

        'Gets the error message to be displayed if an error occurs during execution.
        ReadOnly Property ErrorMessage As String

        'Gets the Text to be displayed in the Next Button.
        ReadOnly Property NextButtonText As String

        'Gets Whether or not to disable the cancel button.
        ReadOnly Property CancelButtonDisabled As Boolean

        'Gets Whether or not to disable the previous button.
        ReadOnly Property PreviousButtonDisabled As Boolean

#End Region

#Region "Events"

        'Fired whenever the control completes execution.
        Event NavigateNext()

        ''' <summary>
        ''' Takes no arguments, so a handler learns nothing about why the close was asked for. Any
        ''' detail has to be read back from the step.
        ''' </summary>
        Event CloseWithoutPrompt()

#End Region

#Region "Methods"

        'Executes the function call to save the wizard control.
        'Returns: Boolean
        'Parameters: N/A
        'Purpose: Saves the wizard control
        Function Save() As Boolean

        'Invoked when control fails to save. Sets focus to first invalid field.
        'Returns: N/A
        'Parameters: N/A
        'Purpose: Sets focus to subsequent invalid input fields
        Sub SetFocusToInvalidControl()

        'Sets focus to first control in a form
        Sub SetFocusToFirstControl()

        'Invoked when this control is the ActiveControl after a successful or failed save attempt
        'Purpose: Executes post navigation-complete logic
        'Returns: N/A
        'Parameters: N/A
        Sub OnNavigateComplete()

#End Region

    End Interface

End Namespace
