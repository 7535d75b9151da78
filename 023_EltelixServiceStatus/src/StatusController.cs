/*
 * Serves health endpoints for a Web API service: a liveness probe, a version lookup, a monitor
 * that runs host-supplied tests, and an authorized ping. Host code plugs in behaviour through the
 * static delegates and MonitorPort, which all requests share, so they should be set before traffic
 * arrives. Monitor collects TestResult arrays from those delegates. If any result is not Success,
 * it raises one ASP.NET health-monitoring event per result and answers 500. PerformTest times a
 * test delegate and turns its exceptions into Failed results, and the event classes give each
 * outcome fixed event and detail codes.
 */
using System;
using System.Configuration;
using System.Diagnostics;
using System.Globalization;
using System.Linq;
using System.Net;
using System.Net.Http;
using System.Threading;
using System.Threading.Tasks;
using System.Web;
using System.Web.Http;
using System.Web.Management;
using Eltelix.ServiceStatus.Contracts;
using Eltelix.ServiceStatus.Properties;
using System.Web.Http.Description;
using System.Web.Configuration;

namespace Eltelix.ServiceStatus
{
    /// <summary>
    /// IgnoreApi keeps these operational routes out of ApiExplorer-generated API descriptions.
    /// </summary>
    [ApiExplorerSettings(IgnoreApi = true)]
    public class StatusController : ApiController
    {
        /// <summary>
        /// When set, this takes precedence over GetResults in Monitor.
        /// </summary>
        public static Func<CancellationToken, Task<TestResult[]>> GetResultsAsync { get; set; }
        public static Func<TestResult[]> GetResults { get; set; }
        /// <summary>
        /// A null delegate counts as healthy in Probe.
        /// </summary>
        public static Func<bool> GetProbeResult { get; set; }
        /// <summary>
        /// Zero means Monitor falls back to the MonitoringPort app setting; if that is also absent
        /// or unparsable, requests on any port are accepted.
        /// </summary>
        public static int MonitorPort { get; set; }

        private static Version _serviceVersion;

        public static Version ServiceVersion
        {
            get
            {
                // Only a value assigned through the setter is cached. Otherwise the version is
                // looked up again on every read, and it is null when there is no current HTTP
                // request.
                if (_serviceVersion == null)
                {
                    if (HttpContext.Current != null)
                    {
                        // The base type of the application instance is used, and the version comes
                        // from the assembly that declares that type.
                        return HttpContext.Current.ApplicationInstance.GetType().BaseType
                                                                                .Assembly.GetName().Version;
                    }

                    return null;
                }

                return _serviceVersion;
            }

            set { _serviceVersion = value; }
        }

        public static async Task<TestResult> PerformTest(string testName, Func<Task> test)
        {
            var stopWatch = new Stopwatch();
            // Status starts as Failed, so any exception leaves it Failed; only a completed await
            // reaches the Success assignment.
            var result = new TestResult
            {
                Name = testName,
                Status = TestStatus.Failed
            };

            try
            {
                // The stopwatch starts inside the try, so the elapsed time covers only the awaited
                // test delegate.
                stopWatch.Start();
                await test();
                result.Status = TestStatus.Success;
            }
            catch (Exception e)
            {
                // ToString keeps the exception type, message and stack trace for the monitor
                // response and the events.
                result.ErrorMessage = e.ToString();
            }
            finally
            {
                // Running in finally records ExecutionTime for both passing and failing tests.
                stopWatch.Stop();
                result.ExecutionTime = stopWatch.Elapsed;
            }

            return result;
        }

        [Route("Probe")]
        [HttpGet]
        [AllowAnonymous]
        public HttpResponseMessage Probe()
        {
            bool Ok;
            string probeOnline = ConfigurationManager.AppSettings["Online"];

            // A missing or unparsable Online setting defaults to true; only a value that parses as
            // false, e.g. "False", takes the probe offline. A value like "no" fails to parse and
            // leaves the service online.
            if (string.IsNullOrEmpty(probeOnline) || !bool.TryParse(probeOnline, out Ok))
                Ok = true;

            // Both the config flag and the optional delegate must allow it; otherwise the probe
            // answers 503.
            if (Ok && (GetProbeResult == null || GetProbeResult()))
                return new HttpResponseMessage(HttpStatusCode.OK);
            else
                return new HttpResponseMessage(HttpStatusCode.ServiceUnavailable);
        }

        [AllowAnonymous]
        [Route("Version")]
        [HttpGet]
        public string Version()
        {
            return ServiceVersion.ToString();
        }

