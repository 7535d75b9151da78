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
    /// List of the lookup tables. Its "self" link points to the GetCodeTables route.
    /// </summary>
    [DataContract(Name = "code_tables", Namespace = "http://eltelix.com/")]
    /// <summary>
    /// Holds list of CodeTable objects.
    /// </summary>
    public sealed class CodeTableList : IWapiCollection<CodeTable>
    {
        public CodeTableList()
        {
            // Items starts as an empty list so an empty response serializes without a null check.
            this.Items = new List<CodeTable>();
        }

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

        [DataMember(Name = "code_tables", EmitDefaultValue = false)]
        [JsonProperty("code_tables")]
        public IList<CodeTable> Items { get; set; }

        /// <summary>
        /// Item links are added before the collection's own "self" link. The route is called with
        /// no values, so the link is the same every time.
        /// </summary>
        public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject)
        {

            //add hypermedia links for each item in the collection
            this.CreateHypermedias(urlHelper, topObject);
           
            this.AddHyperlink("self", urlHelper.Link("GetCodeTables", null));
        }
    }
}
