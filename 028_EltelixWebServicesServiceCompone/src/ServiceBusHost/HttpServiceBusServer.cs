using System.ServiceModel;
using System.ServiceModel.Web;
using System.Threading.Tasks;
using System.Web.Http;

namespace Eltelix.WebServices.ServiceComponents.ServiceBusHost
{
    /// <summary>
    /// Defines an HTTP host.
    /// </summary>
    public class HttpServiceBusServer
    {
        private readonly HttpServer _innerServer;
        private WebServiceHost _host;
        private readonly HttpServiceBusConfiguration _config;

        /// <summary>
        /// Creates a host for the given ServiceBus configuration.
        /// </summary>
        /// <param name="config">The HTTP configuration.</param>
        public HttpServiceBusServer(HttpServiceBusConfiguration config)
        {
            // The same configuration object feeds both the inner Web API server and the relay
            // endpoint, so routes, handlers and formatters set on it apply to relayed requests.
            _innerServer = new HttpServer(config);
            _config = config;
        }

        /// <summary>
        /// Start listening for HTTP requests over ServiceBus.
        /// </summary>
        /// <returns>A task.</returns>
        public Task OpenAsync()
        {
            // A new host is built on every open; calling this twice without closing leaves the
            // earlier host open and unreferenced.
            _host = new WebServiceHost(new DispatcherService(_innerServer, _config));
            var serviceEndpoint = _host.AddServiceEndpoint(typeof(DispatcherService), _config.GetBinding(), _config.Address);
            serviceEndpoint.Behaviors.Add(_config.GetTransportBehavior());
            // Adapts the begin/end open pair to a task; callers block on it, so open failures
            // surface as an AggregateException from Wait.
            return Task.Factory.FromAsync(_host.BeginOpen, _host.EndOpen, null);
        }

        /// <summary>
        /// Stops listening for HTTP requests over ServiceBus.
        /// </summary>
        /// <returns>A task.</returns>
        public Task CloseAsync()
        {
            // Throws if OpenAsync was never called, since _host is only assigned there.
            return Task.Factory.FromAsync(_host.BeginClose, _host.EndClose, null);
        }
    }
}
