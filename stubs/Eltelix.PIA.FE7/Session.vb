' Stands in for the FE7 host's session objects: AFNSuperData.CSuperData (the database connection, opened from
' the ODBC DSN in the registry), AFNLibA.cSimpleSessionContextClass and CBBStandardAppStartClass.
Imports Microsoft.Win32
Imports Eltelix.PIA.FE7.AFNInterfaces

Namespace FE7.AFNSuperData

    <ProgId("AFNSuperData7_2.CSuperData")>
    Public Class CSuperData
        Implements IBBSuperDataExtension

        Friend Connection As SqlConnection
        Friend Transaction As SqlTransaction
        Public Property TransactionsAllowed As Boolean = True
        Public Property TryTrustedConnectionFirst As Boolean Implements IBBSuperDataExtension.TryTrustedConnectionFirst
        Public Property ApplicationName As String = "FE7" Implements IBBSuperDataExtension.ApplicationName

        ''' <summary>Opens the database the DSN names (HKCU or HKLM Software\ODBC\ODBC.INI\dsn: Server, Database).</summary>
        Public Function Init(ByVal dsn As String, ByVal userName As String, ByVal password As String, ByVal reserved As Object) As Boolean
            Dim path = "Software\ODBC\ODBC.INI\" & dsn
            Dim key = If(Registry.CurrentUser.OpenSubKey(path), Registry.LocalMachine.OpenSubKey(path))
            If key Is Nothing Then Return False
            Dim csb As New SqlConnectionStringBuilder()
            Using key
                csb.DataSource = CStr(key.GetValue("Server"))
                csb.InitialCatalog = CStr(key.GetValue("Database"))
            End Using
            csb.ApplicationName = ApplicationName
            If TryTrustedConnectionFirst OrElse String.IsNullOrEmpty(userName) Then
                csb.IntegratedSecurity = True
            Else
                csb.UserID = userName
                csb.Password = password
            End If
            Try
                Connection = New SqlConnection(csb.ToString())
                Connection.Open()
            Catch ex As SqlException
                Return False
            End Try
            FE7.EEDatabase.EnsureSchema(Connection)
            Return True
        End Function

        ''' <summary>Runs a statement; ODBC escapes ({Encrypt N '...'}) are unwrapped as the ODBC layer does.</summary>
        Public Sub ExecuteSQLStatement(ByVal sql As String)
            sql = Text.RegularExpressions.Regex.Replace(sql, "\{\s*Encrypt\s+N\s*('(?:[^']|'')*')\s*\}", "N$1", Text.RegularExpressions.RegexOptions.IgnoreCase)
            Using cmd = Connection.CreateCommand()
                cmd.Transaction = Transaction
                cmd.CommandText = sql
                cmd.ExecuteNonQuery()
            End Using
        End Sub

        Friend Sub CloseDown()
            If Connection IsNot Nothing Then Connection.Dispose()
            Connection = Nothing
        End Sub
    End Class

End Namespace

Namespace FE7.AFNLibA

    Public Class cSimpleSessionContextClass
        Implements AFNInterfaces.IBBSessionContext, BBAFNAPI7.IBBSessionContext, IBBSessionContextEx, IBBCOMRoomate, IBBSecurity, IBBTransactor

        Friend SuperData As AFNSuperData.CSuperData
        Friend LockConnectionsID As Integer

        Public Property ModuleNumber As BBModuleNumber Implements AFNInterfaces.IBBSessionContext.ModuleNumber
        Public Property MsgBoxCaption As String Implements AFNInterfaces.IBBSessionContext.MsgBoxCaption
        Public Property RegRoot As String Implements AFNInterfaces.IBBSessionContext.RegRoot
        Public Property CurrentUserID As Integer Implements AFNInterfaces.IBBSessionContext.CurrentUserID

        Public Sub SetSuperData(ByVal key As String, ByVal superData As Object) Implements AFNInterfaces.IBBSessionContext.SetSuperData
            Me.SuperData = DirectCast(superData, AFNSuperData.CSuperData)
        End Sub

        Public ReadOnly Property LockInfo(ByVal key As String) As BBLockInfo Implements AFNInterfaces.IBBSessionContext.LockInfo
            Get
                Return New BBLockInfo With {.LockConnectionsID = LockConnectionsID}
            End Get
        End Property

        Public ReadOnly Property Security As IBBSecurity Implements AFNInterfaces.IBBSessionContext.Security
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property Transactor As IBBTransactor Implements AFNInterfaces.IBBSessionContext.Transactor
            Get
                Return Me
            End Get
        End Property

        ''' <summary>The database version the EE host records in GENERAL_INFORMATION.</summary>
        Public ReadOnly Property VersionInfo(ByVal which As BBVersionInfo) As Integer Implements AFNInterfaces.IBBSessionContext.VersionInfo
            Get
                Return CInt(If(Db.Scalar(Me, "select top 1 DBVERSION from dbo.GENERAL_INFORMATION"), 0))
            End Get
        End Property

        ''' <summary>Host environment options, from the registry values under RegRoot\General.</summary>
        Public ReadOnly Property SessionEnvironment(ByVal opt As EBBEnvironmentOptions) As Object Implements IBBSessionContextEx.SessionEnvironment
            Get
                Using key = Registry.LocalMachine.OpenSubKey(RegRoot & "\General")
                    Return If(key Is Nothing, 0, key.GetValue(opt.ToString().Substring(3), 0))
                End Using
            End Get
        End Property

        Public Function HasSupervisorRights() As Boolean Implements IBBSecurity.HasSupervisorRights
            Return CInt(If(Db.Scalar(Me, "select HasSupervisorRights from dbo.Users where UsersID = @p0", CurrentUserID), 0)) = -1
        End Function

        Public Sub BeginTrans() Implements IBBTransactor.BeginTrans
            SuperData.Transaction = SuperData.Connection.BeginTransaction()
        End Sub

        Public Sub Commit() Implements IBBTransactor.Commit
            SuperData.Transaction.Commit()
            SuperData.Transaction = Nothing
        End Sub

        Public Sub Rollback() Implements IBBTransactor.Rollback
            SuperData.Transaction.Rollback()
            SuperData.Transaction = Nothing
        End Sub

        ''' <summary>Creates the stand-in class whose ProgId fits (case-insensitive).</summary>
        Public Function CreateObjectInSameApartment(ByVal progId As String) As Object Implements IBBCOMRoomate.CreateObjectInSameApartment
            For Each t In GetType(cSimpleSessionContextClass).Assembly.GetTypes()
                Dim attr = DirectCast(Attribute.GetCustomAttribute(t, GetType(ProgIdAttribute)), ProgIdAttribute)
                If attr IsNot Nothing AndAlso String.Equals(attr.Value, progId, StringComparison.OrdinalIgnoreCase) Then Return Activator.CreateInstance(t)
            Next
            Throw New COMException("Cannot create object " & progId)
        End Function

        Public Sub CloseDown() Implements AFNInterfaces.IBBSessionContext.CloseDown
            If SuperData IsNot Nothing Then SuperData.CloseDown()
            SuperData = Nothing
        End Sub
    End Class

    Public Class CBBStandardAppStartClass
        Implements IBBAppStart
        Private _sc As IBBSessionContext
        Public Property InstalledCountry As String

        Public Sub InitForStartup(ByVal sessionContext As IBBSessionContext) Implements IBBAppStart.InitForStartup
            _sc = sessionContext
        End Sub

        Public Sub GetInstalledCountry() Implements IBBAppStart.GetInstalledCountry
            InstalledCountry = CStr(Db.Scalar(_sc, "select top 1 COUNTRY from dbo.GENERAL_INFORMATION"))
        End Sub
    End Class

End Namespace
