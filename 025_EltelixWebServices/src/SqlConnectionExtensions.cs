/*
 * Runs commands on an open SqlConnection under a SQL Server application role for the lifetime of a
 * disposable scope. AppRoleScope checks its arguments and calls sys.sp_SetAppRole asking for a
 * cookie; Dispose passes that cookie to sys.sp_UnsetAppRole to restore the connection's previous
 * security context. Callers must open the connection first and dispose the scope on the same,
 * still open connection, typically through using.
 */
using System;
using System.Data;
using System.Data.SqlClient;

internal static class SqlConnectionExtensions
{
    internal static IDisposable AppRoleScope(this SqlConnection connection, string roleName, string password)
    {
        return new AppRoleScopeWrapper(connection, roleName, password);
    }

    internal class AppRoleScopeWrapper : IDisposable
    {
        private readonly SqlConnection _connection;
        /// <summary>
        /// Cookie returned by sp_SetAppRole; Dispose needs it to revert the role.
        /// </summary>
        private byte[] _cookie;

        internal AppRoleScopeWrapper(SqlConnection connection, string roleName, string password)
        {
            if (connection == null)
            {
                throw new ArgumentNullException("connection");
            }
            if (connection.State != ConnectionState.Open)
            {
                throw new InvalidOperationException("Connection must be opened before setting application role");
            }
            // Whitespace-only role names are rejected as well, while an empty password is allowed.
            if (string.IsNullOrWhiteSpace(roleName))
            {
                throw new ArgumentNullException("roleName");
            }
            if (password == null)
            {
                throw new ArgumentNullException("password");
            }
            _connection = connection;
            Impersonate(roleName, password);
        }

        private void Impersonate(string roleName, string password)
        {
            var command = new SqlCommand("sys.sp_SetAppRole", _connection) { CommandType = CommandType.StoredProcedure };
            command.Parameters.Add(new SqlParameter("@roleName", SqlDbType.NVarChar) { Value = roleName });
            command.Parameters.Add(new SqlParameter("@password", SqlDbType.NVarChar) { Value = password });
            command.Parameters.Add(new SqlParameter("@fCreateCookie", SqlDbType.Bit) { Value = true });
            // InputOutput with size 8000 lets the server write the cookie back into this
            // parameter.
            command.Parameters.Add(new SqlParameter("@cookie", SqlDbType.VarBinary, 8000) { Direction = ParameterDirection.InputOutput });
            command.ExecuteNonQuery();
            _cookie = (byte[])command.Parameters["@cookie"].Value;
            if (_cookie == null)
            {
                throw new InvalidOperationException("Can't impersonate user=" + roleName);
            }
        }

        public void Dispose()
        {
            var command = new SqlCommand("sys.sp_UnsetAppRole", _connection) { CommandType = CommandType.StoredProcedure };
            command.Parameters.Add(new SqlParameter("@cookie", SqlDbType.VarBinary, 8000) { Value = _cookie });
            command.ExecuteNonQuery();
        }
    }
}
