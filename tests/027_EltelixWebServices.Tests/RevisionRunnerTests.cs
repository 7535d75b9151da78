/*
 * Runs RevisionRunner.RunRevisions against fresh, empty catalogs and checks the schema it leaves
 * behind. SqlServerStandIn is the class fixture: it starts one SQL server, and on each
 * NewEmptyDatabase call it creates a numbered catalog and registers a per-user ODBC DSN for it.
 * EEDatabase.OpenSession opens the super data session the revisions receive by that DSN. One test
 * checks the final revision number, the created objects, the SPWrap procedure wrappers, and that a
 * second run adds nothing. The other test makes revision 4 fail and checks that the recorded
 * revision stops at 3.
 */
using System;
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using Eltelix.PIA.FE7.AFNInterfaces;
using Eltelix.PIA.FE7.AFNLibA;
using Eltelix.PIA.FE7.AFNSuperData;
using Eltelix.WebServices.Adapter.EE.Revisions;
using Eltelix.WebServices.CommonComponents;
using Microsoft.Win32;
using Xunit;
using SPWrap = Eltelix.WebServices.EE.SPWrap;

namespace Eltelix.WebServices.Revisions.EE.Tests
{
    /// <summary>The SQL Server stand-in; each test gets a new EE catalog with the ODBC DSN the host session opens it by.</summary>
    public sealed class SqlServerStandIn : IDisposable
    {
        private readonly global::SqlServerStandIn.Server _server;
        private readonly int _port;
        /// <summary>
        /// Holds the DSNs created so far so that Dispose can remove them from the registry.
        /// </summary>
        private readonly System.Collections.Generic.List<string> _dsns = new System.Collections.Generic.List<string>();
        private int _count;

        public SqlServerStandIn()
        {
            _server = new global::SqlServerStandIn.Server(Path.Combine(Path.GetTempPath(), "ee-rev-" + Guid.NewGuid().ToString("N")), 0);
            _port = _server.Start();
        }

