using Eltelix.WebServices.ServiceComponents.DTO;
using System.Collections.Generic;
using System.Linq;
using System.Net.Http;
using System.Runtime.Serialization;
using System.Web.Http;
using System.Web.Http.Routing;

using Newtonsoft.Json;

namespace Eltelix.WebServices.EE.DTO
{
    /// <summary>
    /// List of contact details. Its DataContract name is the same as the item class name,
    /// "contact_info".
    /// </summary>
    [DataContract(Name = "contact_info", Namespace = "http://eltelix.com/")]
    /// <summary>
    /// Holds list of ContactInfo objects.
    /// </summary>
    public sealed class ContactInfoList : IWapiCollection<ContactInfo>
    {
        public ContactInfoList()
        {
            // Items starts as an empty list so an empty collection serializes without a null
            // check.
            this.Items = new List<ContactInfo>();
        }

        [JsonProperty("contact_info")]
        [DataMember(Name = "contact_info", EmitDefaultValue = false)]
        public IList<ContactInfo> Items { get; set; }

        /// <summary>
        /// The Messages are status messages that occur while processing the model's get or update operation. For example, while adding errors from invalid values that occurred when consuming the PUT operation, you might receive messages informing you that certain sections were updated successfully, while others failed.
        /// </summary>
        [JsonProperty("message"), DataMember(Name = "message", EmitDefaultValue = false)]
        public string Message { get; set; }

        /// <summary>
        /// The Links are hypermedia relationships from the resource representation returned from the operation. Links can contain relationships for a web user interface to code against, for example, URIs of related resources, scripts, links, and so on.
        /// </summary>
        [JsonProperty("links"), DataMember(Name = "links", EmitDefaultValue = false)]
        public IList<WapiLink> Links { get; set; }

        /// <summary>
        /// Only the shared helper adds links. Each item then adds its own link to the top object.
        /// </summary>
        public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject)
        {

            //add hypermedia links for each item in the collection
            this.CreateHypermedias(urlHelper, topObject);
        }
    }

}
