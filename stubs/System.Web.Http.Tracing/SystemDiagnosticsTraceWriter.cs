// Stands in for System.Web.Http.Tracing (Microsoft.AspNet.WebApi.Tracing, not served here): the
// trace writer and the EnableSystemDiagnosticsTracing extension that 028's ServiceFeatureBase uses.
using System.Net.Http;
using System.Web.Http.Tracing;

namespace System.Web.Http.Tracing
{
    /// <summary>Writes Web API trace records at or above MinimumLevel to System.Diagnostics.Trace.</summary>
    public class SystemDiagnosticsTraceWriter : ITraceWriter
    {
        public TraceLevel MinimumLevel { get; set; } = TraceLevel.Info;

        /// <summary>When true, a record carries its request URI and operation; else only its message.</summary>
        public bool IsVerbose { get; set; }

        public void Trace(HttpRequestMessage request, string category, TraceLevel level, Action<TraceRecord> traceAction)
        {
            if (MinimumLevel == TraceLevel.Off || level < MinimumLevel || traceAction == null)
                return;
            var record = new TraceRecord(request, category, level);
            traceAction(record);
            string text = IsVerbose
                ? string.Format("{0} {1} {2} {3} {4}.{5} {6}{7}", record.Timestamp.ToString("o"), record.Level, record.Category,
                    request == null ? "" : request.RequestUri.ToString(), record.Operator, record.Operation, record.Message,
                    record.Exception == null ? "" : " " + record.Exception)
                : string.Format("{0} {1}{2}", record.Category, record.Message, record.Exception == null ? "" : " " + record.Exception.Message);
            if (level >= TraceLevel.Error)
                Diagnostics.Trace.TraceError(text);
            else if (level == TraceLevel.Warn)
                Diagnostics.Trace.TraceWarning(text);
            else
                Diagnostics.Trace.TraceInformation(text);
        }
    }
}

namespace System.Web.Http
{
    public static class HttpConfigurationTracingExtensions
    {
        /// <summary>Replaces the configuration's trace writer with a SystemDiagnosticsTraceWriter and returns it.</summary>
        public static SystemDiagnosticsTraceWriter EnableSystemDiagnosticsTracing(this HttpConfiguration configuration)
        {
            var traceWriter = new SystemDiagnosticsTraceWriter();
            configuration.Services.Replace(typeof(ITraceWriter), traceWriter);
            return traceWriter;
        }
    }
}
