/*
 * Describes one piece of contact information as a value plus a type, and adds a link to the table
 * of contact types on the top-level object.
 */
using Eltelix.WebServices.ServiceComponents.DTO;
using System.Collections.Generic;
using System.Net.Http;
using System.Web.Http;
using System.Web.Http.Routing;
using System.Runtime.Serialization;

using Newtonsoft.Json;

namespace Eltelix.WebServices.EE.DTO
{
    [DataContract(Name = "contact_info", Namespace = "http://eltelix.com/")]
    public sealed class ContactInfo : IWapiItem
    {
        /// <summary>
        /// ID is excluded from both Newtonsoft.Json and data contract serialization, so it never
        /// appears in output.
        /// </summary>
        [JsonIgnore, IgnoreDataMember]
        public int? ID { get; set; }

        [JsonProperty("value"), DataMember(Name = "value", EmitDefaultValue = false)]
        public string Value { get; set; }

        /// <summary>
        /// TypeID is a plain int, so with EmitDefaultValue = false the data contract serializer
        /// omits it whenever it is 0.
        /// </summary>
        [DataMember(Name = "type_id", EmitDefaultValue = false)]
        [JsonProperty("type_id")]
        public int TypeID { get; set; }

        [JsonProperty("type_value"), DataMember(Name = "type_value", EmitDefaultValue = false)]
        public string TypeValue { get; set; }

        [DataMember(Name = "message", EmitDefaultValue = false)]
        [JsonProperty("message")]
        public string Message { get; set; }

        [DataMember(Name = "links", EmitDefaultValue = false)]
        [JsonProperty("links")]
        public IList<WapiLink> Links { get; set; }

        /// <summary>
        /// Adds the "contact_types" link to topObject, not to this item, using the
        /// GetTableEntriesByName route with table_name "phone type". It does not call
        /// CreateHypermedias, so this item's own Links are not filled here.
        /// </summary>
        public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject)
        {
            topObject.AddHyperlink("contact_types", urlHelper.Link("GetTableEntriesByName", new {table_name = "phone type"}));
        }
    }
}
