' Runs a step-by-step setup wizard for a service. Each step is a user control hosted alone in
' pnlOptions, built from one shared InstallOptions object that the pages fill and that
' ProgressForm finally consumes. Navigate is the hub: it saves and disposes the current page,
' records the new step, lets LoadCurrentSettings create the matching control, then sets the
' buttons from that control's NextStep and PreviousStep. Reaching the Execute step saves the last
' page without removing it and runs ProgressForm modally, and only an OK result closes the wizard.
' The Load handler picks the first step from Action, and FormClosing asks for confirmation unless
' the run succeeded or the failure page is showing.
Imports Eltelix.WSE.MobileWSE
Imports System.ServiceProcess

Namespace Global.Eltelix.GALTENEX.MobileGALTENEX
Public Class InstallForm

    ''' <summary>
    ''' Starts as Execute, a step that has no page, so the first Navigate call from Load begins with
    ''' an empty panel and saves nothing.
    ''' </summary>
    Private _currentStep As NavigationStep = NavigationStep.Execute
    ''' <summary>
    ''' One options object shared by reference with every page control and with ProgressForm; pages
    ''' write their input into it through Save.
    ''' </summary>
    Private _installOptions As New InstallOptions
    ''' <summary>
    ''' Set once the failure page is shown so FormClosing lets the form close without the cancel
    ''' prompt.
    ''' </summary>
    Private _closeWithoutPrompt As Boolean

#Region " Properties "

    Friend ReadOnly Property InstallLocation() As String
        Get
            Return _installOptions.InstallLocation
        End Get
    End Property

    ''' <summary>
    ''' Read by the Load handler to choose the first step and by Navigate to label the final button,
    ''' so it must be set before the form is shown.
    ''' </summary>
    Friend Property Action() As InstallOptions.ActionType
        Get
            Return _installOptions.Action
        End Get
        Set(ByVal value As InstallOptions.ActionType)
            _installOptions.Action = value
        End Set
    End Property

    Friend Property Key() As String
        Get
            Return _installOptions.Key
        End Get
        Set(ByVal value As String)
            _installOptions.Key = value
        End Set
    End Property

    Friend ReadOnly Property UninstallAndDeactivate() As Boolean
        Get
            Return _installOptions.UninstallAndDeactivate
        End Get
    End Property

#End Region

