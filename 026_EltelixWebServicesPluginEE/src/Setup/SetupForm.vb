' Wizard form for setup. It creates an Options instance when constructed and chooses the first
' page from Options.Action. For Install, it first checks that .NET Framework 4 Full is registered
' and shows an error page when it is not. Uninstall and Activate go straight to their own pages.
Imports Eltelix.WebServices.CommonComponents
Imports Eltelix.WebServices.Plugin.EE.Setup.Controls
Imports Eltelix.WebServices.Plugin.EE.Setup.Wizard
Imports Microsoft.Win32

Namespace Setup
Public Class SetupForm
    Protected Overrides ReadOnly Property Title As String
        Get
            Return My.Resources.Content.Install_InstallName
        End Get
    End Property
    Protected Overrides ReadOnly Property ShortTitle As String
        Get
            Return "Setup"
        End Get
    End Property
    Protected Overrides ReadOnly Property FirstStep As IWizardControl
        Get
            If Me.Options Is Nothing Then
                Return Nothing
            Else
                Select Case Me.Options.Action
                    Case Setup.Options.ActionType.Uninstall
                        Return New UninstallSummary
                    Case Setup.Options.ActionType.Activate
                        Return New ClarifyCreds
                    Case Setup.Options.ActionType.Install
                        ' Registry.GetValue returns Nothing for a missing key and the default 0
                        ' for a missing value. CInt turns either into 0, so an absent framework
                        ' reads as not installed.
                        Dim installed = CInt(Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\NET Framework Setup\NDP\v4\Full", "Install", 0 ))
                        ' Any non-zero value counts as installed and leads to the folder location
                        ' page.
                        If installed Then
                            Return New FolderLocation
                        End If

                        Dim problem As New ErrorControl
                        problem.ErrorDescriptionControls.Add(New DotNetFrameworkRequiredControl())
                        Return problem
                End Select



            End If

            ' Reached for Update, which has no case above, and when Options is Nothing.
            Return Nothing
        End Get

    End Property

    Private _Options As Object
    Protected Friend Overrides Property Options As Object
        Get
            Return _Options
        End Get
        Set(value As Object)
            _Options = value
        End Set
    End Property

    Public Sub New()
        InitializeComponent()
        ' Assigned after InitializeComponent, so FirstStep finds an Options whose Action defaults
        ' to Install.
        Me.Options = New Setup.Options
    End Sub

End Class
End Namespace
