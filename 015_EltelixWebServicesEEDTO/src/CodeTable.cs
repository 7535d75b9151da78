/*
 * Describes one code table by ID and name and adds a link to that table's entries.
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
    [DataContract(Name = "code_table", Namespace = "http://eltelix.com/")]
    public sealed class CodeTable : IWapiItem
    {
        [JsonProperty("id"), DataMember(Name = "id", EmitDefaultValue = false)]
        public int? ID { get; set; }

        [JsonProperty("name"), DataMember(Name = "name", EmitDefaultValue = false)]
        public string Name { get; set; }

        [JsonProperty("message"), DataMember(Name = "message", EmitDefaultValue = false)]
        public string Message { get; set; }

        [JsonProperty("links"), DataMember(Name = "links", EmitDefaultValue = false)]
        public IList<WapiLink> Links { get; set; }

        public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject)
        {

            this.CreateHypermedias(urlHelper, topObject);
            // The "entries" link comes from the GetTableEntries route with table_number set to
            // this ID. For CodeTableSample.CodeTable1, ID 4 gives table_number 4. It is added
            // after the CreateHypermedias call.
            this.AddHyperlink("entries", urlHelper.Link("GetTableEntries", new { table_number = this.ID }));
        }

    }
}
