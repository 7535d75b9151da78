/*
 * Decides whether the current user may use parts of the system by reading supervisor status, group
 * membership and per-group rights from the database, caching each answer on the instance.
 * SecurityGroups loads the user's groups behind a process-wide semaphore; UserHasRights then
 * fetches each group's rights for a module and option and succeeds on the first group whose rights
 * bitmask holds every needed bit. CanViewAcademicYear combines the supervisor check with a
 * view-rights check and caches the result, so later calls skip the database.
 */
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Threading;
using Eltelix.PIA.FE7.AFNInterfaces;

namespace Eltelix.WebServices.EE.Adapter
{
    /// <summary>
    /// Contains Security information about the user that is cache per session
    /// </summary>
    internal sealed class UserSecurity
    {
        /// <summary>
        /// HasSupervisorRights compares the stored flag with -1; no other value counts as
        /// supervisor.
        /// </summary>
        private const string UserIsSupervisorSql = @" select HasSupervisorRights from dbo.Users where UsersID = @UsersID";
        private const string SecurityGroupsSql = @" select SecurityGroups7ID from dbo.SecurityUsers7 where UsersID = @UsersID";

        /// <summary>
        /// The right outer join keeps the default row from dbo.Security even when the group has no
        /// matching setting, and IsNull then falls back to DefaultRights; with no default row at
        /// all the query returns nothing.
        /// </summary>
        private const string SecurityRightsForGroupSql = @" with UserSecurity_CTE as (
   select Rights, SettingNumber
   from dbo.SecurityModules7
   where SecurityGroups7ID = @SecurityGroups7ID
) select IsNull(userRights.Rights, defaultRights.DefaultRights) from UserSecurity_CTE userRights
   right outer join dbo.Security defaultRights on userRights.SettingNumber = defaultRights.SettingID where defaultRights.GroupType in (0,1)
   and defaultRights.Available = -1
   and defaultRights.SystemMask = @SystemMask
   and defaultRights.ModuleNumber = @Module
   and defaultRights.OptionNumber = @Option";

        /// <summary>
        /// Rights are bit flags: view 1, add 2, edit 4, delete 8, so AllRights is 15 and several
        /// rights can be tested at once with one mask.
        /// </summary>
        private const int ViewRights = 1;
        private const int AddRights = 2;
        private const int EditRights = 4;
        private const int DeleteRights = 1 << 3;
        private const int AllRights = ViewRights | AddRights | EditRights | DeleteRights;

        /// <summary>
        /// Static with one slot, so group loading is serialised across every UserSecurity instance,
        /// not just this one.
        /// </summary>
        private static readonly SemaphoreSlim GroupsSemaphore = new SemaphoreSlim(1, 1);
        private List<int> _securityGroups = new List<int>();

        private bool? _hasSupervisorRights;

        private bool? _canViewAcademicYear;

        private List<int> SecurityGroups(EEContext context)
        {
            // because we cache the service passed in, have to make sure
            // the same datareader session is available for the distance of this request.
            // because this call is only on the method start, precede with a brief semaphore wait
            if (_securityGroups.Count == 0)
            {
                GroupsSemaphore.Wait();
                try
                {
                    // Checked again after the wait because another thread may have filled the list
                    // while this one was blocked. A user with no groups leaves the list empty, so
                    // the query runs again on each call.
                    if (_securityGroups.Count == 0)
                    {
                        // Filled apart and stored whole, so a thread past the first check never
                        // reads a list that is still being filled.
                        var groups = new List<int>();
                        using (var conn = new EEContext.EEWebServiceRoleConn(context))
                        {
                            using (var cmd = conn.Conn.CreateCommand())
                            {
                                cmd.CommandType = System.Data.CommandType.Text;
                                cmd.CommandText = UserSecurity.SecurityGroupsSql;
                                cmd.Parameters.Add(new SqlParameter("@UsersID", System.Data.SqlDbType.Int) { Value = context.UserID });

                                using (var reader = cmd.ExecuteReader())
                                {
                                    while (reader.Read())
                                    {
                                        groups.Add(reader.GetInt32(0));
                                    }
                                }
                            }
                        }
                        _securityGroups = groups;
                    }
                }
                finally
                {
                    // The semaphore is released even if the query throws.
                    GroupsSemaphore.Release();
                }
            }

            return _securityGroups;
        }

