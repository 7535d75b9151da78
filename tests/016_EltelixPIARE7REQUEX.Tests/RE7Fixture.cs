/*
 * Starts a SQL server from SqlServerStandIn in a temporary folder, creates the RE7Query database,
 * registers it as database number 72, opens a host session on it and seeds four records. Tests run
 * their SQL through Exec, Scalar and Rows. These helpers build every command on the session's own
 * connection and current transaction, so they see the same data the query objects do. Dispose
 * closes the session before it stops the server.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.IO;
using Eltelix.PIA.RE7.BBInterfaces;
using Eltelix.PIA.RE7.RELibA;
using Xunit;

namespace Eltelix.PIA.RE7.REQUEX.Tests
{
    /// <summary>
    /// The RE7 database of a session as the host opens it: the SQL Server stand-in on a free port, the
    /// registry values of database number 72, the host stand-in's tables (re7-schema), and the test's own records.
    /// </summary>
    public sealed class RE7Fixture : IDisposable
    {
        public const int DatabaseNumber = 72;
        private readonly SqlServerStandIn.Server _server;
        public readonly CStandardSessionContext Session;

        public RE7Fixture()
        {
            // The port argument is 0; the port actually in use comes back from Start and goes into
            // the registry entry.
            _server = new SqlServerStandIn.Server(Path.Combine(Path.GetTempPath(), "requex-" + Guid.NewGuid().ToString("N")), 0);
            _server.Create("RE7Query");
            int port = _server.Start();
            // The registry values are written before OpenSession, which opens the database by its
            // number, 72.
            SqlServerStandIn.Program.Main(new[] { "--registry", DatabaseNumber.ToString(), "RE7Query", "127.0.0.1," + port, "RE7Query", "re" });
            Session = Host.StandIn.OpenSession(DatabaseNumber, "User1", true);
            // Every seeded row gets IS_CONSTITUENT -1; the organisation row has null person names,
            // which Command sends as DBNull.
            foreach (var r in new[] { new[] { "Q-1", "I", "Ann", "Qsmith", null }, new[] { "Q-2", "I", "Bob", "Qsmythe", null },
                                      new[] { "Q-3", "I", "Cid", "Qjones", null }, new[] { "Q-4", "O", null, null, "Qsmith Works" } })
                Exec("insert into dbo.RECORDS (CONSTITUENT_ID, KEY_INDICATOR, FIRST_NAME, LAST_NAME, ORG_NAME, IS_CONSTITUENT) values (@p0, @p1, @p2, @p3, @p4, -1)", r);
        }

        public IBBSessionContext Context => Session;

        public int Exec(string sql, params object[] values)
        {
            using (SqlCommand cmd = Command(sql, values)) return cmd.ExecuteNonQuery();
        }

        public object Scalar(string sql, params object[] values)
        {
            using (SqlCommand cmd = Command(sql, values)) return cmd.ExecuteScalar();
        }

        /// <summary>The rows of a statement, each as its column values joined by '|'.</summary>
        public List<string> Rows(string sql, params object[] values)
        {
            var rows = new List<string>();
            using (SqlCommand cmd = Command(sql, values))
            using (SqlDataReader r = cmd.ExecuteReader())
                while (r.Read())
                {
                    var cells = new object[r.FieldCount];
                    r.GetValues(cells);
                    // GetValues returns DBNull for SQL nulls, and DBNull's ToString is empty, so a
                    // null cell appears as nothing between two '|' separators.
                    rows.Add(string.Join("|", cells));
                }
            return rows;
        }

        /// <summary>
        /// Maps a seeded constituent id such as Q-1 to its database ID, which the tests use to
        /// build their expected rows.
        /// </summary>
        public int RecordId(string constituentId) => Convert.ToInt32(Scalar("select ID from dbo.RECORDS where CONSTITUENT_ID = @p0", constituentId));

        private SqlCommand Command(string sql, object[] values)
        {
            SqlCommand cmd = Session.Connection.CreateCommand();
            cmd.CommandText = sql;
            // The command is enlisted in the session's current transaction, because SqlClient
            // refuses to run a command on a connection with an open local transaction unless the
            // command carries that transaction.
            cmd.Transaction = Session.CurrentTransaction;
            // Values bind to @p0, @p1 and so on by position; a null becomes DBNull.Value, because
            // a parameter whose value is null counts as not supplied.
            for (int i = 0; i < values.Length; i++) cmd.Parameters.AddWithValue("@p" + i, values[i] ?? (object)DBNull.Value);
            return cmd;
        }

        public void Dispose()
        {
            Session.CloseDown();
            _server.Stop();
        }
    }

    /// <summary>
    /// Every test class in the RE7 collection shares one RE7Fixture, so the server starts once for
    /// all of them.
    /// </summary>
    [CollectionDefinition("RE7")]
    public class RE7Collection : ICollectionFixture<RE7Fixture> { }
}
