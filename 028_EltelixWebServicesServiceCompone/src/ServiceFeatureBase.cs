/*
 * Hosts a Web API service either over Service Bus or on localhost, chosen by the Extension app
 * setting. Start builds the base address. ConfigureHost then closes any existing host, builds the
 * matching HttpConfiguration and lets the overridable SetConfiguration add logging, formatters,
 * the version, tracing and exception filters. It then blocks until the new server is open. Stop
 * and every reconfiguration go through Close, so at most one of the two host fields is set at a
 * time. Derived classes supply the application, name, local path segment and Service Bus
 * credentials.
 */
using System;
using System.Configuration;
using System.Linq;
using System.Net.Http.Formatting;
using System.Web.Http;
using System.Web.Http.Tracing;
using Eltelix.ServiceStatus;
using Eltelix.WebServices.CommonComponents;
using Eltelix.WebServices.CommonComponents.Extensibility;
using Eltelix.WebServices.CommonComponents.Logging;
using Eltelix.WebServices.ServiceComponents.Exceptions;
using Eltelix.WebServices.ServiceComponents.Handlers;
using Eltelix.WebServices.ServiceComponents.Resources;
using Newtonsoft.Json;
using Log = Eltelix.WebServices.CommonComponents.Logging.Log;
using Environment = Eltelix.WebServices.CommonComponents.Environment;

namespace Eltelix.WebServices.ServiceComponents
{
    public abstract class ServiceFeatureBase : IServiceFeature
    {
        private Eltelix.WebServices.ServiceComponents.ServiceBusHost.HttpServiceBusServer _webApiBusHost;
        private System.Web.Http.SelfHost.HttpSelfHostServer _webApiSelfHost;
        /// <summary>
        /// Base address of the running host; it ends with a slash so the help-page log line can
        /// append help directly.
        /// </summary>
        private string _serviceUrlBase;

        public abstract string LocalhostExtension { get; }

        public virtual Environment CurrentEnvironment
        {
            get
            {
                string appSettingEnvironment = ConfigurationManager.AppSettings["Environment"];

                if (String.IsNullOrWhiteSpace(appSettingEnvironment))
                {
                    return Environment.Local;
                }

                // Read from config on every access and matched case-insensitively, so Dev gives
                // Environment.Dev, while any unrecognised value such as staging falls through to
                // Production.
                switch (appSettingEnvironment.ToLower())
                {
                    case "dev":
                        return Environment.Dev;
                    case "test":
                        return Environment.Test;
                    case "local":
                        return Environment.Local;

                    default:
                        return Environment.Production;
                }
            }
        }

        public abstract string ServiceBusIssuer { get; }
        public abstract string ServiceBusKey { get; }

        public abstract Application Application { get; }
        public abstract bool Enabled { get; }
        public abstract string Name { get; }
        public abstract Version Version { get; }

        public virtual void Start()
        {
            string extension = ConfigurationManager.AppSettings["Extension"];
            
            // An Extension made only of whitespace counts as absent and selects localhost binding.
            if (extension != null && !String.IsNullOrWhiteSpace(extension))
            {
                Log.AddEntry("Binding to Azure Service Bus");

                _serviceUrlBase = "https://" + ApplicationHelper.ServiceBusNamespace(Application, CurrentEnvironment) + ".servicebus.windows.net/" + extension + "/";

                // ServiceBusIssuer and ServiceBusKey are read only in this branch; the localhost
                // path never uses them.
                ConfigureHost(_serviceUrlBase, true, ServiceBusIssuer, ServiceBusKey);
            }
            else
            {
                Log.AddEntry("Binding to localhost");
                string port = ConfigurationManager.AppSettings["PortNumber"] ?? "";

                // A PortNumber of 8080 gives the host part localhost:8080. A blank or missing port
                // drops both the colon and the number, leaving the default HTTP port.
                _serviceUrlBase = "http://localhost" + (string.IsNullOrWhiteSpace(port) ? String.Empty : ":") + port + "/" + LocalhostExtension + "/";

                ConfigureHost(_serviceUrlBase, false);
            }

            Log.AddEntry(string.Format("{0} Web API listening at {1}", Name, _serviceUrlBase));
            Log.AddEntry(string.Format("Help page located at: {0}help", _serviceUrlBase));

        }

        public virtual void Stop()
        {
            Close();
        }

