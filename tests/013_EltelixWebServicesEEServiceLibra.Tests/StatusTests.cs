/*
 * Checks the startup line and the status endpoints of the shared service: Probe, Version, Monitor
 * and PingAuthorized must each answer as expected. A second instance configured with Online=false
 * must answer Probe with 503.
 */
using System.Collections.Generic;
using System.Net;
using System.Reflection;
using System.IO;
using Xunit;

namespace Eltelix.WebServices.EE.ServiceLibrary.Tests
{
    /// <summary>EE-1: 029 starts 013's feature on localhost; 023's status endpoints answer.</summary>
    [Collection("EE service")]
    public class StatusTests
    {
        private readonly ServiceFixture _service;

        public StatusTests(ServiceFixture service)
        {
            _service = service;
        }

        [Fact]
        public void Service_StartsFeature_AndStatusEndpointsAnswer()
        {
            Assert.Equal("Started 1 feature(s). Press Enter to stop.", _service.StartLine);

            Assert.Equal(HttpStatusCode.OK, _service.Get("Probe").StatusCode);

            // The expected version is read from the library DLL in the fixture's copied folder.
            var libraryVersion = AssemblyName.GetAssemblyName(Path.Combine(_service.Folder, "Eltelix.WebServices.EE.ServiceLibrary.dll")).Version;
            // Version returns the value as a JSON string, which is why the expected text is
            // wrapped in quotes.
            Assert.Equal("\"" + libraryVersion + "\"", _service.Get("Version").Content.ReadAsStringAsync().Result);

            Assert.Equal(HttpStatusCode.OK, _service.Get("Monitor").StatusCode);
            // This request carries no credentials, so the endpoint must refuse it with 401.
            Assert.Equal(HttpStatusCode.Unauthorized, _service.Get("PingAuthorized").StatusCode);
        }

        [Fact]
        public void Probe_AnswersServiceUnavailable_WhenSetOffline()
        {
            // The separate fixture gets its own folder and port, and the using block stops it, so
            // the shared instance stays online for the other tests.
            using (var offline = new ServiceFixture(new Dictionary<string, string> { ["Online"] = "false" }))
            {
                Assert.Equal(HttpStatusCode.ServiceUnavailable, offline.Get("Probe").StatusCode);
            }
        }
    }
}
