' Stand-in for the RE7 host's start-up objects (RELibA7.CBBStandardAppStart, CLockManager): the user
' behind a login, the installed country, and the session's row in LOCKCONNECTIONS.

Namespace RELibA

    Public Interface IBBAppStart
        Sub GetInstalledCountry()
    End Interface

    Public Class CBBStandardAppStart
        Implements IBBAppStart

        Private _sc As CStandardSessionContext

        Public Sub InitForStartup(ByVal oSessionContext As Object)
            _sc = Host.SessionOf(oSessionContext)
        End Sub

        ''' <summary>The ID of the (not deleted) user with this name and password; 0 when none fits.</summary>
        Public Function UserIDFromLogin(ByVal sUserName As String, ByVal sPassword As String) As Integer
            Dim v As Object = Host.Scalar(_sc, "SELECT USER_ID FROM USERS WHERE NAME = @p0 AND PASSWORD = @p1 AND (DELETED = 0 OR DELETED IS NULL)", sUserName, sPassword)
            Return If(v Is Nothing, 0, CInt(v))
        End Function

        ''' <summary>Reads the database's country (GENERAL_INFORMATION.COUNTRY) into the session.</summary>
        Public Sub GetInstalledCountry() Implements IBBAppStart.GetInstalledCountry
            Dim cc As New RELibB.CCommonCode()
            cc.Init(_sc)
            _sc.InstalledCountry = CStr(cc.GenInfo_GetField(RELibB.EGENINFOFields.GENINFO_fld_COUNTRY))
            cc.CloseDown()
        End Sub
    End Class

    Public Class CBBStandardAppStartClass
        Inherits CBBStandardAppStart
    End Class

    ''' <summary>The session's lock rows (LOCKCONNECTIONS).</summary>
    Public Class CLockManager
        Private _sc As CStandardSessionContext

        Public Sub Init(ByVal oSessionContext As Object)
            _sc = Host.SessionOf(oSessionContext)
        End Sub

        ''' <summary>Adds this session's row (machine, user, module, description, SQL process) and
        ''' keeps its ID in the session's LockInfo under the session's SuperData key.</summary>
        Public Sub AddAppToLockList()
            Dim id As Integer = Host.InsertRow(_sc, "LOCKCONNECTIONS", "LOCKCONNECTIONSID", New Dictionary(Of String, Object) From {
                {"CONNECTIONID", 0}, {"MACHINENAME", Environment.MachineName}, {"USER_ID", _sc.CurrentUserID}, {"MODULENUM", _sc.ModuleNumber},
                {"DESCRIPTION", _sc.MsgBoxCaption}, {"LOGIN_TIME", Now}, {"SPID", Host.Scalar(_sc, "SELECT @@SPID")}})
            _sc.LockInfo(_sc.SuperDataKey).LockConnectionsID = id
        End Sub

        ''' <summary>Removes lock rows whose SQL process the server no longer runs (when the server
        ''' lists its processes; otherwise the rows stay).</summary>
        Public Sub CleanUpDeadConnectionLocks(Optional ByVal bAllMachines As Boolean = False)
            Dim live As DataTable
            Try
                live = Host.Query(_sc, "SELECT spid FROM master.dbo.sysprocesses")
            Catch ex As SqlClient.SqlException
                Return
            End Try
            Dim spids As New HashSet(Of Integer)(live.Rows.Cast(Of DataRow)().Select(Function(r) CInt(r(0))))
            For Each r As DataRow In Host.Query(_sc, "SELECT LOCKCONNECTIONSID, SPID, MACHINENAME FROM LOCKCONNECTIONS").Rows
                If r(1) Is DBNull.Value OrElse spids.Contains(CInt(r(1))) Then Continue For
                If Not bAllMachines AndAlso Not String.Equals(CStr(r(2)), Environment.MachineName, StringComparison.OrdinalIgnoreCase) Then Continue For
                Host.Exec(_sc, "DELETE FROM LOCKCONNECTIONS WHERE LOCKCONNECTIONSID = @p0", CInt(r(0)))
            Next
        End Sub
    End Class

End Namespace
