' Wizard page where the user picks a base folder, under which a folder with the default install
' name will be placed. Load shows that folder name in the instructions and starts from
' Options.InstallBasePath. The browse button can also fill the path. SufficientDataToProceed only
' rejects an empty path; Save does the real check through ValidPath and then stores both the base
' path and the combined install location in Options. The next page is always InstallSummary.
Imports Eltelix.WebServices.Plugin.EE.Setup.Wizard
Imports System.IO

Namespace Setup.Controls
''' <summary>
''' Interface control that allows the user to pick a location to install.   
''' </summary>
Friend NotInheritable Class FolderLocation
    Implements Setup.Wizard.IWizardControl

    Event NavigateNext As Setup.Wizard.IWizardControl.NavigateNextEventHandler Implements Setup.Wizard.IWizardControl.NavigateNext
    Event CloseWithoutPrompt As Setup.Wizard.IWizardControl.CloseWithoutPromptEventHandler Implements Setup.Wizard.IWizardControl.CloseWithoutPrompt

    Public Property Options() As Object Implements Setup.Wizard.IWizardControl.Options

    Private Sub InstallLocationControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Use the info within the Options class as default or most recently used values.
        lblInstructions.Text = String.Format("A folder named {0} will be created within this folder.", My.Resources.Content.Install_DefaultFolderName)
        InstallPath = Options.InstallBasePath
    End Sub

    Public ReadOnly Property Title() As String Implements Setup.Wizard.IWizardControl.Title
        Get
            Return "Destination Folder"
        End Get
    End Property

    Public ReadOnly Property UIStyle() As Setup.Wizard.UIStyleType Implements Setup.Wizard.IWizardControl.UIStyle
        Get
            Return UIStyleType.BannerImage
        End Get
    End Property

    ''' <summary>
    ''' Reads and writes the text box directly with no trimming, so surrounding spaces reach
    ''' ValidPath and Options unchanged.
    ''' </summary>
    Private Property InstallPath() As String
        Get
            Return txtPath.Text
        End Get
        Set(ByVal value As String)
            txtPath.Text = value
        End Set
    End Property

    Private Sub btnPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPath.Click
        ' Opens the browser at the folder currently typed, so the user starts from the current
        ' choice.
        folderBrowser.SelectedPath = txtPath.Text

        If CBool(folderBrowser.ShowDialog()) Then
            txtPath.Text = folderBrowser.SelectedPath
        End If
    End Sub

    Public ReadOnly Property NextStep() As Setup.Wizard.IWizardControl Implements Setup.Wizard.IWizardControl.NextStep
        Get
            Return New InstallSummary
        End Get
    End Property

    Public ReadOnly Property StepsToExecuteOnComplete() As Setup.Wizard.RollbackSteps Implements Setup.Wizard.IWizardControl.StepsToExecuteOnComplete
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property PostExecutionStep() As Setup.Wizard.IWizardControl Implements Setup.Wizard.IWizardControl.PostExecutionStep
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property SufficientDataToProceed() As Boolean Implements Setup.Wizard.IWizardControl.SufficientDataToProceed
        Get
            ' Only emptiness is checked here; ErrorMessage returns the same invalid-path text
            ' whatever the cause.
            SufficientDataToProceed = InstallPath.Length > 0
        End Get
    End Property

    Public ReadOnly Property ErrorMessage() As String Implements Setup.Wizard.IWizardControl.ErrorMessage
        Get
            Return My.Resources.Errors.Install_InvalidInstallPath
        End Get
    End Property

    Public ReadOnly Property NextButtonText() As String Implements Setup.Wizard.IWizardControl.NextButtonText
        Get
            'Use default.
            Return ""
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
        ' A path that cannot be created stops the step before anything is written to Options.
        If Not ValidPath(InstallPath) Then
            Return False
        End If

        Options.InstallBasePath = InstallPath
        ' A base of C:\Apps gives C:\Apps\ followed by the default folder name.
        Options.InstallLocation = IO.Path.Combine(InstallPath, My.Resources.Content.Install_DefaultFolderName)
        Return True
    End Function

    ''' <summary>
    ''' An existing folder passes at once. Otherwise the method climbs to the highest missing
    ''' ancestor, creates the whole path to prove it can be made, then deletes recursively from that
    ''' ancestor so the disk is left as it was. For C:\A\B\C where only C:\A exists, topMissing
    ''' becomes C:\A\B: that folder is created along with C:\A\B\C and then removed. Any exception,
    ''' such as bad characters or denied access, returns False.
    ''' </summary>
    Friend Shared Function ValidPath(ByVal path As String) As Boolean
        If Not Directory.Exists(path) Then
            Try
                Dim topMissing As String = System.IO.Path.GetFullPath(path)
                Dim parentFolder As DirectoryInfo = Directory.GetParent(topMissing)
                While parentFolder IsNot Nothing AndAlso Not parentFolder.Exists
                    topMissing = parentFolder.FullName
                    parentFolder = parentFolder.Parent
                End While
                System.IO.Directory.CreateDirectory(path)
                System.IO.Directory.Delete(topMissing, True)
                Return True
            Catch
                Return False
            End Try
        Else
            Return True
        End If
    End Function

    Public Sub SetFocusToInvalidControl() Implements Setup.Wizard.IWizardControl.SetFocusToInvalidControl
        ' The path box is the page's only input, so it is always the control to fix.
        txtPath.Select()
    End Sub

    Public Sub SetFocusToFirstControl() Implements Setup.Wizard.IWizardControl.SetFocusToFirstControl
        txtPath.Select()
    End Sub

    Public Sub OnNavigateComplete() Implements Setup.Wizard.IWizardControl.OnNavigateComplete
    End Sub
End Class
End Namespace
