' Runs a multi-step wizard dialog in which each step is a control implementing IWizardControl,
' shown one at a time in pnlContent. Next validates and saves the current step, then swaps in the
' step it names. Previous rebuilds an earlier step from the type history kept in _previousSteps.
' The Options object is handed from each outgoing step to the form and on to the incoming one, so
' it is the only state that survives between steps. A step with no next step ends the wizard,
' optionally running its rollback steps in a progress dialog first. Subclasses supply the first
' step, titles and images by overriding the properties.
Namespace Setup.Wizard
Public Class WizardForm
    ''' <summary>
    ''' Holds the types of steps left by moving forward. Previous steps are rebuilt from these, so
    ''' each step type needs a parameterless constructor.
    ''' </summary>
    Private _previousSteps As New Stack(Of Type)
    ''' <summary>
    ''' Set just before closing from code so FormClosing skips the cancel confirmation.
    ''' </summary>
    Private _closeWithoutPrompt As Boolean
    ''' <summary>
    ''' Height of pnlContent captured in Load, before any step is shown. AdjustControlsForUIStyle
    ''' sizes the panel from it.
    ''' </summary>
    Private _pnlContentOriginalHeight As Integer

    Protected Overridable ReadOnly Property Title() As String
        Get
            Return ""
        End Get
    End Property
    Protected Overridable ReadOnly Property ShortTitle() As String
        Get
            Return "the wizard"
        End Get
    End Property
    Protected Overridable ReadOnly Property BannerImage() As Image
        Get
            Return My.Resources.re_install_banner()
        End Get
    End Property
    Protected Overridable ReadOnly Property LeftImage() As Image
        Get
            Return Nothing
        End Get
    End Property
    Protected Overridable ReadOnly Property FirstStep() As IWizardControl
        Get
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Shared state passed between steps. Steps are disposed when left, so anything later steps
    ''' need must travel here.
    ''' </summary>
    Protected Friend Overridable Property Options() As Object

    ''' <summary>
    ''' A Nothing target means the current step is the last one and completes the wizard. Otherwise
    ''' the current step is replaced by navigateToStep.
    ''' </summary>
    Private Sub Navigate(ByVal navigateToStep As IWizardControl, ByVal navigatingForward As Boolean)
        If navigateToStep Is Nothing Then
            ' If the progress dialog does not return OK, the form stays open on the current step.
            If pnlContent.Controls.Count > 0 Then
                Dim wizardControl As IWizardControl = DirectCast(pnlContent.Controls(0), IWizardControl)
                Dim rollbackSteps As RollbackSteps = wizardControl.StepsToExecuteOnComplete

                If rollbackSteps Is Nothing Then
                    CloseWithoutPrompt()
                Else
                    Using progressForm As New ProgressForm(New RollbackStepsProgress With {.Steps = rollbackSteps})
                        progressForm.Title = Title
                        progressForm.ShowDialog()

                        If progressForm.DialogResult = Windows.Forms.DialogResult.OK Then
                            Dim postExecutionStep As IWizardControl = wizardControl.PostExecutionStep

                            If postExecutionStep IsNot Nothing Then
                                Navigate(postExecutionStep, True)
                            Else
                                Me.DialogResult = Windows.Forms.DialogResult.OK
                                CloseWithoutPrompt()
                            End If
                        End If
                    End Using
                End If
            End If
        Else
            Dim control As Control

            If pnlContent.Controls.Count > 0 Then
                control = pnlContent.Controls(0)
                Dim wizardControl As IWizardControl = DirectCast(control, IWizardControl)

                ' Taken from the outgoing step before it is disposed, so its changes reach the
                ' next step.
                Me.Options = wizardControl.Options

                ' Backward moves do not push, so the popped history entry is not added again.
                If navigatingForward Then
                    _previousSteps.Push(control.GetType)
                End If

                ' Unhooked before disposal so the removed control no longer drives this form.
                RemoveHandler wizardControl.NavigateNext, AddressOf NavigateNext
                RemoveHandler wizardControl.CloseWithoutPrompt, AddressOf CloseWithoutPrompt
                pnlContent.Controls.Remove(control)
                control.Dispose()
            End If

            Dim wizardControl1 As IWizardControl = navigateToStep
            control = DirectCast(wizardControl1, Control)
            wizardControl1.Options = Me.Options

            AdjustControlsForUIStyle(wizardControl1.UIStyle)
            lblTitle.Text = wizardControl1.Title
            ' The step is added hidden and shown only after Dock is set, so it first appears
            ' already filling the panel.
            control.Visible = False
            pnlContent.Controls.Add(control)
            control.Dock = DockStyle.Fill
            control.Visible = True
            control.Select()

            If String.IsNullOrEmpty(wizardControl1.NextButtonText) Then
                btnNext.Text = "Next"
            Else
                btnNext.Text = wizardControl1.NextButtonText
            End If

            ' Previous stays disabled on the first step, because the history is empty, and
            ' wherever a step forbids going back.
            btnPrevious.Enabled = (_previousSteps.Count > 0) AndAlso Not wizardControl1.PreviousButtonDisabled
            btnCancel.Enabled = Not wizardControl1.CancelButtonDisabled

            AddHandler wizardControl1.NavigateNext, AddressOf NavigateNext
            AddHandler wizardControl1.CloseWithoutPrompt, AddressOf CloseWithoutPrompt
            wizardControl1.SetFocusToFirstControl()
            wizardControl1.OnNavigateComplete()
        End If
    End Sub
    Private Sub NavigateNext()
        ' NextStep is read only after validation and saving succeed. A Nothing result ends the
        ' wizard through Navigate.
        If (pnlContent.Controls.Count > 0) AndAlso SaveCurrentSettings(True) Then
            Dim wizardControl As IWizardControl = DirectCast(pnlContent.Controls(0), IWizardControl)
            Navigate(wizardControl.NextStep, True)
        End If
    End Sub
    Private Sub NavigatePrevious()
        ' Going back passes forceSave False, so the current step is neither validated nor saved.
        If (_previousSteps.Count > 0) AndAlso SaveCurrentSettings(False) Then
            Navigate(DirectCast(Activator.CreateInstance(_previousSteps.Pop), IWizardControl), False)
        End If
    End Sub
    ''' <summary>
    ''' Returns False to block navigation. With forceSave, a step must report enough data and then
    ''' Save successfully. Each failure shows the step's ErrorMessage, if it is non-empty, and
    ''' focuses the invalid control. Without forceSave, or with no step loaded, it returns True.
    ''' </summary>
    Private Function SaveCurrentSettings(ByVal forceSave As Boolean) As Boolean
        If pnlContent.Controls.Count > 0 Then
            Dim wizardControl As IWizardControl = DirectCast(pnlContent.Controls(0), IWizardControl)

            If forceSave AndAlso Not wizardControl.SufficientDataToProceed Then
                If Len(wizardControl.ErrorMessage) > 0 Then
                    MessageBox.Show(wizardControl.ErrorMessage, Title, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                End If
                wizardControl.SetFocusToInvalidControl()
                Return False
            Else
                If (Not forceSave) OrElse wizardControl.Save Then
                    Return True
                Else
                    If Len(wizardControl.ErrorMessage) > 0 Then
                        MessageBox.Show(wizardControl.ErrorMessage, Title, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    End If
                    wizardControl.SetFocusToInvalidControl()
                    Return False
                End If
            End If
        Else
            Return True
        End If
    End Function
    Private Sub CloseWithoutPrompt()
        _closeWithoutPrompt = True
        Me.Close()
    End Sub
    Private Sub AdjustControlsForUIStyle(ByVal uiStyle As UIStyleType)
        ' The left-image layout is used only if the subclass supplies a LeftImage. The banner is
        ' hidden and the content panel grows by its height. For example, an original height of 300
        ' with a 60-pixel top panel becomes 360, placed at y 0.
        If (uiStyle = uiStyle.LeftImage) AndAlso (LeftImage IsNot Nothing) Then
            pnlLeft.Visible = True
            pnlContent.Location = New Point(pnlLeft.Width, 0)
            pnlContent.Height = _pnlContentOriginalHeight + pnlTop.Height
            pnlTop.Visible = False
        Else
            ' Restores the banner layout: content starts below pnlTop at its original height.
            pnlLeft.Visible = False
            pnlTop.Visible = True
            pnlContent.Location = New Point(0, pnlTop.Height)
            pnlContent.Height = _pnlContentOriginalHeight
        End If
    End Sub

    Private Sub WizardForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        _pnlContentOriginalHeight = pnlContent.Height
        ' Reparented onto the banner picture so the title and separator are drawn over the image.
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

    Private Sub WizardForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Runs after Load, so the original panel height is already known. With the base FirstStep
        ' of Nothing and an empty panel, nothing is shown.
        Navigate(FirstStep, True)

    End Sub

    Private Sub WizardForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Confirmation is skipped after a successful finish or a CloseWithoutPrompt. Answering No
        ' cancels the close and leaves the wizard open.
        If (Me.DialogResult <> Windows.Forms.DialogResult.OK) AndAlso Not _closeWithoutPrompt Then
            If MessageBox.Show(String.Format("Are you sure you want to cancel {0}?", ShortTitle), Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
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
        ' Goes through FormClosing, so the user is asked to confirm.
        Me.Close()
    End Sub
End Class
End Namespace
