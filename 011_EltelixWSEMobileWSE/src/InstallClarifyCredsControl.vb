''' <summary>
''' Collects a site ID and an email for the customer-information step and checks them against the
''' provisioning service before the wizard moves on. SufficientDataToProceed first requires both
''' trimmed fields to be non-empty. It then hands the values to InstallClarifyCredsControlProgress,
''' run in a modal ProgressForm, and counts the page valid only if that dialog returns OK. Save
''' writes the trimmed values back to the shared InstallOptions, and the Load handler fills the
''' boxes from it. For Activate, the page leads straight to Execute with no way back; other actions
''' go from ServiceInstallLocation to ServiceInstallReview.
''' </summary>
Friend Class InstallClarifyCredsControl
    Implements IInstallUserControl

    Private _installOptions As InstallOptions
    Private _loading As Boolean = True
    Private _errorMessage As String
    Public Sub New(ByVal installOptions As InstallOptions)
        InitializeComponent()
        _installOptions = installOptions
        _loading = False
    End Sub

    Public ReadOnly Property Title() As String Implements MobileWSE.IInstallUserControl.Title
        Get
            Return "Customer Information"
        End Get
    End Property

    Public ReadOnly Property NextStep() As MobileWSE.NavigationStep Implements MobileWSE.IInstallUserControl.NextStep
        Get
            If _installOptions.Action = MobileWSE.InstallOptions.ActionType.Activate Then
                Return NavigationStep.Execute
            Else
                Return NavigationStep.ServiceInstallReview
            End If
        End Get
    End Property

    Public ReadOnly Property PreviousStep() As MobileWSE.NavigationStep Implements MobileWSE.IInstallUserControl.PreviousStep
        Get
            If _installOptions.Action = MobileWSE.InstallOptions.ActionType.Activate Then
                Return NavigationStep.None
            Else
                Return NavigationStep.ServiceInstallLocation
            End If
        End Get
    End Property

    ''' <summary>
    ''' Each read has side effects: it resets _errorMessage and may open a modal dialog that calls
    ''' the service, so every read validates again.
    ''' </summary>
    Public ReadOnly Property SufficientDataToProceed() As Boolean Implements MobileWSE.IInstallUserControl.SufficientDataToProceed
        Get
            Dim blnValid As Boolean = True
            Dim strSiteID As String = txtSiteID.Text.Trim()
            Dim strEmail As String = txtEmail.Text.Trim()
            'First, make sure they've entered the necessary information
            _errorMessage = ""
            ' Site ID is checked before email and only the first missing field is reported, the
            ' same order SetFocusToInvalidControl uses.
            If (strSiteID.Length = 0) Then
                blnValid = False
                ' The field name comes from the label text with colons removed, so a label "Site
                ' ID:" gives "Site ID" in the message.
                _errorMessage = String.Format(My.Resources.Errors.Install_FieldNotSet, Me.lblSiteID.Text.Replace(":", ""))
            ElseIf (strEmail.Length = 0) Then
                blnValid = False
                _errorMessage = String.Format(My.Resources.Errors.Install_FieldNotSet, Me.lblEmail.Text.Replace(":", ""))
            End If

            If blnValid Then
                'Now valiate the user information
                Dim progress As New InstallClarifyCredsControlProgress
                progress.SiteID = strSiteID
                progress.Email = strEmail
                Using progressDialog As New ProgressForm(progress)
                    ' When the service check fails, _errorMessage stays empty, because the failure
                    ' text goes out through the progress object's StatusComplete event instead.
                    blnValid = (progressDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK)
                End Using
            End If

            Return blnValid
        End Get
    End Property

    Public ReadOnly Property ErrorMessage() As String Implements MobileWSE.IInstallUserControl.ErrorMessage
        Get
            Return Me._errorMessage
        End Get
    End Property

    Public Function Save() As Boolean Implements MobileWSE.IInstallUserControl.Save
        _installOptions.SiteID = Me.txtSiteID.Text.Trim()
        _installOptions.EmailAddress = Me.txtEmail.Text.Trim()
        Return True
    End Function

    Public Sub SetFocusToInvalidControl() Implements MobileWSE.IInstallUserControl.SetFocusToInvalidControl
        If Me.txtSiteID.Text.Trim().Length = 0 Then
            Me.txtSiteID.Select()
        ElseIf Me.txtEmail.Text.Trim().Length = 0 Then
            Me.txtEmail.Select()
        End If
    End Sub

    Public Sub SetFocusToFirstControl() Implements MobileWSE.IInstallUserControl.SetFocusToFirstControl
        Me.txtSiteID.Select()
    End Sub

    ''' <summary>
    ''' Load runs after the constructor, so the boxes show whatever InstallOptions holds when the
    ''' control first loads.
    ''' </summary>
    Private Sub InstallClarifyCredsControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.txtSiteID.Text = _installOptions.SiteID
        Me.txtEmail.Text = _installOptions.EmailAddress
    End Sub
End Class
''' <summary>
''' Runs the customer validation for ProgressForm through IProgress, reporting a status change and
''' then one completion event.
''' </summary>
Friend Class InstallClarifyCredsControlProgress
    Implements IProgress

    ''' <summary>
    ''' CurrentStatus returns this initial text until the first OnStatusChange replaces it.
    ''' </summary>
    Private _currentInstallationText As String = My.Resources.Content.Install_InitialText

    Public Event StatusChange(ByVal currentStatus As String) Implements IProgress.StatusChange
    Private Sub OnStatusChange(ByVal currentStatus As String)
        _currentInstallationText = currentStatus
        RaiseEvent StatusChange(currentStatus)
    End Sub

    Public Event StatusComplete(ByVal message As String, ByVal isSuccessful As Boolean) Implements IProgress.StatusComplete
    Private Sub OnStatusComplete(ByVal message As String, ByVal isSuccessful As Boolean)
        RaiseEvent StatusComplete(message, isSuccessful)
    End Sub

    Public ReadOnly Property CurrentStatus() As String Implements IProgress.CurrentStatus
        Get
            Return Me._currentInstallationText
        End Get
    End Property

    Private _SiteID As String
    Public Property SiteID() As String
        Get
            Return Me._SiteID
        End Get
        Set(ByVal value As String)
            Me._SiteID = value
        End Set
    End Property

    Private _Email As String
    Public Property Email() As String
        Get
            Return Me._Email
        End Get
        Set(ByVal value As String)
            Me._Email = value
        End Set
    End Property

    ''' <summary>
    ''' Every failure reaches the Catch, which raises StatusComplete with the message and False: a
    ''' non-numeric site ID, a service exception, or a rejected account. Success raises
    ''' StatusComplete with an empty message and True.
    ''' </summary>
    Public Sub StartProcess() Implements IProgress.StartProcess
        Try
            OnStatusChange(My.Resources.Content.Install_Validating)
            ' isValid starts False and is read after the service call, so validation fails unless
            ' the call sets it to True.
            Dim isValid As Boolean
            Dim accountType As Boolean = True
            With Utility.ProvisioningService
                ' CInt throws on a site ID such as "abc", and that becomes a failed completion
                ' rather than an unhandled error.
                .ValidateCustomerInformation(CInt(SiteID), True, Email, Utility.SerialNumber, isValid, accountType)
            End With
            If Not isValid Then
                Throw New Exception(My.Resources.Errors.ClarifyValidationFailed)
            End If
            OnStatusComplete("", True)
        Catch ex As Exception
            OnStatusComplete(ex.Message, False)
        End Try
    End Sub
End Class
