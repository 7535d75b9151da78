''' <summary>
''' Lets the user choose the base folder for the install, keeping the path only in the text box
''' behind InstallPath. The constructor seeds it from InstallOptions.InstallBasePath.
''' SufficientDataToProceed only checks that the path is non-empty; the real check happens in Save
''' through ValidPath. On success, Save stores both the base path and the install location, which is
''' the base path plus the default folder name from resources. The page leads to ClarifyCredentials
''' and has no previous step.
''' </summary>
Friend Class InstallLocationControl
    Implements IInstallUserControl

    Private _installOptions As InstallOptions
    Private _loading As Boolean = True
    Public Sub New(ByVal installOptions As InstallOptions)
        InitializeComponent()
        _installOptions = installOptions
        Me.InstallPath = _installOptions.InstallBasePath
        _loading = False
    End Sub

    Public ReadOnly Property Title() As String Implements MobileWSE.IInstallUserControl.Title
        Get
            Return "Destination Folder"
        End Get
    End Property

    Public ReadOnly Property NextStep() As MobileWSE.NavigationStep Implements MobileWSE.IInstallUserControl.NextStep
        Get
            Return NavigationStep.ClarifyCredentials
        End Get
    End Property

    Public ReadOnly Property PreviousStep() As MobileWSE.NavigationStep Implements MobileWSE.IInstallUserControl.PreviousStep
        Get
            Return NavigationStep.None
        End Get
    End Property

    Public ReadOnly Property SufficientDataToProceed() As Boolean Implements MobileWSE.IInstallUserControl.SufficientDataToProceed
        Get
            Return InstallPath.Length > 0
        End Get
    End Property

    Public ReadOnly Property ErrorMessage() As String Implements MobileWSE.IInstallUserControl.ErrorMessage
        Get
            ' Returns the invalid-path message whatever the actual state, since this page has only
            ' the one kind of failure.
            Return My.Resources.Errors.Install_InvalidInstallPath
        End Get
    End Property

    Public Function Save() As Boolean Implements MobileWSE.IInstallUserControl.Save
        ' A path that passed the non-empty check can still fail here, for example when the folder
        ' cannot be created, and then InstallOptions is left unchanged.
        If Not ValidPath(InstallPath) Then
            Return False
        Else
            _installOptions.InstallBasePath = InstallPath
            ' With a base path of C:\Apps, the location becomes C:\Apps joined with the resource
            ' folder name.
            _installOptions.InstallLocation = IO.Path.Combine(InstallPath, My.Resources.Content.Install_DefaultFolderName)
            Return True
        End If
    End Function

    Public Sub SetFocusToInvalidControl() Implements MobileWSE.IInstallUserControl.SetFocusToInvalidControl
        Me.txtPath.Select()
    End Sub

    Public Sub SetFocusToFirstControl() Implements MobileWSE.IInstallUserControl.SetFocusToFirstControl
        Me.txtPath.Select()
    End Sub

    Private Property InstallPath() As String
        Get
            Return Me.txtPath.Text
        End Get
        Set(ByVal value As String)
            Me.txtPath.Text = value
        End Set
    End Property

    Private Sub btnPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPath.Click
        ' Starts the browser at the typed path so the user can adjust it.
        Me.folderBrowser.SelectedPath = Me.txtPath.Text
        ' The DialogResult is converted to Boolean here, so any nonzero result, including Cancel,
        ' copies SelectedPath back. On Cancel, SelectedPath still holds the value set just above.
        If Me.folderBrowser.ShowDialog() Then
            Me.txtPath.Text = Me.folderBrowser.SelectedPath
        End If
    End Sub
    ''' <summary>
    ''' An existing directory passes at once. Otherwise the path passes only if it can actually be
    ''' created, and the test folders are then removed. Example: with C:\A existing and path
    ''' C:\A\B\C, topMissing ends as C:\A\B, CreateDirectory makes B and C, and the recursive delete
    ''' of B removes both. Any exception, such as bad characters or denied access, returns False.
    ''' </summary>
    Friend Shared Function ValidPath(ByVal path As String) As Boolean
        'Ensure that we can create a directory there
        If Not IO.Directory.Exists(path) Then
            Try
                Dim topMissing As String = IO.Path.GetFullPath(path)
                Dim parent As String = IO.Path.GetDirectoryName(topMissing)
                ' GetDirectoryName returns Nothing at a root, which ends the climb.
                Do While parent IsNot Nothing AndAlso Not IO.Directory.Exists(parent)
                    topMissing = parent
                    parent = IO.Path.GetDirectoryName(topMissing)
                Loop
                IO.Directory.CreateDirectory(path)
                IO.Directory.Delete(topMissing, True)
            Catch
                Return False
            End Try
        End If
        Return True
    End Function

    Private Sub InstallLocationControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        lblInstructions.Text = String.Format("A folder named {0} will be created within this folder.", My.Resources.Content.Install_DefaultFolderName)
    End Sub
End Class
