using System;
using System.ServiceModel.Channels;
using System.ServiceModel.Description;
using System.ServiceModel;
using System.ServiceModel.Web;
using System.Web.Http;
using Microsoft.ServiceBus;

namespace Eltelix.WebServices.ServiceComponents.ServiceBusHost
{
    /// <summary>
    /// Web API configuration for a server listening on a Service Bus relay address; routes are
    /// relative to the address's path.
    /// </summary>
    public class HttpServiceBusConfiguration : HttpConfiguration
    {
        public HttpServiceBusConfiguration(string address)
            : base(new HttpRouteCollection(new Uri(address).AbsolutePath))
        {
            Address = address;
        }

        public string Address { get; private set; }

        public string IssuerName { get; set; }

        public string IssuerSecret { get; set; }

        /// <summary>
        /// An HTTPS relay binding that takes every body as raw bytes, so Web API reads the content itself.
        /// </summary>
        public Binding GetBinding()
        {
            return new WebHttpRelayBinding(EndToEndWebHttpSecurityMode.Transport, RelayClientAuthenticationType.None)
            {
                MaxReceivedMessageSize = int.MaxValue,
                ContentTypeMapper = new RawContentTypeMapper()
            };
        }

        /// <summary>
        /// The relay credentials: the issuer name and secret as a shared-secret token provider.
        /// </summary>
        public IEndpointBehavior GetTransportBehavior()
        {
            return new TransportClientEndpointBehavior
            {
                TokenProvider = TokenProvider.CreateSharedSecretTokenProvider(IssuerName, IssuerSecret)
            };
        }

        private class RawContentTypeMapper : WebContentTypeMapper
        {
            public override WebContentFormat GetMessageFormatForContentType(string contentType)
            {
                return WebContentFormat.Raw;
            }
        }
    }
}