        public EEDatabase NewEmptyDatabase()
        {
            // Pre-increment numbers the catalogs EE1, EE2 and so on, one per call.
            var catalog = "EE" + (++_count);
            _server.Create(catalog);
            // A GUID in the DSN name keeps it distinct from any other DSN registered under the
            // same user.
            var db = new EEDatabase($"Data Source=127.0.0.1,{_port};Initial Catalog={catalog};User ID=bbdba;Password=standin;Pooling=False",
                                    "EERevTest" + Guid.NewGuid().ToString("N"));
            // The DSN is written under the current user's ODBC.INI key with the server address and
            // the catalog; CSuperData.Init later opens it by that name.
            using (var key = Registry.CurrentUser.CreateSubKey(@"Software\ODBC\ODBC.INI\" + db.Dsn))
            {
                key.SetValue("Server", $"127.0.0.1,{_port}");
                key.SetValue("Database", catalog);
            }
            _dsns.Add(db.Dsn);
            return db;
        }

        public void Dispose()
        {
            // Passing false to DeleteSubKeyTree means a key that is already gone raises no
            // exception.
            _dsns.ForEach(dsn => Registry.CurrentUser.DeleteSubKeyTree(@"Software\ODBC\ODBC.INI\" + dsn, false));
            _server.Stop();
        }
    }

    public sealed class EEDatabase
    {
        public readonly string ConnectionString, Dsn;

        public EEDatabase(string connectionString, string dsn)
        {
            ConnectionString = connectionString;
            Dsn = dsn;
        }

        /// <summary>The host session 026 hands to the revisions (super data opened on the DSN).</summary>
        public IBBSessionContext OpenSession()
        {
            var session = new cSimpleSessionContextClass();
            var superData = new CSuperData();
            // Init must succeed with the same bbdba login the connection string uses; the super
            // data is then set on the session under an empty name.
            Assert.True(superData.Init(Dsn, "bbdba", "standin", null));
            session.SetSuperData("", superData);
            return session;
        }

        public SqlConnection Open()
        {
            var conn = new SqlConnection(ConnectionString);
            conn.Open();
            return conn;
        }

        public object Scalar(SqlConnection conn, string sql, string name)
        {
            using (var cmd = new SqlCommand(sql, conn))
            {
                cmd.Parameters.AddWithValue("@name", name);
                var v = cmd.ExecuteScalar();
                // DBNull is returned as null, so callers can use NotNull to mean that the object
                // or row exists.
                return v is DBNull ? null : v;
            }
        }
    }

    public class RevisionRunnerTests : IClassFixture<SqlServerStandIn>
    {
        /// <summary>
        /// The stored procedures a complete run must have created; each one is checked with
        /// object_id.
        /// </summary>
        private static readonly string[] Procedures =
        {
            "WebServAcademicYears", "WebServClasses", "WebServClass", "WebServClassRosterChanges", "WebServClassesRosterChanges",
            "WebServCourses", "WebServCourse", "WebServPerson", "WebServConfigMarkingColumns", "WebServMarkingColumns",
            "WebServTranslationTables", "WebServCourseGradingInfoGrade", "WebServFAWebStudents", "WebServGetSSOSettings",
            "WebServSetSSOSettings", "WebServDelSSOSettings"
        };

        private readonly SqlServerStandIn _sql;

        public RevisionRunnerTests(SqlServerStandIn sql)
        {
            _sql = sql;
        }

        [Fact]
        public void RunRevisionsBringsAnEmptyDatabaseToTheWebServicesSchema()
        {
            var db = _sql.NewEmptyDatabase();
            var settings = WebServicesSettings.DefaultNewSettings();
            var session = db.OpenSession();
            using (var conn = db.Open())
            {
                // A full run from new default settings must return 640.
                Assert.Equal(640, RevisionRunner.RunRevisions(conn, settings, false, session));

                Assert.NotNull(db.Scalar(conn, "select object_id(@name)", "dbo.WebServicesCache"));
                Assert.NotNull(db.Scalar(conn, "select name from dbo.sysusers where name = @name", "EEWebServiceRole"));
                foreach (var proc in Procedures)
                {
                    Assert.NotNull(db.Scalar(conn, "select object_id(@name)", "dbo." + proc));
                }

                // Exactly one attribute type of this name must exist; the same count is checked
                // again after the second run.
                Assert.Equal(1, Convert.ToInt32(db.Scalar(conn, "select count(*) from dbo.ATTRIBUTETYPES where NAME = @name", "Include in onCampus?")));

                // The procedures 005 wraps run on the new schema.
                int rc = 0;
                SPWrap.WebServSetSSOSettings.WrapperRoutines.ExecuteNonQuery(conn, 1, "shared", "u", "t", "m", 300, true, ref rc);
                // The Get call must return exactly one row, carrying the shared key and the delta
                // of 300 that the Set call stored.
                var sso = SPWrap.WebServGetSSOSettings.WrapperRoutines.ExecuteSP(conn, 0, ref rc).Single();
                Assert.Equal("shared", sso.SharedKey);
                Assert.Equal(300, sso.Delta);

                // ... in the result-set order 005's wrappers and 025 read: added and dropped students apart, a person's own addresses before the relations'.
                var cls = Insert(conn, "insert into dbo.EA7CLASSES (EA7COURSESID) values (@p0)", 0);
                var classTerm = Insert(conn, "insert into dbo.EA7CLASSTERMS (EA7CLASSESID, EA7TERMSID) values (@p0, @p1)", cls, 7);
                var added = Insert(conn, "insert into dbo.EA7RECORDS (NAMEFORDISPLAY) values (@p0)", "Added");
                var dropped = Insert(conn, "insert into dbo.EA7RECORDS (NAMEFORDISPLAY) values (@p0)", "Dropped");
                Insert(conn, "insert into dbo.EA7STUDENTCOURSES (EA7STUDENTSID, EA7CLASSESID, EA7TERMSID, DATEADDED) values (@p0, @p1, @p2, @p3)", Insert(conn, "insert into dbo.EA7STUDENTS (EA7RECORDSID) values (@p0)", added), cls, 7, new DateTime(2020, 9, 1));
                Insert(conn, "insert into dbo.EA7STUDENTCOURSES (EA7STUDENTSID, EA7CLASSESID, EA7TERMSID, DATEADDED, DATEDROPPED) values (@p0, @p1, @p2, @p3, @p4)", Insert(conn, "insert into dbo.EA7STUDENTS (EA7RECORDSID) values (@p0)", dropped), cls, 7, new DateTime(2020, 9, 1), new DateTime(2020, 10, 1));
                // The change window starts at the earliest SQL Server datetime, so both enrolments
                // fall inside it; the added student lands in the first result set and the one with
                // DATEDROPPED in the second.
                var roster = SPWrap.WebServClassRosterChanges.WrapperRoutines.ExecuteSP(conn, classTerm, new DateTime(1753, 1, 1), ref rc);
                Assert.Equal(new[] { "Added" }, roster.ResultSet1.Select(r => r.NameForDisplay));
                Assert.Equal(new[] { "Dropped" }, roster.ResultSet2.Select(r => r.NameForDisplay));
                Insert(conn, "insert into dbo.EA7RELATIONSHIPS (EA7RECORDSID, RELATIONRECORDSID) values (@p0, @p1)", added, dropped);
                // One statement inserts two addresses, one on the added record and one on its
                // related record; scope_identity then returns only the last id, and that value is
                // not used.
                Insert(conn, "insert into dbo.EA7ADDRESSES (EA7RECORDSID, ADDRESSBLOCK) values (@p0, @p1), (@p2, @p3)", added, "own", dropped, "relation's");
                // Result set 4 holds the person's own address and result set 5 the related
                // record's address.
                var person = SPWrap.WebServPerson.WrapperRoutines.ExecuteSP(conn, added, "", "", new DateTime(2020, 1, 1), "", ref rc);
                Assert.Equal(new[] { "own" }, person.ResultSet4.Select(r => r.AddressBlock));
                Assert.Equal(new[] { "relation's" }, person.ResultSet5.Select(r => r.AddressBlock));

                // A second run from the recorded revision applies nothing again.
                settings.Revision = 640;
                Assert.Equal(640, RevisionRunner.RunRevisions(conn, settings, false, session));
                Assert.Equal(1, Convert.ToInt32(db.Scalar(conn, "select count(*) from dbo.ATTRIBUTETYPES where NAME = @name", "Include in onCampus?")));
            }
        }

        private static int Insert(SqlConnection conn, string sql, params object[] values)
        {
            using (var cmd = new SqlCommand(sql + "; select scope_identity()", conn))
            {
                for (int i = 0; i < values.Length; i++) cmd.Parameters.AddWithValue("@p" + i, values[i]);
                return Convert.ToInt32(cmd.ExecuteScalar());
            }
        }

        [Fact]
        public void AFailingRevisionStopsTheRunAndKeepsTheLastGoodRevision()
        {
            var db = _sql.NewEmptyDatabase();
            var settings = WebServicesSettings.DefaultNewSettings();
            using (var conn = db.Open())
            {
                // The existence guard makes this statement a no-op when the table is already
                // there; on this new catalog it creates the table.
                using (var cmd = new SqlCommand("if object_id('dbo.WebServicesCache') is null create table dbo.WebServicesCache (CacheKey varchar(255))", conn))
                {
                    cmd.ExecuteNonQuery();
                }

                // Revisions 1-3 run; revision 4 creates WebServicesCache, which is already there.
                var ex = Assert.Throws<ApplicationException>(() => RevisionRunner.RunRevisions(conn, settings, false, null));
                // RunRevisions wraps the failure in an ApplicationException whose message names
                // the failing revision.
                Assert.StartsWith("Error running database revision number 4.", ex.Message);
                // The settings object is updated as each revision succeeds, so after the failure
                // it holds 3, the last revision that ran.
                Assert.Equal(3, settings.Revision);
            }
        }
    }
}
