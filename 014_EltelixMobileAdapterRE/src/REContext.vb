Imports System.Collections.Generic
Imports System.Threading
Imports Eltelix.PIA.RE7.RELibA
Imports Eltelix.PIA.RE7.BBInterfaces
Imports System.Text
Imports Eltelix.PIA.RE7.SuperData7_2
Imports Eltelix.Mobile.Common
Imports Eltelix.Mobile.Common.Caching
Imports Eltelix.Mobile.Common.Logging
Imports Eltelix.Mobile.Adapter.Common
Imports Eltelix.Mobile.Adapter.Common.Utility
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports System.Configuration
Imports System.DirectoryServices.AccountManagement
Imports System.IO
Imports System.Security.Cryptography

''' <summary>
''' One signed-in mobile user against one database. The constructor validates the login, and the
''' context holds the COM session and a LOCKCONNECTIONS row, releasing both on Dispose.
''' </summary>
Friend Class REContext
   Implements IDisposable

#Region " Private Classes "
   ''' <summary>
   ''' Only the user id survives between requests in the lite cache.
   ''' </summary>
   Private Class REContextLite
      Public Property UserId() As Integer
   End Class

   ''' <summary>
   ''' Deferred removal of one LOCKCONNECTIONS row for a user and DSN. Pending instances sit in
   ''' _openLocks until their delete runs.
   ''' </summary>
   Private Class LockHelper
      Public Property UserId() As Integer
      Public Property Dsn() As String
      Public Property LockId() As Integer
      Public Property AutoResetEvent() As New AutoResetEvent(False)

      Public Sub New(ByVal dsn As String, ByVal lockId As Integer, ByVal userId As Integer)
         Me.Dsn = dsn
         Me.LockId = lockId
         Me.UserId = userId
      End Sub

      ''' <summary>
      ''' Deletes every row this module created from this machine, for example all "WEB1:..."
      ''' rows with this description, whatever the user. Rows from other machines and other
      ''' clients stay.
      ''' </summary>
      Public Shared Sub CleanLockConnections(ByVal databaseNumber As Integer)
         Using SqlConnection As SqlConnection = GetDatabaseConnection(GetDsn(GetRegRoot(databaseNumber)))
            Using SqlCommand As SqlCommand = SqlConnection.CreateCommand
               SqlCommand.CommandType = CommandType.Text
               ' we have to rely on CreateLock to register a webserver connection.  Since we want to leave connections in place that do not have addresses
               ' that are attributed to this application, we need to risk losing lock connections for users that logout of screens but cannot logout of the
               ' system else they will lose those lock connections to screens in the system.
               'by only cleaning lock connections that are attributed to this machine, we are leaving a network needing manual intervention for users
               'on other machines or clients other than mobile web, but that's better than reducing the license expense on the leaving users.
               SqlCommand.CommandText = "delete dbo.LOCKCONNECTIONS where (MACHINENAME like @MACHINENAME + '%') and (DESCRIPTION = @DESCRIPTION)"
               SqlCommand.Parameters.AddWithValue("@MACHINENAME", Environment.MachineName)
               SqlCommand.Parameters.AddWithValue("@DESCRIPTION", ModuleDescription)
               SqlCommand.ExecuteNonQuery()
            End Using
         End Using
      End Sub     ' CleanLockConnections

      Public Shared Sub RemoveLock(ByVal dsn As String, ByVal lockId As Integer)
         RemoveLock(dsn, lockId, False)
      End Sub  ' RemoveLock

      Public Shared Sub RemoveLock(ByVal dsn As String, ByVal lockId As Integer, ByVal usesWindowsAuthentication As Boolean)
         Try
            Using SqlConnection As SqlConnection = GetDatabaseConnection(dsn, usesWindowsAuthentication)
               Using SqlCommand As SqlCommand = SqlConnection.CreateCommand()
                  SqlCommand.CommandType = System.Data.CommandType.Text
                  SqlCommand.CommandText = "delete dbo.LOCKCONNECTIONS where LOCKCONNECTIONSID = @ID"
                  SqlCommand.Parameters.AddWithValue("@ID", lockId)
                  '  If a process kills IIS before a LOCKCONNECTION manages to be removed,
                  '  the new IIS process will fail there for providing a record for this 
                  '  web-server-based connection. (Perhaps because the LOCKCONNECTIONS table is 
                  '  read from memory and then the row is removed, then upon restart of the 
                  '  service and reconnecting with the DB, the same task is attempted, which 
                  '  yeilds no-such-lockconnection-found.)  So, in BBAPI we uniquify the LC 
                  '  record based upon the web-server connection in RELibA.Locking.vb such that
                  '  the LC record is the unique Web-Server record and there's no worry of a 
                  '  later instance removing the same record. (The actual suggestion we asked 
                  '  for was to make a GLOBAL LC field on the table, but this is just as 
                  '  effective.)
                  SqlCommand.ExecuteNonQuery()
               End Using
            End Using
         Catch exception As Exception
            ' Failures are logged and swallowed, so Dispose and background removal never throw
            ' from here.
            Log.AddEntry(String.Format("Unable to remove lock ({0}): {1}", _
                                       lockId.ToString(), _
                                       exception.Message), LogLevel.Error)
         End Try
      End Sub

      Public Shared Function CreateLock(ByVal dsn As String, ByVal userId As Integer, ByVal moduleNumber As BBModuleNumber) As Integer
         Return CreateLock(dsn, userId, moduleNumber, String.Empty, False)
      End Function

      Public Shared Function CreateLock(ByVal dsn As String, ByVal userId As Integer, ByVal moduleNumber As BBModuleNumber, ByVal deviceId As String) As Integer
         Return CreateLock(dsn, userId, moduleNumber, deviceId, False)
      End Function

      Public Shared Function CreateLock(dsn As String, _
                                        ByVal userId As Integer, _
                                        ByVal moduleNumber As BBModuleNumber, _
                                        ByVal deviceId As String, _
                                        ByVal usesWindowsAuthentication As Boolean) As Integer
         Using SqlConnection As SqlConnection = GetDatabaseConnection(dsn, usesWindowsAuthentication)
            Using SqlCommand As SqlCommand = SqlConnection.CreateCommand()
               SqlCommand.CommandType = System.Data.CommandType.Text
               ' CONNECTIONID is always 0, and LOGIN_TIME comes from the database server's
               ' clock.
               SqlCommand.CommandText = "insert into dbo.LOCKCONNECTIONS (CONNECTIONID,MACHINENAME,USER_ID,MODULENUM,DESCRIPTION,LOGIN_TIME) values (0,@MACHINENAME,@USERID,@MODULE,@DESCRIPTION,getdate())"
               SqlCommand.Parameters.AddWithValue("@MACHINENAME", GetMachineNameField(deviceId))
               SqlCommand.Parameters.AddWithValue("@USERID", userId)
               SqlCommand.Parameters.AddWithValue("@MODULE", moduleNumber)
               SqlCommand.Parameters.AddWithValue("@DESCRIPTION", ModuleDescription)
               SqlCommand.ExecuteNonQuery()
               SqlCommand.CommandText = "select @@IDENTITY"
               Return Convert.ToInt32(SqlCommand.ExecuteScalar)
            End Using
         End Using
      End Function

      ''' <summary>
      ''' Builds "WEB1:device42", or "WEB1:MobileService" when there is no device id. The two
      ''' matches above depend on this colon format.
      ''' </summary>
      Public Shared Function GetMachineNameField(ByVal deviceId As String) As String
         Dim machineNameSuffix As String
         If (String.IsNullOrEmpty(deviceId)) Then
            machineNameSuffix = "MobileService"
         Else
            machineNameSuffix = deviceId
         End If

         Return Environment.MachineName + ":" + machineNameSuffix
      End Function

      ' This thread is used to remove the lock. All similar new locks are also added to the 
      ' WaitAndRemoveLock thread to remove the lock at one time. This ensures that the lock is only open
      ' for a maximum of 5 minutes. Removing the lock immediately affects performance in the form designer while pages are being saved.
      Public Sub RemoveLockInBackground()
         Dim backgroundThread As New System.Threading.Thread(AddressOf RemoveLockInBackground_ThreadStart)
         backgroundThread.Name = "RemoveLockInBackground"
         backgroundThread.Start()
      End Sub

      Private Sub RemoveLockInBackground_ThreadStart()
         SyncLock _openLocksSyncLock
            'if we already created other locks for the same User and database 
            'let them all remove at the same time
            For Each otherLock In _openLocks.Where(Function(o) o.UserId = Me.UserId AndAlso o.Dsn = Me.Dsn)
               otherLock.AutoResetEvent.Set()
            Next
            _openLocks.Add(Me)  'and ourselves to the list of locks
         End SyncLock

         Dim backgroundThread As New System.Threading.Thread(AddressOf WaitAndRemoveLock)
         backgroundThread.Name = "WaitAndRemoveLock"
         backgroundThread.Start()
      End Sub

      Private Sub RemoveLock()
         RemoveLock(Me.Dsn, Me.LockId)
      End Sub
      Private Sub WaitAndRemoveLock()
         ' 5 * 60 * 1000 = 300000 ms. A timeout and a Set from a newer helper both lead to the
         ' delete below. A Set made before this wait starts stays signalled in the
         ' AutoResetEvent and ends the wait at once.
         AutoResetEvent.WaitOne(5 * 60 * 1000) '5 Minutes or until one of the other lock connections in the list has completed.
         ' RemoveLock logs failures instead of throwing, so the helper always leaves the list
         ' afterwards.
         RemoveLock()

         SyncLock _openLocksSyncLock
            _openLocks.Remove(Me)
         End SyncLock
      End Sub

      ' This list contains the background threads that will remove the lock.
      Private Shared _openLocks As New List(Of LockHelper)
      ''' <summary>
      ''' The list and this lock object are shared by every LockHelper in the process.
      ''' </summary>
      Private Shared _openLocksSyncLock As New Object()
   End Class

#End Region

#Region " Private Properties "

   Private Const ModuleDescription As String = "The Raiser's Edge - Mobile"

   Private Shared _contextCount As Long
   Private Shared _isBackgroundContextInPlace As Boolean

   Private Shared _reVersion As New Version
   Private Shared _sdlickey As String
   Private Shared _sdlickeyUpper As String
   Private Shared _sdlickey2 As String
   Private Shared _reappPassword As String
   Private Shared _cryptoService As HashAlgorithm = New SHA256Managed()

   Private _sessionContext As IBBSessionContext
   Private _userName As String
   Private _password As String
   Private _databaseNumber As Integer
   Private _dateUserLastChanged As Date?
   Private _security As ContextSecurity
   Private _key As String
   Private _deviceId As String
   Private _userCache As UserCache
   Private _usesWindowsAuthentication As Boolean
   Private _lockConnectionsID As Integer
   Private _dsn As String
   Private _regRoot As String
   Private _userId As Integer
   Private _userCheckedAgainstDatabase As Boolean
   Private _isBackgroundContext As Boolean
   Private Const EventCodeAccountLockout As Short = 230
   Private Const EventCodePasswordHasExpired As Short = 240
   Private Const EventCodeInvalidUsernamePassword As Short = 200
   Private Const EventCodeAccountAlreadyLocked As Short = 210
   Private ReadOnly GetDateUserLastChangedSql As String = "with USER_CTE as (" & _
                                               "    select     " & _
                                               "    USERS.Date_Last_Changed " & _
                                               "    from     " & _
                                               "    dbo.USERS " & _
                                               "    where     " & _
                                               "    USERS.USER_ID = @USERID " & _
                                               "    union " & _
                                               "    select     " & _
                                               "    SECURITYGROUP.Date_Last_Changed " & _
                                               "    from     " & _
                                               "    dbo.SECURITYUSER     " & _
                                               "    inner join dbo.SECURITYGROUP on SECURITYUSER.SECURITYGROUP_ID = SECURITYGROUP.SECURITYGROUP_ID " & _
                                               "    where     " & _
                                               "    SECURITYUSER.USERS_ID = @USERID " & _
                                               ") " & _
                                               "select " & _
                                               "    max(USER_CTE.Date_Last_Changed) " & _
                                               "from " & _
                                               "    USER_CTE"

   Private _ID As Long
      Friend Property ID() As Long
         Get
            Return _ID
         End Get
         Set(value As Long)
            _ID = value
         End Set
      End Property

      Friend ReadOnly Property UserId() As Integer
         Get
            Return _userId
         End Get
      End Property
   Private _disposedValue As Boolean

#End Region

#Region " Constructors "

   Friend Sub New(ByVal userName As String, ByVal password As String, ByVal databaseNumber As Integer, ByVal key As String, ByVal deviceId As String)
      _userName = userName.Replace("/", "\")
      _password = password
      _databaseNumber = databaseNumber
      _key = key
      _deviceId = deviceId
      _regRoot = GetRegRoot(databaseNumber)

      ' Construction throws on bad credentials, lockout, an expired password or licence limits.
      ValidateUser()
   End Sub   ' New

   Private Sub New(ByVal isBackgroundContext As Boolean, ByVal databaseNumber As Integer, ByVal key As String)
      _isBackgroundContext = isBackgroundContext
      _databaseNumber = databaseNumber
      _key = key
      _regRoot = "Software\Eltelix\REINI_" & _databaseNumber.ToString()

      SetupSessionContext()
   End Sub   ' New

#End Region

#Region " Friend Shared Functions "

   Friend Shared Sub CleanLockConnections(ByVal databaseNumber As Integer)
      LockHelper.CleanLockConnections(databaseNumber)
   End Sub

#End Region

#Region " Friend Functions "

   Friend Function GetDatabaseConnection() As SqlConnection
      Return GetDatabaseConnection(GetDsn(), _usesWindowsAuthentication)
   End Function

   Friend Function GetCacheKey() As String
      ' For example "dsn;42;". The id part stays 0 until SetUserID or the lite cache sets
      ' _userId.
      Return GetDsn() & ";" & _userId & ";"
   End Function

#End Region

#Region " Private Shared Functions "

   Private Shared Function GetDatabaseConnection(ByVal dsn As String) As SqlConnection
      Return GetDatabaseConnection(dsn, False)
   End Function  ' GetDatabaseConnection

   ''' <summary>
   ''' usesWindowsAuthentication is ByRef. The DSN settings or the login fallback can switch it
   ''' on, and a caller passing _usesWindowsAuthentication keeps Windows authentication for every
   ''' later connection. Overloads that pass a literal or their own ByVal parameter lose the
   ''' change.
   ''' </summary>
   Private Shared Function GetDatabaseConnection(ByVal dsn As String, ByRef usesWindowsAuthentication As Boolean) As SqlConnection
      Dim server, database As String

      server = String.Empty
      database = String.Empty

      ' GetServerAndDatabase can only switch the flag on, never off.
      GetServerAndDatabase(dsn, server, database, usesWindowsAuthentication)

      ' Initially attempt to connect with the configured authentication,
      ' then try windows authentication if the login fails.
      Dim sqlConnection As SqlConnection = Nothing
      ' Only SqlException 18456 under SQL authentication is retried with Windows
      ' authentication. Any other error, or a failure already under Windows authentication,
      ' propagates.
      Try
         sqlConnection = New SqlConnection(GetConnectionString(server, database, usesWindowsAuthentication))
         sqlConnection.Open()
      Catch ex As SqlException When usesWindowsAuthentication = False AndAlso ex.Number = 18456
         If sqlConnection IsNot Nothing Then
            sqlConnection.Close()
            sqlConnection.Dispose()
            sqlConnection = Nothing
         End If
         sqlConnection = New SqlConnection(GetConnectionString(server, database, True))
         sqlConnection.Open()
         ' This does a couple of things. 
         ' 1. This makes sure that the _usesWindowsAuthentication field is set to true.
         ' 2. It stops multiple attempts to connect with windows authentication.
         usesWindowsAuthentication = True
      End Try


      ' An application role lasts only for its session, and pooling is off, so it is set on
      ' every connection opened here: first with the upper-case key, then with SDLICKEY2 on any
      ' failure.
      Using sqlCommand As SqlCommand = sqlConnection.CreateCommand
         sqlCommand.CommandType = System.Data.CommandType.StoredProcedure
         sqlCommand.CommandText = "sp_setapprole"
         sqlCommand.Parameters.AddWithValue("@rolename", "REApp")
         sqlCommand.Parameters.AddWithValue("@password", SDLICKEY_UPPER)
         Try
            sqlCommand.ExecuteNonQuery()
         Catch ex As Exception
            sqlCommand.Parameters("@password").Value = SDLICKEY2
            sqlCommand.ExecuteNonQuery()
         End Try
      End Using
      Return sqlConnection
   End Function   ' GetDatabaseConnection

   Private Shared Function GetConnectionString(ByVal server As String, ByVal database As String, ByVal useWindowsAuth As Boolean) As String
      Dim sqlConnBuilder As New SqlConnectionStringBuilder
      sqlConnBuilder.DataSource = server
      sqlConnBuilder.InitialCatalog = database
      ' It is important to turn off connection pooling. This is 
      ' because in order to acquire a connection here, we are using the
      ' underlying connecting string (and its Connection Timeout).
      ' With the Connection Timeout being about 8 seconds, IF connection pooling is 
      ' enabled, then we will end up with a bad connection back in our hands 
      ' and won't know it. Need to set this to false on all possible connections.
      If useWindowsAuth Then
         sqlConnBuilder.IntegratedSecurity = True
      Else
         sqlConnBuilder.IntegratedSecurity = False
         ' SQL authentication always logs in as REUser with SDLICKEY2.
         sqlConnBuilder.UserID = "REUser"
         sqlConnBuilder.Password = SDLICKEY2
      End If
      sqlConnBuilder.Pooling = False
      Return sqlConnBuilder.ToString
   End Function

#End Region

#Region " Private Functions "

   Private Sub ValidateUser()
      ' The supervisor account is refused before any cache or database access, whatever the
      ' password.
      If (_userName.Equals("supervisor", StringComparison.InvariantCultureIgnoreCase)) Then
         Throw New InvalidCredentialsException() With {.IsSupervisor = True}
      End If

      ' _userId is still 0 here, so the key is "dsn;0;" followed by the SHA-256 of name and
      ' password as hyphen-separated hex pairs. A different password gives a different key and
      ' misses the cache.
      Dim cacheKey As String = GetCacheKey() & BitConverter.ToString(_cryptoService.ComputeHash(Encoding.UTF8.GetBytes(_userName & _password)))
      'If we're successful, then we've stored a very small REContextLight object in the cache so account lockout, license check and userId retrieval are cached.
      'Could have cached the entire REContext, but since much of it depends on values that only exist during the session and the session object is not serializable, we
      'just cache the small subset.
      Dim liteContext As REContextLite = Cache.Get(Of REContextLite)(cacheKey)
      If (liteContext IsNot Nothing) Then
         ' A hit skips the password, lockout and expiry checks while the entry lives. The
         ' licence check and a fresh lock row still run.
         InitializeFromLiteContext(liteContext)
      Else
         SetupSessionContext()
         liteContext = New REContextLite() With {.UserId = _userId}
         ' Added only after SetupSessionContext has returned, so a failed login is never
         ' cached.
         Cache.Add(cacheKey, liteContext, 600)
      End If
   End Sub

   Private Sub SetupSessionContext()
      'Only want to configure one global session context in process per database. This flag indicates if the global/background process has completed configuring the session.
      Dim backExError As String = String.Empty

      ' Interlocked.Increment returns 1 only for the first context created in the process,
      ' because this class never decrements the count. Every later context, the background one
      ' included, gets a larger number and skips spawning.
      If (Interlocked.Increment(_contextCount) = 1) Then
         'This is the first session context request since the application started (or was recycled). To prevent all the simultaneous requests to start spawning
         'their session contexts and database connections, we are spawning a background thread to create a session context. This thread will "block" (Wait and Sleep)
         'until the background session has been created. The background thread will remain active throughout the application to keep a database connection active in the pool.
         Dim backExThread As New Thread(
            Sub()
               Dim autoReset As New AutoResetEvent(False)

               Try
                  ' This constructor calls SetupSessionContext again. The count is then above 1
                  ' and _isBackgroundContext is True, so it neither spawns another thread nor
                  ' waits on the flag it is about to set.
                  Dim backExCtxt As New REContext(True, _databaseNumber, _key)
                  Dim ctxt = backExCtxt.SessionContext 'access it to ensure it gets created
               Catch ex As Exception
                  backExError = ex.Message
               Finally
                  ' Set in Finally so that waiting requests stop spinning even when the
                  ' background context failed. The failure then travels back through
                  ' backExError.
                  _isBackgroundContextInPlace = True
                  ' The event is never signalled, so this thread and the context it created
                  ' stay alive for the life of the process. IsBackground still lets the process
                  ' exit.
                  autoReset.WaitOne(-1, True) '-1 is infinit wait, True = Exit context and reacquire (before returning False); TRUE ensures that we exit from WaitOne and are no longer blocking
               End Try
            End Sub)
         backExThread.IsBackground = True
         backExThread.Name = "Background Session Context"
         ' The COM session objects are created on this thread, so its apartment is set before
         ' Start. It cannot be changed after the thread has started.
         backExThread.SetApartmentState(ApartmentState.STA)
         backExThread.Start()

      End If

      'BLOCK while the first thread gets a session context started
      While Not _isBackgroundContextInPlace AndAlso Not _isBackgroundContext
         ' Requests poll here about once a millisecond until the background context has
         ' finished or failed. The background context itself skips the wait.
         Thread.Sleep(1)
      End While

      'Since we're not going to do anything that needs to interact with the db, we've got to make sure we know that a connection has been established with the database server.
      If (_contextCount = 1) AndAlso (Not String.IsNullOrEmpty(backExError)) Then
         ' backExError is local to the call that started the thread, so only that request can
         ' throw here, and only while the count is still 1.
         Throw New ConfigurationException(backExError)
      End If

      _sessionContext = New CStandardSessionContext()
      _sessionContext.RegRoot = _regRoot
      _sessionContext.MsgBoxCaption = ModuleDescription
      _sessionContext.ModuleNumber = ModuleNumber

      SetSuperData()

      ' Background contexts stop after SuperData and never get a user, a licence check or a
      ' lock row.
      If Not _isBackgroundContext Then
         Dim appStart As New CBBStandardAppStartClass
         appStart.InitForStartup(_sessionContext)

         SetUserID(appStart)

         SetInstalledCountry(appStart)

         ' Runs before AddToLock, so the new row for this login is not yet in the counts.
         ValidateLicense()

         ' If this is not the first time they've run the app on this device, remove
         ' the old lock. We don't really check to verify, just delete the old lock
         ' first, then we add a new one.
         AddToLock()

         ComHelper.ReleaseComObject(appStart)
         appStart = Nothing
      End If

   End Sub ' SetupSessionContext

   Private Sub SetSuperData()
      Dim dsn As String = GetDsn()

      Dim superData As New CSuperData()
      CType(superData, IBBSuperDataExtension).TryTrustedConnectionFirst = _usesWindowsAuthentication
      ' SuperData tries SDLICKEY2 first and falls back to SDLICKEY. Both failing ends in the
      ' exception below.
      Dim bConnected As Boolean = superData.Init(dsn, "REUSER", SDLICKEY2)
      If Not bConnected Then
         bConnected = superData.Init(dsn, "REUSER", SDLICKEY)
      End If
      If bConnected Then
         ' Only attempt to run through these procedures for non background contexts.
         If Not _isBackgroundContext Then
            ' Background contexts only need the connection, so the app role and
            ' dbo.CreateGlobals are applied only for user contexts.
            superData.TransactionsAllowed = False
            Try
               superData.ExecuteSQLStatement("EXEC sp_setapprole 'REApp', {Encrypt N '" & SDLICKEY_UPPER & "'}, 'odbc'")
            Catch ex As Exception
               superData.ExecuteSQLStatement("EXEC sp_setapprole 'REApp', {Encrypt N '" & SDLICKEY2 & "'}, 'odbc'")
            End Try
            superData.ExecuteSQLStatement("execute dbo.CreateGlobals")
         End If
      Else
         ' still haven't connected, we're done.
         ' Problem could be:
         ' Wrong SDLICKEY - will get this if re5xcom.dll is out of date
         ' Couldn't find REGISTRY record for "REAPP" - GENERAL_SECURITY table is missing row saying REApp uses encryption method 1 (old table entry in this case)
         Throw New System.Exception()
      End If
      _sessionContext.SetSuperData(SDLICKEY, superData)
   End Sub  ' SetSuperData

   Friend Sub SetUserID(ByVal appStart As CBBStandardAppStart)
      Dim isLockedOut As Boolean = False
      Dim isPasswordExpired As Boolean = False

      ' Zero means no cached user, so the full credential check runs. A nonzero id comes from
      ' the lite cache, and only lockout and expiry are rechecked, not the password.
      If _userId = 0 Then
         ' Lockout is checked by name before the password, so a locked account is refused even
         ' with correct credentials, and its attempts do not raise the counter.
         isLockedOut = UserIsLockedOut()
         If Not isLockedOut Then
            _userId = appStart.UserIDFromLogin(_userName, _password)
            ' A result of 0 falls through to the domain check.
            If _userId = 0 Then

               ' Attempt to check against the AD
               Dim domain As String
               Dim user As String

               Dim startIndex As Integer = _userName.IndexOf("\")
               ' The name splits at the first backslash. A name without one, or starting with
               ' one, uses the Domain app setting instead. "DOMAIN\" leaves user empty and
               ' skips the domain check.
               If startIndex > 0 AndAlso _userName.Length > startIndex Then
                  domain = _userName.Substring(0, startIndex)
                  user = _userName.Substring(startIndex + 1, _userName.Length - (startIndex + 1))
               Else
                  domain = ConfigurationManager.AppSettings("Domain")
                  user = _userName
               End If

               If Not String.IsNullOrEmpty(domain) AndAlso Not String.IsNullOrEmpty(user) Then

                  Dim SID As String = String.Empty

                  Using pc As New PrincipalContext(ContextType.Domain, domain)
                     Dim options As ContextOptions = ContextOptions.Negotiate Or ContextOptions.Sealing
                     Dim configOptions As String = ConfigurationManager.AppSettings("DomainUserValidateOptions")
                     If Not String.IsNullOrEmpty(configOptions) Then
                        ' The setting replaces the default Negotiate Or Sealing flags entirely
                        ' rather than adding to them.
                        options = CType(configOptions, ContextOptions)
                     End If
                     ' Validate the credentials using the settings in the web.config.
                     If pc.ValidateCredentials(user, _password, options) Then
                        ' Valid credentials with no account of that SAM name leave SID empty,
                        ' and the login then fails like a bad password.
                        Using userPrincipal As UserPrincipal = UserPrincipal.FindByIdentity(pc, IdentityType.SamAccountName, user)
                           ' Find the SID of the domain user
                           If userPrincipal IsNot Nothing Then
                              SID = userPrincipal.Sid.Value
                           End If
                        End Using
                     End If
                  End Using

                  If Not String.IsNullOrEmpty(SID) Then
                     ' Attempt to find the REUser based on that SID.
                     Using sqlConnection As SqlConnection = GetDatabaseConnection()
                        Using sqlCommand As SqlCommand = sqlConnection.CreateCommand
                           sqlCommand.CommandType = CommandType.Text
                           ' Only a non-deleted USERS row linked to the SID counts. Lockout is
                           ' read from that row rather than from the name-based check above.
                           sqlCommand.CommandText = "select USER_ID, ACCOUNT_LOCKED_OUT from dbo.USERS where SID = @SID and DELETED = 0"
                           sqlCommand.Parameters.AddWithValue("@SID", SID)
                           Using reader As SqlDataReader = sqlCommand.ExecuteReader
                              If reader.Read Then
                                 _userId = ConvertDatabaseValue(Of Integer)(reader.GetValue(0))
                                 isLockedOut = ConvertDatabaseValue(Of Boolean)(reader.GetValue(1))
                                 If Not isLockedOut Then
                                    isPasswordExpired = UserPasswordExpired()
                                 End If
                              End If
                              reader.Close()
                           End Using
                        End Using
                     End Using
                  End If

               End If
            Else
               isPasswordExpired = UserPasswordExpired()
            End If

         End If
         ' Only the full check path sets this; a context built from the lite cache leaves it
         ' False.
         _userCheckedAgainstDatabase = True
      Else
         isLockedOut = UserIsLockedOut()
         If Not isLockedOut Then
            isPasswordExpired = UserPasswordExpired()
         End If
      End If

      ' Success needs a user id, no lockout and an unexpired password. Every other outcome
      ' throws InvalidCredentialsException.
      If ((_userId > 0) AndAlso (Not isLockedOut)) Then
         If (Not isPasswordExpired) Then
            _sessionContext.CurrentUserID = _userId
            'Clearing the record that tracks the user's login attempts.
            Cache.Remove(Of Object)(_key.ToUpper() & ";" & _userName)
         Else
            LogEvent(EventCodePasswordHasExpired, "The user's account has expired.")
            Throw New InvalidCredentialsException() With {.IsPasswordExpired = isPasswordExpired}
         End If
      Else
         If (Not isLockedOut) Then

            ' The counter lives in the process cache under the key and user name, not in the
            ' database, so it starts again at 0 when the cache no longer holds the entry.
            UserLoginAttempts = UserLoginAttempts + 1

            ' Lockout fires on the attempt where the count equals the limit; with a limit of 3,
            ' the third failure locks. Later attempts take the locked branch and are no longer
            ' counted.
            If (UserLoginAttempts = GetMaxLoginRetries) Then
               LockoutUserAccount()
               isLockedOut = True
            End If
         Else
            LogEvent(EventCodeAccountAlreadyLocked, "Login attempt from a locked account.")
         End If

         ' Lockout and expiry have their own events, so the generic event is logged only when
         ' neither applies.
         If Not (isLockedOut Or isPasswordExpired) Then
            LogEvent(EventCodeInvalidUsernamePassword, "Invalid username or password.")
         End If
         Throw New InvalidCredentialsException() With {.IsAccountLockedOut = isLockedOut}

      End If

   End Sub  ' SetUserID

   Private Sub SetInstalledCountry(ByVal appStart As IBBAppStart)
      appStart.GetInstalledCountry()
      _sessionContext.MsgBoxCaption = ModuleDescription
   End Sub

   Private Sub ValidateLicense()
      ' Skipped once this context holds a lock row, for example after
      ' InitializeFromLiteContext, so the user's own row is never counted against them.
      If _lockConnectionsID = 0 Then
         Using sqlConnection As SqlConnection = GetDatabaseConnection()
            Dim connectionExists As Boolean

            Using sqlCommand As SqlCommand = sqlConnection.CreateCommand
               sqlCommand.CommandType = System.Data.CommandType.Text
               ' A row for this user and module whose MACHINENAME ends in this device id means
               ' the device is already signed in. For example, "WEB1:device42" ends with
               ' "device42". A row whose removal LockHelper is still delaying also matches, so
               ' a returning device passes.
               sqlCommand.CommandText = "select count(LOCKCONNECTIONSID) from dbo.LOCKCONNECTIONS where (USER_ID = @USERID) and (DESCRIPTION = @DESCRIPTION) and (MACHINENAME like '%' + @DEVICEID)"
               sqlCommand.Parameters.AddWithValue("@USERID", _userId)
               sqlCommand.Parameters.AddWithValue("@DESCRIPTION", ModuleDescription)
               sqlCommand.Parameters.AddWithValue("@DEVICEID", _deviceId)

               connectionExists = (Convert.ToInt32(sqlCommand.ExecuteScalar) > 0)
            End Using

            If Not connectionExists Then
               Dim machineName As String = String.Empty
               Dim description As String = String.Empty

               Using sqlCommand As SqlCommand = sqlConnection.CreateCommand
                  sqlCommand.CommandType = System.Data.CommandType.Text
                  ' Any other row for the user, from another device or another module, ends in
                  ' UserLoggedInException. The last argument is True when that row belongs to
                  ' this mobile module.
                  sqlCommand.CommandText = "select top 1 MACHINENAME, DESCRIPTION from dbo.LOCKCONNECTIONS where (USER_ID = @USERID)"
                  sqlCommand.Parameters.AddWithValue("@USERID", _userId)

                  Using reader As SqlDataReader = sqlCommand.ExecuteReader()
                     If reader.Read Then
                        machineName = reader.GetString(0)
                        description = reader.GetString(1)
                     End If
                  End Using
               End Using

               If String.IsNullOrEmpty(machineName) Then
                  Dim usersUsingModule As Integer

                  Using sqlCommand As SqlCommand = sqlConnection.CreateCommand
                     sqlCommand.CommandType = System.Data.CommandType.Text
                     ' Mobile limit: distinct users holding mobile rows, plus this user, must
                     ' not exceed NumberOfMobileDevicesAllowed. For example, 5 allowed with 5
                     ' in use gives 6 > 5 and throws.
                     sqlCommand.CommandText = "select count(distinct USER_ID) from dbo.LOCKCONNECTIONS where (DESCRIPTION = @DESCRIPTION)"
                     sqlCommand.Parameters.AddWithValue("@DESCRIPTION", ModuleDescription)

                     usersUsingModule = Convert.ToInt32(sqlCommand.ExecuteScalar)
                  End Using

                  ' Make sure we aren't exceeding the number of mobile devices licensed.
                  If usersUsingModule + 1 > NumberOfMobileDevicesAllowed Then
                     ' Fail with MobileDevicesExceededMsg: You have exceeded the number of mobile devices allowed by your license
                     Throw New MobileDevicesExceededException()
                  End If

                  ' If using the license we need to check if there are enough licenses before opening the connection.
                  If UsesLicense Then
                     Dim licenseUsers, licensedUsers As Integer

                     Using sqlCommand As SqlCommand = sqlConnection.CreateCommand
                        sqlCommand.CommandType = System.Data.CommandType.Text
                        ' Licence limit: distinct users across all modules except those listed
                        ' here, plus this user, are compared with NUMUSERSALLOWED.
                        sqlCommand.CommandText = "select count(distinct USER_ID) from dbo.LOCKCONNECTIONS where MODULENUM not in (11,12,13,14,15,16,17,18)"

                        licenseUsers = Convert.ToInt32(sqlCommand.ExecuteScalar)
                     End Using

                     Using sqlCommand As SqlCommand = sqlConnection.CreateCommand
                        sqlCommand.CommandType = System.Data.CommandType.Text
                        sqlCommand.CommandText = "select top 1 NUMUSERSALLOWED from dbo.GENERAL_INFORMATION"

                        licensedUsers = Convert.ToInt32(sqlCommand.ExecuteScalar)
                     End Using

                     If licenseUsers + 1 > licensedUsers Then
                        ' Fail with ReachedLicenseLimitMsg: All licensed users are currently logged on to RE.
                        Throw New LicensesExceededException()
                     End If
                  End If
               Else
                  ' Fail with AlreadyLoggedInMsg: (user) is already logged in on this machine using this module.
                  Throw New UserLoggedInException(_userName, machineName, (description = ModuleDescription))
               End If
            End If
         End Using
      End If
   End Sub ' ValidateLicense

   Private Sub AddToLock()
      ' The previous row is deleted synchronously, before the lock manager adds the new one.
      If _lockConnectionsID > 0 Then
         LockHelper.RemoveLock(GetDsn(), _lockConnectionsID, _usesWindowsAuthentication)
      End If

      Dim locks As New CLockManagerClass
      locks.Init(_sessionContext)
      locks.AddAppToLockList()

      ' Read after AddAppToLockList so it returns the id of the row just added.
      _lockConnectionsID = _sessionContext.LockInfo(SDLICKEY).LockConnectionsID
      ComHelper.ReleaseComObject(locks)

      Using sqlConnection As SqlConnection = GetDatabaseConnection()
         Using sqlCommand As SqlCommand = sqlConnection.CreateCommand
            sqlCommand.CommandType = System.Data.CommandType.Text
            ' Gives the lock manager's row the "machine:device" MACHINENAME that
            ' ValidateLicense matches by device suffix and CleanLockConnections by machine
            ' prefix.
            sqlCommand.CommandText = "update dbo.LOCKCONNECTIONS set MACHINENAME = @MACHINENAME where LOCKCONNECTIONSID = @LOCKID"
            sqlCommand.Parameters.AddWithValue("@MACHINENAME", LockHelper.GetMachineNameField(_deviceId))
            sqlCommand.Parameters.AddWithValue("@LOCKID", _lockConnectionsID)
            sqlCommand.ExecuteNonQuery()
         End Using
      End Using
   End Sub ' AddToLock

   Private Function GetDsn() As String
      If String.IsNullOrEmpty(_dsn) Then
         _dsn = GetDsn(_regRoot)
      End If

      Return _dsn
   End Function

   Private Shared Function GetDsn(ByVal regRoot As String) As String
      Dim dsn As String = String.Empty

      Dim regKey As RegistryKey
      ' Open reg key to get dsn.
      regKey = Registry.LocalMachine.OpenSubKey(regRoot & "\General")
      dsn = regKey.GetValue("DSN").ToString
      regKey.Close()

      Return dsn
   End Function

   Private Shared Sub GetServerAndDatabase(ByVal dsn As String, ByRef server As String, ByRef database As String, ByRef windowsAuth As Boolean)
      Dim regKey As RegistryKey
      Dim regKeyPath As String = "Software\ODBC\ODBC.INI\" & dsn

      ' A user DSN in HKCU is used in preference to a system DSN of the same name in HKLM.
      regKey = Registry.CurrentUser.OpenSubKey(regKeyPath)
      If regKey Is Nothing Then
         regKey = Registry.LocalMachine.OpenSubKey(regKeyPath)
      End If

      server = regKey.GetValue("Server").ToString()
      database = regKey.GetValue("Database").ToString()
      Dim oTrusted As Object = regKey.GetValue("Trusted_Connection")

      ' Trusted_Connection "yes", in any letter case, turns Windows authentication on. Any
      ' other value leaves the flag as passed in.
      If Not oTrusted Is Nothing AndAlso oTrusted.ToString.ToUpper = "YES" Then
         windowsAuth = True
      End If
      regKey.Close()
   End Sub

   Private Shared Function GetRegRoot(ByVal databaseNumber As Integer) As String
      Return "Software\Eltelix\REINI_" & databaseNumber.ToString
   End Function

   Private Sub InitializeFromLiteContext(ByVal liteContext As REContextLite)
      _userId = liteContext.UserId
      ' Runs while _lockConnectionsID is still 0, so the licence check is not skipped.
      ValidateLicense()
      ' With _lockConnectionsID set, a later SetupSessionContext through SessionContext skips
      ' ValidateLicense. AddToLock then replaces this row.
      _lockConnectionsID = LockHelper.CreateLock(GetDsn, _userId, ModuleNumber, _deviceId, _usesWindowsAuthentication)

   End Sub
   ''' <summary>
   ''' Gets or Sets the number of times a user has tried login in unsucessfully.
   ''' </summary>
   Friend Property UserLoginAttempts() As Integer
      Get
         Dim retValue As Integer

         Dim cachedAttempts As Object

         cachedAttempts = Cache.Get(Of Object)(_key.ToUpper() & ";" & _userName)
         If cachedAttempts IsNot Nothing Then
            retValue = DirectCast(cachedAttempts, Integer)
         Else
            retValue = 0
         End If

         Return retValue
      End Get
      Set(value As Integer)
         'currently crashing if adding an item that already exists. so must be careful

         If Cache.Get(Of Object)(_key.ToUpper() & ";" & _userName) IsNot Nothing Then
            Cache.Remove(Of Object)(_key.ToUpper() & ";" & _userName)
         End If
         Cache.Add(_key.ToUpper() & ";" & _userName, value, 43200)
      End Set
   End Property
   ''' <summary>
   ''' No USERS row with this name counts as not locked out.
   ''' </summary>
   Private Function UserIsLockedOut() As Boolean
      Dim retValue As Boolean = False

      Using sqlConnection As SqlConnection = GetDatabaseConnection()
         Using sqlCommand As SqlCommand = sqlConnection.CreateCommand
            sqlCommand.CommandType = System.Data.CommandType.Text
            sqlCommand.CommandText = "select ACCOUNT_LOCKED_OUT from dbo.USERS where name = @USERNAME"
            sqlCommand.Parameters.AddWithValue("@USERNAME", _userName)

            Using dataReader As SqlDataReader = sqlCommand.ExecuteReader()
               If dataReader.Read Then
                  retValue = ConvertDatabaseValue(Of Boolean)(dataReader.GetValue(0))
               End If
               dataReader.Close()
            End Using
         End Using
      End Using

      Return retValue
   End Function

   Private Function GetMaxLoginRetries() As Integer
      Dim maxRetries As Integer

      Using sqlConnection As SqlConnection = GetDatabaseConnection()
         Using sqlCommand As SqlCommand = sqlConnection.CreateCommand
            sqlCommand.CommandText = "Select NumberFailedLoginAttempts from SystemBusinessRules where BusinessRulesID = 1"
            maxRetries = ConvertDatabaseValue(Of Integer)(sqlCommand.ExecuteScalar)
         End Using
      End Using
      ' Capped at 6: a stored 10 gives 6, and a stored 4 stays 4.
      If maxRetries > 6 Then
         maxRetries = 6
      End If

      Return maxRetries

   End Function

   Private Sub LockoutUserAccount()
      Using sqlConnection As SqlConnection = GetDatabaseConnection()
         Using sqlCommand As SqlCommand = sqlConnection.CreateCommand
            sqlCommand.CommandType = System.Data.CommandType.Text
            ' Only rows not yet locked and with UseRE7Authentication = -1 change. The event
            ' below is logged whether or not a row changed.
            sqlCommand.CommandText = " UPDATE USERS set ACCOUNT_LOCKED_OUT = -1 Where NAME=@USERNAME AND ACCOUNT_LOCKED_OUT=0 AND UseRE7Authentication = -1"
            sqlCommand.Parameters.AddWithValue("@USERNAME", _userName)
            sqlCommand.ExecuteNonQuery()
            LogEvent(EventCodeAccountLockout, "User account is locked now.")
         End Using
      End Using
   End Sub

   Private Function UserPasswordExpired() As Boolean
      Dim retValue As Boolean = False
      ' With no business-rules row, expiry stays enabled with 0 days, so any password last
      ' changed before today counts as expired.
      Dim passwordExpirationEnabled As Boolean = True
      Dim passwordExpiresInDays As Long
      Dim dateLastPasswordChanged As Date
      Using sqlConnection As SqlConnection = GetDatabaseConnection()
         Using sqlCommand As SqlCommand = sqlConnection.CreateCommand
            sqlCommand.CommandType = System.Data.CommandType.Text
            sqlCommand.CommandText = "select PasswordExpirationEnabled,PasswordExpiresInDays from dbo.SystemBusinessRules where BusinessRulesID = @BusinessRulesID"
            sqlCommand.Parameters.AddWithValue("@BusinessRulesID", 1)
            Using dataReader As SqlDataReader = sqlCommand.ExecuteReader()
               If dataReader.Read Then
                  passwordExpirationEnabled = ConvertDatabaseValue(Of Boolean)(dataReader.GetValue(0))
                  passwordExpiresInDays = ConvertDatabaseValue(Of Long)(dataReader.GetValue(1))
               End If
               dataReader.Close()
            End Using
         End Using
      End Using
      If passwordExpirationEnabled Then
         Dim dateAfterExpiration As Date = DateAdd("d", passwordExpiresInDays, GetDateLastChangedPWD())
         ' DateDiff("d") counts calendar-day boundaries. With 90 days, a change 90 days ago
         ' gives 0 and still passes; a change 91 days ago gives -1 and is expired.
         retValue = DateDiff("d", Now, dateAfterExpiration) < 0
      End If
      Return retValue
   End Function
   Private Function GetDateLastChangedPWD() As Date
      Dim retVal As Date = Now
      Using sqlConnection As SqlConnection = GetDatabaseConnection()
         Using sqlCommand As SqlCommand = sqlConnection.CreateCommand
            sqlCommand.CommandType = System.Data.CommandType.Text
            ' The newest USERSAUDIT row of any kind for the user is taken as the last password
            ' change.
            sqlCommand.CommandText = "Select max(DATEADDED) from USERSAUDIT where USER_ID = @USERID"
            sqlCommand.Parameters.AddWithValue("@USERID", UserId)
            retVal = ConvertDatabaseValue(Of Date)(sqlCommand.ExecuteScalar)
         End Using
      End Using
      Return retVal
   End Function

   Private Function GetOrganizationName() As String
      Dim retValue As String
      Using sqlConnection As SqlConnection = GetDatabaseConnection()
         Using sqlCommand As SqlCommand = sqlConnection.CreateCommand
            sqlCommand.CommandType = System.Data.CommandType.Text
            sqlCommand.CommandText = "SELECT ORGANIZATION_NAME FROM dbo.GENERAL_INFORMATION"
            retValue = ConvertDatabaseValue(Of String)(sqlCommand.ExecuteScalar)
         End Using
      End Using
      Return retValue
   End Function

   Friend Sub LogEvent(ByVal eventcode As Short, ByVal eventmessage As String)
      Dim loggingEnabled As String = ConfigurationManager.AppSettings("AccessControlLoggingEnabled")

      If loggingEnabled Is Nothing Or String.IsNullOrEmpty(loggingEnabled) Then
         'The default will be 1 to log access control events if logging option is not specified in the config file.
         loggingEnabled = "1"
      End If
      ' A missing or empty setting means logging is on; any value other than "1" turns it off.
      If loggingEnabled = "1" Then

         ' EventDetailCode is 100000 plus the event code, so 230 becomes 100230. Each entry
         ' also queries the organisation name.
         Log.WriteEntry("Application: RE Mobile" _
                        & Chr(13) & Chr(10) & "UserName: " & _userName _
                        & Chr(13) & Chr(10) & "Device ID: " & _deviceId _
                        & Chr(13) & Chr(10) & "EventCode: " & eventcode.ToString _
                        & Chr(13) & Chr(10) & "EventDetailCode: " & (100000 + eventcode).ToString _
                        & Chr(13) & Chr(10) & "UTC Date & Time: " & DateTime.UtcNow.ToString _
                        & Chr(13) & Chr(10) & "Organization: " & GetOrganizationName() _
                        & Chr(13) & Chr(10) & "EventDetailCode Message: " & eventmessage _
                        , EventLogEntryType.Information, 1000)
      End If
   End Sub

#End Region

#Region " Friend Properties "

   Friend Shared ReadOnly Property ReVersion() As Version
      Get
         ' A zero major version means the version is not loaded yet. The file version of
         ' RELibA7.dll in the data path is then read once and kept.
         If _reVersion.Major = 0 Then
            Dim RELibAPaths = New CPathsClass
            Dim repath As String = Path.Combine(RELibAPaths.BBPath(bbPaths.bbPathData), "RELibA7.dll")
            ComHelper.ReleaseComObject(RELibAPaths)
            ' May have to look in the 32 on 64 bit system
            _reVersion = Version.Parse(FileVersionInfo.GetVersionInfo(repath).FileVersion)
         End If
         Return _reVersion
      End Get
   End Property

   ' Use SDLICKEY2 or SDLICKEY_UPPER based on the version of RELibA7.dll.
   Private Shared ReadOnly Property REAppPassword() As String
      Get
         If String.IsNullOrEmpty(_reappPassword) Then
            Dim RELibAPaths = New CPathsClass
            Dim repath As String = Path.Combine(RELibAPaths.BBPath(bbPaths.bbPathData), "RELibA7.dll")
            ComHelper.ReleaseComObject(RELibAPaths)

            If Version.Parse(FileVersionInfo.GetVersionInfo(repath).FileVersion) >= Version.Parse("793.0.0.0") Then
               _reappPassword = SDLICKEY2
            Else
               _reappPassword = SDLICKEY_UPPER
            End If
         End If
         Return _reappPassword
      End Get
   End Property

   Friend ReadOnly Property NumberOfMobileDevicesAllowed() As Integer
      Get
         Dim numDevicesAllowed As Object

         ' A cached MaxUsers value wins. Otherwise NUMUSERSALLOWED, the same column the licence
         ' check reads, is queried on every call.
         numDevicesAllowed = Cache.Get(Of Object)(_key.ToUpper() & ";MaxUsers")
         If numDevicesAllowed IsNot Nothing Then
            Return DirectCast(numDevicesAllowed, Integer)
         End If

         Dim numDevices As Integer
         Using sqlConnection As SqlConnection = GetDatabaseConnection()
            Using sqlCommand As SqlCommand = sqlConnection.CreateCommand
               sqlCommand.CommandText = "select NUMUSERSALLOWED from GENERAL_INFORMATION"
               numDevices = ConvertDatabaseValue(Of Integer)(sqlCommand.ExecuteScalar)
            End Using
         End Using

         Return numDevices
      End Get
   End Property  ' NumberOfMobileDevicesAllowed

   Friend ReadOnly Property UsesLicense() As Boolean
      Get
         Dim cachedValue As Object

         cachedValue = Cache.Get(Of Object)(_key.ToUpper() & ";MobileEnterprise")
         If cachedValue IsNot Nothing Then
            ' The cached value is the enterprise flag, so it is inverted: enterprise means no
            ' licence is used.
            Return Not DirectCast(cachedValue, Boolean)
         End If

         Using sqlConnection As SqlConnection = GetDatabaseConnection()
            Using sqlCommand As SqlCommand = sqlConnection.CreateCommand
               sqlCommand.CommandText = "select RE_ENTERPRISE from GENERAL_INFORMATION_CM"
               Return Not ConvertDatabaseValue(Of Boolean)(sqlCommand.ExecuteScalar)
            End Using
         End Using

      End Get
   End Property

   Friend ReadOnly Property ModuleNumber() As BBModuleNumber
      Get
         ' Each call can query GENERAL_INFORMATION_CM through UsesLicense when the cache holds
         ' no entry.
         If UsesLicense Then
            Return BBModuleNumber.BB_ModuleNumber_201_MOBILE_WEB
         Else
            Return BBModuleNumber.BB_ModuleNumber_NOLICENSE
         End If
      End Get
   End Property

   Friend ReadOnly Property DateUserLastChanged() As Date
      Get
         ' The latest Date_Last_Changed across the user's own row and every security group the
         ' user belongs to. It is read once per context.
         If _dateUserLastChanged Is Nothing Then
            Using sqlConnection As SqlConnection = GetDatabaseConnection()
               Using sqlCommand As SqlCommand = sqlConnection.CreateCommand
                  sqlCommand.CommandType = System.Data.CommandType.Text
                  sqlCommand.CommandText = Me.GetDateUserLastChangedSql

                  sqlCommand.Parameters.AddWithValue("@USERID", UserId)
                  _dateUserLastChanged = ConvertDatabaseValue(Of Date)(sqlCommand.ExecuteScalar)
               End Using
            End Using
         End If
         Return _dateUserLastChanged
      End Get
   End Property

   Friend ReadOnly Property Security() As ContextSecurity
      Get
         If _security Is Nothing Then
            _security = New ContextSecurity(Me)
         End If
         Return _security
      End Get
   End Property

   Friend ReadOnly Property UserCache() As UserCache
      Get
         Dim cacheKey As String = GetCacheKey() & "UserCache"

         ' The lookup passes DateUserLastChanged along with the key. A miss builds a new
         ' UserCache and stores it.
         _userCache = Cache.Get(Of UserCache)(cacheKey, DateUserLastChanged)

         If _userCache Is Nothing Then
            _userCache = New UserCache()
            Cache.Add(cacheKey, _userCache, 60 * 60 * 24, True)
         End If
         Return _userCache
      End Get
   End Property

   Friend ReadOnly Property UserCheckedAgainstDatabase As Boolean
      Get
         Return _userCheckedAgainstDatabase
      End Get
   End Property

   Friend ReadOnly Property SessionContext() As IBBSessionContext
      Get
         If _sessionContext Is Nothing Then
            SetupSessionContext()
         End If
         Return _sessionContext
      End Get
   End Property

   Friend ReadOnly Property ApiSessionContext() As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext
      Get
         Return CType(SessionContext, Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext)
      End Get
   End Property

   Friend Shared ReadOnly Property SDLICKEY() As String
      Get
         If String.IsNullOrEmpty(_sdlickey) Then
            _sdlickey = "YOUR_SDLICKEY"
         End If
         Return _sdlickey
      End Get
   End Property
   Private Shared ReadOnly Property SDLICKEY_UPPER() As String
      Get
         If String.IsNullOrEmpty(_sdlickeyUpper) Then
            _sdlickeyUpper = SDLICKEY.ToUpper()
         End If
         Return _sdlickeyUpper
      End Get
   End Property

   Private Shared ReadOnly Property SDLICKEY2() As String
      Get
         If String.IsNullOrEmpty(_sdlickey2) Then
            _sdlickey2 = SDLICKEY & "YOUR_SDLICKEY2_SUFFIX"
         End If
         Return _sdlickey2
      End Get
   End Property
#End Region

#Region " Friend Classes "

   Friend Class ContextSecurity
      Private _context As REContext

      Friend Sub New(ByVal context As REContext)
         _context = context
      End Sub

      Friend ReadOnly Property CanAddConstituentActions() As Boolean
         Get
            Return _context.UserCache.Security.CanAddConstituentActions(_context)
         End Get
      End Property

      Friend ReadOnly Property CanEditConstituentActions() As Boolean
         Get
            Return _context.UserCache.Security.CanEditConstituentActions(_context)
         End Get
      End Property

      Default Friend ReadOnly Property CanEditActionType(ByVal type As String) As Boolean
         Get
            Return _context.UserCache.Security.CanEditActionType(_context, type)
         End Get
      End Property

      Friend ReadOnly Property CanAddConstituentNotes() As Boolean
         Get
            Return _context.UserCache.Security.CanAddConstituentNotes(_context)
         End Get
      End Property

      Friend ReadOnly Property CanEditConstituentNotes() As Boolean
         Get
            Return _context.UserCache.Security.CanEditConstituentNotes(_context)
         End Get
      End Property

      Friend ReadOnly Property CanViewConstituents() As Boolean
         Get
            Return _context.UserCache.Security.CanViewConstituents(_context)
         End Get
      End Property

      Friend ReadOnly Property CanViewConstituentAddresses() As Boolean
         Get
            Return _context.UserCache.Security.CanViewConstituentAddresses(_context)
         End Get
      End Property

      Friend ReadOnly Property CanViewConstituentAttributes() As Boolean
         Get
            Return _context.UserCache.Security.CanViewConstituentAttributes(_context)
         End Get
      End Property

      Friend ReadOnly Property CanViewConstituentEmailAddresses() As Boolean
         Get
            ' E-mail visibility follows the phone permission; there is no separate e-mail
            ' check.
            Return CanViewConstituentPhones()
         End Get
      End Property

      Friend ReadOnly Property CanViewConstituentNotes() As Boolean
         Get
            Return _context.UserCache.Security.CanViewConstituentNotes(_context)
         End Get
      End Property

      Friend ReadOnly Property CanViewConstituentPhones() As Boolean
         Get
            Return _context.UserCache.Security.CanViewConstituentPhones(_context)
         End Get
      End Property

      Friend ReadOnly Property CanViewGifts() As Boolean
         Get
            Return _context.UserCache.Security.CanViewGifts(_context)
         End Get
      End Property

      Friend ReadOnly Property CanViewQueries() As Boolean
         Get
            Return _context.UserCache.Security.CanViewQueries(_context)
         End Get
      End Property

      Friend ReadOnly Property CanViewQuery(ByVal queryId As Integer) As Boolean
         Get
            Return _context.UserCache.Security.CanViewQuery(queryId, _context)
         End Get
      End Property

      Friend ReadOnly Property CanViewRelationships_AssignedSolicitors() As Boolean
         Get
            Return _context.UserCache.Security.CanViewRelationships_AssignedSolicitors(_context)
         End Get
      End Property

      Friend ReadOnly Property CanViewRelationships_Education() As Boolean
         Get
            Return _context.UserCache.Security.CanViewRelationships_Education(_context)
         End Get
      End Property

      Friend ReadOnly Property CanViewRelationships_Individuals() As Boolean
         Get
            Return _context.UserCache.Security.CanViewRelationships_Individuals(_context)
         End Get
      End Property

      Friend ReadOnly Property CanViewRelationships_Funds() As Boolean
         Get
            Return _context.UserCache.Security.CanViewRelationships_Funds(_context)
         End Get
      End Property

      Friend ReadOnly Property CanViewRelationships_Organizations() As Boolean
         Get
            Return _context.UserCache.Security.CanViewRelationships_Organizations(_context)
         End Get
      End Property

      Friend ReadOnly Property HasFeatureAccessRestrictions() As Boolean
         Get
            Return _context.UserCache.Security.HasFeatureAccessRestrictions(_context)
         End Get
      End Property

   End Class  ' ContextSecurity

#End Region

#Region "Dispose"

   Protected Overridable Sub Dispose(disposing As Boolean)
      If disposing Then
         Log.AddEntry("Manually disposing context for request " & ID & ".", LogLevel.Info)
      Else
         Log.AddEntry("System cleaning up context for request " & ID & ".", LogLevel.Info)
      End If
      ' The log lines above run on every call, but the cleanup below runs only once.
      If Not _disposedValue Then
         _disposedValue = True
         If _lockConnectionsID > 0 Then
            Dim lockHelper As New LockHelper(GetDsn, _lockConnectionsID, _userId)

            ' The lock row is not deleted here; LockHelper deletes it later on its own thread.
            lockHelper.RemoveLockInBackground()

         End If

         ' The background context's session is never closed down, because it is meant to live
         ' for the process.
         If _sessionContext IsNot Nothing AndAlso Not _isBackgroundContext Then
            Try
               _sessionContext.CloseDown()
               ComHelper.ReleaseComObject(_sessionContext)
               _sessionContext = Nothing
            Catch ex As Exception
               'The SessionContext was causing the server to crash if it can't do the clean up of the registration
               'and allocated variables etc.... We will contain it so we don't crash.
               Log.AddEntry("Unable to CloseDown SessionContext" & vbCrLf & ex.StackTrace, LogLevel.Info)
            End Try

         End If

         _security = Nothing
      End If
   End Sub

   Public Sub Dispose() Implements IDisposable.Dispose
      Dispose(True)
      GC.SuppressFinalize(Me)
   End Sub

#End Region

End Class  ' REContext
