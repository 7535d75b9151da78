' Builds and owns one per-request session against the host database: it authenticates the caller,
' starts the COM session context, checks and records license locks, and hands out SQL connections.
' The public constructor derives the registry root from the database number, then calls
' ValidateUser. ValidateUser either restores a cached lite context holding only the user ID or
' runs SetupSessionContext. The first context in the process starts a parked STA thread that holds
' a background context, and every later context waits until that thread's setup has ended. Locks
' are LOCKCONNECTIONS rows. Dispose hands this context's lock to LockHelper for delayed removal
' and closes the COM objects.
Imports System.Reflection
Imports System.Threading
Imports Eltelix.PIA.RE7.RELibA
Imports Eltelix.PIA.RE7.RELibB
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.DefaultsData7
Imports Eltelix.PIA.RE7.SuperData7_2
Imports Eltelix.WebServices.Common
Imports Eltelix.WebServices.Common.Caching
Imports Eltelix.WebServices.Common.Logging
Imports Eltelix.WebServices.Adapter.Common
Imports System.Text
Imports System.Security.Cryptography
Imports Microsoft.Win32
Imports System.Data.SqlClient
Imports Eltelix.WebServices.Common.Utility

Friend Class REContext
  Implements IDisposable

#Region "Static"

  Friend Const DefaultModuleDescription As String = "The Raiser's Edge - Web Services"
  Friend Const MobileModuleDescription As String = "The Raiser's Edge - Mobile"

  ''' <summary>
  ''' Counts calls to SetupSessionContext across the process; the call that raises it to 1 starts
  ''' the background thread.
  ''' </summary>
  Private Shared _contextCount As Long
  ''' <summary>
  ''' Set by the background thread when its setup has finished or failed; the other contexts poll
  ''' it.
  ''' </summary>
  Private Shared _isBackgroundContextInPlace As Boolean
  Private Shared _sdlickey As String
  Private Shared _sdlickeyUpper As String
  Private Shared _sdlickey2 As String
  ''' <summary>
  ''' Hashes the user name plus password into the authentication cache key, so the password text
  ''' itself is not part of the key.
  ''' </summary>
  Private Shared _cryptoService As HashAlgorithm = New SHA256Managed
  ''' <summary>
  ''' Serialises adds to the shared ProductIs dictionary.
  ''' </summary>
  Private Shared _productIs_SyncLock As New Object
  ' Mono's registry fails when threads open and close the same key at once; reads are taken one at a time.
  Private Shared ReadOnly _registrySyncLock As Object = GetType(Microsoft.Win32.Registry) ' the lock the RE7 host objects and 007 take too

#End Region

#Region "Instance"

#Region "Fields"

  Private _contextCredentials As ContextCredentials
  Private _sessionContext As IBBSessionContext
  Private _userName As String
  Private _password As String
  Private _databaseNumber As Integer
  Private _dateUserLastChanged As DateTime?
  Private _security As ContextSecurity
  ''' <summary>
  ''' Per-caller key that prefixes the cached device-limit and enterprise entries for mobile
  ''' callers.
  ''' </summary>
  Private _key As String
  ''' <summary>
  ''' Stored after the machine name in a lock's MACHINENAME, so repeated opens from one device match
  ''' one saved lock.
  ''' </summary>
  Private _deviceId As String

#End Region

#Region "Properties"

  ''' <summary>
  ''' Appears only in Dispose's log entries.
  ''' </summary>
  Friend Property ID As Long
  Private _userCache As UserCache
  Private _commonCode As CCommonCode
  ''' <summary>
  ''' Becomes True when the DSN asks for a trusted connection or when a SQL login fails and Windows
  ''' authentication is used instead. It is passed along so that lock connections use the same mode.
  ''' </summary>
  Private _usesWindowsAuthentication As Boolean

  ''' <summary>
  '''   <para>Specifies the lock created by this context when it initialized the session. Used to add and remove locks</para>
  ''' </summary>
  Private _lockConnectionsID As Integer

  ''' <summary>
  '''   <para>DSN to be used by CDB to connect to the database</para>
  ''' </summary>
  Private _dsn As String

  ''' <summary>
  '''   <para>Used when setting the <see cref="CurrentUserID" /> property of <see cref="_sessionContext" /></para>
  ''' </summary>
  ''' <remarks></remarks>
  Private _userId As Integer
  Public Property UserId As Integer
    Get
      Return _userId
    End Get
    Protected Friend Set(value As Integer)
      _userId = value
    End Set
  End Property
  Protected Friend Property UserName As String
    Get
      Return _userName
    End Get
    Set(value As String)
      _userName = value
    End Set
  End Property

  ''' <summary>
  ''' Registry path of this database's settings; GetDsn reads its General key.
  ''' </summary>
  Private _regRoot As String

  ''' <summary>
  ''' True only after SetUserID has looked the user up in the database; the cached lite-context path
  ''' leaves it False.
  ''' </summary>
  Private _userCheckedAgainstDatabase As Boolean

  ''' <summary>
  ''' Mobile callers get the cached "&lt;KEY&gt;;MaxUsers" value, or else NUMUSERSALLOWED from the
  ''' database, which is not written back to the cache here. All other callers get 25.
  ''' </summary>
  Friend ReadOnly Property NumberOfMobileDevicesAllowed As Integer
    Get
      If _contextCredentials.CallerContext.Application = Application.REMobile Then
        Dim maxUsers As Object = Eltelix.Mobile.Common.Caching.Cache.Get(Of Object)(_key.ToUpper & ";MaxUsers")

        If maxUsers IsNot Nothing Then
          Return DirectCast(maxUsers, Integer)
        Else
          Using connection = GetDatabaseConnection()
            Using command = connection.CreateCommand
              command.CommandText = "select NUMUSERSALLOWED from GENERAL_INFORMATION"
              Return ConvertDatabaseValue(Of Integer)(command.ExecuteScalar)
            End Using
          End Using
        End If
      Else
        Return 25
      End If
    End Get
  End Property

  ''' <summary>
  ''' Mobile callers decide from the enterprise flag, cached or queried, and enterprise means no
  ''' license. All other callers take the caller context's setting.
  ''' </summary>
  Friend ReadOnly Property UsesLicense As Boolean
    Get
      If _contextCredentials.CallerContext.Application = Application.REMobile Then
        Dim mobileEnterpriseValue As Object = Eltelix.Mobile.Common.Caching.Cache.Get(Of Object)(_key.ToUpper & ";MobileEnterprise")

        If mobileEnterpriseValue IsNot Nothing Then
          Return Not DirectCast(mobileEnterpriseValue, Boolean)
        Else
          '--- RE_ENTERPRISE = True means that the database does NOT use a license
          Using connection = GetDatabaseConnection()
            Using command = connection.CreateCommand
              command.CommandText = "select RE_ENTERPRISE from GENERAL_INFORMATION_CM"
              Return Not ConvertDatabaseValue(Of Boolean)(command.ExecuteScalar)
            End Using
          End Using
        End If
      Else
        '--- REWebServices must ALWAYS use licenses, because the cache key is based solely on user and database.
        '--- That means that if it used the SQL method above and queried the GENERAL_INFORMATION_CM.RE_ENTERPRISE
        '--- value, and if someone changed that value, then it would continue to use the cached value until the
        '--- user's _DateLastChanged value changed.
        '--- REWebServices must make this decision based on something immutable, and that is the connection caller.
        '--- With this change we have introduced a new caller context connection...REMobile that is not licensed
        Return _contextCredentials.CallerContext.UsesLicense
      End If
    End Get
  End Property

  Friend ReadOnly Property LockConnection As Boolean
    Get
      Return _contextCredentials.CallerContext.LockConnection
    End Get
  End Property

  ''' <summary>
  ''' Always the mobile description unless a subclass overrides it. ValidateLicense and the lock
  ''' rows match on this exact text.
  ''' </summary>
  Public Overridable ReadOnly Property ModuleDescription As String
    Get
      Return MobileModuleDescription
    End Get
  End Property

  ''' <summary>
  ''' Licensed sessions register as the eServer module and unlicensed ones as the mobile-device
  ''' module. The number goes onto the session context and into lock rows.
  ''' </summary>
  Protected Overridable ReadOnly Property ModuleNumber As BBModuleNumber
    Get
      If UsesLicense Then
        Return BBModuleNumber.bbMNeServer
      Else
        Return BBModuleNumber.bbMNmobileDev
      End If
    End Get
  End Property

  ''' <summary>
  ''' Reading this on a context that has not been set up runs the whole SetupSessionContext,
  ''' including login, license check and lock.
  ''' </summary>
  Public ReadOnly Property SessionContext As IBBSessionContext
    Get
      If _sessionContext Is Nothing Then
        SetupSessionContext()
      End If
      Return _sessionContext
    End Get
  End Property

  Friend ReadOnly Property ApiSessionContext As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext
    Get
      Return SessionContext
    End Get
  End Property

  ''' <summary>
  ''' Queried once per context, then kept. The value is the newest Date_Last_Changed of the user and
  ''' of every security group the user belongs to, so a change to either moves it.
  ''' </summary>
  Friend ReadOnly Property DateUserLastChanged As DateTime
    Get
      If Not _dateUserLastChanged.HasValue Then
        Using connection = GetDatabaseConnection()
          Using command = connection.CreateCommand
            command.CommandType = CommandType.Text
            command.CommandText = GetDateUserLastChangedSql
            command.Parameters.AddWithValue("@USERID", Me.UserId)
            _dateUserLastChanged = ConvertDatabaseValue(Of DateTime)(command.ExecuteScalar)
          End Using
        End Using
      End If

      Return _dateUserLastChanged.Value
    End Get
  End Property
  ''' <summary>
  ''' The union puts the user's own date together with each group's date, and max picks the newest.
  ''' </summary>
  Private ReadOnly GetDateUserLastChangedSql As String = "with USER_CTE as (" &
    "    select " &
    "        USERS.Date_Last_Changed " &
    "    from " &
    "        dbo.USERS " &
    "    where " &
    "        USERS.USER_ID = @USERID " &
    "    union " &
    "    select " &
    "        SECURITYGROUP.Date_Last_Changed " &
    "    from " &
    "        dbo.SECURITYUSER " &
    "        inner join dbo.SECURITYGROUP on SECURITYUSER.SECURITYGROUP_ID = SECURITYGROUP.SECURITYGROUP_ID " &
    "    where " &
    "        SECURITYUSER.USERS_ID = @USERID " &
    ") select " &
    "    max(USER_CTE.Date_Last_Changed) " &
    "from " &
    "    USER_CTE"

  Public ReadOnly Property Security As ContextSecurity
    Get
      If _security Is Nothing Then
        _security = New ContextSecurity(Me)
      End If
      Return _security
    End Get
  End Property

  ''' <summary>
  ''' The key is "&lt;DSN&gt;;&lt;user ID&gt;;UserCache", and DateUserLastChanged goes to the lookup
  ''' with it. On a miss, a new empty cache is stored for 86400 seconds (one day).
  ''' </summary>
  Friend ReadOnly Property UserCache As UserCache
    Get
      Dim cacheKey As String = Me.GetCacheKey & "UserCache"
      _userCache = Eltelix.Mobile.Common.Caching.Cache.Get(Of UserCache)(cacheKey, Me.DateUserLastChanged)

      If _userCache Is Nothing Then
        _userCache = New UserCache
        Eltelix.Mobile.Common.Caching.Cache.Add(cacheKey, _userCache, 86400, True)
      End If

      Return _userCache
    End Get
  End Property

  Friend ReadOnly Property UserCheckedAgainstDatabase As Boolean
    Get
      Return _userCheckedAgainstDatabase
    End Get
  End Property

  ''' <summary>
  ''' Results are memoised per product in a dictionary cached per DSN and user. The check, lock,
  ''' check again pattern stops two threads adding the same product, and CommonCode is consulted
  ''' only on a miss.
  ''' </summary>
  Default Friend ReadOnly Property ProductIs(ByVal product As EBBProductTypes) As Boolean
    Get
      Dim cacheKey As String = Me.GetCacheKey & "ProductIs"
      Dim productValues As Dictionary(Of EBBProductTypes, Boolean) = Eltelix.Mobile.Common.Caching.Cache.Get(Of Dictionary(Of EBBProductTypes, Boolean))(cacheKey)

      If productValues Is Nothing Then
        productValues = New Dictionary(Of EBBProductTypes, Boolean)
        Eltelix.Mobile.Common.Caching.Cache.Add(cacheKey, productValues)
      End If

      If Not productValues.ContainsKey(product) Then
        SyncLock _productIs_SyncLock
          If Not productValues.ContainsKey(product) Then
            productValues.Add(product, CommonCode.ProductIs(product))
          End If
        End SyncLock
      End If

      Return productValues(product)
    End Get
  End Property

  Private _isBackgroundContext As Boolean
#End Region

#End Region

#Region "Constructors"

  Friend Sub New(ByVal contextCredentials As ContextCredentials)
    _contextCredentials = contextCredentials

    _userName = contextCredentials.UserCredentials.User.Replace("/", "\")
    _password = contextCredentials.UserCredentials.Password
    _databaseNumber = contextCredentials.UserCredentials.DatabaseNumber.Value
    _key = If(contextCredentials.UserCredentials.Key Is Nothing, String.Empty, contextCredentials.UserCredentials.Key)
    _deviceId = If(contextCredentials.UserCredentials.DeviceId Is Nothing, String.Empty, contextCredentials.UserCredentials.DeviceId)

    _regRoot = GetRegRoot(_databaseNumber)

    '--- This initializes the SessionContext, which may set _userCheckedAgainstDatabase.
    ValidateUser()

  End Sub

  ''' <summary>
  ''' This constructor is used for background contexts only
  ''' </summary>
  Private Sub New(ByVal isBackgroundContext As Boolean, ByVal contextCredentials As ContextCredentials)
    ' The background context skips the wait loop, login, license check and AddToLock. It is never
    ' closed down in Dispose, although SetupSessionContext still gives it a directly written lock.
    _isBackgroundContext = isBackgroundContext
    _contextCredentials = contextCredentials

    _databaseNumber = contextCredentials.UserCredentials.DatabaseNumber.Value
    _key = If(contextCredentials.UserCredentials.Key Is Nothing, String.Empty, contextCredentials.UserCredentials.Key)

    ' Same path that GetRegRoot builds.
    _regRoot = "Software\Eltelix\REINI_" & _databaseNumber.ToString

    ' Runs on the STA background thread that SetupSessionContext starts.
    SetupSessionContext()

  End Sub

