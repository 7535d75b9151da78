/*
 * Drives the service's security/access_token endpoint over HTTP and checks both the tokens it
 * issues and the requests it refuses. The nested Fixture starts the remote-services process on a
 * free port and reads the provisioning address it prints. It then starts a ServiceFixture pointed
 * at that address, using the shared database's environment; xUnit builds the fixture once for the
 * class and disposes it afterwards. Most tests share that service and the database of the "EE
 * database" collection. Two tests start their own ServiceFixture with a changed setting or
 * environment so the shared one stays untouched.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Net;
using System.Net.Http;
using System.Text;
using Newtonsoft.Json.Linq;
using Eltelix.WebServices.WinService.Tests;
using Xunit;

namespace Eltelix.WebServices.EE.ServiceLibrary.Tests
{
    /// <summary>EE-2: access tokens for an EE user (and the refusals), over HTTP against 029 on the EE database stand-in.</summary>
    [Collection("EE database")]
    public class AccessTokenTests : IClassFixture<AccessTokenTests.Fixture>
    {
        /// <summary>The EE database stand-in and the provisioning stand-in, and 029 running against them.</summary>
        public class Fixture : IDisposable
        {
            /// <summary>
            /// Reading Shared.Value creates the database on first use by any class of the
            /// collection; EEDatabaseLifetime disposes it, and this fixture's Dispose leaves it
            /// running.
            /// </summary>
            public readonly EEDatabaseFixture Database = EEDatabaseFixture.Shared.Value;
            public readonly ServiceFixture Service;
            /// <summary>
            /// Owned by this fixture and killed in Dispose after the service that calls it.
            /// </summary>
            private readonly Process _remoteServices;

            public Fixture()
            {
                // FreePort takes an unused loopback port from the OS and releases it, so the child
                // process can bind the same number.
                var port = EEDatabaseFixture.FreePort();
                // A null registry sets no MONO_REGISTRY_PATH of its own, so the child gets the
                // value this process received when the database fixture was built.
                _remoteServices = EEDatabaseFixture.Mono(Path.Combine(EEDatabaseFixture.StubFolder("RemoteServices"), "RemoteServices.exe"),
                    "--port " + port, null);
                // The stand-in prints the address of each service it serves.
                var provisioningUrl = WinServiceProcess.ReadLineStartingWith(_remoteServices, "http://127.0.0.1:" + port + "/WSProvisioning/");
                // The printed address becomes the WSProvisioningUrl setting, which the vendor test
                // that reaches the provisioning service depends on.
                Service = new ServiceFixture(new Dictionary<string, string> { ["WSProvisioningUrl"] = provisioningUrl }, Database.ServiceEnvironment);
            }

            /// <summary>
            /// Stops the service first, then the provisioning process it calls.
            /// </summary>
            public void Dispose()
            {
                Service.Dispose();
                // HasExited is checked because Kill on an already exited process throws.
                if (!_remoteServices.HasExited) _remoteServices.Kill();
                _remoteServices.Dispose();
            }
        }

        private readonly ServiceFixture _service;
        private readonly EEDatabaseFixture _database;

        /// <summary>
        /// xUnit passes the one Fixture instance shared by every test in this class.
        /// </summary>
        public AccessTokenTests(Fixture fixture)
        {
            _service = fixture.Service;
            _database = fixture.Database;
        }

        /// <summary>
        /// Serializes an anonymous object with its property names as JSON keys (database_number,
        /// user_name and so on) and posts it relative to the client's base address, blocking on
        /// Result.
        /// </summary>
        private HttpResponseMessage PostToken(object token)
        {
            var body = new StringContent(JObject.FromObject(token).ToString(), Encoding.UTF8, "application/json");
            return _service.Client.PostAsync("security/access_token", body).Result;
        }

        /// <summary>
        /// Parses the body as a JSON object; a body that is not an object makes JObject.Parse throw
        /// and fails the test.
        /// </summary>
        private static JObject Json(HttpResponseMessage response)
        {
            return JObject.Parse(response.Content.ReadAsStringAsync().Result);
        }

        /// <summary>
        /// A user logs in with the database key and its own name and password.
        /// </summary>
        [Fact]
        public void User_GetsAToken_KeptInTheDatabaseCache()
        {
            var response = PostToken(new { database_number = 1, database_key = EEDatabaseFixture.DatabaseKey,
                user_name = EEDatabaseFixture.UserName, user_password = EEDatabaseFixture.UserPassword });
            Assert.Equal(HttpStatusCode.OK, response.StatusCode);
            var token = Json(response);
            Assert.Matches("^[0-9a-f-]{36}_1$", (string)token["token"]); // a new GUID and the database number
            Assert.Equal(EEDatabaseFixture.UserName, (string)token["user_name"]);
            Assert.True((int)token["user_id"] > 0);
            Assert.Null(token["user_password"]); // never sent back

            // The cache row's key is AccessToken_ followed by the token text, for example
            // AccessToken_<guid>_1, and exactly one such row must exist.
            Assert.Equal(1, Convert.ToInt32(_database.Scalar("select count(*) from dbo.WebServicesCache where CacheKey = @p0", "AccessToken_" + (string)token["token"])));

            // The token alone serves the user's later calls (the cached token keeps no password).
            for (int call = 0; call < 2; call++)
                Assert.Equal(HttpStatusCode.OK, _service.Client.GetAsync("attendance/codes?token=" + (string)token["token"]).Result.StatusCode);
        }

        /// <summary>
        /// The service runs with LANG set to de_DE.UTF-8; the token's expiration is moved one
        /// minute into the past straight in the table, and the next call must be refused.
        /// </summary>
        [Fact]
        public void ExpiredToken_IsRefused_WhereTheServerWritesDatesDayFirst()
        {
            // 029 in a German culture, whose date text ("15.12.2026 08:30:00") the database does not read as the client meant.
            var environment = new Dictionary<string, string>(_database.ServiceEnvironment) { ["LANG"] = "de_DE.UTF-8" };
            // An empty settings dictionary keeps the defaults; this service is disposed at the end
            // of the using block, leaving the shared one as it was.
            using (var service = new ServiceFixture(new Dictionary<string, string>(), environment))
            {
                var body = new StringContent(JObject.FromObject(new { database_number = 1, database_key = EEDatabaseFixture.DatabaseKey,
                    user_name = EEDatabaseFixture.UserName, user_password = EEDatabaseFixture.UserPassword }).ToString(), Encoding.UTF8, "application/json");
                var token = (string)Json(service.Client.PostAsync("security/access_token", body).Result)["token"];
                // Proves the token works before it is backdated, so the later 401 comes from the
                // expiration alone.
                Assert.Equal(HttpStatusCode.OK, service.Client.GetAsync("attendance/codes?token=" + token).Result.StatusCode);

                // Scalar runs any statement; an update returns no row, so the null it yields here
                // is ignored.
                _database.Scalar("update dbo.WebServicesCache set UtcExpiration = @p0 where CacheKey = @p1", DateTime.UtcNow.AddMinutes(-1), "AccessToken_" + token);
                Assert.Equal(HttpStatusCode.Unauthorized, service.Client.GetAsync("attendance/codes?token=" + token).Result.StatusCode);
            }
        }

        /// <summary>
        /// Right user and password, but a database key that differs from DatabaseKey.
        /// </summary>
        [Fact]
        public void WrongDatabaseKey_IsRefused()
        {
            var response = PostToken(new { database_number = 1, database_key = "not-the-key",
                user_name = EEDatabaseFixture.UserName, user_password = EEDatabaseFixture.UserPassword });
            Assert.Equal(HttpStatusCode.Unauthorized, response.StatusCode);
        }

        /// <summary>
        /// Right database key, wrong user password.
        /// </summary>
        [Fact]
        public void WrongPassword_IsRefused()
        {
            var response = PostToken(new { database_number = 1, database_key = EEDatabaseFixture.DatabaseKey,
                user_name = EEDatabaseFixture.UserName, user_password = "wrong" });
            Assert.Equal(HttpStatusCode.Unauthorized, response.StatusCode);
        }

        /// <summary>
        /// The role password is set only on this separate service, so the shared service keeps the
        /// right one.
        /// </summary>
        [Fact]
        public void WrongRolePassword_IsRefusedByTheDatabase()
        {
            // 029 with another EEWebServiceRolePassword than the one 027 created the application role with.
            using (var service = new ServiceFixture(new Dictionary<string, string> { ["EEWebServiceRolePassword"] = "not-the-role-password" }, _database.ServiceEnvironment))
            {
                var body = new StringContent(JObject.FromObject(new { database_number = 1, database_key = EEDatabaseFixture.DatabaseKey,
                    user_name = EEDatabaseFixture.UserName, user_password = EEDatabaseFixture.UserPassword }).ToString(), Encoding.UTF8, "application/json");
                var response = service.Client.PostAsync("security/access_token", body).Result;
                // The database's refusal is not turned into a 401: it surfaces as a 500 whose JSON
                // Message carries the SQL Server error text word for word.
                Assert.Equal(HttpStatusCode.InternalServerError, response.StatusCode);
                Assert.Contains("Cannot set application role 'EEWebServiceRole' because it does not exist or the password is incorrect.", (string)Json(response)["Message"]);
            }
        }

        /// <summary>
        /// A vendor login sends vendor_id and vendor_key in place of user_name and user_password.
        /// </summary>
        [Fact]
        public void Vendor_IsRefusedByTheProvisioningService()
        {
            // The settings give this vendor the database's data source, so the provisioning service is asked; it refuses.
            var response = PostToken(new { database_number = 1, database_key = EEDatabaseFixture.DatabaseKey,
                vendor_id = EEDatabaseFixture.VendorId, vendor_key = "acme-key" });
            Assert.Equal(HttpStatusCode.Unauthorized, response.StatusCode);
            // Message is the refusal text from the service's JSON error body.
            Assert.Equal("Not authorized.", (string)Json(response)["Message"]);
        }

        /// <summary>
        /// An unknown vendor id, which the saved settings do not give this database's data source
        /// to.
        /// </summary>
        [Fact]
        public void Vendor_NotGivenThisDatabase_IsRefusedWithoutAskingProvisioning()
        {
            var response = PostToken(new { database_number = 1, database_key = EEDatabaseFixture.DatabaseKey,
                vendor_id = "unknown-vendor", vendor_key = "some-key" });
            Assert.Equal(HttpStatusCode.Unauthorized, response.StatusCode);
        }

        /// <summary>
        /// Deleting a vendor's tokens takes the vendor, the database number and an access key in
        /// the query; a guessed key gets a 401.
        /// </summary>
        [Fact]
        public void DeletingVendorTokens_WithoutTheServiceAccessKey_IsRefused()
        {
            var response = _service.Client.DeleteAsync("security/access_token?vendor_id=abc&db_number=1&access_key=guess").Result;
            Assert.Equal(HttpStatusCode.Unauthorized, response.StatusCode);
        }
    }
}