#Region " Private Methods "

    ''' <summary>
    ''' Moves to a step in three ways: None closes the form, Execute saves the visible page in place
    ''' and runs the installer, and any other step swaps the page. A failed save leaves the old
    ''' page, its values and _currentStep untouched.
    ''' </summary>
    Private Sub Navigate(ByVal navigateToStep As NavigationStep)

        ' Switch on which step to navigate to.
        Select Case (navigateToStep)

            ' Handle no step.
            ' Close
            Case NavigationStep.None
                Me.Close()

            ' Handle Execute step.
            ' Save the last step's settings and execute.
            Case NavigationStep.Execute
                If SaveFinalSettings(True) Then RunInstaller()

            ' Forward moves are detected by comparing enum values, so only a step declared after
            ' the current one forces validation and Save; moving back discards the page's unsaved
            ' edits without checking them.
            Case Else
                ' Save the currently displayed control information.
                If SaveCurrentSettings(navigateToStep > _currentStep) Then

                    ' Load the settings of the new step.
                    _currentStep = navigateToStep

                    LoadCurrentSettings()

                    ' LoadCurrentSettings has just added the only control in the panel, so index 0
                    ' is the new page.
                    Dim icontrol As IInstallUserControl = pnlOptions.Controls(0)

                    ' Navigation
                    lblTitle.Text = icontrol.Title

                    Select Case navigateToStep
                        ' The failure page locks the user in: no Back, no Cancel, the next button
                        ' reads Finish, and closing no longer prompts.
                        Case NavigationStep.Failure
                            Me.btnPrevious.Enabled = False
                            Me.btnNext.Text = My.Resources.Content.Install_FinishText
                            btnCancel.Enabled = False
                            Me._closeWithoutPrompt = True
                        Case Else
                            ' CBool is False only when the step's underlying value is zero, which
                            ' disables Back in that case.
                            Me.btnPrevious.Enabled = CBool(icontrol.PreviousStep)
                            ' Only the page that leads straight to Execute gets an action-specific
                            ' caption (Uninstall, Finish for Activate, otherwise Install); every
                            ' other page shows Next.
                            If icontrol.NextStep = NavigationStep.Execute Then
                                If Me.Action = InstallOptions.ActionType.Uninstall Then
                                    btnNext.Text = My.Resources.Content.Install_UninstallButtonText
                                ElseIf Me.Action = InstallOptions.ActionType.Activate Then
                                    btnNext.Text = My.Resources.Content.Install_FinishText
                                Else
                                    btnNext.Text = My.Resources.Content.Install_InstallButtonText
                                End If
                            Else
                                btnNext.Text = My.Resources.Content.Install_NextText
                            End If
                    End Select
                    ' Focus on the first control on the screen.
                    icontrol.SetFocusToFirstControl()
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Next and Back both defer to the visible page, which decides its own neighbouring steps; with
    ''' an empty panel the buttons do nothing.
    ''' </summary>
    Private Sub NavigateNext()
        ' Navigate to the next step.
        If Me.pnlOptions.Controls.Count > 0 Then
            Dim icontrol As IInstallUserControl = pnlOptions.Controls(0)
            Navigate(icontrol.NextStep)
        End If
    End Sub

    Private Sub NavigatePrevious()
        ' Navigate to the previous step.
        If Me.pnlOptions.Controls.Count > 0 Then
            Dim icontrol As IInstallUserControl = pnlOptions.Controls(0)
            Navigate(icontrol.PreviousStep)
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the page may be left. With forceSave the page must report sufficient data
    ''' and then save successfully; on either failure its error message, if any, is shown and focus
    ''' goes to the invalid field. On success the page is removed and disposed, keeping at most one
    ''' control in the panel. An empty panel counts as success.
    ''' </summary>
    Private Function SaveCurrentSettings(ByVal forceSave As Boolean) As Boolean

        If Me.pnlOptions.Controls.Count > 0 Then
            Dim icontrol As IInstallUserControl = pnlOptions.Controls(0)

            If forceSave AndAlso Not icontrol.SufficientDataToProceed Then
                ' Show an error message to the user and return false.
                If Len(icontrol.ErrorMessage) > 0 Then
                    MessageBox.Show(icontrol.ErrorMessage, My.Resources.Content.Install_InstallName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                End If
                icontrol.SetFocusToInvalidControl()
                SaveCurrentSettings = False

            ElseIf (Not forceSave) OrElse icontrol.Save() Then
                ' Remove the control and dispose of it
                Me.pnlOptions.Controls.Remove(icontrol)
                CType(icontrol, UserControl).Dispose()
                SaveCurrentSettings = True

            Else
                ' Show an error message to the user and return false.
                If Len(icontrol.ErrorMessage) > 0 Then
                    MessageBox.Show(icontrol.ErrorMessage, My.Resources.Content.Install_InstallName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                End If
                icontrol.SetFocusToInvalidControl()
                SaveCurrentSettings = False
            End If
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Same checks as SaveCurrentSettings but leaves the page in the panel, so if the installer run
    ''' is not OK the user is still on that last page and can retry or go back.
    ''' </summary>
    Private Function SaveFinalSettings(ByVal forceSave As Boolean) As Boolean

        If Me.pnlOptions.Controls.Count > 0 Then
            Dim icontrol As IInstallUserControl = pnlOptions.Controls(0)

            If (Not icontrol.SufficientDataToProceed) AndAlso (forceSave) Then
                ' Show an error message to the user and return false.
                If Len(icontrol.ErrorMessage) > 0 Then
                    MessageBox.Show(icontrol.ErrorMessage, My.Resources.Content.Install_InstallName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                End If
                icontrol.SetFocusToInvalidControl()
                SaveFinalSettings = False

            ElseIf (Not forceSave) OrElse icontrol.Save() Then
                SaveFinalSettings = True

            Else
                ' Show an error message to the user and return false.
                If Len(icontrol.ErrorMessage) > 0 Then
                    MessageBox.Show(icontrol.ErrorMessage, My.Resources.Content.Install_InstallName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                End If
                icontrol.SetFocusToInvalidControl()
                SaveFinalSettings = False

            End If
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Builds the page for _currentStep, handing it the shared options. Execute has an empty case,
    ''' so it creates nothing instead of reaching the exception, while any other step without a case
    ''' raises an exception naming the step.
    ''' </summary>
    Private Sub LoadCurrentSettings()
        ' Get the usercontrol that contains the new step's information.
        Dim ctrToLoad As UserControl = Nothing
        Select Case Me._currentStep
            Case NavigationStep.ServiceInstallLocation
                ctrToLoad = New InstallLocationControl(_installOptions)
            Case NavigationStep.ClarifyCredentials
                ctrToLoad = New InstallClarifyCredsControl(_installOptions)
            Case NavigationStep.ServiceInstallReview
                ctrToLoad = New InstallReviewControl(_installOptions)
            Case NavigationStep.ServiceUninstallReview
                ctrToLoad = New UninstallReviewControl(_installOptions)
            Case NavigationStep.Failure
                ctrToLoad = New ErrorControl(_installOptions)
            Case NavigationStep.Execute
            Case Else
                Throw New Exception(String.Format("Load implementation for {0} is needed.", Me._currentStep))
        End Select

        ' Load in the new options.
        If Not ctrToLoad Is Nothing Then
            ' Insert the control to the current page.
            ctrToLoad.Visible = False
            ' Added while hidden, then docked to fill the panel before it becomes visible.
            Me.pnlOptions.Controls.Add(ctrToLoad)

            ' Set and make sure that the control fills the options panel.
            ctrToLoad.Dock = DockStyle.Fill

            ' Show the control.
            ctrToLoad.Visible = True

            ' Select it.
            ctrToLoad.Select()
        End If
    End Sub

    ''' <summary>
    ''' Shows ProgressForm modally with the shared options; only an OK result sets this form's
    ''' DialogResult to OK, which also lets FormClosing skip its prompt. Any other result leaves the
    ''' wizard open.
    ''' </summary>
    Private Sub RunInstaller()
        Using progForm As New ProgressForm(_installOptions)
            progForm.ShowDialog()

            If progForm.DialogResult = DialogResult.OK Then
                Me.DialogResult = DialogResult.OK
                Me.Close()
            End If
        End Using
    End Sub

#End Region

#Region " Form Events "

    Private Sub InstallForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Title label should be transparent, so place inside the picture box (visually) and wipe the border out.
        Me.lblTitle.Parent = Me.picBanner
        Me.lblSeparatorTop.Parent = Me.picBanner
        Me.lblSeparatorTop.Dock = DockStyle.Bottom

        ' Get strings.
        Me.Text = My.Resources.Content.Install_InstallName
        Me.btnPrevious.Text = My.Resources.Content.Install_PreviousText
        Me.btnNext.Text = My.Resources.Content.Install_NextText
        Me.btnCancel.Text = My.Resources.Content.Install_CancelText

        'Start installation.
        If Action = InstallOptions.ActionType.Uninstall Then
            ' Uninstall starts at its review page, Activate at the credentials page, Update skips
            ' the pages and runs the installer at once, and a fresh install starts at the location
            ' page only if the prerequisite check passes, otherwise at the failure page.
            Navigate(NavigationStep.ServiceUninstallReview)
        ElseIf Action = InstallOptions.ActionType.Activate Then
            Navigate(NavigationStep.ClarifyCredentials)
        ElseIf Action = InstallOptions.ActionType.Update Then
            'just run the installer.
            RunInstaller()
        ElseIf OKToInstall() Then
            Navigate(NavigationStep.ServiceInstallLocation)
        Else
            Navigate(NavigationStep.Failure)
        End If


    End Sub

    Private Sub InstallForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The prompt is skipped after a successful run or on the failure page; answering No sets
        ' e.Cancel and keeps the form open. This covers the Cancel button, the window's close box
        ' and Navigate to None alike.
        If Me.DialogResult <> DialogResult.OK AndAlso Not _closeWithoutPrompt Then
            ' Throw up a confirmation dialog.
            If MessageBox.Show(My.Resources.Content.Install_CancelPrompt, My.Resources.Content.Install_InstallName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Else
                e.Cancel = True
            End If
        End If
    End Sub

#End Region

#Region " Button Events "

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        NavigateNext()
    End Sub

    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click
        NavigatePrevious()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

#End Region

#Region " Helper Methods "

    Private Function OKToInstall() As Boolean

        ' Check if .NET 4 is installed
        Dim dotFour As Integer
        ' GetValue returns the default 0 when the value is missing and Nothing when the key is
        ' missing, which converts to 0, so any machine without a value of exactly 1 fails the
        ' check.
        dotFour = Microsoft.Win32.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\NET Framework Setup\NDP\v4\Full", "Install", 0)
        If (dotFour <> 1) Then
            ' The message and link are stored on the shared options, which the failure page's
            ' control receives.
            _installOptions.ErrorMessage = ".NET Framework 4.0 is required." & vbCrLf + vbCrLf + "Please download and install it from the following location:"
            _installOptions.ErrorMoreInfoUrl = "http://www.microsoft.com/download/details.aspx?id=17851"
            OKToInstall = False
        Else
            OKToInstall = True
        End If
    End Function

#End Region

End Class
End Namespace
