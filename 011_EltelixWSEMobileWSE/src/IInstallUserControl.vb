''' <summary>
''' Defines the methods and properties that an install user control needs for interacting with the ServiceInstaller.
''' </summary>
Friend Interface IInstallUserControl
    ''' <summary>
    ''' The title of the control, which will appear above the wizard button bar or at the top
    ''' level of the progress ball.
    ''' </summary>
    ReadOnly Property Title() As String

    ''' <summary>
    ''' Returns the next InstallStep if the attempt exists; otherwise, return InstallStep.None.
    ''' </summary>
    ReadOnly Property NextStep() As NavigationStep

    ''' <summary>
    ''' Returns the previous InstallStep if the attempt exists; otherwise, return InstallStep.None.
    ''' </summary>
    ReadOnly Property PreviousStep() As NavigationStep

    ''' <summary>
    ''' Returns true if the control has no data pending, or the data is valid; otherwise, return false.
    ''' </summary>
    ReadOnly Property SufficientDataToProceed() As Boolean

    ''' <summary>
    ''' Persist or cache all values on the control page for use in navigation controls or for
    ''' invocation by the Install engine. If a save fails, return false and set the ErrorMessage
    ''' property.  If the save is sucessful, return true.  The save operation can be performed synchronously.
    ''' </summary>
    ''' <returns>True if the save completed successfully, false if not.</returns>
    ''' <remarks>The control implementing this interface should either perform a full save,
    ''' or cache the information in memory for a final flush at the end of the installation.</remarks>
    Function Save() As Boolean

    ''' <summary>
    ''' Gets a formatted error message to a user explaining why there is insufficient data.
    ''' </summary>
    ReadOnly Property ErrorMessage() As String

    ''' <summary>
    ''' If null values are found in required fields, focus is set to the first invalid control.
    ''' </summary>
    Sub SetFocusToInvalidControl()

    ''' <summary>
    ''' Called by the service installer whenever the control is displayed.
    ''' </summary>
    Sub SetFocusToFirstControl()
End Interface
