' The shell's side of the FE7 hosting interfaces: the session a plug-in reaches through IBBHostedApp.System,
' and the host's document requests (help).
Imports Microsoft.Win32
Imports Eltelix.PIA.FE7
Imports Eltelix.PIA.FE7.BBShell

Public Class HostedApp
    Implements IBBHostedApp, IBBAppHost, IBBHost

    Public ReadOnly Property Session As AFNLibA.cSimpleSessionContextClass
    ''' <summary>The help documents the plug-in asked the host for, in order.</summary>
    Public ReadOnly Property DocumentRequests As New List(Of String)

    Private Sub New(session As AFNLibA.cSimpleSessionContextClass)
        Me.Session = session
    End Sub

    ''' <summary>Opens the FE7 session on database dbNumber (its DSN under RegRoot\General) for the user named.</summary>
    Public Shared Function Open(dbNumber As Integer, userName As String) As HostedApp
        Dim regRoot = "Software\Eltelix\AFNINI_" & dbNumber
        Dim dsn As String
        Using key = Registry.LocalMachine.OpenSubKey(regRoot & "\General")
            If key Is Nothing Then Throw New ApplicationException("No database " & dbNumber & ": HKLM\" & regRoot & "\General is missing.")
            dsn = CStr(key.GetValue("DSN"))
        End Using
        Dim superData As New AFNSuperData.CSuperData()
        If Not superData.Init(dsn, "FE7Shell", "standin", Nothing) Then Throw New ApplicationException("Cannot open the database of DSN " & dsn & ".")
        Dim session As New AFNLibA.cSimpleSessionContextClass With {.RegRoot = regRoot, .MsgBoxCaption = "FE7", .ModuleNumber = AFNInterfaces.BBModuleNumber.eModCOM70}
        session.SetSuperData("", superData)
        Dim id = UserId(dsn, userName)
        If id Is Nothing OrElse IsDBNull(id) Then
            session.CloseDown()
            Throw New ApplicationException("No user " & userName & " in database " & dbNumber & ".")
        End If
        session.CurrentUserID = CInt(id)
        Return New HostedApp(session)
    End Function

    ''' <summary>
    ''' FE7Shell.exe --setup: try data in an empty EE database (the EE tables come from EESetup): the organisation's
    ''' general information and two users, Supervisor (supervisor rights) and User1 (none).
    ''' </summary>
    Public Shared Function CreateTryData(dbNumber As Integer) As Boolean
        Dim dsn As String
        Using key = Registry.LocalMachine.OpenSubKey("Software\Eltelix\AFNINI_" & dbNumber & "\General")
            If key Is Nothing Then Return False
            dsn = CStr(key.GetValue("DSN"))
        End Using
        Using conn = Connect(dsn), cmd = conn.CreateCommand()
            cmd.CommandText = "select count(*) from dbo.Users"
            If CInt(cmd.ExecuteScalar()) > 0 Then Return True
            cmd.CommandText = "insert into dbo.GENERAL_INFORMATION (FULLNAME, NUMUSERSALLOWED, SERIALNUMBER, COUNTRY, DBVERSION) values (@name, @users, @serial, @country, @version);" &
                              "insert into dbo.Users (NAME, INACTIVE, HasSupervisorRights, Logon, UseWindowsAuthentication) values (@super, 0, -1, @superLogon, -1);" &
                              "insert into dbo.Users (NAME, INACTIVE, HasSupervisorRights, Logon, UseWindowsAuthentication) values (@user, 0, 0, @userLogon, -1)"
            cmd.Parameters.AddWithValue("@name", "Example School")
            cmd.Parameters.AddWithValue("@users", 10)
            cmd.Parameters.AddWithValue("@serial", "EE-TRY-0001")
            cmd.Parameters.AddWithValue("@country", "United States")
            cmd.Parameters.AddWithValue("@version", 800)
            cmd.Parameters.AddWithValue("@super", "Supervisor")
            cmd.Parameters.AddWithValue("@superLogon", "EXAMPLE\supervisor")
            cmd.Parameters.AddWithValue("@user", "User1")
            cmd.Parameters.AddWithValue("@userLogon", "EXAMPLE\user1")
            cmd.ExecuteNonQuery()
        End Using
        Return True
    End Function

    Private Shared Function Connect(dsn As String) As SqlClient.SqlConnection
        Dim path = "Software\ODBC\ODBC.INI\" & dsn
        Dim csb As New SqlClient.SqlConnectionStringBuilder With {.UserID = "FE7Shell", .Password = "standin", .Pooling = False}
        Using key = If(Registry.CurrentUser.OpenSubKey(path), Registry.LocalMachine.OpenSubKey(path))
            csb.DataSource = CStr(key.GetValue("Server"))
            csb.InitialCatalog = CStr(key.GetValue("Database"))
        End Using
        Dim conn As New SqlClient.SqlConnection(csb.ToString())
        conn.Open()
        Return conn
    End Function

    ''' <summary>The signed-in user's dbo.Users row, read on the DSN's database (ODBC.INI Server, Database).</summary>
    Private Shared Function UserId(dsn As String, userName As String) As Object
        Using conn = Connect(dsn), cmd = conn.CreateCommand()
            cmd.CommandText = "select UsersID from dbo.Users where NAME = @name"
            cmd.Parameters.AddWithValue("@name", userName)
            Return cmd.ExecuteScalar()
        End Using
    End Function

    Public ReadOnly Property System As IBBAppHost Implements IBBHostedApp.System
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property SessionContext As Object Implements IBBAppHost.SessionContext
        Get
            Return Session
        End Get
    End Property

    Public ReadOnly Property Host As IBBHost Implements IBBAppHost.Host
        Get
            Return Me
        End Get
    End Property

    Public Sub DocumentRequest(request As eBBHostedDocRequests, helpContextId As AFNInterfaces.ESBHelpContextIDs) Implements IBBHost.DocumentRequest
        DocumentRequests.Add(request.ToString() & ":" & helpContextId.ToString())
    End Sub

    Public Sub CloseDown()
        Session.CloseDown()
    End Sub

End Class

