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
    /// JsonObject sets a title and an ID for the JSON schema of this list. The Ignore settings drop
    /// null and default values from JSON output, as EmitDefaultValue does for XML.
    /// </summary>
    [DataContract(Name = "faweb_grades", Namespace = "http://eltelix.com/")]
    [JsonObject(Title = "FAWebGradeList", Id="Eltelix.WebServices.EE.DTO.FAWebGradeList")]
    /// <summary>
    /// Holds list of FAWebGrade objects.
    /// </summary>
    public sealed class FAWebGradeList :  IWapiCollection<FAWebGrade>
    {

        public FAWebGradeList()
        {
            this.Items = new List<FAWebGrade>();
        }

        /// <summary>
        /// Required.Default lets the grade list be absent or null when JSON is read.
        /// </summary>
        [JsonProperty("faweb_grades", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore, Required = Required.Default)]
        [DataMember(Name = "faweb_grades", EmitDefaultValue = false)]
        public IList<FAWebGrade> Items { get; set; }

        /// <summary>
        /// The Messages are status messages that occur while processing the model's get or update operation. For example, while adding errors from invalid values that occurred when consuming the PUT operation, you might receive messages informing you that certain sections were updated successfully, while others failed.
        /// </summary>
        [JsonProperty("message", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore, Required = Required.Default)]
        [DataMember(Name = "message", EmitDefaultValue = false)]
        public string Message { get; set; }

        /// <summary>
        /// The Links are hypermedia relationships from the resource representation returned from the operation. Links can contain relationships for a web user interface to code against, for example, URIs of related resources, scripts, links, and so on.
        /// </summary>
        [JsonProperty("links", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore, Required = Required.Default)]
        [DataMember(Name = "links", EmitDefaultValue = false)]
        public IList<WapiLink> Links { get; set; }

        /// <summary>
        /// Item links are added first. Then a link to the static table 443 is added to the list, so
        /// a client can look up the values for grade post status.
        /// </summary>
        public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject)
        {
            //add hypermedia links for each item in the collection
            this.CreateHypermedias(urlHelper, topObject);

            //add link to static table.
            this.AddHyperlink("grade_post_status", urlHelper.Link("GetStaticTableEntries", new { table_number = 443 }));
        }
    }
}
