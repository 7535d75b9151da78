' Provides the wizard's final "Ready to Install" page. It shows fixed text and always lets the
' user continue. It has no next page, and it hands back a SetupSteps built from the shared Options
' as the work to run when the wizard completes. When the page loads, it fills its labels from
' resource strings and fits the install path into the path label. If the path had to be shortened,
' a tooltip on the label shows the full path.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing
Imports Eltelix.WebServices.WSE.RE.Setup.Wizard

Namespace WebServices.WSE.RE.Setup.Controls

    ''' <summary>
    ''' Implements IWizardControl only to describe this page; it keeps no state of its own apart
    ''' from Options.
    ''' </summary>
    Friend NotInheritable Class InstallSummary

        Implements IWizardControl

        Public Event NavigateNext As IWizardControl.NavigateNextEventHandler Implements IWizardControl.NavigateNext
        Public Event CloseWithoutPrompt As IWizardControl.CloseWithoutPromptEventHandler Implements IWizardControl.CloseWithoutPrompt

        ''' <summary>
        ''' Options holds the wizard's shared settings; it must carry an InstallLocation member,
        ''' which is reached through late binding both here and when the steps are built.
        ''' </summary>
        Public Property Options() As Object Implements IWizardControl.Options

        Public ReadOnly Property Title() As String Implements IWizardControl.Title
            Get
                Return "Ready to Install"
            End Get
        End Property

        Public ReadOnly Property UIStyle() As UIStyleType Implements IWizardControl.UIStyle
            Get
                Return UIStyleType.BannerImage
            End Get
        End Property

        ''' <summary>
        ''' Returning Nothing leaves no further wizard page after this one, so the Install button is
        ''' the last move forward.
        ''' </summary>
        Public ReadOnly Property NextStep() As IWizardControl Implements IWizardControl.NextStep
            Get
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' A new SetupSteps is built from the current Options on every read, so any change to
        ''' Options before completion is included.
        ''' </summary>
        Public ReadOnly Property StepsToExecuteOnComplete() As RollbackSteps Implements IWizardControl.StepsToExecuteOnComplete
            Get
                Return New SetupSteps(Options)
            End Get
        End Property

        Public ReadOnly Property PostExecutionStep() As IWizardControl Implements IWizardControl.PostExecutionStep
            Get
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' This page has nothing to validate, so proceeding is always allowed and ErrorMessage
        ''' stays empty.
        ''' </summary>
        Public ReadOnly Property SufficientDataToProceed() As Boolean Implements IWizardControl.SufficientDataToProceed
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property ErrorMessage() As String Implements IWizardControl.ErrorMessage
            Get
                Return ""
            End Get
        End Property

        Public ReadOnly Property NextButtonText() As String Implements IWizardControl.NextButtonText
            Get
                Return "Install"
            End Get
        End Property

        Public ReadOnly Property CancelButtonDisabled() As Boolean Implements IWizardControl.CancelButtonDisabled
            Get
                Return False
            End Get
        End Property

        Public ReadOnly Property PreviousButtonDisabled() As Boolean Implements IWizardControl.PreviousButtonDisabled
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Nothing is entered on this page, so saving always succeeds.
        ''' </summary>
        Public Function Save() As Boolean Implements IWizardControl.Save
            Return True
        End Function

        Public Sub SetFocusToInvalidControl() Implements IWizardControl.SetFocusToInvalidControl

        End Sub

        Public Sub SetFocusToFirstControl() Implements IWizardControl.SetFocusToFirstControl
        End Sub

        Public Sub OnNavigateComplete() Implements IWizardControl.OnNavigateComplete
        End Sub

        ''' <summary>
        ''' The captions are built at load time because they depend on resource names for the
        ''' service and buttons.
        ''' </summary>
        Private Sub InstallReviewControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

            lblPathCaption.Text = String.Format("{0} will be installed at the following location:", My.Resources.Content.WindowsServiceName)
            lblInstructions.Text = String.Format("Click {0} to begin, or click {1} to exit.", My.Resources.Content.Install_InstallButtonText, My.Resources.Content.Install_CancelText)

            ' Shortens the path to the label's current width and font, so the label size must be
            ' set before Load runs.
            lblPathValue.Text = ShortenStringForFixedWidth(Options.InstallLocation, lblPathValue.Width, lblPathValue.Font)

            ' A difference between the shown text and the full path means it was shortened; only
            ' then is the full path shown as a tooltip.
            If Not Object.Equals(lblPathValue.Text, Options.InstallLocation) Then
                Dim pathToolTip As ToolTip = New ToolTip()
                pathToolTip.SetToolTip(lblPathValue, Options.InstallLocation)
                pathToolTip.Active = True
            End If
        End Sub

        ''' <summary>
        ''' Returns inputString unchanged if it fits targetWidth; otherwise it returns a copy with a
        ''' path ellipsis replacing part of the middle.
        ''' </summary>
        Private Function ShortenStringForFixedWidth(ByVal inputString As String, ByVal targetWidth As Integer, ByVal targetFont As Font) As String

            'The TextRenderer.MeasureText method includes "padding" in measuring the width of the string.
            'Therefore, the following code creates space in the target width for the last character in
            'the input string by measuring the last character width and then reducing the target width
            'by that amount before asking the TextRenderer.MeasureText method to adjust the input string
            'to the target width.

            Dim outputString As String = String.Copy(inputString)

            ' For example, with a 200-pixel label and a last character 8 pixels wide, the string
            ' is fitted to 192 pixels.
            Dim lastCharWidth As Integer = TextRenderer.MeasureText(Strings.Right(inputString, 1), targetFont).Width
            ' ModifyString writes the shortened text into outputString's own buffer, which is why
            ' a copy is measured rather than inputString; the measured size is discarded.
            TextRenderer.MeasureText(outputString, targetFont, New Size(targetWidth - lastCharWidth, 0), TextFormatFlags.ModifyString Or TextFormatFlags.PathEllipsis)

            ' Holds the ellipsized text, or the same characters as the input when no shortening
            ' was needed.
            Return outputString
        End Function

    End Class
End Namespace