        private void ConfigureHost(string serviceBaseUri, bool useServiceBus, string issuer = "", string key = "")
        {
            // Closing first means a repeated Start replaces the previous host instead of leaving
            // it listening.
            Close();

            if (useServiceBus)
            {
                HttpConfiguration serviceBusConfig = new ServiceBusHost.HttpServiceBusConfiguration(serviceBaseUri);

                // The configuration is passed by ref as the base type and then cast back. An
                // override may replace the object only with one of the same derived type, or the
                // casts below throw InvalidCastException.
                SetConfiguration(ref serviceBusConfig);

                ((ServiceBusHost.HttpServiceBusConfiguration)serviceBusConfig).IssuerName = issuer;
                ((ServiceBusHost.HttpServiceBusConfiguration)serviceBusConfig).IssuerSecret = key;

                _webApiBusHost = new ServiceBusHost.HttpServiceBusServer((ServiceBusHost.HttpServiceBusConfiguration)serviceBusConfig);

                // Wait blocks Start until the server is listening, so an open failure surfaces
                // from Start as an AggregateException.
                _webApiBusHost.OpenAsync().Wait();
            }
            else
            {
                HttpConfiguration selfHostConfig = new System.Web.Http.SelfHost.HttpSelfHostConfiguration(serviceBaseUri);

                SetConfiguration(ref selfHostConfig);

                _webApiSelfHost = new System.Web.Http.SelfHost.HttpSelfHostServer((System.Web.Http.SelfHost.HttpSelfHostConfiguration)selfHostConfig);

                _webApiSelfHost.OpenAsync().Wait();
            }
        }

        protected virtual void SetConfiguration(ref HttpConfiguration webApiConfig)
        {
            webApiConfig.MessageHandlers.Add(new LoggingHandler());

            // With these formatters gone, XML and form-encoded bodies are no longer negotiated.
            webApiConfig.Formatters.Remove(webApiConfig.Formatters.XmlFormatter);
            webApiConfig.Formatters.Remove(webApiConfig.Formatters.FormUrlEncodedFormatter);

            // Work around for JsonConvert and Daylight Savings Time issue, 
            // Deserializing a datetime from a JSON Web API request
            // {"constituent_id":"12345", "constituencies":[{"constituencycode":"test","startdate":"2/27/2012","enddate":"2/27/2012"}]}
            // http://stackoverflow.com/questions/8571516/problem-with-date-time-offset-from-json-using-json-net
            MediaTypeFormatter itemToRemove = webApiConfig.Formatters.FirstOrDefault(x => x.GetType() == typeof(System.Web.Http.ModelBinding.JQueryMvcFormUrlEncodedFormatter));
            webApiConfig.Formatters.Remove(itemToRemove);

            // Default and null values are left out of JSON, in line with EmitDefaultValue=false on
            // the DTO members.
            webApiConfig.Formatters.JsonFormatter.SerializerSettings.DefaultValueHandling = DefaultValueHandling.Ignore;
            webApiConfig.Formatters.JsonFormatter.SerializerSettings.NullValueHandling = NullValueHandling.Ignore;

            // Find the loaded assembly whose name matches the service version file name
            System.Reflection.Assembly[] AssemblyArray = System.Threading.Thread.GetDomain().GetAssemblies();
            System.Reflection.Assembly AssemblyEntry = null;

            // Every loaded assembly is checked with a case-sensitive name compare, and the last
            // match wins.
            for (int i = 0; i < AssemblyArray.Length; i++)
                if (string.Compare(AssemblyArray[i].GetName().Name, Content.EEServiceVersionFileName) == 0)
                    AssemblyEntry = AssemblyArray[i];

            // The status controller reports this assembly's version as the service version.
            ServiceStatus.StatusController.ServiceVersion = AssemblyEntry.GetName().Version;   

            

            // Add tracing if trace level specified in the web.config file
            string traceLevelSetting = ConfigurationManager.AppSettings["TraceLevel"];
            TraceLevel traceLevel;
            
            // The level name parses case-insensitively, so info gives TraceLevel.Info. An
            // unparseable value skips both tracing and the event log listener.
            if (traceLevelSetting != null && !String.IsNullOrWhiteSpace(traceLevelSetting) && Enum.TryParse(traceLevelSetting, true, out traceLevel))
            {
                SystemDiagnosticsTraceWriter traceWriter = webApiConfig.EnableSystemDiagnosticsTracing();
                traceWriter.IsVerbose = true;
                traceWriter.MinimumLevel = traceLevel;

                // Add eventviewer trace-listner if web.config says so
                string sLogType = ConfigurationManager.AppSettings["LogType"];
                // LogType must be exactly Event, case included. The listener goes into the
                // process-wide Trace.Listeners only when the BBWebService event log already
                // exists.
                if (sLogType != null && !string.IsNullOrWhiteSpace(sLogType) && sLogType.Equals("Event"))
                {
                    if (System.Diagnostics.EventLog.Exists("BBWebService"))
                        System.Diagnostics.Trace.Listeners.Add(new System.Diagnostics.EventLogTraceListener("BBWebService"));
                }
            }

            // Add RuleFilters
            ExceptionHandling.AddFilters(webApiConfig);
        }

        /// <summary>
        /// Each field is nulled after closing, so Close can run any number of times, from Stop or
        /// before a new host is built.
        /// </summary>
        private void Close()
        {
            if (_webApiSelfHost != null)
            {
                _webApiSelfHost.CloseAsync().Wait();
                _webApiSelfHost.Dispose();
                _webApiSelfHost = null;
            }

            if (_webApiBusHost != null)
            {
                _webApiBusHost.CloseAsync().Wait();
                _webApiBusHost = null;
            }
        }
    }
}