        [Route("Monitor")]
        [HttpGet]
        [AllowAnonymous]
        public async Task<HttpResponseMessage> Monitor(CancellationToken cancellationToken)
        {
            var portToUse = GetMonitorPortToUse();

            // For example, with port 8081 configured, a request arriving on 443 gets 404. A value
            // of zero or below disables this check.
            if (portToUse > 0 && Request.RequestUri.Port != portToUse)
            {
                throw new HttpResponseException(HttpStatusCode.NotFound);
            }

            var responseCode = HttpStatusCode.OK;
            TestResult[] testResults = null;

            if (GetResultsAsync != null)
            {
                testResults = await GetResultsAsync(cancellationToken);
            }
            else if (GetResults != null)
            {
                testResults = GetResults();
            }

            // With no delegates set, testResults stays null and the response is 200. Any status
            // other than Success, Warning included, turns the response into 500.
            if (testResults != null && testResults.Any(result => result.Status != TestStatus.Success))
            {
                // Logging happens only when something failed, but it then covers every result,
                // successes included.
                LogMonitorStatusFails(testResults);
                responseCode = HttpStatusCode.InternalServerError;
            }

            // The full result set is returned even with a 500 code, so callers can see which tests
            // failed.
            return Request.CreateResponse(responseCode, new MonitorResult() {TestResults = testResults});
        }

        [Authorize]
        [Route("PingAuthorized")]
        [HttpGet]
        public HttpResponseMessage PingAuthorized()
        {
            return new HttpResponseMessage(HttpStatusCode.OK);
        }

        private static int GetMonitorPortToUse()
        {
            var number = MonitorPort;
            // A nonzero property wins over configuration, and a negative value passes through and
            // disables the port check.
            if (number == 0)
            {
                var portString = WebConfigurationManager.AppSettings["MonitoringPort"];
                var parsedPort = 0;
                // Parsing uses the invariant culture; on failure number stays 0.
                if (!string.IsNullOrEmpty(portString)
                    && int.TryParse(portString, NumberStyles.Integer, CultureInfo.InvariantCulture, out parsedPort))
                {
                    number = parsedPort;
                }
            }

            return number;
        }

        private static void LogMonitorStatusFails(TestResult[] testResults)
        {
            // Null entries are skipped so that reading Status cannot throw here.
            foreach (var result in testResults.Where(result => result != null))
            {
                switch (result.Status)
                {
                    case TestStatus.Failed:
                        LogMonitorStatusFail(result);
                        break;

                    case TestStatus.Warning:
                        LogMonitorStatusWarning(result);
                        break;

                    // Success and any other status value end up as a success event.
                    default:
                        LogMonitorStatusSuccess(result);
                        break;
                }
            }
        }

        private static void LogMonitorStatusFail(TestResult result)
        {
            // The exception wraps the result, so the error event carries both its message and
            // exception details.
            var fexc = new TestFailException(result);
            var fev = new TestFailEvent(fexc.Message, result, fexc);

            WebBaseEvent.Raise(fev);
        }

        private static void LogMonitorStatusWarning(TestResult result)
        {
            var warningEvent = new TestWarningEvent(result);
            WebBaseEvent.Raise(warningEvent);
        }

        private static void LogMonitorStatusSuccess(TestResult result)
        {
            var successEvent = new TestSuccessEvent(result);

            WebBaseEvent.Raise(successEvent);
        }
    }

    public class TestFailEvent : WebRequestErrorEvent
    {
        /// <summary>
        /// Custom web event codes must lie above WebEventCodes.WebExtendedBase (100000). The three
        /// event classes use 100001 to 100003, and each detail code matches its last digit.
        /// </summary>
        private const int FAIL_EVENTCODE = 100003;
        private const int FAIL_DETAILCODE = 3;

        public TestResult TestResult { get; set; }

        public TestFailEvent(string message, TestResult result, TestFailException ex)
            : base(message, result, FAIL_EVENTCODE, FAIL_DETAILCODE, ex)
        {
            TestResult = result;
        }
    }

    public class TestSuccessEvent : WebRequestEvent
    {
        private const int SUCCESS_EVENTCODE = 100001;
        private const int SUCCESS_DETAILCODE = 1;

        public TestResult TestResult { get; set; }

        public TestSuccessEvent(TestResult result) :
            base
            (
                BuildMessageFromResult(result), result, SUCCESS_EVENTCODE, SUCCESS_DETAILCODE
            )
        {
            TestResult = result;
        }

        /// <summary>
        /// The resource string receives the test name as its only format argument.
        /// </summary>
        private static string BuildMessageFromResult(TestResult result)
        {
            var resultMessage = String.Format(CultureInfo.CurrentCulture, Resources.TestResultSuccessMessage, result.Name);
            return resultMessage;
        }
    }

    public class TestWarningEvent : WebRequestEvent
    {
        private const int TEST_RESULT_WARN_EVENTCODE = 100002;
        private const int TEST_RESULT_WARN_DETAILCODE = 2;

        public TestResult TestResult { get; set; }

        public TestWarningEvent(TestResult result) :
            base(
                BuildWarnMessageFromResult(result), /* outbound error message */
                result, /* raising object */
                TEST_RESULT_WARN_EVENTCODE, /* event code, 100002 */
                TEST_RESULT_WARN_DETAILCODE /* event detail code, 2 is warn */
                )
        {
            TestResult = result;
        }

        private static string BuildWarnMessageFromResult(TestResult result)
        {
            // The format arguments are Name, Status, ErrorMessage and Details, as {0} to {3} in
            // the resource string.
            var resultMessage = String.Format(CultureInfo.CurrentCulture, Resources.TestResultWarningMessage,
                result.Name, result.Status, result.ErrorMessage, result.Details);
            return resultMessage;
        }
    }
}
