' Hosts a wizard's steps one at a time in a single content panel. Next asks the current step for
' its successor, and Previous rebuilds earlier step types taken from a stack. An options object is
' carried between steps: it is read from the outgoing step and handed to the incoming one. When a
' step returns no successor, its completion steps run in a progress dialog. On success the wizard
' either shows the step's post-execution step or closes with OK. Any other close asks for
' confirmation unless a no-prompt flag is set.
Imports System.Windows.Forms

Namespace WebServices.WSE.RE.Setup.Wizard
''' <summary>
''' Base form that serves as the container for a wizard.
''' </summary>
Public MustInherit Class WizardForm

    ''' <summary>
    ''' Stores types rather than instances. Going back creates a fresh instance through the
    ''' parameterless constructor, so only what the step put in Options survives.
    ''' </summary>
    Private _previousSteps As New Stack(Of Type)
    Private _closeWithoutPrompt As Boolean
    ''' <summary>
    ''' Recorded at Load and later used to restore the panel height, or to enlarge it when the top
    ''' panel is hidden.
    ''' </summary>
    Private _pnlContentOriginalHeight As Integer

#Region "Abstract"
    Protected MustOverride ReadOnly Property Title() As String
    Protected MustOverride ReadOnly Property FirstStep() As IWizardControl
    Protected Friend MustOverride Property Options() As Object

#End Region

#Region "Protected Properties"
    Protected Overridable ReadOnly Property ShortTitle() As String
        Get
            Return "the wizard"
        End Get
    End Property
    Protected Overridable ReadOnly Property BannerImage() As System.Drawing.Image
        Get
            Return My.Resources.re_install_banner
        End Get
    End Property
    Protected Overridable ReadOnly Property LeftImage() As System.Drawing.Image
        Get
            Return Nothing
        End Get
    End Property
#End Region

#Region "Private Methods"
    Private Sub Navigate(ByVal navigateToStep As IWizardControl, ByVal navigatingForward As Boolean)
        ' The current step reports no next step, so its completion work runs instead of a new step
        ' being shown.
        If navigateToStep Is Nothing Then 'We have reached the end of the wizard
            If pnlContent.Controls.Count > 0 Then
                Dim currentStep As IWizardControl = CType(pnlContent.Controls(0), IWizardControl)
                Dim stepsToExecute As RollbackSteps = currentStep.StepsToExecuteOnComplete
                If stepsToExecute Is Nothing Then
                    CloseWithoutPrompt()
                Else
                    Dim progress As New RollbackStepsProgress
                    progress.Steps = stepsToExecute
                    Using dlg As New ProgressForm(progress)
                        dlg.Title = Title
                        dlg.ShowDialog()
                        ' If the progress dialog does not return OK, the wizard stays on the
                        ' current step and remains open.
                        If dlg.DialogResult = DialogResult.OK Then 'No errors
                            Dim nextStep As IWizardControl = currentStep.PostExecutionStep
                            If nextStep Is Nothing Then
                                Me.DialogResult = DialogResult.OK
                                CloseWithoutPrompt()
                            Else
                                ' This branch pushes the current step's type, so Previous can
                                ' return to the step whose work just ran.
                                Me.Navigate(nextStep, True)
                            End If
                        End If
                    End Using
                End If
            End If
        Else
            'Save state of previous step, clean it up, and remove it from the form
            If pnlContent.Controls.Count > 0 Then
                Dim currentControl As Control = pnlContent.Controls(0)
                Dim currentStep As IWizardControl = CType(currentControl, IWizardControl)
                ' Copies the step's options back before it is disposed; this is the only path by
                ' which entered data reaches the next step.
                Me.Options = currentStep.Options
                ' Backward moves do not push, so a popped type is not re-added to the stack.
                If navigatingForward Then _previousSteps.Push(currentControl.GetType)
                ' Handlers are unhooked before Dispose so the discarded step can no longer drive
                ' the form.
                RemoveHandler currentStep.NavigateNext, AddressOf NavigateNext
                RemoveHandler currentStep.CloseWithoutPrompt, AddressOf CloseWithoutPrompt
                pnlContent.Controls.Remove(currentControl)
                currentControl.Dispose()
            End If

            Dim [step] As IWizardControl = navigateToStep
            Dim stepControl As Control = CType([step], Control)

            'Initialize content
            [step].Options = Me.Options
            'Change UI Style ... 
            AdjustControlsForUIStyle([step].UIStyle)
            lblTitle.Text = [step].Title

            'Setup UI
            stepControl.Visible = False
            ' The step is kept hidden while it is added and docked, then made visible once it
            ' fills the panel.
            pnlContent.Controls.Add(stepControl)
            stepControl.Dock = DockStyle.Fill
            stepControl.Visible = True
            stepControl.Select()
            If String.IsNullOrEmpty([step].NextButtonText) Then
                btnNext.Text = "Next"
            Else
                btnNext.Text = [step].NextButtonText
            End If
            ' On the first step the stack is empty, so Previous stays disabled whatever the step
            ' requests.
            btnPrevious.Enabled = (_previousSteps.Count > 0) AndAlso Not [step].PreviousButtonDisabled
            btnCancel.Enabled = Not [step].CancelButtonDisabled

            AddHandler [step].NavigateNext, AddressOf NavigateNext
            AddHandler [step].CloseWithoutPrompt, AddressOf CloseWithoutPrompt
            [step].SetFocusToFirstControl()
            [step].OnNavigateComplete()
        End If
    End Sub
    ''' <summary>
    ''' Reached from both the Next button and a step's own NavigateNext event.
    ''' </summary>
    Private Sub NavigateNext()
        If pnlContent.Controls.Count > 0 Then
            If SaveCurrentSettings(True) Then
                Dim currentStep As IWizardControl = CType(pnlContent.Controls(0), IWizardControl)
                Navigate(currentStep.NextStep, True)
            End If
        End If
    End Sub
    Private Sub NavigatePrevious()
        If _previousSteps.Count > 0 Then
            If SaveCurrentSettings(False) Then
                ' Passing False to SaveCurrentSettings skips validation and Save, so leaving a
                ' step backward never fails.
                Navigate(CType(Activator.CreateInstance(_previousSteps.Pop), IWizardControl), False)
            End If
        End If
    End Sub
    ''' <summary>
    ''' With forceSave True, the step must report sufficient data and then Save successfully. Either
    ''' failure shows a non-empty ErrorMessage, focuses the invalid control and returns False. With
    ''' False, or with an empty panel, the function returns True.
    ''' </summary>
    Private Function SaveCurrentSettings(ByVal forceSave As Boolean) As Boolean
        If pnlContent.Controls.Count > 0 Then
            Dim currentStep As IWizardControl = CType(pnlContent.Controls(0), IWizardControl)
            If forceSave AndAlso Not currentStep.SufficientDataToProceed Then
                If Len(currentStep.ErrorMessage) > 0 Then
                    MessageBox.Show(currentStep.ErrorMessage, Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                currentStep.SetFocusToInvalidControl()
                Return False
            ElseIf Not forceSave OrElse currentStep.Save() Then
                Return True
            Else
                If Len(currentStep.ErrorMessage) > 0 Then
                    MessageBox.Show(currentStep.ErrorMessage, Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                currentStep.SetFocusToInvalidControl()
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' The flag stops FormClosing from asking the user to confirm cancellation.
    ''' </summary>
    Private Sub CloseWithoutPrompt()
        _closeWithoutPrompt = True
        Me.Close()
    End Sub

    Private Sub AdjustControlsForUIStyle(ByVal uiStyle As UIStyleType)
        ' The left layout needs both the style and an image. The base LeftImage returns Nothing,
        ' so a derived form must override it for this branch to run.
        If uiStyle = UIStyleType.LeftImage AndAlso LeftImage IsNot Nothing Then
            'Setup UI for left image
            pnlLeft.Visible = True
            ' The content panel shifts right by the left panel's width and absorbs the hidden top
            ' area; for example, an original height of 300 plus a top panel of 60 gives 360.
            pnlContent.Location = New Drawing.Point(pnlLeft.Width, 0)
            pnlContent.Height = _pnlContentOriginalHeight + pnlTop.Height
            pnlTop.Visible = False
        Else
            pnlLeft.Visible = False
            pnlTop.Visible = True
            pnlContent.Location = New Drawing.Point(0, pnlTop.Height)
            pnlContent.Height = _pnlContentOriginalHeight
        End If
    End Sub

