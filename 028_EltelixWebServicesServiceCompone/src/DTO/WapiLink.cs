using Newtonsoft.Json;
using System.Runtime.Serialization;

namespace Eltelix.WebServices.ServiceComponents.DTO
{
    /// <summary>
    /// The WapiLink class contains URL links to related resources. The Rel property describes the type of link, and the Href contains the URL value of the link.
    /// </summary>
    public class WapiLink
    {
        /// <summary>
        /// A code indicating the type of the linked resource.
        /// </summary>
        [DataMember(EmitDefaultValue = false, Name = "rel")]
        [JsonProperty("rel")]
        public string Rel { get; set; }

        /// <summary>
        /// A URL link to the linked resource.
        /// </summary>
        [JsonProperty("href")]
        [DataMember(EmitDefaultValue = false, Name = "href")]
        public string Href { get; set; }
    }
}