#End Region

#Region "Functions"

  Friend Shared Sub CleanLockConnections(ByVal databaseNumber As Integer)
    ' Deletes the mobile-description lock rows this machine left for the database.
    REContext.LockHelper.CleanLockConnections(databaseNumber)
  End Sub

  Friend Function GetDatabaseConnection() As SqlConnection
    ' The field is passed ByRef, so this context remembers a fallback to Windows authentication.
    Return GetDatabaseConnection(GetDsn, _usesWindowsAuthentication)
  End Function

  Friend Function GetCacheKey() As String
    ' DSN "RE7" with user 12 gives "RE7;12;". Before login the user ID is 0, giving "RE7;0;".
    Return Me.GetDsn() & ";" & _userId & ";"
  End Function

  Friend Shared Function GetDatabaseConnection(ByVal dsn As String) As SqlConnection
    Return GetDatabaseConnection(dsn, False)
  End Function

  ''' <summary>
  ''' Reads server and database from the DSN's ODBC registry entry and opens a new non-pooled
  ''' connection. It then activates the REApp application role with sp_setapprole. Every caller
  ''' receives its own open connection and must dispose it.
  ''' </summary>
  Private Shared Function GetDatabaseConnection(ByVal dsn As String, ByRef usesWindowsAuthentication As Boolean) As SqlConnection

    Dim server As String = String.Empty
    Dim database As String = String.Empty

    GetServerAndDatabase(dsn, server, database, usesWindowsAuthentication)

    Dim connection As SqlConnection = Nothing

    Try
      connection = New SqlConnection(GetConnectionString(server, database, usesWindowsAuthentication))
      connection.Open()
    Catch ex As SqlException When Not usesWindowsAuthentication AndAlso ex.Number = 18456
      '--- Preserve pre-7.9 functionality: if we get "user not recognized", try Windows Authentication
      If connection IsNot Nothing Then
        connection.Close()
        connection.Dispose()
        connection = Nothing
      End If

      ' 18456 is SQL Server's login-failed error. The retry uses integrated security and records
      ' it through the ByRef flag.
      connection = New SqlConnection(GetConnectionString(server, database, True))
      connection.Open()
      usesWindowsAuthentication = True
    End Try

    Using command = connection.CreateCommand
      command.CommandType = CommandType.StoredProcedure
      command.CommandText = "sp_setapprole"
      command.Parameters.AddWithValue("@rolename", "REApp")
      command.Parameters.AddWithValue("@password", SDLICKEY2)
      Try
        command.ExecuteNonQuery()
      Catch ex As Exception
        ' If the first role password fails, the upper-case form is tried; a second failure
        ' propagates to the caller.
        command.Parameters("@password").Value = SDLICKEY_UPPER
        command.ExecuteNonQuery()
      End Try
    End Using

    Return connection

  End Function

  Private Shared Function GetConnectionString(ByVal server As String, ByVal database As String, ByVal useWindowsAuth As Boolean) As String

    Dim connectionStringBuilder As New SqlConnectionStringBuilder
    connectionStringBuilder.DataSource = server
    connectionStringBuilder.InitialCatalog = database

    If useWindowsAuth Then
      connectionStringBuilder.IntegratedSecurity = True
    Else
      connectionStringBuilder.IntegratedSecurity = False
      connectionStringBuilder.UserID = "REUser"
      connectionStringBuilder.Password = SDLICKEY2
    End If

    ' With pooling off, disposing really closes the connection, so its active application role
    ' never carries over to another use.
    connectionStringBuilder.Pooling = False

    Return connectionStringBuilder.ToString

  End Function

  ''' <summary>
  ''' The supervisor account is refused outright. A successful login is cached for 10 minutes under
  ''' the DSN, user ID and a SHA-256 hash of name plus password. A cache hit skips session setup and
  ''' only rechecks the license and creates a lock.
  ''' </summary>
  Private Sub ValidateUser()

    If _userName.Equals("supervisor", StringComparison.InvariantCultureIgnoreCase) Then
      Throw New InvalidCredentialsException With {.IsSupervisor = True}
    End If

    '--- Check if the user has been authenticated before.
    Dim authKey As String = Me.GetCacheKey & BitConverter.ToString(_cryptoService.ComputeHash((Encoding.UTF8.GetBytes(_userName & _password))))
    Dim liteContext As REContextLite = Eltelix.Mobile.Common.Caching.Cache.Get(Of REContextLite)(authKey)
    If liteContext IsNot Nothing Then
      InitializeFromLiteContext(liteContext)
      Return
    End If

    '--- All the stuff we bundle up in the lite context, but only after SetupSessionContext, which sets _userId after password validation.
    SetupSessionContext()
    ' _userId is set only by SetupSessionContext's login, so the cached entry carries the
    ' validated ID.
    liteContext = New REContextLite With {.UserId = _userId}
    Eltelix.Mobile.Common.Caching.Cache.Add(authKey, liteContext, (10 * 60))

  End Sub

  Private Sub SetupSessionContext()

    Dim lockAdded As Boolean
    Dim message As String = String.Empty

    ' Only the first context in the process starts the thread. That thread builds a background
    ' context, then waits forever on a local event, which keeps it and its COM objects alive.
    If Interlocked.Increment(_contextCount) = 1 Then

      '--- SessionContext setup
      '--- Initializing _sessionContext COM object.  We need to set up in the background,
      '--- because we have a CommonCode COM object setup on a thread that's parked waiting
      '--- for a notification to stop and terminate.  The foreground thread hangs on this
      '--- thread, until kind of cleans itself up.

      Dim backgroundThread As New Thread(
        Sub()
          Dim waitEvent As New AutoResetEvent(False)
          Try
            With New REContext(True, _contextCredentials).SessionContext
            End With
          Catch ex As Exception
            ' The lambda writes into the local of the call that started the thread, so only that
            ' call can see the error.
            message = ex.Message
          Finally
            ' Set in Finally so waiting contexts are released even when the background setup
            ' failed.
            _isBackgroundContextInPlace = True
            waitEvent.WaitOne(Timeout.Infinite, True)
          End Try
        End Sub)

      backgroundThread.IsBackground = True
      backgroundThread.Name = "Background Context"
      backgroundThread.SetApartmentState(ApartmentState.STA)
      backgroundThread.Start()
    End If

    ' Each normal context polls every millisecond until the background setup has ended. The
    ' background context skips this loop, because it runs before the flag is set and would
    ' otherwise wait on itself.
    While Not _isBackgroundContextInPlace AndAlso Not _isBackgroundContext
      Thread.Sleep(1)
    End While

    ' Raised only in the starting call while the count still reads 1; later contexts do not learn
    ' of the failure here.
    If _contextCount = 1 AndAlso Not String.IsNullOrEmpty(message) Then
      Throw New ConfigurationException(message)
    End If

    ' Each context then gets its own session context. The registry root, caption and module number
    ' must be set before SetSuperData and the app start use it.
    _sessionContext = New CStandardSessionContext

    _sessionContext.RegRoot = _regRoot
    _sessionContext.MsgBoxCaption = Me.ModuleDescription
    _sessionContext.ModuleNumber = Me.ModuleNumber

    SetSuperData()

    ' For a normal context the order is start-up, login (SetUserID), installed country, license
    ' check, then a lock through the lock manager when the caller locks connections.
    If Not _isBackgroundContext Then
      Dim appStart As New CBBStandardAppStart
      appStart.InitForStartup(_sessionContext)

      SetUserID(appStart)

      SetInstalledCountry(appStart)

      ValidateLicense()

      If Me.LockConnection Then
        AddToLock()
        lockAdded = True
      End If

      ComHelper.ReleaseComObject(appStart)
      appStart = Nothing
    End If

    '--- Testing mobile through VE
    If Not lockAdded Then
      ' When AddToLock did not run (background context, or a caller without connection locking),
      ' the lock row is written directly.
      AddLockManually()
    End If

  End Sub
  ''' <summary>
  ''' Initializes _lockConnectionsID with which the REContext should be updated with upon Dispose
  ''' </summary>
  Public Sub AddLockManually()

    ' Clears dead connection locks through the lock manager, inserts a LOCKCONNECTIONS row itself,
    ' and stores any returned ID in the session's lock info under the upper-cased key.
    Dim lockManager As New CLockManager
    lockManager.Init(_sessionContext)
    lockManager.CleanUpDeadConnectionLocks(False)

    _lockConnectionsID = LockHelper.CreateLock(Me.GetDsn, _userId, Me.ModuleNumber, Me.ModuleDescription, _deviceId, _usesWindowsAuthentication)

    If _lockConnectionsID > 0 Then
      SessionContext.LockInfo(UCase(SDLICKEY)).LockConnectionsID = _lockConnectionsID
    End If

  End Sub

  ''' <summary>
  ''' Shared key string used as the super-data name, as the lock-info key and as the base of the
  ''' database passwords. It is built once and then reused.
  ''' </summary>
  Friend Shared ReadOnly Property SDLICKEY As String
    Get
      If String.IsNullOrEmpty(_sdlickey) Then
        _sdlickey = "SDLICKEY_PLACEHOLDER"
      End If
      Return _sdlickey
    End Get
  End Property

  ''' <summary>
  ''' Upper-case form of the key, the second password tried when setting the REApp role.
  ''' </summary>
  Private Shared ReadOnly Property SDLICKEY_UPPER As String
    Get
      If String.IsNullOrEmpty(_sdlickeyUpper) Then
        _sdlickeyUpper = SDLICKEY.ToUpper
      End If
      Return _sdlickeyUpper
    End Get
  End Property

  Private Shared ReadOnly Property SDLICKEY2 As String
    Get
      If String.IsNullOrEmpty(_sdlickey2) Then
        ' The first password tried for REUser and for the REApp role.
        _sdlickey2 = SDLICKEY & "SDLICKEY2_SUFFIX_PLACEHOLDER"
      End If
      Return _sdlickey2
    End Get
  End Property

  ''' <summary>
  ''' Created on first use against the session context; Dispose closes it down and releases it.
  ''' </summary>
  Private ReadOnly Property CommonCode As CCommonCode
    Get
      If _commonCode Is Nothing Then
        _commonCode = New CCommonCode
        _commonCode.Init(SessionContext)
      End If

      Return _commonCode
    End Get
  End Property

  ''' <summary>
  ''' Opens the COM data layer on the DSN as REUSER, trying the two key forms in turn, and throws a
  ''' plain Exception when both fail. For normal contexts it then disables transactions, sets the
  ''' REApp role with fallback, and runs CreateGlobals. Finally it registers the data layer on the
  ''' session under SDLICKEY.
  ''' </summary>
  Private Sub SetSuperData()
    Dim dsn As String = GetDsn()

    Dim superData As New CSuperData

    ' Tells the data layer to try a trusted connection first when this context already uses
    ' Windows authentication.
    DirectCast(superData, IBBSuperDataExtension).TryTrustedConnectionFirst = _usesWindowsAuthentication

    Dim isInitialized As Boolean = superData.Init(dsn, "REUSER", SDLICKEY2, Nothing)

    If Not isInitialized Then
      isInitialized = superData.Init(dsn, "REUSER", SDLICKEY, Nothing)
    End If

    If Not isInitialized Then
      Throw New Exception()
    End If

    If Not _isBackgroundContext Then
      superData.TransactionsAllowed = False

      '--- Need to set REApp if we aren't using service broker
      Try
        superData.ExecuteSQLStatement("EXEC sp_setapprole 'REApp', {Encrypt N '" & SDLICKEY2 & "'}, 'odbc'")
      Catch ex As Exception
        superData.ExecuteSQLStatement("EXEC sp_setapprole 'REApp', {Encrypt N '" & SDLICKEY_UPPER & "'}, 'odbc'")
      End Try

      '--- Make sure that global functions are created
      superData.ExecuteSQLStatement("execute dbo.CreateGlobals")
    End If

    _sessionContext.SetSuperData(SDLICKEY, superData)

  End Sub

  ''' <summary>
  ''' When no user ID is known, logs in by name and password. If that finds no one, it looks the
  ''' user up by Active Directory SID among users that are not deleted. The lockout flag is read in
  ''' both cases. When an ID was already set, the lookups and the lockout read are skipped.
  ''' </summary>
  Protected Friend Overridable Sub SetUserID(ByVal appStart As CBBStandardAppStart)

    Dim isAccountLockedOut As Boolean = False

    If _userId = 0 Then
      _userId = appStart.UserIDFromLogin(_userName, _password)

      If _userId = 0 Then

        '--- No credentials were found, so let's try updated AD credentials
        Dim sidString As String = String.Empty

        Try
          ' Any failure contacting Active Directory becomes an InvalidCredentialsException flagged
          ' as a directory error.
          sidString = ActiveDirectory.GetSidFromCredentials(_userName, _password)
        Catch ex As Exception
          Throw New InvalidCredentialsException With {.ErrorCheckingActiveDirectory = True}
        End Try

        ' An empty SID means no account matched; _userId stays 0 and fails the check below.
        If Not String.IsNullOrEmpty(sidString) Then

          Using connection = GetDatabaseConnection()
            Using command = connection.CreateCommand
              command.CommandType = CommandType.Text
              command.CommandText = "select USER_ID, ACCOUNT_LOCKED_OUT from dbo.USERS where SID = @SID and DELETED = 0"
              command.Parameters.AddWithValue("@SID", sidString)

              Using reader = command.ExecuteReader
                If reader.Read Then
                  _userId = ConvertDatabaseValue(Of Integer)(reader.GetValue(0))
                  isAccountLockedOut = ConvertDatabaseValue(Of Boolean)(reader.GetValue(1))
                End If
                reader.Close()
              End Using
            End Using
          End Using
        End If
      Else

        Using connection = GetDatabaseConnection()
          Using command = connection.CreateCommand
            command.CommandType = CommandType.Text
            command.CommandText = "select ACCOUNT_LOCKED_OUT from dbo.USERS where USER_ID = @USERID"
            command.Parameters.AddWithValue("@USERID", _userId)

            Using reader = command.ExecuteReader
              If reader.Read Then
                isAccountLockedOut = ConvertDatabaseValue(Of Boolean)(reader.GetValue(0))
              End If
              reader.Close()
            End Using
          End Using
        End Using

      End If

      _userCheckedAgainstDatabase = True
    End If

    ' User 12 found but locked out throws with IsAccountLockedOut True. No user found throws with
    ' it False.
    If _userId > 0 AndAlso Not isAccountLockedOut Then
      _sessionContext.CurrentUserID = _userId
    Else
      Throw New InvalidCredentialsException With {.IsAccountLockedOut = isAccountLockedOut}
    End If

  End Sub

  Private Sub SetInstalledCountry(ByVal appStart As IBBAppStart)

    appStart.GetInstalledCountry()
    _sessionContext.MsgBoxCaption = Me.ModuleDescription

  End Sub

  Protected Overridable Sub ValidateLicense()

    ' Runs only while no lock is held and the caller locks connections. The cached-login path
    ' reaches it with _lockConnectionsID still 0.
    If (_lockConnectionsID = 0 And Me.LockConnection) Then
      Using connection = Me.GetDatabaseConnection
        Dim savedLockFound As Boolean

        '--- If there is an unsaved lock, adds an entry for the lock if this open already has a locked connection.
        '--- Entry can also now contain a device ID, so constantly opening and closing in mobile apps willonly count toward one license,
        '--- not a license per open

        Using command = connection.CreateCommand
          command.CommandType = CommandType.Text
          ' MACHINENAME is "<machine>:<device>", so the pattern matches this device from any
          ' server. An empty device ID makes the pattern '%', which matches any row of this user
          ' and description.
          command.CommandText = "select count(LOCKCONNECTIONSID) from dbo.LOCKCONNECTIONS where (USER_ID = @USERID) and (DESCRIPTION = @DESCRIPTION) and (MACHINENAME like '%' + @DEVICEID)"
          command.Parameters.AddWithValue("@USERID", _userId)
          command.Parameters.AddWithValue("@DESCRIPTION", Me.ModuleDescription)
          command.Parameters.AddWithValue("@DEVICEID", _deviceId) '--- definitely same device if there's a saved lock
          ' A saved lock for the same user, description and device ends the check: that device
          ' already holds a license.
          savedLockFound = Convert.ToInt32(command.ExecuteScalar) > 0
        End Using

        If Not savedLockFound Then
          Dim openDevicesMachineName As String = String.Empty
          Dim openDevicesModule As String = String.Empty

          Using command = connection.CreateCommand
            command.CommandType = CommandType.Text
            ' Any lock this user holds on another device or module refuses the login with
            ' UserLoggedInException below.
            command.CommandText = "select top 1 MACHINENAME, DESCRIPTION from dbo.LOCKCONNECTIONS where (USER_ID = @USERID)"
            command.Parameters.AddWithValue("@USERID", _userId)
            Using reader As SqlDataReader = command.ExecuteReader
              If reader.Read Then
                openDevicesMachineName = reader.GetString(0)
                openDevicesModule = reader.GetString(1)
              End If
            End Using
          End Using

          If String.IsNullOrEmpty(openDevicesMachineName) Then
            '--- No open devices
            '--- Enforce only checks REMOBILE
            Dim numUsersLocked As Integer
            Using command = connection.CreateCommand
              command.CommandType = CommandType.Text
              command.CommandText = "select count(distinct USER_ID) from dbo.LOCKCONNECTIONS where (DESCRIPTION = @DESCRIPTION)"
              command.Parameters.AddWithValue("@DESCRIPTION", Me.ModuleDescription)
              numUsersLocked = Convert.ToInt32(command.ExecuteScalar)
            End Using

            ' With 25 devices allowed and 25 distinct users already holding locks under this
            ' description, 25 + 1 > 25 throws MobileDevicesExceededException.
            If numUsersLocked + 1 > NumberOfMobileDevicesAllowed Then
              '--- Check number of devices
              Throw New Mobile.MobileDevicesExceededException
            End If

            If Me.UsesLicense Then

              Dim numPurchasedLicenses As Integer
              Dim numTakenLicenses As Integer

              Using command = connection.CreateCommand
                command.CommandType = CommandType.Text
                ' Module numbers 11 to 18 do not count against licenses. Users are counted
                ' distinctly, so one user with several locks takes one license.
                command.CommandText = "select count(distinct USER_ID) from dbo.LOCKCONNECTIONS where MODULENUM not in (11,12,13,14,15,16,17,18)"
                numTakenLicenses = Convert.ToInt32(command.ExecuteScalar)
              End Using

              Using command = connection.CreateCommand
                command.CommandType = CommandType.Text
                command.CommandText = "select top 1 NUMUSERSALLOWED from dbo.GENERAL_INFORMATION"
                numPurchasedLicenses = Convert.ToInt32(command.ExecuteScalar)
              End Using

              If numTakenLicenses + 1 > numPurchasedLicenses Then
                '--- Check number of purchased licenses
                Throw New LicensesExceededException
              End If

            End If

          Else

            ' The last argument is True when the other session uses this same module description.
            Throw New UserLoggedInException(_userName, openDevicesMachineName, openDevicesModule = Me.ModuleDescription)

          End If

        End If

      End Using
    End If

  End Sub

  ''' <summary>
  ''' RemoveLock (if appropriate), create an entry in LockConnections, capture the REContext.LockID 
  ''' </summary>
  Private Sub AddToLock()
    '--- remove lock if needed
    If (_lockConnectionsID > 0) Then
      ' Drops a lock this context already holds before the lock manager adds a new one.
      LockHelper.RemoveLock(Me.GetDsn(), _lockConnectionsID, _usesWindowsAuthentication)
    End If

    Dim lockManager As New CLockManager
    lockManager.Init(_sessionContext)
    lockManager.AddAppToLockList()

    ' The lock manager inserts the row. Its ID is then read from the session's lock info and
    ' MACHINENAME is rewritten to "<machine>:<device>" so ValidateLicense's device match works.
    _lockConnectionsID = _sessionContext.LockInfo(SDLICKEY).LockConnectionsID

    ComHelper.ReleaseComObject(lockManager)

    Using connection = Me.GetDatabaseConnection
      Using command = connection.CreateCommand
        command.CommandType = CommandType.Text
        command.CommandText = "update dbo.LOCKCONNECTIONS set MACHINENAME = @MACHINENAME where LOCKCONNECTIONSID = @LOCKID"
        command.Parameters.AddWithValue("@MACHINENAME", LockHelper.GetMachineNameField(_deviceId))
        command.Parameters.AddWithValue("@LOCKID", _lockConnectionsID)
        command.ExecuteNonQuery()
      End Using
    End Using
  End Sub

  Friend Function GetDsn() As String
    ' Read from the registry once per context, then kept.
    If String.IsNullOrEmpty(_dsn) Then
      _dsn = GetDsn(_regRoot)
    End If
    Return _dsn
  End Function

  ''' <summary>
  ''' Reads DSN under "&lt;regRoot&gt;\General". It throws NullReferenceException naming the path
  ''' when the key or the value is missing.
  ''' </summary>
  Friend Shared Function GetDsn(ByVal regRoot As String) As String
    Dim dsn As String = String.Empty

    SyncLock _registrySyncLock
    Dim generalKey As RegistryKey = Registry.LocalMachine.OpenSubKey(regRoot & "\General")
    If generalKey Is Nothing OrElse generalKey.GetValue("DSN") Is Nothing Then
      Throw New NullReferenceException("Unable to find a registry key for " + regRoot + "\General\DSN")
    Else
      dsn = generalKey.GetValue("DSN").ToString
    End If
    generalKey.Close()
    End SyncLock

    Return dsn
  End Function

  ''' <summary>
  ''' The per-user ODBC entry wins over the machine-wide one. Trusted_Connection "Yes", in any case,
  ''' turns on Windows authentication; nothing here sets the flag back to False, so an earlier True
  ''' stays.
  ''' </summary>
  Private Shared Sub GetServerAndDatabase(ByVal dsn As String, ByRef server As String, ByRef database As String, ByRef windowsAuth As Boolean)

    Dim regKeyName As String = "Software\ODBC\ODBC.INI\" & dsn

    SyncLock _registrySyncLock
    Dim dsnKey As RegistryKey = Registry.CurrentUser.OpenSubKey(regKeyName)
    If dsnKey Is Nothing Then
      dsnKey = Registry.LocalMachine.OpenSubKey(regKeyName)
    End If

    server = dsnKey.GetValue("Server").ToString
    database = dsnKey.GetValue("Database").ToString

    Dim keyValue = dsnKey.GetValue("Trusted_Connection")
    If keyValue IsNot Nothing Then
      If keyValue.ToString.ToUpper = "YES" Then
        windowsAuth = True
      End If
    End If

    dsnKey.Close()
    End SyncLock

  End Sub

  Private Shared Function GetRegRoot(ByVal databaseNumber As Integer) As String
    Return "Software\Eltelix\REINI_" & databaseNumber.ToString
  End Function

  ''' <summary>
  ''' Cached-login path: no session context is created here. The license is checked, then the lock
  ''' row is written directly with the mobile description.
  ''' </summary>
  Private Sub InitializeFromLiteContext(ByVal liteContext As REContextLite)

    _userId = liteContext.UserId

    ValidateLicense()

    If Me.LockConnection Then
      _lockConnectionsID = LockHelper.CreateLock(Me.GetDsn, _userId, Me.ModuleNumber, MobileModuleDescription, _deviceId, _usesWindowsAuthentication)
    End If

  End Sub

  ''' <summary>
  ''' Logs which path called it, then does the cleanup only once. Lock removal is handed to a
  ''' background LockHelper, CommonCode is closed, and the session context is closed down unless
  ''' this is the background context. A CloseDown failure is logged, not thrown.
  ''' </summary>
  Protected Overridable Sub Dispose(ByVal disposing As Boolean)

    If disposing Then
      Log.AddEntry("Manually disposing context for request " & ID & ".", LogLevel.Debug)
    Else
      Log.AddEntry("System cleaning up context for request " & ID & ".", LogLevel.Debug)
    End If

    If Not _disposedValue Then
      _disposedValue = True

      '--- Remove lock
      If _lockConnectionsID > 0 Then
        ' The lock is not deleted now. LockHelper deletes it after up to five minutes, or sooner
        ' when another removal for the same user and DSN arrives.
        Dim lockRemover As New LockHelper(Me.GetDsn(), _lockConnectionsID, _userId)
        lockRemover.RemoveLockInBackground()
      End If

      '--- Cleanup in COM objects
      If _commonCode IsNot Nothing Then
        _commonCode.CloseDown()
        ComHelper.ReleaseComObject(_commonCode)
        _commonCode = Nothing
      End If

      If _sessionContext IsNot Nothing AndAlso Not _isBackgroundContext Then
        Try
          _sessionContext.CloseDown()
          ComHelper.ReleaseComObject(_sessionContext)
          _sessionContext = Nothing
        Catch ex As Exception
          Log.AddEntry("Unable to CloseDown SessionContext" & vbCrLf & ex.StackTrace, LogLevel.Debug)
        End Try
      End If

      _security = Nothing
    End If

  End Sub

#End Region

#Region " IDisposable Support "

  Private _disposedValue As Boolean

  Public Sub Dispose() Implements IDisposable.Dispose
    Dispose(True)
    GC.SuppressFinalize(Me)
  End Sub

#End Region

#Region "Classes"

  ''' <summary>
  ''' This is needed so we don't need to perform additional lookups to create a database connection.
  ''' </summary>
  Private Class REContextLite
    ''' <summary>
    ''' The only state restored on a cached login; everything else is rebuilt per context.
    ''' </summary>
    Public Property UserId As Integer
  End Class

  ''' <summary>
  ''' Static helpers create, delete and clean lock rows, each on a new connection of its own.
  ''' Instances handle delayed removal. Each disposed context queues one helper, whose thread waits
  ''' up to five minutes and then deletes the row. A newer removal for the same user and DSN signals
  ''' the older waiters, so they delete at once and the newest lock lingers the longest.
  ''' </summary>
  Private Class LockHelper

#Region "Fields"

    ''' <summary>
    ''' Pending delayed removals, guarded by _openLocksSyncLock.
    ''' </summary>
    Private Shared _openLocks As New List(Of LockHelper)
    Private Shared _openLocksSyncLock As New Object

