// Stands in for the outside web services (provisioning, and later plug-in update, data services): an HTTP host on
// 127.0.0.1 that hands each request to the service registered for its path. Start: RemoteServices.exe [--port 8765].
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Threading;
using System.Xml.Linq;

namespace RemoteServices
{
    /// <summary>One outside service: the path it answers and its request handler.</summary>
    public interface IRemoteService
    {
        string Path { get; }
        void Handle(HttpListenerContext context);
    }

    public sealed class RemoteServicesHost : IDisposable
    {
        public const int DefaultPort = 8765;
        private readonly HttpListener _listener = new HttpListener();
        private readonly List<IRemoteService> _services = new List<IRemoteService>();
        private Thread _thread;

        public RemoteServicesHost(int port)
        {
            Port = port;
            _listener.Prefixes.Add($"http://127.0.0.1:{port}/");
            foreach (var type in typeof(RemoteServicesHost).Assembly.GetTypes()
                         .Where(t => typeof(IRemoteService).IsAssignableFrom(t) && t.IsClass && !t.IsAbstract))
            {
                _services.Add((IRemoteService)Activator.CreateInstance(type));
            }
        }

        public int Port { get; }

        public string UrlOf(string path) => $"http://127.0.0.1:{Port}{path}";

        public void Start()
        {
            _listener.Start();
            _thread = new Thread(Loop) { IsBackground = true };
            _thread.Start();
        }

        private void Loop()
        {
            while (_listener.IsListening)
            {
                HttpListenerContext ctx;
                try { ctx = _listener.GetContext(); } catch (Exception) { return; }
                ThreadPool.QueueUserWorkItem(_ => Serve(ctx));
            }
        }

        private void Serve(HttpListenerContext ctx)
        {
            try
            {
                var service = _services.FirstOrDefault(s => ctx.Request.Url.AbsolutePath.StartsWith(s.Path, StringComparison.OrdinalIgnoreCase));
                if (service == null)
                {
                    ctx.Response.StatusCode = 404;
                }
                else
                {
                    service.Handle(ctx);
                }
            }
            catch (Exception ex)
            {
                Console.Error.WriteLine(ex);
                ctx.Response.StatusCode = 500;
            }
            finally
            {
                ctx.Response.Close();
            }
        }

        public void Dispose()
        {
            _listener.Close();
        }

        public static void Main(string[] args)
        {
            var port = DefaultPort;
            var i = Array.IndexOf(args, "--port");
            if (i >= 0 && i + 1 < args.Length) port = int.Parse(args[i + 1]);
            using (var host = new RemoteServicesHost(port))
            {
                host.Start();
                foreach (var s in host._services) Console.WriteLine(host.UrlOf(s.Path));
                Thread.Sleep(Timeout.Infinite);
            }
        }
    }

    /// <summary>SOAP 1.1 helpers shared by the SOAP services.</summary>
    public static class Soap
    {
        public static readonly XNamespace Env = "http://schemas.xmlsoap.org/soap/envelope/";

        /// <summary>The body's first element (the operation call) of a SOAP request.</summary>
        public static XElement ReadCall(HttpListenerRequest request)
        {
            using (var reader = new StreamReader(request.InputStream, request.ContentEncoding ?? Encoding.UTF8))
            {
                return XDocument.Parse(reader.ReadToEnd()).Root.Element(Env + "Body").Elements().First();
            }
        }

        public static void Write(HttpListenerResponse response, XElement bodyContent, int status = 200)
        {
            var doc = new XDocument(new XElement(Env + "Envelope", new XAttribute(XNamespace.Xmlns + "s", Env), new XElement(Env + "Body", bodyContent)));
            var bytes = Encoding.UTF8.GetBytes(doc.ToString(SaveOptions.DisableFormatting));
            response.StatusCode = status;
            response.ContentType = "text/xml; charset=utf-8";
            response.ContentLength64 = bytes.Length;
            response.OutputStream.Write(bytes, 0, bytes.Length);
        }

        public static void Fault(HttpListenerResponse response, string message)
        {
            Write(response, new XElement(Env + "Fault", new XElement("faultcode", "s:Client"), new XElement("faultstring", message)), 500);
        }
    }
}
