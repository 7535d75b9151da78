' Holds the choices and outcome of one setup run as plain read/write properties, so wizard steps
' and setup code can share them through a single instance. No setter validates or transforms its
' value, and nothing here ties one property to another. Every field starts at its type's default
' except the install base path, which is computed when the instance is created.
Namespace WebServices.WSE.RE.Setup
Public Class Options

    ''' <summary>
    ''' Action is never initialised, so it reads Install, the zero-valued member, until a caller
    ''' sets it.
    ''' </summary>
    Public Enum ActionType
        Install
        Activate
        Uninstall
        Update
    End Enum

    Private _Action As ActionType
    Public Property Action() As ActionType
        Get
            Return _Action
        End Get
        Set(ByVal value As ActionType)
            _Action = value
        End Set
    End Property

    ''' <summary>
    ''' Stored exactly as given; a new Options has Nothing here until a caller assigns an
    ''' Application.
    ''' </summary>
    Private _Application As Application
    Public Property Application() As Application
        Get
            Return _Application
        End Get
        Set(ByVal value As Application)
            _Application = value
        End Set
    End Property

    Private _InstallLocation As String
    Public Property InstallLocation() As String
        Get
            Return _InstallLocation
        End Get
        Set(ByVal value As String)
            _InstallLocation = value
        End Set
    End Property

    Private _SiteID As String
    Public Property SiteID() As String
        Get
            Return _SiteID
        End Get
        Set(ByVal value As String)
            _SiteID = value
        End Set
    End Property

    Private _EmailAddress As String
    Public Property EmailAddress() As String
        Get
            Return _EmailAddress
        End Get
        Set(ByVal value As String)
            _EmailAddress = value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to False until set.
    ''' </summary>
    Private _UninstallAndDeactivate As Boolean
    Public Property UninstallAndDeactivate() As Boolean
        Get
            Return _UninstallAndDeactivate
        End Get
        Set(ByVal value As Boolean)
            _UninstallAndDeactivate = value
        End Set
    End Property

    Private _Key As String
    Public Property Key() As String
        Get
            Return _Key
        End Get
        Set(ByVal value As String)
            _Key = value
        End Set
    End Property

    ''' <summary>
    ''' Both error fields start as Nothing and are only filled in by whatever code reports a
    ''' failure; they are not cleared automatically between runs.
    ''' </summary>
    Private _ErrorMessage As String
    Public Property ErrorMessage() As String
        Get
            Return _ErrorMessage
        End Get
        Set(ByVal value As String)
            _ErrorMessage = value
        End Set
    End Property

    Private _ErrorMoreInfoUrl As String
    Public Property ErrorMoreInfoUrl() As String
        Get
            Return _ErrorMoreInfoUrl
        End Get
        Set(ByVal value As String)
            _ErrorMoreInfoUrl = value
        End Set
    End Property

    ''' <summary>
    ''' Built once per instance from the current process's Program Files folder plus an "Eltelix"
    ''' subfolder; assigning the property replaces the whole path, and InstallLocation is not
    ''' derived from it here.
    ''' </summary>
    Private _installBasePath As String = System.IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.ProgramFiles), "Eltelix")
    Public Property InstallBasePath() As String
        Get
            Return _installBasePath
        End Get
        Set(ByVal value As String)
            _installBasePath = value
        End Set
    End Property

End Class
End Namespace