#End Region

#Region "Private Events"
    Private Sub WizardForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' This must run before any Navigate call, because AdjustControlsForUIStyle relies on it.
        _pnlContentOriginalHeight = pnlContent.Height
        ' Reparenting places the title and separator on the banner picture instead of beside it.
        lblTitle.Parent = picBanner
        lblSeparatorTop.Parent = picBanner
        lblSeparatorTop.Dock = DockStyle.Bottom
        Me.Text = Title
        btnPrevious.Text = "Previous"
        btnNext.Text = "Next"
        btnCancel.Text = "Cancel"
        picLeft.Image = LeftImage
        picBanner.Image = BannerImage
    End Sub
    Private Sub WizardForm_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' The first step is created on Shown, after Load has recorded the panel height and set the
        ' images.
        Navigate(FirstStep, True)
    End Sub
    Private Sub WizardForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' The Cancel button and the title-bar close both come here. A confirmed close, or
        ' DialogResult OK, proceeds; answering No cancels the close.
        If (Me.DialogResult <> DialogResult.OK) AndAlso Not _closeWithoutPrompt Then
            If MessageBox.Show(String.Format("Are you sure you want to cancel {0}?", ShortTitle), Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                Me.DialogResult = DialogResult.Cancel
            Else
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
        NavigateNext()
    End Sub
    Private Sub btnPrevious_Click(sender As Object, e As EventArgs) Handles btnPrevious.Click
        NavigatePrevious()
    End Sub
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' This routes through FormClosing, so the user is asked to confirm before the wizard
        ' closes.
        Me.Close()
    End Sub
#End Region

End Class
End Namespace
