' Final page of the install wizard. It reports that no page follows it, always lets the user
' proceed, labels the next button Install, and gives the wizard a SetupSteps built from the shared
' Options to run. When it loads, it fills its captions from resource strings and shows the install
' location. The location is shortened with a path ellipsis to fit its label, and a tooltip shows
' the full path when shortening happened.
Imports Eltelix.WebServices.Plugin.EE.Setup.Wizard

Namespace Setup.Controls
Friend NotInheritable Class InstallSummary
    Implements Wizard.IWizardControl
    Public Event NavigateNext() Implements Wizard.IWizardControl.NavigateNext
    Public Event CloseWithoutPrompt() Implements Wizard.IWizardControl.CloseWithoutPrompt

    ''' <summary>
    ''' Typed Object, so InstallLocation and the other members used here are resolved at run time
    ''' against whatever instance the wizard assigns.
    ''' </summary>
    Public Property Options As Object Implements Wizard.IWizardControl.Options
    Public ReadOnly Property Title As String Implements Wizard.IWizardControl.Title
        Get
            Return "Ready to Install"
        End Get
    End Property

    Public ReadOnly Property UIStyle As Wizard.UIStyleType Implements Wizard.IWizardControl.UIStyle
        Get
            Return UIStyleType.BannerImage
        End Get
    End Property

    ''' <summary>
    ''' Nothing means no page follows this one.
    ''' </summary>
    Public ReadOnly Property NextStep As Wizard.IWizardControl Implements Wizard.IWizardControl.NextStep
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Creates a new SetupSteps from Options on every read, so reading it twice gives two separate
    ''' step objects.
    ''' </summary>
    Public ReadOnly Property StepsToExecuteOnComplete As RollbackSteps Implements IWizardControl.StepsToExecuteOnComplete
        Get
            Return New SetupSteps(options)
        End Get
    End Property

    Public ReadOnly Property PostExecutionStep As IWizardControl Implements IWizardControl.PostExecutionStep
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Always True because this page has no input to check, which is also why Save has nothing to
    ''' store.
    ''' </summary>
    Public ReadOnly Property SufficientDataToProceed As Boolean Implements IWizardControl.SufficientDataToProceed
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property ErrorMessage As String Implements Wizard.IWizardControl.ErrorMessage
        Get
            Return ""
        End Get
    End Property

    Public ReadOnly Property NextButtonText As String Implements Wizard.IWizardControl.NextButtonText
        Get
            Return "Install"
        End Get
    End Property

    Public ReadOnly Property CancelButtonDisabled As Boolean Implements Wizard.IWizardControl.CancelButtonDisabled
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property PreviousButtonDisabled As Boolean Implements Wizard.IWizardControl.PreviousButtonDisabled
        Get
            Return False
        End Get
    End Property

    Public Function Save() As Boolean Implements IWizardControl.Save
        Return True
    End Function

    Public Sub SetFocusToInvalidControl() Implements Wizard.IWizardControl.SetFocusToInvalidControl
    End Sub

    Public Sub SetFocusToFirstControl() Implements Wizard.IWizardControl.SetFocusToFirstControl
    End Sub

    Public Sub OnNavigateComplete() Implements IWizardControl.OnNavigateComplete
    End Sub

    ''' <summary>
    ''' Runs once when the control loads, so the label width used for shortening is the width at
    ''' load time.
    ''' </summary>
    Private Sub InstallReviewControl_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        'fix up affected labels in the event we have different version of the app
        lblPathCaption.Text = String.Format("{0} will be installed at the following location:", My.Resources.Content.WindowsServiceName)
        lblInstructions.Text = String.Format("Click {0} to begin, or click {1} to exit.", My.Resources.Content.Install_InstallButtonText, My.Resources.Content.Install_CancelText)

        'shorten value as necessary to fit control
        lblPathValue.Text = ShortenStringForFixedWidth(options.InstallLocation, lblPathValue.Width, lblPathValue.Font)
        ' This is the shared Object.Equals, comparing the label text with the late-bound path. Any
        ' difference means the measuring call rewrote the text.
        If Not Equals(lblPathValue.Text, options.InstallLocation) Then
            'provide tooltip if string was shortened
            Dim install_path_tooltip = New ToolTip()
            install_path_tooltip.SetToolTip(lblPathValue, options.InstallLocation)
            install_path_tooltip.Active = True
        End If


    End Sub

    ''' <summary>
    ''' Fits the path into targetWidth pixels in targetFont and returns it unchanged in content when
    ''' it already fits.
    ''' </summary>
    Private Function ShortenStringForFixedWidth(inputString As String, targetWidth As Integer, targetFont As Font) As String
        ' With ModifyString, MeasureText writes the shortened text into the string it is given, in
        ' place. The copy keeps inputString, the shared Options value here, untouched.
        Dim targetString = String.Copy(inputString)
        ' The width of the last character is held back as a margin, so the fit is tested against
        ' targetWidth minus that width. An empty input gives a margin of zero.
        Dim lastCharWidth = TextRenderer.MeasureText(Strings.Right(inputString, 1), targetFont).Width
        ' PathEllipsis keeps the start and end of the path and replaces the middle with an
        ' ellipsis. For example, C:\Program Files\Eltelix\LongFolder\Service may become C:\Program
        ' Files\...\Service. The returned size is discarded because only the rewritten string is
        ' used.
        TextRenderer.MeasureText(targetString, targetFont, New Size(targetWidth - lastCharWidth, 0), TextFormatFlags.PathEllipsis Or TextFormatFlags.ModifyString)
        Return targetString
    End Function
End Class
End Namespace
