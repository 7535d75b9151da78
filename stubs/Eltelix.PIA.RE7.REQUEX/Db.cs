// Stands in for the RE7 query engine (REQUEX): its database access. The engine works in the RE7
// database through the SQL connection (and open transaction) of the session it is given.
using System;
using System.Data;
using System.Data.SqlClient;
using System.Reflection;

namespace Eltelix.PIA.RE7.REQUEX.Engine
{
    internal static class Db
    {
        private static object Member(object session, string name, bool required)
        {
            PropertyInfo p = session == null ? null : session.GetType().GetProperty(name, BindingFlags.Public | BindingFlags.Instance);
            if (p == null && required)
                throw new InvalidOperationException("The session object gives no RE7 database connection (public property " + name + ").");
            return p == null ? null : p.GetValue(session, null);
        }

        internal static SqlCommand Command(object session, string sql, params object[] values)
        {
            SqlCommand cmd = ((SqlConnection)Member(session, "Connection", true)).CreateCommand();
            cmd.CommandText = sql;
            cmd.Transaction = Member(session, "CurrentTransaction", false) as SqlTransaction;
            for (int i = 0; i < values.Length; i++)
                cmd.Parameters.AddWithValue("@p" + i, values[i] ?? DBNull.Value);
            return cmd;
        }

        internal static DataTable Table(object session, string sql, params object[] values)
        {
            using (SqlCommand cmd = Command(session, sql, values))
            using (SqlDataReader r = cmd.ExecuteReader())
            {
                DataTable t = new DataTable();
                t.Load(r);
                return t;
            }
        }

        internal static object Scalar(object session, string sql, params object[] values)
        {
            using (SqlCommand cmd = Command(session, sql, values))
                return cmd.ExecuteScalar();
        }

        internal static int Exec(object session, string sql, params object[] values)
        {
            using (SqlCommand cmd = Command(session, sql, values))
                return cmd.ExecuteNonQuery();
        }

        internal static int Int(object v) => v == null || v is DBNull ? 0 : Convert.ToInt32(v);
    }
}