#End Region

#Region "Properties"

    Public Property UserId As Integer
    Public Property Dsn As String
    Public Property LockId As Integer
    ''' <summary>
    ''' Signalled to cut a pending five-minute wait short.
    ''' </summary>
    Public Property AutoResetEvent As New AutoResetEvent(False)

#End Region

#Region "Constructors"

    Public Sub New(ByVal dsn As String, ByVal lockId As Integer, ByVal userId As Integer)
      Me.Dsn = dsn
      Me.LockId = lockId
      Me.UserId = userId
    End Sub

#End Region

#Region "Functions"

    Public Shared Sub CleanLockConnections(ByVal databaseNumber As Integer)
      Using connection = REContext.GetDatabaseConnection(REContext.GetDsn(REContext.GetRegRoot(databaseNumber)))
        Using command = connection.CreateCommand
          command.CommandType = CommandType.Text
          ' Matches rows whose MACHINENAME starts with this server's name and that carry the
          ' mobile description.
          command.CommandText = "delete dbo.LOCKCONNECTIONS where (MACHINENAME like @MACHINENAME + '%') and (DESCRIPTION = @DESCRIPTION)"
          command.Parameters.AddWithValue("@MACHINENAME", System.Environment.MachineName)
          command.Parameters.AddWithValue("@DESCRIPTION", MobileModuleDescription)
          command.ExecuteNonQuery()
        End Using
      End Using
    End Sub

    Public Shared Sub RemoveLock(ByVal dsn As String, ByVal lockId As Integer)
      RemoveLock(dsn, lockId, False)
    End Sub

    Public Shared Sub RemoveLock(ByVal dsn As String, ByVal lockId As Integer, ByVal usesWindowsAuthentication As Boolean)
      ' Failures are logged as warnings and swallowed, so Dispose and AddToLock carry on.
      Try
        Using connection = REContext.GetDatabaseConnection(dsn, usesWindowsAuthentication)
          Using command = connection.CreateCommand
            command.CommandType = CommandType.Text
            command.CommandText = "delete dbo.LOCKCONNECTIONS where LOCKCONNECTIONSID = @ID"
            command.Parameters.AddWithValue("@ID", lockId)
            command.ExecuteNonQuery()
          End Using
        End Using
      Catch ex As Exception
        Log.AddEntry(String.Format("Unable to remove lock ({0}): {1}", lockId.ToString, ex.Message), LogLevel.Warning)
      End Try

    End Sub

    Public Shared Function CreateLock(ByVal dsn As String, ByVal userId As Integer, ByVal moduleNumber As BBModuleNumber, ByVal moduleDescription As String) As Integer
      Return CreateLock(dsn, userId, moduleNumber, moduleDescription, String.Empty, False)
    End Function

    Public Shared Function CreateLock(ByVal dsn As String, ByVal userId As Integer, ByVal moduleNumber As BBModuleNumber, ByVal moduleDescription As String, ByVal deviceId As String) As Integer
      Return CreateLock(dsn, userId, moduleNumber, moduleDescription, deviceId, False)
    End Function

    Public Shared Function CreateLock(ByVal dsn As String, ByVal userId As Integer, ByVal moduleNumber As BBModuleNumber, ByVal moduleDescription As String, ByVal deviceId As String, ByVal usesWindowsAuthentication As Boolean) As Integer
      Using connection = REContext.GetDatabaseConnection(dsn, usesWindowsAuthentication)
        Using command = connection.CreateCommand
          command.CommandType = CommandType.Text
          ' CONNECTIONID is 0, SPID is this connection's server session ID and LOGIN_TIME is
          ' server time.
          command.CommandText = "insert into dbo.LOCKCONNECTIONS (CONNECTIONID,MACHINENAME,USER_ID,MODULENUM,DESCRIPTION,LOGIN_TIME, SPID) values (0,@MACHINENAME,@USERID,@MODULE,@DESCRIPTION,getdate(),@@SPID)"
          command.Parameters.AddWithValue("@MACHINENAME", LockHelper.GetMachineNameField(deviceId))
          command.Parameters.AddWithValue("@USERID", userId)
          command.Parameters.AddWithValue("@MODULE", moduleNumber)
          command.Parameters.AddWithValue("@DESCRIPTION", moduleDescription)
          command.ExecuteNonQuery()

          ' Runs on the same connection right after the insert, so it returns the new row's ID.
          command.CommandText = "select @@IDENTITY"
          Return Convert.ToInt32(command.ExecuteScalar)
        End Using
      End Using
    End Function

    Public Shared Function GetMachineNameField(ByVal deviceId As String) As String
      ' Machine "WEB01" with no device ID gives "WEB01:WebServices"; device "abc" gives
      ' "WEB01:abc".
      Dim deviceIdValue As String = If(String.IsNullOrEmpty(deviceId), "WebServices", deviceId)
      Return System.Environment.MachineName & ":" & deviceIdValue
    End Function

    Public Sub RemoveLockInBackground()
      ' Returns at once. The new thread does the list bookkeeping, then starts a second thread
      ' that does the waiting.
      Dim removeLockThread As New Thread(AddressOf RemoveLockInBackground_ThreadStart)
      removeLockThread.IsBackground = True
      removeLockThread.Name = "RemoveLockInBackground"
      removeLockThread.Start()
    End Sub

    Private Sub RemoveLockInBackground_ThreadStart()
      SyncLock _openLocksSyncLock
        '--- Set the AutoResetEvents of other open locks for the same user and database,
        '--- and remove those AutoResetEvents from the _openLocks list.
        For Each openLock In (From otherLock In _openLocks Where otherLock.UserId = Me.UserId AndAlso otherLock.Dsn = Me.Dsn)
          ' Signalled helpers stay in the list until their own WaitAndRemoveLock deletes their row
          ' and removes them.
          openLock.AutoResetEvent.Set()
        Next

        _openLocks.Add(Me)
      End SyncLock

      Dim removeLockThread As New Thread(AddressOf WaitAndRemoveLock)
      removeLockThread.IsBackground = True
      removeLockThread.Name = "WaitAndRemoveLock"
      removeLockThread.Start()
    End Sub

    Private Sub RemoveLock()
      ' Starts with SQL authentication; GetDatabaseConnection falls back to Windows authentication
      ' on a login failure.
      RemoveLock(Me.Dsn, Me.LockId)
    End Sub

    ''' <summary>
    ''' Waits 300000 ms (five minutes) or until a newer removal signals it, then deletes the row and
    ''' leaves the pending list.
    ''' </summary>
    Private Sub WaitAndRemoveLock()
      '--- Wait five minutes, or for a signal
      AutoResetEvent.WaitOne(300000)

      '--- This code will execute five minutes after middle tier has returned
      RemoveLock()

      '--- Remove from the _openLocks list
      SyncLock _openLocksSyncLock
        _openLocks.Remove(Me)
      End SyncLock
    End Sub

#End Region

  End Class

  ''' <summary>
  ''' Each permission forwards to the cached per-user security object and passes the context along.
  ''' Every read goes through REContext.UserCache, which looks the cache entry up again.
  ''' </summary>
  Public Class ContextSecurity

    Private _context As REContext

    Friend Sub New(ByVal context As REContext)
      _context = context
    End Sub

    Public ReadOnly Property CanAddConstituentActions As Boolean
      Get
        Return _context.UserCache.Security.CanAddConstituentActions(_context)
      End Get
    End Property
    Public ReadOnly Property CanEditConstituentActions As Boolean
      Get
        Return _context.UserCache.Security.CanEditConstituentActions(_context)
      End Get
    End Property
    Default Friend ReadOnly Property CanEditActionType(ByVal type As String) As Boolean
      Get
        Return _context.UserCache.Security.CanEditActionType(_context, type)
      End Get
    End Property

    Public ReadOnly Property CanAddConstituentNotes As Boolean
      Get
        Return _context.UserCache.Security.CanAddConstituentNotes(_context)
      End Get
    End Property
    Public ReadOnly Property CanEditConstituentNotes As Boolean
      Get
        Return _context.UserCache.Security.CanEditConstituentNotes(_context)
      End Get
    End Property

    Public ReadOnly Property CanViewConstituents As Boolean
      Get
        Return _context.UserCache.Security.CanViewConstituents(_context)
      End Get
    End Property
    Public ReadOnly Property CanAddConstituents As Boolean
      Get
        Return _context.UserCache.Security.CanAddConstituents(_context)
      End Get
    End Property
    Public ReadOnly Property CanViewConstituentAddresses As Boolean
      Get
        Return _context.UserCache.Security.CanViewConstituentAddresses(_context)
      End Get
    End Property
    Public ReadOnly Property CanViewConstituentAttributes As Boolean
      Get
        Return _context.UserCache.Security.CanViewConstituentAttributes(_context)
      End Get
    End Property
    Public ReadOnly Property CanViewConstituentEmailAddresses As Boolean
      Get
        ' Email visibility follows the phone permission; no separate check exists.
        Return Me.CanViewConstituentPhones
      End Get
    End Property
    Public ReadOnly Property CanViewConstituentNotes As Boolean
      Get
        Return _context.UserCache.Security.CanViewConstituentNotes(_context)
      End Get
    End Property
    Public ReadOnly Property CanViewConstituentPhones As Boolean
      Get
        Return _context.UserCache.Security.CanViewConstituentPhones(_context)
      End Get
    End Property
    Public ReadOnly Property CanViewConstituentSolicitors As Boolean
      Get
        Return _context.UserCache.Security.CanViewConstituentSolicitors(_context)
      End Get
    End Property

    Public ReadOnly Property CanViewGifts As Boolean
      Get
        Return _context.UserCache.Security.CanViewGifts(_context)
      End Get
    End Property

    Public ReadOnly Property CanViewQueries As Boolean
      Get
        Return _context.UserCache.Security.CanViewQueries(_context)
      End Get
    End Property

    Public ReadOnly Property CanViewQuery(ByVal queryId As Integer) As Boolean
      Get
        Return _context.UserCache.Security.CanViewQuery(queryId, _context)
      End Get
    End Property

    Public ReadOnly Property CanViewRelationships_AssignedSolicitors As Boolean
      Get
        Return _context.UserCache.Security.CanViewRelationships_AssignedSolicitors(_context)
      End Get
    End Property
    Public ReadOnly Property CanViewRelationships_Education As Boolean
      Get
        Return _context.UserCache.Security.CanViewRelationships_Education(_context)
      End Get
    End Property
    Public ReadOnly Property CanViewRelationships_Individuals As Boolean
      Get
        Return _context.UserCache.Security.CanViewRelationships_Individuals(_context)
      End Get
    End Property
    Public ReadOnly Property CanViewRelationships_Funds As Boolean
      Get
        Return _context.UserCache.Security.CanViewRelationships_Funds(_context)
      End Get
    End Property
    Public ReadOnly Property CanViewRelationships_Organizations As Boolean
      Get
        Return _context.UserCache.Security.CanViewRelationships_Organizations(_context)
      End Get
    End Property

    Public ReadOnly Property CanViewEvents As Boolean
      Get
        Return _context.UserCache.Security.CanViewEvents(_context)
      End Get
    End Property
    Public ReadOnly Property CanViewEventPrices As Boolean
      Get
        Return _context.UserCache.Security.CanViewEventPrices(_context)
      End Get
    End Property

    Public ReadOnly Property CanViewParticipants As Boolean
      Get
        Return _context.UserCache.Security.CanViewParticipants(_context)
      End Get
    End Property
    Public ReadOnly Property CanAddParticipants As Boolean
      Get
        Return _context.UserCache.Security.CanAddParticipants(_context)
      End Get
    End Property
    Public ReadOnly Property CanEditParticipants As Boolean
      Get
        Return _context.UserCache.Security.CanEditParticipants(_context)
      End Get
    End Property
    Public ReadOnly Property CanViewParticipantGeneralInfo As Boolean
      Get
        Return _context.UserCache.Security.CanViewParticipantGeneralInfo(_context)
      End Get
    End Property
    Public ReadOnly Property CanViewParticipantRegistrations As Boolean
      Get
        Return _context.UserCache.Security.CanViewParticipantRegistrations(_context)
      End Get
    End Property
    Public ReadOnly Property CanViewParticipantAttributes As Boolean
      Get
        Return _context.UserCache.Security.CanViewParticipantAttributes(_context)
      End Get
    End Property
    Public ReadOnly Property CanEditParticipantRegistrations As Boolean
      Get
        Return _context.UserCache.Security.CanEditParticipantRegistrations(_context)
      End Get
    End Property

    Public ReadOnly Property HasFeatureAccessRestrictions As Boolean
      Get
        Return _context.UserCache.Security.HasFeatureAccessRestrictions(_context)
      End Get
    End Property

  End Class

#End Region

End Class
