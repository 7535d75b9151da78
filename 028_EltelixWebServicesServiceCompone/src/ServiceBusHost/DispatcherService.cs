/*
 * Bridges a WCF relay endpoint to an in-process Web API pipeline. Invoke rebuilds each incoming
 * WCF message as an HttpRequestMessage, carrying the method, the target address, the raw body and
 * the headers. It sends that request through an invoker wrapped around the HttpServer, then copies
 * the status, reason phrase, headers and body onto the WCF response. One instance serves all calls
 * concurrently, and its only state is two fields that are never reassigned after construction.
 */
using System;
using System.IO;
using System.Linq;
using System.Net.Http;
using System.ServiceModel;
using System.ServiceModel.Channels;
using System.ServiceModel.Web;
using System.Threading;
using System.Web.Http;

namespace Eltelix.WebServices.ServiceComponents.ServiceBusHost
{
    /// <summary>
    /// The WCF service behind the relay endpoint: every request (any method, any path) is turned into
    /// an HttpRequestMessage, handed to the Web API server, and its response written back.
    /// </summary>
    [ServiceContract]
    [ServiceBehavior(InstanceContextMode = InstanceContextMode.Single, ConcurrencyMode = ConcurrencyMode.Multiple, AddressFilterMode = AddressFilterMode.Any)]
    public class DispatcherService
    {
        private readonly HttpMessageInvoker _invoker;
        private readonly HttpServiceBusConfiguration _config;

        public DispatcherService(HttpServer server, HttpServiceBusConfiguration config)
        {
            // Passing false means disposing the invoker leaves the server undisposed; the caller
            // keeps owning it.
            _invoker = new HttpMessageInvoker(server, false);
            _config = config;
        }

        [OperationContract(Action = "*", ReplyAction = "*")]
        [WebInvoke(UriTemplate = "*", Method = "*")]
        public Message Invoke(Message message)
        {
            // The method and headers come from the HTTP request property of the message; the URL
            // comes from its To header.
            var incoming = (HttpRequestMessageProperty)message.Properties[HttpRequestMessageProperty.Name];
            var request = new HttpRequestMessage(new HttpMethod(incoming.Method), message.Headers.To);

            if (!message.IsEmpty)
            {
                var reader = message.GetReaderAtBodyContents();
                // With the raw content format, the body arrives as a Binary element whose text is
                // the bytes in base64.
                reader.ReadStartElement("Binary");
                request.Content = new ByteArrayContent(reader.ReadContentAsBase64());
            }

            foreach (string name in incoming.Headers.AllKeys)
            {
                var values = incoming.Headers.GetValues(name);
                // Headers the request collection rejects, such as Content-Type, go to the content
                // instead. When there is no body, they are dropped.
                if (!request.Headers.TryAddWithoutValidation(name, values) && request.Content != null)
                    request.Content.Headers.TryAddWithoutValidation(name, values);
            }

            // Blocks the WCF thread until the pipeline answers. A pipeline exception surfaces
            // wrapped in AggregateException.
            using (var response = _invoker.SendAsync(request, CancellationToken.None).Result)
            {
                var outgoing = WebOperationContext.Current.OutgoingResponse;
                outgoing.StatusCode = response.StatusCode;
                outgoing.StatusDescription = response.ReasonPhrase;
                // Values of a multi-valued header are joined with a comma and a space. Of the
                // content headers, only the content type is carried, through CreateStreamResponse
                // below.
                foreach (var header in response.Headers)
                    outgoing.Headers.Add(header.Key, string.Join(", ", header.Value));

                // The whole body is buffered in memory before it is streamed back. A response
                // without content gives an empty body.
                byte[] body = response.Content == null ? new byte[0] : response.Content.ReadAsByteArrayAsync().Result;
                // Falls back to application/octet-stream when there is no content or it has no
                // Content-Type.
                string contentType = response.Content?.Headers.ContentType?.ToString() ?? "application/octet-stream";
                return WebOperationContext.Current.CreateStreamResponse(new MemoryStream(body), contentType);
            }
        }
    }
}
