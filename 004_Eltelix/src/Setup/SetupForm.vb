' Chooses the opening page of the setup wizard from the selected action. The constructor creates a
' fresh Options object, and FirstStep reads its Action value. Uninstall and Activate go straight
' to their pages. Install first checks the .NET Framework 4 Full registry flag, then whether the
' database is stamped.
Imports Eltelix.WebServices.WSE.RE.Setup.Wizard
Imports Microsoft.Win32

Namespace WebServices.WSE.RE.Setup
Public Partial Class SetupForm
    Inherits WizardForm

    Public Sub New()
        InitializeComponent()
        ' Options must be assigned before FirstStep is read, because FirstStep returns Nothing
        ' while Options is Nothing.
        Me.Options = New Setup.Options
    End Sub

    Private _Options As Object
    Protected Friend Overrides Property Options() As Object
        Get
            Return _Options
        End Get
        Set(ByVal value As Object)
            _Options = value
        End Set
    End Property

#Region "Base Implementation"

    Protected Overrides ReadOnly Property Title() As String
        Get
            Return My.Resources.Content.Install_InstallName
        End Get
    End Property

    Protected Overrides ReadOnly Property ShortTitle() As String
        Get
            Return "Setup"
        End Get
    End Property

    Protected Overrides ReadOnly Property FirstStep() As IWizardControl
        Get
            If (Options Is Nothing) Then
                Return Nothing
            End If
            ' Options is typed Object, so Action is resolved late-bound at run time.
            Select Case (Options.Action)
                Case Setup.Options.ActionType.Uninstall
                    Return New Setup.Controls.UninstallSummary
                Case Setup.Options.ActionType.Activate
                    Return New Setup.Controls.ClarifyCreds
                Case Setup.Options.ActionType.Install

                    '--------------------------------------------------------------------------------------------------
                    'default value Install = 0 if key value is missing
                    If CInt(Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\NET Framework Setup\NDP\v4\Full", "Install", 0)) <> 0 Then


                        ' A stamped database skips folder selection and opens the same credentials
                        ' page that Activate uses.
                        If Common.DatabaseIsStamped Then
                            Return New Setup.Controls.ClarifyCreds
                        Else
                            Return New Setup.Controls.FolderLocation
                        End If
                    Else
                        ' When the framework flag is missing or zero, the wizard starts on an
                        ' error page that says the framework is required.
                        Dim errorControl As New ErrorControl
                        errorControl.ErrorDescriptionControls.Add(New DotNetFrameworkRequiredControl())
                        Return errorControl
                    End If

            End Select
            ' Any other Action value gives the wizard no first step.
            Return Nothing
        End Get
    End Property

#End Region

End Class
End Namespace
