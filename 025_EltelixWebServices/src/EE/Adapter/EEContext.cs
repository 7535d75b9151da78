/*
 * Authenticates one web-service request against a per-database SQL store, then serves it database
 * connections, per-user caching, a COM session and lock/license bookkeeping. The constructor runs
 * Startup. Startup resolves or checks the access token, loads settings, normalizes the user name,
 * validates the user against the Users table or Active Directory, and stores a new persistent
 * token when none was supplied. A database number maps to a registry root, the root to a DSN, and
 * the DSN to a server and database through the ODBC registry entries. EEWebServiceRoleConn wraps
 * such a connection in an application-role scope, and most queries here run through it. Disposal
 * closes the COM session and hands lock-row removal to LockHelper, which deletes the row on a
 * background thread after a wait that a later disposal for the same user and DSN can end early.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Diagnostics;
using System.Diagnostics.CodeAnalysis;
using System.Globalization;
using System.Linq;
using System.Net.Http;
using System.Threading;
using System.Web.Http;
using System.Web.Http.Tracing;
using Eltelix.PIA.FE7.AFNInterfaces;
using IBBSessionContext = Eltelix.PIA.FE7.AFNInterfaces.IBBSessionContext;
using Eltelix.PIA.FE7.AFNLibA;
using Eltelix.PIA.FE7.AFNLibB;
using Application = Eltelix.WebServices.CommonComponents.Application;
using Eltelix.PIA.FE7.AFNSuperData;
using Eltelix.PIA.FE7.BBAFNAPI7;
using Eltelix.WebServices.Common;
using Eltelix.Mobile.Common.Caching;
using Eltelix.WebServices.Common.Utility;
using Eltelix.WebServices.CommonComponents;
using Eltelix.WebServices.CommonComponents.Logging;
using Eltelix.WebServices.EE.DTO;
using Eltelix.WebServices.ServiceComponents.DTO;
using Eltelix.WebServices.ServiceComponents.Exceptions;
using Eltelix.WebServices.ServiceComponents.I;
using Eltelix.WebServices.ServiceComponents.Provisioning;
using Microsoft.Win32;
using TraceLevel = System.Web.Http.Tracing.TraceLevel;

namespace Eltelix.WebServices.EE.Adapter
{
    /// <summary>
    ///   Class for domain collection access
    /// </summary>
    internal class EEContext : IDisposable
    {
        /// <summary>
        /// Lock rows written by CreateLock and deleted by CleanLockConnections are matched on this
        /// exact text. It is also the default value of the virtual ModuleDescription.
        /// </summary>
        internal const string DefaultModuleDescription = "The Education Edge - Web Services";
        /// <summary>
        /// Name of the SQL application role activated on connections through AppRoleScope and
        /// AppRoleScopeWrapper, with Sdlickey2 as its password.
        /// </summary>
        private const string EEWebServiceRole = "EEWebServiceRole";

        #region Private Fields
        // The date a user's permissions was last changed
        private const string GetDateUserLastChangedSql = "with USER_CTE as " +
                                                                "(" +
                                                                "    select " +
                                                                "        SECURITYGROUPS7.DateChanged" +
                                                                "    from " +
                                                                "        dbo.SECURITYUSERS7 " +
                                                                "        inner join dbo.SECURITYGROUPS7 on SECURITYUSERS7.SECURITYGROUPS7ID = SECURITYGROUPS7.SECURITYGROUPS7ID" +
                                                                "    where " +
                                                                "        SECURITYUSERS7.USERSID = @USERID " +
                                                                ") " +
                                                                "select " +
                                                                "    max(USER_CTE.DateChanged) " +
                                                                "from " +
                                                                "    USER_CTE";

        /// <summary>
        /// Shared by all instances and filled on first read of Sdlickey. It is passed as the key to
        /// SetSuperData and get_LockInfo.
        /// </summary>
        private static string _sdlickey;
        /// <summary>
        /// Shared by all instances and filled on first read of Sdlickey2 from app settings. It
        /// serves both as the app-role password and as the SQL-login password for the non-admin
        /// connection string.
        /// </summary>
        private static string _sdlickey2;

        /// <summary>
        /// Holds the UserCache instance returned by the last read of the UserCache property. The
        /// cache store is consulted again on every read.
        /// </summary>
        private UserCache _userCache;
        /// <summary>
        /// Filled by the parameterless GetDsn on first use. An empty value makes the registry be
        /// read again.
        /// </summary>
        private string _dsn;
        /// <summary>
        /// Set in Startup from the database number. Everything that resolves the DSN depends on it,
        /// so it must be set before ValidateCredentials opens any connection.
        /// </summary>
        private string _regRoot;
        private ContextCredentials _creds;
        /// <summary>
        /// Zero means this context holds no known lock row. ValidateLicense only runs its checks
        /// while it is zero, and Dispose only schedules removal when it is positive.
        /// </summary>
        private int _lockConnectionsId;
        /// <summary>
        /// Created lazily by the SessionContext getter and released in Dispose.
        /// </summary>
        private IBBSessionContext _sessionContext;
        /// <summary>
        /// Stays 0 until ValidateCredentials resolves a user, either from a stored token or from
        /// the database. Zero or less at the end of validation is rejected.
        /// </summary>
        private int _userId;
        /// <summary>
        /// Memoizes the DateUserLastChanged query for the lifetime of this context.
        /// </summary>
        private DateTime? _dateUserLastChanged;
        /// <summary>
        /// Written as an out argument by each instance-level connection call, so it reflects the
        /// most recent connection attempt. SetSuperData reads it.
        /// </summary>
        private bool _usesWindowsAuthentication;
        private ContextSecurity _security;
        #endregion Private Fields

        #region Constructor
        /// <summary>
        /// If Startup throws, Dispose is attempted and any error from it is swallowed. The bare
        /// throw then rethrows the original Startup exception with its stack intact.
        /// </summary>
        internal EEContext(ContextCredentials creds)
        {
            try
            {
                Startup(creds);
            }
            catch (Exception)
            {
                try
                {
                    Dispose();
                }
                catch (Exception)
                {
                }

                throw;
            }
        }

        /// <summary>
        /// Order matters here. The token must be resolved before settings load, because settings
        /// need DatabaseNumber. _creds and _regRoot must be set before ValidateCredentials, because
        /// it opens role connections through this instance. A token is generated only after
        /// validation succeeds.
        /// </summary>
        private void Startup(ContextCredentials creds)
        {
            // Even requests that send a user name and password must carry an AccessToken object,
            // because it holds those values.
            if (creds.AccessToken == null)
            {
                throw new InvalidCredentialsException("Rest authentication token is required.");
            }

            // The provider attached to the token must implement IAccessTokenProvider, or the
            // request is rejected before any database access.
            TokenProvider = creds.AccessToken.TokenProvider as IAccessTokenProvider;
            if (TokenProvider == null)
            {
                throw new ArgumentException("Invalid token provider specified.");
            }

            // retrieve the token if only a token string was provided
            var requestId = creds.AccessToken.RequestID;
            // The request id and context are captured here because the token-only branch replaces
            // creds.AccessToken entirely and they would otherwise be lost.
            var requestContext = creds.AccessToken.RequestContext;
            // With no password and no vendor key, the caller sent only a token string. It is
            // looked up through a role connection opened for whatever database number the provider
            // passes in.
            if (string.IsNullOrEmpty(creds.AccessToken.UserPassword) && string.IsNullOrEmpty(creds.AccessToken.VendorKey))
            {
                // retrieve the token if only a token string was provided
                var storedToken = TokenProvider.GetToken(creds.AccessToken.Token, dbNumber => new EEWebServiceRoleConn(dbNumber));
                if (storedToken == null)
                {
                    throw new InvalidCredentialsException("Invalid authentication token.");
                }

                // The stored token replaces the whole AccessToken, bringing its user id, database
                // number and password along. Only the per-request fields are copied back onto it.
                creds.AccessToken = storedToken;
                creds.AccessToken.RequestID = requestId;
                creds.AccessToken.RequestContext = requestContext;
            }
            else
            {
                // Blow away the token. If they provide it with a username and password that info is more reliable.
                creds.AccessToken.Token = null;
            }

            // DatabaseNumber.Value throws if the token carries no database number, so a request
            // without one fails here.
            CachedSettings = WebServicesSettings.Load(() => new EEWebServiceRoleConn(creds.AccessToken.DatabaseNumber.Value));
            ID = creds.AccessToken.RequestID;
            _creds = creds;

            // ActiveDirectory path separator is a forward slash, not a backslash.
            if (!string.IsNullOrEmpty(_creds.AccessToken.UserName))
            {
                _creds.AccessToken.UserName = _creds.AccessToken.UserName.Replace("/", "\\");
            }

            // A null key becomes empty, so token generation below and the ToUpperInvariant call in
            // NumberOfMobileDevicesAllowed get a string.
            _creds.AccessToken.DatabaseKey = _creds.AccessToken.DatabaseKey ?? string.Empty;
            // A missing database number maps to root suffix 0. In practice the Value call above
            // has already required a number.
            _regRoot = GetRegRoot(_creds.AccessToken.DatabaseNumber ?? 0);
            ValidateCredentials();

            /* now create persistent token if needed */
            if (string.IsNullOrEmpty(_creds.AccessToken.Token))
            {
                // The token is empty only on the credentials path, because the else branch above
                // cleared it. A new token value is derived from the database number and key, then
                // saved through a role connection on this context.
                _creds.AccessToken.Token = TokenProvider.GenerateTokenValue(new Dictionary<string, string>
                {
                    { "db", _creds.AccessToken.DatabaseNumber.GetValueOrDefault().ToString(CultureInfo.InvariantCulture) },
                    { "key", _creds.AccessToken.DatabaseKey }
                });

                TokenProvider.AddUpdateToken(_creds.AccessToken, () => new EEWebServiceRoleConn(this));
            }
        }

        /// <summary>
        /// Resolves _userId and the expected password. With a stored token, the user id comes from
        /// the token and the database lookup is skipped. Otherwise the Users table is searched,
        /// then Active Directory by SID. On the credentials path, the supplied password must equal
        /// the expected one. On success the resolved id and password are written back onto the
        /// token.
        /// </summary>
        private void ValidateCredentials()
        {
            var accessToken = _creds.AccessToken;

            // True on the credentials path, because Startup cleared the token there. False when a
            // stored token was loaded.
            var hasNoToken = string.IsNullOrEmpty(accessToken.Token);
            // Expected password for the comparison below. It starts empty, so a user with no
            // matching row only passes the comparison when the caller also sent an empty password,
            // and is then rejected by the final id check.
            var userPassword = string.Empty;

            // Vendor callers are identified by VendorID. The vendor key is checked against the
            // vendor data source only on the credentials path.
            if (!string.IsNullOrEmpty(accessToken.VendorID))
            {
                if (hasNoToken && !ProvisioningHelper.ValidateVendorAccess(accessToken.VendorID, accessToken.VendorKey, CachedSettings.GetVendorDataSource(_creds.CallerContext.Application, accessToken.VendorID)))
                {
                    throw new InvalidCredentialsException("Not authorized.");
                }

                // A stored token already carries a verified user id, which makes the later
                // database lookup unnecessary.
                if (!hasNoToken)
                {
                    _userId = accessToken.UserId.GetValueOrDefault();
                }

                // A vendor without a user password acts as a fixed vendor user. The password
                // chosen here is overwritten if the database lookup below finds that user.
                if (string.IsNullOrWhiteSpace(accessToken.UserPassword))
                {
                    accessToken.UserName = "WebServicesVendorUser";
                    userPassword = "<vendor-user-password>";
                }
            }

            // The supervisor account is not allowed.
            if (accessToken.UserName.Equals("supervisor", StringComparison.OrdinalIgnoreCase))
            {
                // IsSupervisor lets callers tell this rejection apart from an ordinary credential
                // failure.
                throw new InvalidCredentialsException { IsSupervisor = true };
            }

            // Get user information from the database if the userId is not set.
            if (_userId == 0)
            {
                // Only active users with the USEEEFE7AUTHENTICATION column set to -1 match. Only
                // the first row read is used.
                using (var conn = new EEWebServiceRoleConn(this))
                {
                    using (var readCmd = conn.Conn.CreateCommand())
                    {
                        readCmd.CommandType = CommandType.Text;
                        readCmd.CommandText = "select UsersID, Password from dbo.Users where INACTIVE = 0 AND NAME = @NAME AND USEEEFE7AUTHENTICATION = -1;";
                        readCmd.Parameters.Add(new SqlParameter("@NAME", SqlDbType.VarChar) { Value = _creds.AccessToken.UserName });

                        using (var reader = readCmd.ExecuteReader())
                        {
                            if (reader.Read())
                            {
                                _userId = reader.GetValue(0).ConvertDatabaseValue<int>();
                                userPassword = reader.GetValue(1).ConvertDatabaseValue<string>();
                            }

                            // This rejects the request when the converted password value is null.
                            // When no row matched, userPassword keeps its earlier value instead.
                            if (userPassword == null)
                            {
                                throw new InvalidCredentialsException("Not authorized.");
                            }

                            // The value is passed through CryptoHelper.EnDeCryptEE with false and
                            // a fixed key before it is compared with the supplied password.
                            userPassword = CryptoHelper.EnDeCryptEE(userPassword, false, "Eltelix");
                        }
                    }

                    // When no local user matched, Active Directory is asked for a SID from the
                    // supplied credentials, and an active user with that SID is looked up. On
                    // success the supplied password becomes the expected one, so the comparison
                    // below passes.
                    if (_userId == 0)
                    {
                        var sid = ActiveDirectory.GetSidFromCredentials(_creds.AccessToken.UserName, _creds.AccessToken.UserPassword);

                        if (!string.IsNullOrWhiteSpace(sid))
                        {
                            using (var readSidCmd = conn.Conn.CreateCommand())
                            {
                                readSidCmd.CommandType = CommandType.Text;
                                readSidCmd.CommandText = "select USERSID from dbo.USERS where SID = @SID and INACTIVE = 0;";
                                readSidCmd.Parameters.Add(new SqlParameter("@SID", SqlDbType.VarChar) { Value = sid });

                                using (var sidReader = readSidCmd.ExecuteReader())
                                {
                                    if (sidReader.Read())
                                    {
                                        _userId = sidReader.GetValue(0).ConvertDatabaseValue<int>();
                                        userPassword = _creds.AccessToken.UserPassword;
                                    }
                                }
                            }
                        }
                    }
                }

                // Rejection applies only on the credentials path, and only for non-vendor callers
                // or vendors that sent a user password. Example: the stored password decrypts to
                // "abc" and the caller sent "abd". The ordinal comparison fails, RemoveToken is
                // called, and the request is refused.
                if (hasNoToken && (string.IsNullOrEmpty(accessToken.VendorID) || !string.IsNullOrEmpty(accessToken.UserPassword)) &&
                    !userPassword.Equals(accessToken.UserPassword ?? string.Empty, StringComparison.Ordinal))
                {
                    TokenProvider.RemoveToken(accessToken.Token, () => new EEWebServiceRoleConn(this));
                    throw new InvalidCredentialsException("Not authorized.");
                }
            }

            // The resolved id and expected password are stored on the token. AddUpdateToken in
            // Startup persists them, and SetSuperData passes UserPassword to CSuperData.Init.
            accessToken.UserId = _userId;
            accessToken.UserPassword = userPassword;

            // This is reached with 0, for example, when no user row or SID matched and the
            // caller's password was empty, so the comparison above passed.
            if (_userId <= 0)
            {
                // No user info found, they are not authorized
                throw new InvalidCredentialsException();
            }
        }

        /// <summary>
        /// Returns the latest DateChanged among the security groups of the current user, queried
        /// once per context and memoized. UserCache uses it to decide whether a cached entry is
        /// stale.
        /// </summary>
        private DateTime DateUserLastChanged
        {
            get
            {
                if (!_dateUserLastChanged.HasValue)
                {
                    using (var dbConn = new EEWebServiceRoleConn(this))
                    {
                        using (var cmd = dbConn.Conn.CreateCommand())
                        {
                            cmd.CommandType = CommandType.Text;
                            cmd.CommandText = GetDateUserLastChangedSql;
                            cmd.Parameters.Add(new SqlParameter("@USERID", SqlDbType.Int) { Value = _userId });
                            _dateUserLastChanged = cmd.ExecuteScalar().ConvertDatabaseValue<DateTime>();
                        }
                    }
                }

                return _dateUserLastChanged.Value;
            }
        }

        /// <summary>
        /// the time tokens for the database need to be removed.
        /// </summary>
        internal void ClearExpiredCacheItems()
        {
            // The marker key is per database number. Its presence means expired token rows were
            // purged recently, so the purge runs at most once per marker lifetime (the lifetime
            // argument is 10 * 60).
            var cacheTimerName = $"EEDBChecks.{_creds.AccessToken.DatabaseNumber.Value}.ClearCache";
            if (Cache.Get<string>(cacheTimerName) != null)
            {
                return;
            }

            var provider = new EEDBCacheProvider<AccessToken>();

            provider.RemoveExpiredItems(() => new EEWebServiceRoleConn(this));
            // The marker is added only after RemoveExpiredItems returns, so a purge that throws is
            // retried on the next call.
            Cache.Add(cacheTimerName, "1", 10 * 60);
        }

        internal long ID { get; set; }

        internal Eltelix.WebServices.CommonComponents.DTO.Settings CachedSettings { get; private set; }

        /// <summary>
        /// Used as the DESCRIPTION value in the lock queries of ValidateLicense and as the message
        /// box caption of the session context.
        /// </summary>
        internal virtual string ModuleDescription
        {
            get
            {
                return DefaultModuleDescription;
            }
        }

        /// <summary>
        /// UsesLicense as written returns false, so this yields eModEEWebserviceNoTuition. The
        /// value is copied into the session context before SuperData is set up.
        /// </summary>
        internal virtual BBModuleNumber ModuleNumber
        {
            get
            {
                if (UsesLicense)
                {
                    return BBModuleNumber.eModCOM70;
                }

                return BBModuleNumber.eModEEWebserviceNoTuition;
            }
        }

        /// <summary>
        /// Filled on first read. A null or whitespace backing field is simply refilled.
        /// </summary>
        private static string Sdlickey
        {
            get
            {
                if (string.IsNullOrWhiteSpace(_sdlickey))
                {
                    _sdlickey = "<superdata-license-key>";
                }

                return _sdlickey;
            }
        }

        /// <summary>
        /// Prefers the EEWebServiceRolePassword app setting and falls back to a built-in value when
        /// the setting is absent. The result is cached for the process.
        /// </summary>
        private static string Sdlickey2
        {
            get
            {
                if (string.IsNullOrWhiteSpace(_sdlickey2))
                {
                    _sdlickey2 = System.Configuration.ConfigurationManager.AppSettings["EEWebServiceRolePassword"] ?? "<app-role-password>";
                }

                return _sdlickey2;
            }
        }

        /// <summary>
        /// Created on first access and reused for the rest of this context.
        /// </summary>
        internal ContextSecurity Security
        {
            get
            {
                return _security ?? (_security = new ContextSecurity(this));
            }
        }

        /// <summary>
        /// Retrieve the UserCache.  The cache is cleared if the user's DateChanged (which is updated whenever we save security) occurs after 
        /// the date the cache was created.
        /// </summary>
        internal UserCache UserCache
        {
            // The key is GetCacheKey plus "UserCache", for example "EEDB;42;UserCache".
            // DateUserLastChanged is passed to Cache.Get as the date against which the cached
            // entry is judged. On a miss, a fresh UserCache is added with lifetime argument 86400.
            get
            {
                string cacheKey = GetCacheKey() + "UserCache";
                _userCache = Cache.Get<UserCache>(cacheKey, DateUserLastChanged);

                if (_userCache == null)
                {
                    _userCache = new UserCache();
                    Cache.Add(cacheKey, _userCache, 86400, true);
                }

                return _userCache;
            }
        }

        internal int UserID
        {
            get
            {
                return _userId;
            }
        }

        /// <summary>
        /// Null when credentials or caller context are missing. EEWebServiceRoleConn copies this
        /// value into its own App property.
        /// </summary>
        internal System.Nullable<Application> App
        {
            get
            {
                if (_creds == null || _creds.CallerContext == null)
                {
                    return null;
                }
                else
                {
                    return _creds.CallerContext.Application;
                }
            }
        }

        private IAccessTokenProvider TokenProvider { get; set; }
        #endregion Properties

        #region Public Methods

        /// <summary>
        ///   Log a message
        /// </summary>
        /// <param name = "msg">The message to log</param>
        private void AddLogEntry(string msg, LogLevel level)
        {
            string desc = string.Format("EEContext - ID {1}  --  {0}", msg, this.ID);
            Log.AddEntry(desc, level);
        }

        /// <summary>
        /// Writes to the Web API trace writer of the request configuration, if there is one. Every
        /// exception is swallowed, so logging from Dispose or SetSuperData can never throw.
        /// </summary>
        private void AddLogEntry(string msg, TraceLevel level)
        {
            try
            {
                if (_creds != null && _creds.AccessToken != null && _creds.AccessToken.RequestContext != null)
                {
                    string desc = "EEContext - ID {1}  --  {0}";
                    var traceWriter = _creds.AccessToken.RequestContext.Configuration.Services.GetTraceWriter();

                    if (traceWriter != null)
                    {
                        // The format string and its two arguments are passed separately, so the
                        // trace writer produces "EEContext - ID <id>  --  <msg>".
                        traceWriter.Trace(null, "EEContext", level, desc, msg, this.ID);
                    }
                }
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        ///   Expire locks for the application based on the DSN
        /// </summary>
        internal static void CleanupLockConnections(int dbNumber)
        {
            // Deletes lock rows that this machine created for this module in the given database.
            // See LockHelper.CleanLockConnections.
            LockHelper.CleanLockConnections(dbNumber);
        }

        /// <summary>
        /// Gets the key for the cache.  This is the string used for the cache key, it is
        /// not the actual cache key value, which would be unknown if we didn't know the date of the latest cache.
        /// </summary>
        /// <returns></returns>
        internal string GetCacheKey()
        {
            // Example: DSN "EEDB" and user 42 give "EEDB;42;". The first call reads the DSN from
            // the registry.
            return $"{this.GetDsn()};{_userId};";
        }
        #endregion Public Methods

        #region Protected Methods
        /// <summary>
        /// Runs only while no lock id is known. A lock already held for this user, description and
        /// device passes. A lock held by the user on another device throws UserLoggedInException.
        /// With no lock at all, the device limit is checked, and the license limit too when
        /// UsesLicense is true.
        /// </summary>
        protected internal virtual void ValidateLicense()
        {
            if (_lockConnectionsId == 0)
            {
                using (var dbConn = new EEWebServiceRoleConn(this))
                {
                    bool alreadyHasLock;
                    using (var cmd = dbConn.Conn.CreateCommand())
                    {
                        cmd.CommandType = CommandType.Text;
                        // MACHINENAME must end with the device id. For example, device "ABC"
                        // matches the row "HOST:ABC" written by GetMachineNameField. A null device
                        // id makes the LIKE match nothing.
                        cmd.CommandText = "select count(LOCKCONNECTIONSID) from dbo.LOCKCONNECTIONS where " +
                                          "(USER_ID = @USERID) and " +
                                          "(DESCRIPTION = @DESCRIPTION) " +
                                          "and (MACHINENAME like '%' + @DEVICEID)";
                        cmd.Parameters.Add(new SqlParameter("@USERID", SqlDbType.Int) { Value = _userId });
                        cmd.Parameters.Add(new SqlParameter("@DESCRIPTION", SqlDbType.VarChar) { Value = this.ModuleDescription });
                        cmd.Parameters.Add(new SqlParameter("@DEVICEID", SqlDbType.VarChar) { Value = _creds.AccessToken.DeviceId });
                        alreadyHasLock = Convert.ToInt32(cmd.ExecuteScalar()) > 0;
                    }

                    if (!alreadyHasLock)
                    {
                        string machineName = "";
                        string description = "";
                        using (var cmd = dbConn.Conn.CreateCommand())
                        {
                            cmd.CommandType = CommandType.Text;
                            // Any row for the user, from any module or device, counts as an
                            // existing lock here.
                            cmd.CommandText = "select top 1 MACHINENAME, DESCRIPTION from dbo.LOCKCONNECTIONS where (USER_ID = @USERID)";
                            cmd.Parameters.Add(new SqlParameter("@USERID", SqlDbType.Int) { Value = _userId });

                            using (var lockReader = cmd.ExecuteReader())
                            {
                                // only need a single lock to determine which client has a mobile device lock
                                if (lockReader.Read())
                                {
                                    machineName = lockReader.GetString(0);
                                    description = lockReader.GetString(1);
                                }
                            }
                        }

                        // An empty machine name means the user holds no lock rows at all, so a new
                        // lock would add a user to the counts.
                        if (string.IsNullOrEmpty(machineName))
                        {
                            // compare module count with the database maximum to see if we are able to add a new counter
                            // compare concurrent user count with the database limit to see if we can add users
                            int numUsersLoggedIn;
                            using (var cmd = dbConn.Conn.CreateCommand())
                            {
                                cmd.CommandType = CommandType.Text;
                                cmd.CommandText = "select count(distinct USER_ID) from dbo.LOCKCONNECTIONS where (DESCRIPTION = @DESCRIPTION)";
                                cmd.Parameters.Add(new SqlParameter("@DESCRIPTION", SqlDbType.VarChar) { Value = this.ModuleDescription });
                                numUsersLoggedIn = Convert.ToInt32(cmd.ExecuteScalar());
                            }

                            // Example: 15 distinct users already hold locks with this description
                            // and the limit is 15. Then 15 + 1 > 15 throws.
                            if (numUsersLoggedIn + 1 > this.NumberOfMobileDevicesAllowed)
                            {
                                throw new MobileDevicesExceededException();
                            }

                            // UsesLicense currently returns false, so this block is skipped.
                            if (this.UsesLicense)
                            {
                                int numLicensed, concurrentUsers;
                                using (var cmd = dbConn.Conn.CreateCommand())
                                {
                                    cmd.CommandType = CommandType.Text;
                                    // Concurrent users are counted across all modules except the
                                    // module numbers listed in this query.
                                    cmd.CommandText = "select count(distinct USER_ID) from dbo.LOCKCONNECTIONS where MODULENUM not in (11,12,13,14,15,16,17,18)";
                                    concurrentUsers = Convert.ToInt32(cmd.ExecuteScalar());
                                }

                                using (var cmd = dbConn.Conn.CreateCommand())
                                {
                                    cmd.CommandType = CommandType.Text;
                                    cmd.CommandText = "select top 1 NUMUSERSALLOWED from dbo.GENERAL_INFORMATION";
                                    numLicensed = Convert.ToInt32(cmd.ExecuteScalar());
                                }

                                if (concurrentUsers + 1 > numLicensed)
                                {
                                    throw new LicensesExceededException();
                                }
                            }
                        }
                        else
                        {
                            // The user holds a lock elsewhere. The last argument is true when that
                            // lock carries this module description.
                            throw new UserLoggedInException(_creds.AccessToken.UserName, machineName, description == this.ModuleDescription);
                        }
                    }
                }
            }
        }

        /// <summary>
        /// A cached ";MaxUsers" value under the upper-cased database key wins, and it must be a
        /// boxed int for the cast to succeed. Otherwise a connection is opened and disposed, and 15
        /// is returned. That value is not written to the cache here.
        /// </summary>
        internal int NumberOfMobileDevicesAllowed
        {
            get
            {
                object numConnections = Cache.Get<object>(_creds.AccessToken.DatabaseKey.ToUpperInvariant() + ";MaxUsers");

                // if its not in the cache, use the fixed limit
                if (numConnections == null)
                {
                    int numberAllowed = 0;

                    using (this.GetDatabaseConnection())
                    {
                        // GetDatabaseConnection will check the license check if needed
                        // and throw exceptions as appropriate.  The mobile device limit
                        // isn't currently based upon a license check, it is hard-coded.
                        numberAllowed = 15;
                    }
                    return numberAllowed;
                }
                else
                {
                    return (int)numConnections;
                }
            }
        }

        /// <summary>
        /// Always false as written. It turns off the license branch of ValidateLicense and selects
        /// the no-tuition module number.
        /// </summary>
        internal bool UsesLicense
        {
            get
            {
                return false;
            }
        }

        /// <summary>
        ///   Accesses the database associated with this context
        /// </summary>
        /// <returns>A database connection</returns>
        internal SqlConnection GetDatabaseConnection()
        {
            // The caller owns and must dispose the returned open connection. Whether integrated
            // security was used ends up in _usesWindowsAuthentication.
            return GetDatabaseConnection(this.GetDsn(), out _usesWindowsAuthentication);
        }

        /// <summary>
        /// Same as the overload below, but the integrated-security flag is discarded.
        /// </summary>
        internal static SqlConnection GetDatabaseConnection(string dsn)
        {
            bool useAuth;
            return GetDatabaseConnection(dsn, out useAuth);
        }

        /// <summary>
        /// Resolves the server and database from the ODBC registry entry of the DSN and opens a
        /// connection. A first attempt that used a SQL login and fails with a login error is
        /// retried once with integrated security. Any other SqlException propagates.
        /// </summary>
        internal static SqlConnection GetDatabaseConnection(string dsn, out bool usesWindowsAuth)
        {
            string serverName, databaseName;
            GetServerAndDatabase(dsn, out serverName, out databaseName, out usesWindowsAuth);
            SqlConnection conn = null;

            try
            {
                conn = new SqlConnection(GetConnectionString(serverName, databaseName, usesWindowsAuth, false));
                conn.Open();
            }
            catch (SqlException ex)
            {
                if (!usesWindowsAuth && ex.Number == 18456)
                {
                    // This error occurs when a login fails.  The registry may not have a valid username and pw come back from bbOEM.
                    // We will try a Windows connection only if the first one doesn't seem to be working, since this should solve it.
                    if (conn != null)
                    {
                        // The failed connection is closed and disposed before the retry replaces
                        // it.
                        conn.Close();
                        conn.Dispose();
                        conn = null;
                    }
                    conn = new SqlConnection(GetConnectionString(serverName, databaseName, true, false));
                    conn.Open();
                    // The out flag is updated so callers and SetSuperData know that the retry used
                    // integrated security.
                    usesWindowsAuth = true;
                }
                else
                {
                    throw;
                }
            }

            // if we get here, all attempts to get the connection have succeeded...
            return conn;
        }

        /// <summary>
        /// Like GetDatabaseConnection, but with the admin SQL-login credentials whenever integrated
        /// security is not used.
        /// </summary>
        internal SqlConnection GetDatabaseConnectionAdminUser()
        {
            return GetDatabaseConnectionAdminUser(this.GetDsn(), out _usesWindowsAuthentication);
        }

        /// <summary>
        /// Same flow as GetDatabaseConnection(dsn, out usesWindowsAuth), with forAdmin true in both
        /// connection-string builds.
        /// </summary>
        internal static SqlConnection GetDatabaseConnectionAdminUser(string dsn, out bool usesWindowsAuth)
        {
            string serverName, databaseName;
            GetServerAndDatabase(dsn, out serverName, out databaseName, out usesWindowsAuth);
            SqlConnection conn = null;

            try
            {
                conn = new SqlConnection(GetConnectionString(serverName, databaseName, usesWindowsAuth, true));
                conn.Open();
            }
            catch (SqlException ex)
            {
                if (!usesWindowsAuth && ex.Number == 18456)
                {
                    // This error occurs when a login fails.  The registry may not have a valid username and pw come back from bbOEM.
                    // We will try a Windows connection only if the first one doesn't seem to be working, since this should solve it.
                    if (conn != null)
                    {
                        conn.Close();
                        conn.Dispose();
                        conn = null;
                    }
                    conn = new SqlConnection(GetConnectionString(serverName, databaseName, true, true));
                    conn.Open();
                    usesWindowsAuth = true;
                }
                else
                {
                    throw;
                }
            }

            // if we get here, all attempts to get the connection have succeeded...
            return conn;
        }
        #endregion Protected Methods

        #region Private Methods
        /// <summary>
        /// Gets the DSN by reading from the registry.  The result is cached.
        /// </summary>
        /// <returns></returns>
        private string GetDsn()
        {
            // An empty cached DSN is looked up again, so a failed read is retried on the next call
            // rather than remembered.
            if (string.IsNullOrEmpty(_dsn))
            {
                _dsn = GetDsn(_regRoot);
            }

            return _dsn;
        }

        /// <summary>
        /// Gets the DSN by reading from the registry
        /// </summary>
        /// <returns></returns>
        internal static string GetDsn(string regRoot)
        {
            // Try using the Local Machine
            using (var key = Registry.LocalMachine.OpenSubKey(regRoot + "\\General"))
            {
                if (key != null)
                {
                    // The DSN is read from the "General" subkey under the registry root. For
                    // example, root "...\AFNINI_3" reads "...\AFNINI_3\General".
                    return key.GetValue("DSN").ToString();
                }
            }

            // The registry root has no General key, which usually means the database number is not
            // configured on this machine.
            throw new ArgumentException("Invalid database number or registry path.");
        }

        /// <summary>
        /// Example: dbNumber 3 produces a path ending in "\AFNINI_3". The invariant culture keeps
        /// the digits the same on every locale.
        /// </summary>
        internal static string GetRegRoot(int dbNumber)
        {
            // No point caching since ultimately the key is DatabaseNumber from the DTO.
            return "Software\\Eltelix\\AFNINI_" + dbNumber.ToString(CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// Looks for the ODBC.INI entry of the DSN, first under the current user and then under the
        /// local machine. Server and database stay empty when neither exists. windowsAuth is set to
        /// true and not changed here.
        /// </summary>
        private static void GetServerAndDatabase(string dsn, out string server, out string db, out bool windowsAuth)
        {
            server = "";
            db = "";
            windowsAuth = true;

            string odbcPath = "Software\\ODBC\\ODBC.INI\\" + dsn;
            RegistryKey key = null;
            try
            {
                key = Registry.CurrentUser.OpenSubKey(odbcPath) ?? Registry.LocalMachine.OpenSubKey(odbcPath);
                if (key != null)
                {
                    server = key.GetValue("Server").ToString();
                    db = key.GetValue("Database").ToString();
                }
            }
            finally
            {
                if (key != null)
                {
                    // The key is closed in finally, so it is released even when reading Server or
                    // Database throws.
                    key.Close();
                }
            }
        }

        /// <summary>
        /// Integrated security ignores forAdmin. A SQL login uses the admin account when forAdmin
        /// is true, and otherwise EEWebServiceUser with the Sdlickey2 password. ApplicationName
        /// tags these sessions on the server.
        /// </summary>
        private static string GetConnectionString(string server, string db, bool usesWindowsAuth, bool forAdmin)
        {
            SqlConnectionStringBuilder csBuilder = new SqlConnectionStringBuilder();
            csBuilder.DataSource = server;
            csBuilder.InitialCatalog = db;
            csBuilder.ApplicationName = "Eltelix EE Web Services";
            if (usesWindowsAuth)
            {
                csBuilder.IntegratedSecurity = true;
            }
            else
            {
                csBuilder.IntegratedSecurity = false;
                if (forAdmin)
                {
                    csBuilder.UserID = "bbdba";
                    csBuilder.Password = "<admin-password>";
                }
                else
                {
                    csBuilder.UserID = "EEWebServiceUser";
                    csBuilder.Password = EEContext.Sdlickey2;
                }
            }

            return csBuilder.ToString();
        }

        /// <summary>
        /// Created on first access. It requires a caller context, and it fails for requests whose
        /// parameters set NonCom.
        /// </summary>
        internal IBBSessionContext SessionContext
        {
            get
            {
                if (_sessionContext == null)
                {
                    if (_creds == null || _creds.CallerContext == null)
                    {
                        throw new ConfigurationException("SessionContext cannot be created without credentials.");
                    }

                    if (_creds.RequestParameters != null && _creds.RequestParameters.NonCom)
                    {
                        throw new ConfigurationException("Endpoint is not set to allow COM.");
                    }

                    SetupSimpleSessionContext();
                }

                return _sessionContext;
            }
        }

        /// <summary>
        /// Order matters. ModuleNumber, caption and RegRoot are set before SetSuperData and
        /// InitForStartup use the context. The user id is set after startup initialization. The
        /// country lookup comes last and then resets the caption.
        /// </summary>
        private void SetupSimpleSessionContext()
        {
            // Session context needed for COM interop.
            _sessionContext = (IBBSessionContext)new cSimpleSessionContextClass();

            // have to set this one, in case of 'warnings' that require it
            _sessionContext.ModuleNumber = this.ModuleNumber;

            _sessionContext.MsgBoxCaption = this.ModuleDescription;
            _sessionContext.RegRoot = _regRoot;

            // Set super data - very important since this can change country.
            SetSuperData();

            var appStart = new CBBStandardAppStartClass();
            ((IBBAppStart)appStart).InitForStartup(_sessionContext);

            _sessionContext.CurrentUserID = _userId;
            this.SetInstalledCountry((IBBAppStart)appStart);

            ComHelper.ReleaseComObject(appStart);
            appStart = null;
        }

        private void SetSuperData()
        {
            string dsn = this.GetDsn();
            // The object is created in the same COM apartment as the session context, and cast to
            // CSuperData.
            var superData = ((IBBCOMRoomate)_sessionContext).CreateObjectInSameApartment("AFNSuperData7_2.CSuperData") as CSuperData;
            ((IBBSuperDataExtension)superData).TryTrustedConnectionFirst = _usesWindowsAuthentication;
            ((IBBSuperDataExtension)superData).ApplicationName = "Eltelix EE Web Services SD";
            // Init gets the DSN and the credentials of the user. UserPassword here is the expected
            // password stored by ValidateCredentials. TryTrustedConnectionFirst follows the
            // outcome of the last connection attempt.
            bool initResult = superData.Init(dsn, _creds.AccessToken.UserName, _creds.AccessToken.UserPassword, null);
            if (initResult)
            {
                // very important, in case app role fails, we don't want transactions to just pile up forever.
                superData.TransactionsAllowed = false;
                try
                {
                    // The doubled braces become literal braces, giving the ODBC escape {Encrypt N
                    // '...'} around the role password. A failure is only logged, and setup
                    // continues with CreateGlobals.
                    superData.ExecuteSQLStatement($"EXEC sp_setapprole 'EEWebServiceRole', {{Encrypt N '{EEContext.Sdlickey2}'}}, 'odbc'");
                }
                catch (Exception ex)
                {
                    this.AddLogEntry($"Error setting approle{System.Environment.NewLine}{ex.StackTrace}", TraceLevel.Error);
                }

                superData.ExecuteSQLStatement("execute dbo.CreateGlobals");
            }
            else
            {
                // A failed Init throws a plain Exception, which propagates out of the
                // SessionContext getter.
                throw new Exception();
            }

            // The initialized SuperData is handed to the session context under the Sdlickey key.
            _sessionContext.SetSuperData(EEContext.Sdlickey, superData);
        }

        /// <summary>
        /// Asks the app-start object for the installed country, then sets the caption again from
        /// ModuleDescription.
        /// </summary>
        internal void SetInstalledCountry(IBBAppStart appStart)
        {
            appStart.GetInstalledCountry();

            _sessionContext.MsgBoxCaption = this.ModuleDescription;
        }

        /// <summary>
        /// A known lock is removed first, so a repeat call leaves no stale row. The COM lock
        /// manager then adds a row, its id is read back through get_LockInfo, and MACHINENAME is
        /// overwritten with the host:device form that ValidateLicense matches on.
        /// </summary>
        private void AddToLock()
        {
            // See if we are already locked
            if (_lockConnectionsId > 0)
            {
                // remove the lock if one already exists to clean out stale locks
                LockHelper.RemoveLock(this.GetDsn(), _lockConnectionsId, out _usesWindowsAuthentication);
            }

            // Lock the database for this application
            CLockManager clsLockMan = new CLockManagerClass();
            IBBSessionContext sessionContext = _sessionContext;
            clsLockMan.Init(ref sessionContext);
            clsLockMan.AddAppToLockList();
            // The new id is read from the lock info of the session context, using the Sdlickey
            // key.
            _lockConnectionsId = _sessionContext.get_LockInfo(EEContext.Sdlickey).LockConnectionsID;
            ComHelper.ReleaseComObject(clsLockMan);
            clsLockMan = null;

            using (var dbConn = new EEWebServiceRoleConn(this))
            {
                using (var cmd = dbConn.Conn.CreateCommand())
                {
                    cmd.CommandType = CommandType.Text;
                    cmd.CommandText = "update dbo.LOCKCONNECTIONS set MACHINENAME = @MACHINENAME where LOCKCONNECTIONSID = @LOCKID";

                    cmd.Parameters.Add(new SqlParameter("@MACHINENAME", SqlDbType.VarChar) { Value = LockHelper.GetMachineNameField(_creds.AccessToken.DeviceId) });
                    cmd.Parameters.Add(new SqlParameter("@LOCKID", SqlDbType.Int) { Value = _lockConnectionsId });
                    cmd.ExecuteNonQuery();
                }
            }
        }
        #endregion Private Methods

        #region IDisposable Members
        /// <summary>
        /// The log entry is written before the _disposed check, so repeated calls still log. Lock
        /// removal runs in the background, and COM close-down errors are only logged. _disposed is
        /// set in finally, so later calls return early even if cleanup threw.
        /// </summary>
        private void Dispose(bool freeManagedObjectsAlso)
        {
            AddLogEntry(freeManagedObjectsAlso ? "Manually disposing context" : "System cleaning up context", LogLevel.Information);
            if (_disposed)
            {
                return;
            }

            try
            {
                if (_lockConnectionsId > 0)
                {
                    // removing the lock can take up to 8 seconds - don't hold up the query/update
                    LockHelper lockHelper = new LockHelper(this.GetDsn(), _lockConnectionsId, _userId);
                    // Dispose returns without waiting for the lock row to be deleted.
                    lockHelper.RemoveLockInBackground();
                }

                if (_sessionContext != null)
                {
                    try
                    {
                        // CloseDown runs before the COM reference is released. _sessionContext is
                        // cleared only if both calls succeed.
                        _sessionContext.CloseDown();
                        ComHelper.ReleaseComObject(_sessionContext);
                        _sessionContext = null;
                    }
                    catch (Exception ex)
                    {
                        AddLogEntry($"Unable to CloseDown SessionContext{System.Environment.NewLine}{ex.StackTrace}", TraceLevel.Error);
                    }
                }
            }
            finally
            {
                _disposed = true;
            }
        }

        /// <summary>
        /// Set to true by Dispose(bool) once cleanup has been attempted, whether or not it
        /// succeeded.
        /// </summary>
        private bool _disposed;

        public void Dispose()
        {
            Dispose(true);
            // After an explicit Dispose the finalizer is suppressed, so cleanup is not repeated by
            // the garbage collector.
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Also runs Dispose(false) for contexts that were never disposed, including its lock
        /// removal and COM close-down.
        /// </summary>
        ~EEContext()
        {
            Dispose(false);
        }

        /// <summary>
        /// Deletes LOCKCONNECTIONS rows and creates them. Delayed removals are tracked in the
        /// static OpenLocks list, shared across threads and guarded by OpenLocksSyncLock.
        /// </summary>
        internal class LockHelper
        {
            private static readonly List<LockHelper> OpenLocks = new List<LockHelper>();
            private static readonly object OpenLocksSyncLock = new object();

            /// <summary>
            /// Starts unsignaled. Set ends the pending wait in WaitAndRemoveLock early, and the
            /// lock row is then removed at once.
            /// </summary>
            internal AutoResetEvent AutoResetEvent = new AutoResetEvent(false);

            internal LockHelper(string dsn, int lockID, int userID)
            {
                this.Dsn = dsn;
                this.LockId = lockID;
                this.UserId = userID;
            }

            internal int UserId { get; set; }

            internal string Dsn { get; set; }

            internal int LockId { get; set; }

            private static void AddLogEntry(string msg, LogLevel level, int lockID)
            {
                string desc = string.Format("LockHelper - LockID {1}  --  {0}", msg, lockID.ToString(CultureInfo.InvariantCulture));
                Log.AddEntry(desc, level);
            }

            /// <summary>
            /// Deletes rows whose MACHINENAME starts with this server's name and whose description
            /// is the default. For example, "HOST:WebServices" and "HOST:ABC" both match when the
            /// server is "HOST".
            /// </summary>
            internal static void CleanLockConnections(int dbNumber)
            {
                using (var conn = GetDatabaseConnection(GetDsn(GetRegRoot(dbNumber))))
                {
                    using (var cmd = conn.CreateCommand())
                    {
                        cmd.CommandType = CommandType.Text;
                        cmd.CommandText = "delete dbo.LOCKCONNECTIONS where (MACHINENAME like @MACHINENAME + '%') and (DESCRIPTION = @DESCRIPTION)";
                        cmd.Parameters.Add(new SqlParameter("@MACHINENAME", SqlDbType.VarChar) { Value = System.Environment.MachineName });
                        cmd.Parameters.Add(new SqlParameter("@DESCRIPTION", SqlDbType.VarChar) { Value = DefaultModuleDescription });
                        cmd.ExecuteNonQuery();
                    }
                }
            }

            /// <summary>
            /// Inserts a lock row for the user and device under the app role, recording the session
            /// id and connect time, then reads the new identity on the same command and connection.
            /// </summary>
            internal static int CreateLock(string dsn,  int userID, int systemID, BBModuleNumber moduleNumber, string deviceId, out bool usesWindowsAuthentication)
            {
                int lockID;
                using (var conn = GetDatabaseConnection(dsn, out usesWindowsAuthentication))
                {
                    using (conn.AppRoleScope(EEWebServiceRole, Sdlickey2))
                    {
                        using (var cmd = conn.CreateCommand())
                        {
                            cmd.CommandType = CommandType.Text;
                            cmd.CommandText = "insert into dbo.LOCKCONNECTIONS (CONNECTIONID, USER_ID, MODULENUM, MACHINENAME, DESCRIPTION, SYSTEMID, CONNECTTIME) " +
                                              "values (@@SPID, @USERID, @MODULE, @MACHINENAME, @DESCRIPTION, @SYSTEMID, getdate())";
                            cmd.Parameters.Add(new SqlParameter("@USERID", SqlDbType.Int) { Value = userID });
                            cmd.Parameters.Add(new SqlParameter("@MODULE", SqlDbType.Int) { Value = moduleNumber });
                            cmd.Parameters.Add(new SqlParameter("@MACHINENAME", SqlDbType.VarChar) { Value = GetMachineNameField(deviceId) });
                            cmd.Parameters.Add(new SqlParameter("@DESCRIPTION", SqlDbType.VarChar) { Value = DefaultModuleDescription });
                            cmd.Parameters.Add(new SqlParameter("@SYSTEMID", SqlDbType.Int) { Value = systemID });

                            cmd.ExecuteNonQuery();

                            // get the identity
                            cmd.CommandText = "select @@IDENTITY";
                            lockID = Convert.ToInt32(cmd.ExecuteScalar());
                        }
                    }
                }

                return lockID;
            }

            /// <summary>
            /// An empty device id becomes "WebServices". For example, on server "HOST", device
            /// "ABC" gives "HOST:ABC" and null gives "HOST:WebServices".
            /// </summary>
            internal static string GetMachineNameField(string deviceId)
            {
                var sDeviceId = string.IsNullOrEmpty(deviceId) ? "WebServices" : deviceId;
                return $"{System.Environment.MachineName}:{sDeviceId}";
            }

            /// <summary>
            /// The out flag is set to true first, so it is assigned even if connecting throws. Any
            /// failure is logged as a warning and never propagates.
            /// </summary>
            internal static void RemoveLock(string dsn, int lockID, out bool usesWindowsAuthentication)
            {
                usesWindowsAuthentication = true;

                try
                {
                    using (var conn = GetDatabaseConnection(dsn, out usesWindowsAuthentication))
                    {
                        using (conn.AppRoleScope(EEWebServiceRole, Sdlickey2))
                        {
                            using (var cmd = conn.CreateCommand())
                            {
                                cmd.CommandType = CommandType.Text;
                                cmd.CommandText = "delete dbo.LOCKCONNECTIONS where LOCKCONNECTIONSID = @ID";
                                cmd.Parameters.Add(new SqlParameter("@ID", SqlDbType.Int) { Value = lockID });
                                cmd.ExecuteNonQuery();
                            }
                        }
                    }
                }
                catch (Exception ex)
                {
                    AddLogEntry($"Unable to remove lock: {ex.Message}", LogLevel.Warning, lockID);
                }
            }

            /// <summary>
            /// Variant for callers that do not need the integrated-security flag.
            /// </summary>
            internal static void RemoveLock(string dsn, int lockID)
            {
                bool useAuth;
                RemoveLock(dsn, lockID, out useAuth);
            }

            /// <summary>
            /// Deletes the row this helper was created for, using its stored DSN and lock id.
            /// </summary>
            private void RemoveLock()
            {
                RemoveLock(this.Dsn, this.LockId);
            }

            /// <summary>
            /// Starts a thread that registers this helper and then starts a second thread to do the
            /// wait, so the caller of Dispose returns immediately.
            /// </summary>
            internal void RemoveLockInBackground()
            {
                ThreadStart ts = RemoveLockInBackground_ThreadStart;
                var thread = new Thread(ts);
                thread.Start();
            }

            private void RemoveLockInBackground_ThreadStart()
            {
                // Any earlier helpers for the same user and DSN are signaled, which ends their
                // wait, and they delete their own rows at once. This helper is then registered to
                // wait.
                lock (OpenLocksSyncLock)
                {
                    // notify all other instances to stop counting down for this username/dsn
                    foreach (LockHelper helper in OpenLocks.Where(o => o.UserId == this.UserId && o.Dsn == this.Dsn))
                    {
                        helper.AutoResetEvent.Set();
                    }

                    // add this instance to the list
                    OpenLocks.Add(this);
                }

                ThreadStart ts = WaitAndRemoveLock;
                var thread = new Thread(ts);
                thread.Start();
            }

            /// <summary>
            /// Waits up to 5 * 60 * 1000 = 300000 ms, or until signaled. The lock row is removed
            /// either way, then the helper unregisters itself.
            /// </summary>
            private void WaitAndRemoveLock()
            {
                // wait for 5 minutes until removing... a subsequent request can "cancel" this operation
                this.AutoResetEvent.WaitOne(5 * 60 * 1000);

                this.RemoveLock();

                // remove this instance from the list
                lock (OpenLocksSyncLock)
                {
                    // Removing under the same lock keeps OpenLocks consistent with the scan in
                    // RemoveLockInBackground_ThreadStart.
                    OpenLocks.Remove(this);
                }
            }
        }
        #endregion IDisposable Members

        /// <summary>
        /// Describes the Security of this EEContext/user
        /// </summary>
        internal class ContextSecurity
        {
            /// <summary>
            /// Only the back-reference to the owning context is kept.
            /// </summary>
            private EEContext _context;

            internal ContextSecurity(EEContext context)
            {
                _context = context;
            }
        }

        /// <summary>
        /// Opens a database connection and activates the EEWebServiceRole application role for as
        /// long as this object lives. Dispose ends the role scope before disposing the connection
        /// it acts on.
        /// </summary>
        internal class EEWebServiceRoleConn : IApplicationProvider, IDisposable
        {
            private readonly SqlConnectionExtensions.AppRoleScopeWrapper _scopeWrapper;
            private System.Nullable<Application> _app;
            internal readonly SqlConnection Conn;

            /// <summary>
            /// Uses the context's connection, which also updates its integrated-security flag, and
            /// copies its App. If opening or activating the role fails, cleanup errors are
            /// swallowed and the original exception is rethrown.
            /// </summary>
            internal EEWebServiceRoleConn(EEContext context)
            {
                try
                {
                    _app = context.App;
                    Conn = context.GetDatabaseConnection();
                    _scopeWrapper = new SqlConnectionExtensions.AppRoleScopeWrapper(this.Conn, EEWebServiceRole, EEContext.Sdlickey2);
                }
                catch (Exception)
                {
                    try
                    {
                        Dispose();
                    }
                    catch (Exception)
                    {
                    }

                    throw;
                }
            }

            /// <summary>
            /// Used where no context exists yet, for example by the token provider and the settings
            /// loader. Any failure becomes an ApplicationException that carries the inner message,
            /// and App stays null.
            /// </summary>
            internal EEWebServiceRoleConn(int dbNumber)
            {
                try
                {
                    Conn = EEContext.GetDatabaseConnection(EEContext.GetDsn(EEContext.GetRegRoot(dbNumber)));
                    _scopeWrapper = new SqlConnectionExtensions.AppRoleScopeWrapper(this.Conn, EEWebServiceRole, EEContext.Sdlickey2);
                }
                catch (Exception e)
                {
                    throw new ApplicationException(string.Format("Unable to connect to the specified database: {0}", e.Message));
                }
            }

            public SqlConnection Connection
            {
                get
                {
                    return this.Conn;
                }
            }

            public Application? App
            {
                get
                {
                    return _app;
                }
            }

            /// <summary>
            /// The role scope is disposed first, then the connection.
            /// </summary>
            public void Dispose()
            {
                this._scopeWrapper.Dispose();
                this.Conn.Dispose();
            }
        }
    }
}
