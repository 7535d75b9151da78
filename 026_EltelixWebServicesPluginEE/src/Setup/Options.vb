' Holds the wizard's shared settings: the chosen action, the target application, paths, account
' details, the uninstall choice and error text to show. It is a plain holder with no checks.
' InstallBasePath wraps a field with a computed default, and the other members are
' auto-properties.
Option Strict On
Option Explicit On
Option Infer Off
Imports System.IO
Imports Eltelix.WebServices.Plugin.EE.Setup.Wizard
Imports Eltelix.WebServices.CommonComponents

Namespace Setup
Public Class Options
    ''' <summary>
    ''' Defaults to Program Files\Eltelix; a 32-bit process on 64-bit Windows gets the x86 Program
    ''' Files folder here.
    ''' </summary>
    Private _installBasePath As String = Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.ProgramFiles), "Eltelix")

    ''' <summary>
    ''' Install has the value 0, so a new Options starts with Action set to Install.
    ''' </summary>
    Public Enum ActionType
        Install
        Activate
        Uninstall
        Update
    End Enum
    Property Action As ActionType
    Property Application As Application
    Property InstallLocation As String
    Property SiteID As String
    Property EmailAddress As String
    Property UninstallAndDeactivate As Boolean
    Property Key As String
    Property ErrorMessage As String
    Property ErrorMoreInfoUrl As String

    ''' <summary>
    ''' Any value is stored as given, including Nothing, and replaces the Program Files default.
    ''' </summary>
    Public Property InstallBasePath As String
        Get
            Return _installBasePath
        End Get
        Set(value As String)
            _installBasePath = value
        End Set
    End Property

End Class
End Namespace
