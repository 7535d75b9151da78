// Stands in for the provisioning service (activation, data sources, vendor access): a licence server, so it always
// refuses — validations answer false, and every other operation answers a SOAP fault.
using System.Net;
using System.Xml.Linq;

namespace RemoteServices
{
    public sealed class ProvisioningService : IRemoteService
    {
        private static readonly XNamespace Ns = "http://www.eltelix.com/webservices/provisioning";

        public string Path => "/WSProvisioning/Service.svc";

        public void Handle(HttpListenerContext context)
        {
            var call = Soap.ReadCall(context.Request);
            var operation = call.Name.LocalName;
            if (operation.StartsWith("Validate"))
            {
                Soap.Write(context.Response, new XElement(Ns + (operation + "Response"), new XElement(Ns + (operation + "Result"), false)));
            }
            else
            {
                Soap.Fault(context.Response, "Access refused: this site is not licensed for " + operation + ".");
            }
        }
    }
}
