/*
 * Tests System.Data.SqlClient against a Server that is started once for the whole test class. The
 * fixture creates a temporary data folder and the RE7 catalog. It builds a SQL-login and an
 * integrated-login connection string from the port that Start returns, writes the NTLM credentials
 * file, and creates the RECORDS table and the USP_ADD_RECORD procedure. All four tests share this
 * fixture and the same table, so each test that writes uses its own last name. Dispose stops the
 * server after the last test.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using Xunit;

namespace SqlServerStandIn.Tests
{
    /// <summary>Starts the stand-in on a free port with one catalog, as the environment command does.</summary>
    public sealed class StandInFixture : IDisposable
    {
        readonly Server _server;
        public readonly string Sql, Integrated;

        public StandInFixture()
        {
            // A new GUID-named folder for each fixture keeps separate runs from reusing each
            // other's data files.
            string data = Path.Combine(Path.GetTempPath(), "sqlstandin-" + Guid.NewGuid().ToString("N"));
            _server = new Server(data, 0);
            _server.Create("RE7");
            int port = _server.Start();
            // Pooling=False makes each Open perform a real login instead of reusing a pooled
            // session, so every test goes through authentication again.
            Sql = "Data Source=127.0.0.1," + port + ";Initial Catalog=RE7;User ID=REUser;Password=any;Pooling=False";
            Integrated = "Data Source=127.0.0.1," + port + ";Initial Catalog=RE7;Integrated Security=SSPI;Pooling=False";
            // The integrated login goes through GSSAPI/NTLM (gss-ntlmssp), which takes its credentials from this file.
            string users = Path.Combine(data, "ntlm_users");
            File.WriteAllText(users, "WORKGROUP:reuser:any\n");
            // This is set in the test process itself, because the integrated login is negotiated
            // from here and not by the server process.
            Environment.SetEnvironmentVariable("NTLM_USER_FILE", users);
            Exec("CREATE TABLE dbo.RECORDS (ID int IDENTITY(1,1) NOT NULL PRIMARY KEY, LAST_NAME nvarchar(100), AMOUNT money, DATE_ADDED datetime)");
            // The procedure returns status 1 and the existing ID when the name is already present,
            // and otherwise inserts a row and returns 0 with the new identity. For example,
            // "Okafor" first gives 0 and a new ID n, and a later "OKAFOR" gives 1 and the same n.
            Exec(@"CREATE PROCEDURE dbo.USP_ADD_RECORD @LASTNAME nvarchar(100), @ID int OUTPUT AS
                   SET NOCOUNT ON
                   IF EXISTS (SELECT 1 FROM dbo.RECORDS (NOLOCK) WHERE LAST_NAME = @LASTNAME)
                   BEGIN
                       SELECT TOP 1 @ID = ID FROM dbo.RECORDS WHERE LAST_NAME = @LASTNAME
                       RETURN 1
                   END
                   INSERT INTO dbo.RECORDS (LAST_NAME, DATE_ADDED) VALUES (@LASTNAME, GETDATE())
                   SET @ID = SCOPE_IDENTITY()
                   RETURN 0");
        }

        /// <summary>
        /// Each statement opens its own SQL-login connection; the constructor uses it for schema
        /// setup.
        /// </summary>
        public void Exec(string sql)
        {
            using (var c = new SqlConnection(Sql)) { c.Open(); using (var cmd = new SqlCommand(sql, c)) cmd.ExecuteNonQuery(); }
        }

        public void Dispose() => _server.Stop();
    }

    public class SqlClientTests : IClassFixture<StandInFixture>
    {
        readonly StandInFixture _f;
        public SqlClientTests(StandInFixture f) { _f = f; }

        [Fact]
        public void ParameterisedQueryReadsBackRowsIgnoringCase()
        {
            // This is the only test that uses the integrated-login string, so it also checks SSPI
            // authentication end to end.
            using (var c = new SqlConnection(_f.Integrated))
            {
                c.Open();
                var insert = new SqlCommand("INSERT INTO dbo.RECORDS (LAST_NAME, AMOUNT, DATE_ADDED) VALUES (@name, @amount, @date)", c);
                insert.Parameters.AddWithValue("@name", "Harper");
                insert.Parameters.AddWithValue("@amount", 25.5m);
                insert.Parameters.AddWithValue("@date", new DateTime(2020, 5, 1, 10, 30, 0));
                Assert.Equal(1, insert.ExecuteNonQuery());

                var select = new SqlCommand("SELECT TOP 1 ID, LAST_NAME, AMOUNT, DATE_ADDED FROM dbo.RECORDS WITH (NOLOCK) WHERE LAST_NAME = @name", c);
                // The upper-case value still has to find the "Harper" row, so the test depends on
                // a case-insensitive comparison.
                select.Parameters.AddWithValue("@name", "HARPER");
                using (var r = select.ExecuteReader())
                {
                    Assert.True(r.Read());
                    Assert.True(r.GetInt32(0) > 0);
                    Assert.Equal("Harper", r.GetString(1));
                    // The money column must give back 25.5 exactly as a decimal.
                    Assert.Equal(25.5m, r.GetDecimal(2));
                    Assert.Equal(new DateTime(2020, 5, 1, 10, 30, 0), r.GetDateTime(3));
                    Assert.False(r.Read());
                }
            }
        }

        [Fact]
        public void StoredProcedureReturnsOutputParameterAndStatus()
        {
            using (var c = new SqlConnection(_f.Sql))
            {
                c.Open();
                var cmd = new SqlCommand("USP_ADD_RECORD", c) { CommandType = CommandType.StoredProcedure };
                cmd.Parameters.AddWithValue("@LASTNAME", "Okafor");
                var id = cmd.Parameters.Add("@ID", SqlDbType.Int); id.Direction = ParameterDirection.Output;
                // The procedure's RETURN value, 0 or 1, appears here once the command has
                // executed.
                var rc = cmd.Parameters.Add("@RETURN_VALUE", SqlDbType.Int); rc.Direction = ParameterDirection.ReturnValue;
                cmd.ExecuteNonQuery();
                int first = (int)id.Value;
                Assert.Equal(0, (int)rc.Value);

                // Only the value changes, so the second call reuses the same parameters and
                // reaches the EXISTS branch.
                cmd.Parameters["@LASTNAME"].Value = "OKAFOR";
                cmd.ExecuteNonQuery();
                Assert.Equal(first, (int)id.Value);
                Assert.Equal(1, (int)rc.Value);
            }
        }

        [Fact]
        public void RolledBackTransactionLeavesNoRow()
        {
            using (var c = new SqlConnection(_f.Sql))
            {
                c.Open();
                using (var tx = c.BeginTransaction())
                {
                    var cmd = new SqlCommand("INSERT INTO dbo.RECORDS (LAST_NAME) VALUES (@name)", c, tx);
                    cmd.Parameters.AddWithValue("@name", "Rollback");
                    cmd.ExecuteNonQuery();
                    // The count below runs on the same connection after the rollback, outside any
                    // transaction.
                    tx.Rollback();
                }
                var count = new SqlCommand("SELECT COUNT(*) FROM dbo.RECORDS WHERE LAST_NAME = 'Rollback'", c);
                Assert.Equal(0, (int)count.ExecuteScalar());
            }
        }

        [Fact]
        public void ErrorArrivesAsSqlException()
        {
            using (var c = new SqlConnection(_f.Sql))
            {
                c.Open();
                var ex = Assert.Throws<SqlException>(() => new SqlCommand("SELECT * FROM dbo.NO_SUCH_TABLE", c).ExecuteReader());
                // This checks the server's error number and also that the failed query did not
                // close the connection.
                Assert.Equal(208, ex.Number);
                Assert.Equal(ConnectionState.Open, c.State);
            }
        }
    }
}
