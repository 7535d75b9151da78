/*
 * Holds per-session user data: one UserSecurity object created with the cache, and a
 * string-to-string map of SQL statements. A read by key returns null when nothing is stored, and a
 * write by key overwrites any earlier value.
 */
using System.Collections.Generic;

namespace Eltelix.WebServices.EE.Adapter
{
    /// <summary>
    /// Contains information about the user that is cache per session
    /// </summary>
    internal class UserCache
    {
        private readonly Dictionary<string, string> _cachedSql = new Dictionary<string, string>();
        private readonly UserSecurity _userSecurity = new UserSecurity();

        public UserCache()
        {
        }

        internal UserSecurity Security
        {
            get
            {
                return _userSecurity;
            }
        }

        internal string SqlStatement(string key)
        {
            if (!_cachedSql.ContainsKey(key))
            {
                return null;
            }

            return _cachedSql[key];
        }

        internal void SqlStatement(string key, string value)
        {
            _cachedSql[key] = value;
        }
    }
}
