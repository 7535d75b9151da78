Option Strict On
Option Explicit On


Namespace My
    
    Partial Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = My.Forms.frmMain
        End Sub

        Private Const EE_UPDATE_ARG As String = "EE"
        Private Sub MyApplication_Startup(sender As Object, e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            If RequiresElevation AndAlso Not IsRunAsAdministrator() Then
                If Application.CommandLineArgs.Contains("elevated") Then
                    'We launched this elevated but it's still not elevated
                    ShowRequireAdminMessage()
                    e.Cancel = True
                    Return
                End If

                Dim proc As New ProcessStartInfo(ExecutablePath)
                proc.UseShellExecute = True
                proc.Verb = "runas"
                proc.Arguments = "elevated"

                If (Application.CommandLineArgs.Count > 0) Then
                    proc.Arguments = String.Join(" ", Application.CommandLineArgs.Select(Function(a) """" & a.Replace("""", "\""") & If(a.EndsWith("\"), "\", "") & """").ToArray) & " elevated"
                Else
                    proc.Arguments = "elevated"
                End If

                Try
                    Process.Start(proc)
                    e.Cancel = True 'Cancel this one since elevated.

                Catch ex As Exception
                    'User didn't like elevating
                    ShowRequireAdminMessage()
                    e.Cancel = True
                End Try
            End If
        End Sub


        Private ReadOnly Property RequiresElevation As Boolean
            Get
                Return IsClickOnceLaunch OrElse IsEEUpdate
            End Get
        End Property

        Private ReadOnly Property IsClickOnceLaunch As Boolean
            Get
                Return ExecutablePath.Contains("\Apps\2.0\") OrElse ExecutablePath.Contains("/Apps/2.0/")
            End Get
        End Property

        Private ReadOnly Property ExecutablePath As String
            Get
                Return System.Reflection.Assembly.GetExecutingAssembly.CodeBase
            End Get
        End Property

        Private ReadOnly Property IsEEUpdate As Boolean
            Get
                'Assume the one updater means EE from here on for the life of this application
                Return True
            End Get
        End Property

        Private Sub ShowRequireAdminMessage()
            MessageBox.Show("Sorry, this application must be run as a Windows Administrator.", "Eltelix Updater", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Sub

        Private Shared Function IsRunAsAdministrator() As Boolean
            Dim wi As Security.Principal.WindowsIdentity = System.Security.Principal.WindowsIdentity.GetCurrent

            ' Get the security principal for the Administrator role
            Dim p As Security.Principal.WindowsPrincipal = New Security.Principal.WindowsPrincipal(wi)

            ' Check if this user has the Administrator role
            Return p.IsInRole(Security.Principal.WindowsBuiltInRole.Administrator)
        End Function


    End Class
End Namespace
