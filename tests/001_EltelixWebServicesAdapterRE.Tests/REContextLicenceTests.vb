Imports Eltelix.WebServices.Adapter.RE.Mobile
Imports Eltelix.WebServices.ServiceComponents.Exceptions

''' <summary>
''' The licence and lock rules the adapter's context applies when a mobile request opens it,
''' reached through the mobile facade's log-in with the system key the fixture stored as an
''' activation leaves it, so the key check runs and passes. Each test starts from an empty LOCKCONNECTIONS.
''' </summary>
<Collection("RE database")>
Public Class REContextLicenceTests


    ''' <summary>
    ''' Lock rows seeded with this description and module 12 stand for other mobile sessions in the
    ''' device-limit and same-device tests.
    ''' </summary>
    Private Const MobileDescription As String = "The Raiser's Edge - Mobile"
    Private ReadOnly _db As REDatabaseFixture

    ''' <summary>
    ''' Runs before each test, so every test starts with no locks, five purchased users and
    ''' RE_ENTERPRISE cleared. Tests that need tighter limits lower NUMUSERSALLOWED themselves.
    ''' </summary>
    Public Sub New(ByVal db As REDatabaseFixture)
        _db = db
        _db.Scalar("delete from dbo.LOCKCONNECTIONS")
        _db.Scalar("update dbo.GENERAL_INFORMATION set NUMUSERSALLOWED = 5")
        _db.Scalar("update dbo.GENERAL_INFORMATION_CM set RE_ENTERPRISE = 0")
    End Sub

    ''' <summary>
    ''' Inserts a lock row of the kind a desktop or mobile session holds. userId arrives as text
    ''' because User1Id returns the column that way, and it is converted back to an integer for the
    ''' insert.
    ''' </summary>
    Private Sub Lock(ByVal userId As String, ByVal machine As String, ByVal moduleNumber As Integer, ByVal description As String)
        _db.Scalar("insert into dbo.LOCKCONNECTIONS (CONNECTIONID, MACHINENAME, USER_ID, MODULENUM, DESCRIPTION, LOGIN_TIME) " &
                   "values (0, @p0, @p1, @p2, @p3, getdate())", machine, CInt(userId), moduleNumber, description)
    End Sub

    Private Function User1Id() As String
        Return CStr(_db.Scalar("select USER_ID from dbo.USERS where NAME = 'User1'"))
    End Function

    <Fact>
    Public Sub SupervisorAccountIsRefusedByName()
        ' The refusal is flagged as the supervisor case, not just as bad credentials.
        Dim ex = Assert.Throws(Of InvalidCredentialsException)(Sub() MobileFacade.AuthenticateUser(_db.Credentials("SUPERVISOR", "admin")))
        Assert.True(ex.IsSupervisor)
    End Sub

    <Fact>
    Public Sub LogInWithinTheLimitsLeavesALockRowForTheDevice()
        MobileFacade.AuthenticateUser(_db.Credentials("User1", "user1", "phone-1"))
        ' The lock row's machine name ends with the device id after a colon. The part before the
        ' colon is not checked.
        Assert.Equal(1, CInt(_db.Scalar("select count(*) from dbo.LOCKCONNECTIONS where USER_ID = @p0 and MACHINENAME like @p1", CInt(User1Id()), "%:phone-1")))
    End Sub

    <Fact>
    Public Sub DeviceLimitCountsOtherMobileUsers()
        ' With one device allowed and another user's mobile lock already present, User1's new
        ' device exceeds the limit.
        _db.Scalar("update dbo.GENERAL_INFORMATION set NUMUSERSALLOWED = 1")
        Lock("998", "WEB01:tablet", 12, MobileDescription)
        Assert.Throws(Of Eltelix.WebServices.Adapter.RE.Mobile.MobileDevicesExceededException)(Sub() MobileFacade.AuthenticateUser(_db.Credentials("User1", "user1", "phone-1")))
    End Sub

    <Fact>
    Public Sub PurchasedLicencesUsedUpRefuseAnotherUser()
        ' Two purchased licences, both held by other users' desktop locks (module 1), leave none
        ' for User1.
        _db.Scalar("update dbo.GENERAL_INFORMATION set NUMUSERSALLOWED = 2")
        Lock("998", "DESK01:RE", 1, "The Raiser's Edge")
        Lock("999", "DESK02:RE", 1, "The Raiser's Edge")
        Assert.Throws(Of LicensesExceededException)(Sub() MobileFacade.AuthenticateUser(_db.Credentials("User1", "user1", "phone-1")))
    End Sub

    <Fact>
    Public Sub UserLockedOnAnotherMachineIsRefused()
        ' A desktop lock held by User1 on another machine blocks the mobile log-in, and the
        ' exception reports that machine.
        Lock(User1Id(), "DESK03:RE", 1, "The Raiser's Edge")
        Dim ex = Assert.Throws(Of UserLoggedInException)(Sub() MobileFacade.AuthenticateUser(_db.Credentials("User1", "user1", "phone-1")))
        Assert.Equal("DESK03:RE", ex.MachineName)
    End Sub

    <Fact>
    Public Sub SameDeviceReopeningSkipsTheCounts()
        ' Zero allowed users would refuse any new log-in, so success here shows that an existing
        ' lock for this user and device bypasses both counts.
        _db.Scalar("update dbo.GENERAL_INFORMATION set NUMUSERSALLOWED = 0")
        Lock(User1Id(), "WEB01:phone-1", 12, MobileDescription)
        MobileFacade.AuthenticateUser(_db.Credentials("User1", "user1", "phone-1"))
    End Sub

End Class
