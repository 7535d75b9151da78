' Wizard page that collects a site ID and email address and checks them with the provisioning
' service before the wizard moves on. Load fills the text boxes from the shared Options object,
' and Save writes the trimmed text back, so the page reopens with what was last entered.
' SufficientDataToProceed first requires both fields, then runs CredentialsAreValid, which makes
' the service call on a worker thread behind a modal ProgressForm. Options.Action decides whether
' this page ends an activation or hands on to InstallSummary.
Imports Eltelix.WebServices.WSE.RE.Setup.Wizard

Namespace WebServices.WSE.RE.Setup.Controls
''' <summary>
''' Allows the user to identify the customer with Mobile Service
''' </summary>
Friend NotInheritable Class ClarifyCreds
    Implements Setup.Wizard.IWizardControl

    Event NavigateNext As Setup.Wizard.IWizardControl.NavigateNextEventHandler Implements Setup.Wizard.IWizardControl.NavigateNext
    Event CloseWithoutPrompt As Setup.Wizard.IWizardControl.CloseWithoutPromptEventHandler Implements Setup.Wizard.IWizardControl.CloseWithoutPrompt

    ''' <summary>
    ''' Typed as Object, so members such as SiteID and Action are bound at run time; it must be set
    ''' before the control loads, since Load reads from it.
    ''' </summary>
    Public Property Options() As Object Implements Setup.Wizard.IWizardControl.Options

    Private Sub InstallClarifyCredsControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtSiteID.Text = Options.SiteID
        txtEmail.Text = Options.EmailAddress
    End Sub

    Public ReadOnly Property Title() As String Implements Setup.Wizard.IWizardControl.Title
        Get
            Return "Customer Information"
        End Get
    End Property

    Public ReadOnly Property UIStyle() As Setup.Wizard.UIStyleType Implements Setup.Wizard.IWizardControl.UIStyle
        Get
            Return UIStyleType.BannerImage
        End Get
    End Property

    Public ReadOnly Property NextStep() As Setup.Wizard.IWizardControl Implements Setup.Wizard.IWizardControl.NextStep
        Get
            ' For an activation this is the last page, so there is no next step and the completion
            ' steps come from here.
            If Options.Action = Setup.Options.ActionType.Activate Then
                Return Nothing
            Else
                Return New InstallSummary
            End If
        End Get
    End Property

    Public ReadOnly Property StepsToExecuteOnComplete() As Setup.Wizard.RollbackSteps Implements Setup.Wizard.IWizardControl.StepsToExecuteOnComplete
        Get
            If Options.Action = Setup.Options.ActionType.Activate Then
                Return New SetupSteps(Options)
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public ReadOnly Property PostExecutionStep() As Setup.Wizard.IWizardControl Implements Setup.Wizard.IWizardControl.PostExecutionStep
        Get
            Return Nothing
        End Get
    End Property

    Private _errorMessage As String

    Public ReadOnly Property SufficientDataToProceed() As Boolean Implements Setup.Wizard.IWizardControl.SufficientDataToProceed
        Get
            Dim siteID As String, email As String

            SufficientDataToProceed = True

            siteID = txtSiteID.Text.Trim
            email = txtEmail.Text.Trim
            ' Cleared on every check, so an earlier message never carries over; it stays empty
            ' when only the service rejects the values.
            _errorMessage = ""

            If siteID.Length = 0 Then
                SufficientDataToProceed = False
                ' The field name comes from the label with colons removed, so a label reading
                ' "Site ID:" yields "Site ID" in the message. The site ID is checked before the
                ' email, and only the first empty field is reported.
                _errorMessage = String.Format(My.Resources.Errors.Install_FieldNotSet, lblSiteID.Text.Replace(":", ""))
            ElseIf email.Length = 0 Then
                SufficientDataToProceed = False
                _errorMessage = String.Format(My.Resources.Errors.Install_FieldNotSet, lblEmail.Text.Replace(":", ""))
            End If

            'Clarify WebService validates email, and Site ID, data makes easy for the user when provided.

            If SufficientDataToProceed Then

                ' Reached only when both fields hold text, so the service is never called with
                ' input the page already knows is incomplete.
                SufficientDataToProceed = CredentialsAreValid(siteID, email)
            End If

        End Get
    End Property

    Public ReadOnly Property ErrorMessage() As String Implements Setup.Wizard.IWizardControl.ErrorMessage
        Get
            Return _errorMessage
        End Get
    End Property

    Public ReadOnly Property NextButtonText() As String Implements Setup.Wizard.IWizardControl.NextButtonText
        Get
            If Options.Action = Setup.Options.ActionType.Activate Then
                ' The button reads Finish because Activate makes this the wizard's last page; an
                ' empty string keeps the wizard's default text.
                Return "Finish"
            Else
                'Use default.
                Return ""
            End If
        End Get
    End Property

    Public ReadOnly Property CancelButtonDisabled() As Boolean Implements Setup.Wizard.IWizardControl.CancelButtonDisabled
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property PreviousButtonDisabled() As Boolean Implements Setup.Wizard.IWizardControl.PreviousButtonDisabled
        Get
            Return False
        End Get
    End Property

    Public Function Save() As Boolean Implements Setup.Wizard.IWizardControl.Save
        Options.SiteID = txtSiteID.Text.Trim
        Options.EmailAddress = txtEmail.Text.Trim
        Save = True
    End Function

    Public Sub SetFocusToInvalidControl() Implements Setup.Wizard.IWizardControl.SetFocusToInvalidControl
        ' Uses the same order as SufficientDataToProceed. When both fields are filled, the failure
        ' came from the service, and focus stays where it is.
        If txtSiteID.Text.Trim.Length = 0 Then
            txtSiteID.Select()
        ElseIf txtEmail.Text.Trim.Length = 0 Then
            txtEmail.Select()
        End If
    End Sub

    Public Sub SetFocusToFirstControl() Implements Setup.Wizard.IWizardControl.SetFocusToFirstControl
        txtSiteID.Select()
    End Sub

    Public Sub OnNavigateComplete() Implements Setup.Wizard.IWizardControl.OnNavigateComplete
    End Sub

    Private Function CredentialsAreValid(ByVal siteID As String, ByVal email As String) As Boolean
        ' ProgressForm starts this lambda on its own thread once the form is shown. The lambda
        ' posts a status line and then asks the service to validate.
        Dim progress As New Wizard.Progress(
                            Sub(onStatusChange As Wizard.Progress.StatusChangeCallback, onStatusComplete As Wizard.Progress.StatusCompleteCallback)

                                onStatusChange(My.Resources.Content.Install_Validating)

                                Dim valid As Boolean

                                ' The call fills in valid. The serial number is the one Common
                                ' read from the database's general information, and a
                                ' ProvisioningUrl registry value can replace the service address.
                                Common.ProvisioningService.ValidateCustomerInformation(CInt(siteID), True, email, Common.SerialNumber, valid, True)
                                If Not valid Then
                                    ' Completion with False makes ProgressForm show this message
                                    ' and close with Abort, so ShowDialog below does not return
                                    ' OK.
                                    onStatusComplete(My.Resources.Errors.ClarifyValidationFailed, False)
                                End If

                            End Sub)

        Using progressForm As New Wizard.ProgressForm(progress)
            progressForm.Title = ParentForm.Text
            ' The dialog result is the outcome of the check, because ProgressForm sets OK only on
            ' success.
            Return (progressForm.ShowDialog() = DialogResult.OK)
        End Using
    End Function
End Class
End Namespace
