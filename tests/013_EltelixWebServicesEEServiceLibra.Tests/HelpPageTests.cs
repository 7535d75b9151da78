/*
 * Fetches the service's help pages through the shared ServiceFixture and checks their HTML. The
 * index must list the documented APIs and leave out the ignored ones. An API page must carry its
 * XML documentation, its registered samples and a link to its response type. A DTO page must list
 * JSON member names, and unknown ids must answer 404. Every request goes through Page, which
 * checks the status and the HTML content type before returning the body.
 */
using System.Net;
using Xunit;

namespace Eltelix.WebServices.EE.ServiceLibrary.Tests
{
    /// <summary>EE-11: help pages generated from the API description, the XML documentation and the samples.</summary>
    [Collection("EE service")]
    public class HelpPageTests
    {
        /// <summary>
        /// One running service is shared by every test in the "EE service" collection; xUnit
        /// injects it through the constructor.
        /// </summary>
        private readonly ServiceFixture _service;

        public HelpPageTests(ServiceFixture service)
        {
            _service = service;
        }

        /// <summary>
        /// Page checks the status first, then the media type, and it does so even for the expected
        /// 404 cases, so a not-found answer must still be HTML. Blocking on Result keeps each test
        /// synchronous.
        /// </summary>
        private string Page(string path, HttpStatusCode expected = HttpStatusCode.OK)
        {
            var response = _service.Get(path);
            Assert.Equal(expected, response.StatusCode);
            Assert.Equal("text/html", response.Content.Headers.ContentType.MediaType);
            return response.Content.ReadAsStringAsync().Result;
        }

        [Fact]
        public void Index_ListsTheDocumentedApis_AndHidesTheIgnoredOnes()
        {
            var html = Page("help");
            Assert.Contains("<title>Eltelix Education Edge Web API Help Page</title>", html);
            Assert.Contains("href=\"/EECustomService/help/GET-global-code_tables\"", html);
            Assert.Contains("href=\"/EECustomService/help/POST-security-access_token\"", html);
            Assert.DoesNotContain("DELETE-security-access_token", html); // ApiExplorerSettings(IgnoreApi)
            Assert.DoesNotContain("Probe", html);                          // 023's StatusController is ignored too
        }

        [Fact]
        public void ApiPage_ShowsDocumentation_RegisteredSamples_AndResponseType()
        {
            var html = Page("help/POST-security-access_token");
            Assert.Contains("POST to get an access token information.", html);       // XML documentation
            // The sample JSON is HTML-encoded in the page, so its quotes are matched as &quot;
            // entities.
            Assert.Contains("&quot;database_key&quot;: &quot;ProvisionedKey&quot;", html); // SetSampleRequest
            Assert.Contains("c492ce90-8e56-4f83-9ea3-5e5c48ccdc65_1", html);         // SetSampleResponse
            Assert.Contains("href=\"/EECustomService/help/dtos/AccessToken\"", html);  // SetActualResponseType
        }

        [Fact]
        public void DtoPage_ListsJsonMembers_AndUnknownIdsAreNotFound()
        {
            var html = Page("help/dtos/CodeTableList");
            Assert.Contains("<td>code_tables</td>", html);
            Assert.Contains("href=\"/EECustomService/help/dtos/CodeTable\"", html);
            Assert.Contains("<td>start_date</td><td>DateTime</td>", Page("help/dtos/AcademicYear")); // a nullable member is no collection

            // The bodies of these two calls are discarded; only the 404 status and the HTML media
            // type are asserted.
            Page("help/dtos/NoSuchDto", HttpStatusCode.NotFound);
            Page("help/GET-no-such-api", HttpStatusCode.NotFound);
        }

        [Fact]
        public void GeneralPage_ShowsTheDocumentedTopic()
        {
            var html = Page("help/general/HelpController");
            Assert.Contains("Controller for addressing the web API help page", html);
        }
    }
}
