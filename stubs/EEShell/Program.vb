' The example EE (FE7) desktop shell, the host's part and no more:
'   FE7Shell.exe [<dbNumber> [--user NAME] [--plugin PATH]]      (FE7Shell.exe --setup <dbNumber>: try data)
' (no arguments: database 1, as 022 starts the shell again after an update)
' opens an FE7 session on the database (HKLM\Software\Eltelix\AFNINI_<dbNumber>\General DSN) for the user, loads
' 031's PluginHost (default: Custom\EEWebServicesPlugin\EEWebServicesPluginHost.dll beside this exe), calls
' OnInit, navigates the browser stand-in to the plug-in's URL, calls OnLoad with the document, shows the page in
' a window and, when the window closes, unloads the plug-in (OnQueryUnload, OnClosedown) and the session.
' A close request (022's Process.CloseMainWindow, under Mono a SIGTERM, passed on by the native launcher
' FE7Shell.c) closes the window as its user would.
Imports System.IO

Public Module Program

    <STAThread>
    Public Function Main(ByVal args() As String) As Integer
        If args.Length = 0 Then args = {"1"}
        If args(0) = "--setup" Then
            If HostedApp.CreateTryData(CInt(args(1))) Then Return 0
            Console.Error.WriteLine("No DSN for database " & args(1))
            Return 1
        End If
        Dim user = OptionValue(args, "--user", "Supervisor")
        Dim plugin = OptionValue(args, "--plugin", DefaultPluginPath())

        Dim host As HostedApp
        Try
            host = HostedApp.Open(CInt(args(0)), user)
        Catch ex As Exception
            Console.Error.WriteLine(ex.Message)
            Return 1
        End Try

        Application.EnableVisualStyles()
        Using form As New ShellForm(host, plugin)
            AddHandler form.Shown, Sub() CloseOnRequest(form)
            Application.Run(form)
        End Using
        Return 0
    End Function

    ''' <summary>Where 022 deploys the plug-in: Custom\EEWebServicesPlugin under the host's folder.</summary>
    Public Function DefaultPluginPath() As String
        Dim exeFolder = Path.GetDirectoryName(GetType(Program).Assembly.Location)
        Return Path.Combine(exeFolder, "Custom", "EEWebServicesPlugin", "EEWebServicesPluginHost.dll")
    End Function

    Private Sub CloseOnRequest(form As Form)
        Dim request As New Mono.Unix.UnixSignal(Mono.Unix.Native.Signum.SIGTERM)
        Dim watcher As New Threading.Thread(Sub()
                                               Do While request.WaitOne()
                                                   request.Reset()
                                                   form.BeginInvoke(New MethodInvoker(AddressOf form.Close))
                                               Loop
                                           End Sub) With {.IsBackground = True}
        watcher.Start()
    End Sub

    Private Function OptionValue(args() As String, name As String, defaultValue As String) As String
        Dim i = Array.IndexOf(args, name)
        Return If(i >= 0 AndAlso i + 1 < args.Length, args(i + 1), defaultValue)
    End Function

End Module

