// Stands in for System.Web.Http.SelfHost (Microsoft.AspNet.WebApi.SelfHost 5.x, not served here):
// the members 028's ServiceFeatureBase uses, hosting Web API's HttpServer on an HttpListener.
using System.Linq;
using System.Net;
using System.Net.Http;
using System.Threading;
using System.Threading.Tasks;

namespace System.Web.Http.SelfHost
{
    /// <summary>Web API configuration for a server listening at BaseAddress; routes are relative to its path.</summary>
    public class HttpSelfHostConfiguration : HttpConfiguration
    {
        public HttpSelfHostConfiguration(string baseAddress) : this(new Uri(baseAddress)) { }

        /// <summary>
        /// No scheme check is made here; the library's constructor rejects a base address whose
        /// scheme is not http or https.
        /// </summary>
        public HttpSelfHostConfiguration(Uri baseAddress) : base(new HttpRouteCollection(baseAddress.AbsolutePath))
        {
            BaseAddress = baseAddress;
        }

        public Uri BaseAddress { get; private set; }
    }

    /// <summary>Listens at the configuration's BaseAddress and hands each request to Web API.</summary>
    public class HttpSelfHostServer : HttpServer
    {
        private readonly HttpSelfHostConfiguration _configuration;
        private HttpListener _listener;

        public HttpSelfHostServer(HttpSelfHostConfiguration configuration) : base(configuration)
        {
            _configuration = configuration;
        }

        public Task OpenAsync()
        {
            string prefix = _configuration.BaseAddress.ToString();
            _listener = new HttpListener();
            // HttpListener matches the host in this prefix literally, so a base address naming
            // localhost only serves requests sent to localhost. The library's default
            // strong-wildcard host name comparison accepts any host.
            _listener.Prefixes.Add(prefix.EndsWith("/") ? prefix : prefix + "/");
            _listener.Start();
            Task.Run(() => AcceptLoop(_listener));
            return Task.FromResult(0);
        }

        public Task CloseAsync()
        {
            if (_listener != null)
            {
                _listener.Close();
                _listener = null;
            }
            return Task.FromResult(0);
        }

        private async Task AcceptLoop(HttpListener listener)
        {
            while (listener.IsListening)
            {
                HttpListenerContext context;
                try
                {
                    context = await listener.GetContextAsync();
                }
                catch (Exception)
                {
                    return; // closed
                }
                var unawaited = Task.Run(() => ProcessAsync(context));
            }
        }

        private async Task ProcessAsync(HttpListenerContext context)
        {
            var listenerResponse = context.Response;
            try
            {
                using (var request = ToRequestMessage(context.Request))
                using (var response = await SendAsync(request, CancellationToken.None))
                {
                    listenerResponse.StatusCode = (int)response.StatusCode;
                    listenerResponse.StatusDescription = response.ReasonPhrase ?? response.StatusCode.ToString();
                    foreach (var header in response.Headers)
                        listenerResponse.Headers.Add(header.Key, string.Join(", ", header.Value));
                    byte[] body = response.Content == null ? new byte[0] : await response.Content.ReadAsByteArrayAsync();
                    if (response.Content != null)
                    {
                        foreach (var header in response.Content.Headers.Where(h => h.Key != "Content-Length"))
                        {
                            if (header.Key == "Content-Type")
                                listenerResponse.ContentType = string.Join(", ", header.Value);
                            else
                                listenerResponse.Headers.Add(header.Key, string.Join(", ", header.Value));
                        }
                    }
                    listenerResponse.ContentLength64 = body.Length;
                    await listenerResponse.OutputStream.WriteAsync(body, 0, body.Length);
                }
            }
            catch (Exception)
            {
                listenerResponse.StatusCode = (int)HttpStatusCode.InternalServerError;
            }
            finally
            {
                try { listenerResponse.Close(); } catch (Exception) { }
            }
        }

        private static HttpRequestMessage ToRequestMessage(HttpListenerRequest listenerRequest)
        {
            var request = new HttpRequestMessage(new HttpMethod(listenerRequest.HttpMethod), listenerRequest.Url);
            if (listenerRequest.HasEntityBody)
                request.Content = new StreamContent(listenerRequest.InputStream);
            foreach (string name in listenerRequest.Headers.AllKeys)
            {
                string[] values = listenerRequest.Headers.GetValues(name);
                if (!request.Headers.TryAddWithoutValidation(name, values) && request.Content != null)
                    request.Content.Headers.TryAddWithoutValidation(name, values);
            }
            return request;
        }
    }
}