        internal bool CanAccessFAWeb()
        {
            return true;
        }

        private bool HasSupervisorRights(EEContext context)
        {
            if (_hasSupervisorRights == null)
            {
                using (var conn = new EEContext.EEWebServiceRoleConn(context))
                {
                    using (var cmd = conn.Conn.CreateCommand())
                    {
                        cmd.CommandType = System.Data.CommandType.Text;
                        cmd.CommandText = UserSecurity.UserIsSupervisorSql;
                        cmd.Parameters.Add(new SqlParameter("@UsersID", System.Data.SqlDbType.Int) { Value = context.UserID });

                        // ExecuteScalar returns null when the user row is missing, and
                        // Convert.ToInt32 turns null into 0, so such a user counts as not a
                        // supervisor.
                        _hasSupervisorRights = (System.Convert.ToInt32(cmd.ExecuteScalar()) == -1);
                    }
                }
            }
            return _hasSupervisorRights.Value;
        }

        /// <summary>
        /// Runs on a connection the caller already holds, so one connection serves every group in
        /// the caller's loop.
        /// </summary>
        private int SecurityRightsForGroup(
    SqlConnection conn,
    int securityGroups7ID,
    EEltelixSystems securitySystem,
    int securityModule,
    int securityOption,
    int defaultValue)
        {
            using (var cmd = conn.CreateCommand())
            {
                cmd.CommandType = System.Data.CommandType.Text;
                cmd.CommandText = SecurityRightsForGroupSql;
                cmd.Parameters.Add(new SqlParameter("@SecurityGroups7ID", System.Data.SqlDbType.Int) { Value = securityGroups7ID });
                cmd.Parameters.Add(new SqlParameter("@SystemMask", System.Data.SqlDbType.Int) { Value = securitySystem });
                cmd.Parameters.Add(new SqlParameter("@Module", System.Data.SqlDbType.Int) { Value = securityModule });
                cmd.Parameters.Add(new SqlParameter("@Option", System.Data.SqlDbType.Int) { Value = securityOption });
                object rightsObject = cmd.ExecuteScalar();
                // Only an empty result yields defaultValue; when the query returns several rows,
                // ExecuteScalar uses the first column of the first row.
                return rightsObject == null ? defaultValue : System.Convert.ToInt32(rightsObject);
            }
        }

        /// <summary>
        /// Returns true as soon as one group's rights contain all needed bits; no groups, or groups
        /// that all fall short, give false. Example: rights 5 (view and edit) with needed 1 gives 5
        /// &amp; 1 = 1, a match; needed 3 gives 5 &amp; 3 = 1, not 3, so no match.
        /// </summary>
        private bool UserHasRights(EEContext context, EEltelixSystems securitySystem, int securityModule, int securityOption, int neededRights, int defaultValue)
        {
            using (var conn = new EEContext.EEWebServiceRoleConn(context))
            {
                // SecurityGroups opens its own connection while this one is still open, so on the
                // first call two connections are live at once.
                foreach (var i in SecurityGroups(context))
                {
                    var groupRights = SecurityRightsForGroup(conn.Conn, i, securitySystem, securityModule, securityOption, defaultValue);
                    if ((groupRights & neededRights) == neededRights)
                    {
                        return true;
                    }
                }
            }
            return false;
        }

        private bool CanViewAcademicYear(EEContext context)
        {
            // Supervisor rights short-circuit the rights query, and the combined answer is stored
            // so later calls return it without touching the database.
            if (_canViewAcademicYear == null)
            {
                _canViewAcademicYear =
                    HasSupervisorRights(context) ||
                    UserHasRights(context, (EEltelixSystems)8192, 2, 4, ViewRights, 0);
            }

            return _canViewAcademicYear.Value;
        }
    }
}
