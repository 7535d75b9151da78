' Registers this executable as a Windows service that runs under the local system account, starts
' automatically after a delay, and depends on the HTTP service.
Imports System.ComponentModel
Imports System.Configuration.Install
Imports System.ServiceProcess

<RunInstaller(True)>
Public Class ProjectInstaller

    Inherits Installer

    Dim process As ServiceProcessInstaller
    Dim service As ServiceInstaller

    Public Sub New()
        MyBase.New()

        Me.process = New ServiceProcessInstaller()
        Me.process.Account = ServiceAccount.LocalSystem

        Me.service = New ServiceInstaller()
        ' Uses the same resource value that MainService assigns to its ServiceName, so the
        ' installed service and the running one share a name.
        Me.service.ServiceName = My.Resources.Content.ServiceName
        Me.service.StartType = ServiceStartMode.Automatic
        Me.service.DelayedAutoStart = True
        Me.service.ServicesDependedOn = {"HTTP"}

        Me.Installers.Add(Me.process)
        Me.Installers.Add(Me.service)

    End Sub

End Class
