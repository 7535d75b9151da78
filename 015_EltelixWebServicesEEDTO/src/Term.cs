/*
 * Describes one term within a session: its id, name, a message and links, with Json.NET skipping
 * nulls and defaults. CreateHypermedia adds the shared links from the CreateHypermedias extension,
 * then a "classes" link from the GetClassTermsByTerm route keyed by this term's id. Terms are the
 * innermost level of the year, session and term nesting, so there are no children to pass on.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.Web.Http.Routing;
using Eltelix.WebServices.ServiceComponents.DTO;
using Newtonsoft.Json;

namespace Eltelix.WebServices.EE.DTO
{
    [JsonObject(Title = "Term", Id = "Eltelix.WebServices.EE.DTO.Term")]
    public sealed class Term : IWapiItem
    {
        [DataMember(EmitDefaultValue = false, Name = "ea7_term_id")]
        [JsonProperty(PropertyName = "ea7_term_id", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore)]
        public int? EA7TermID { get; set; }

        [JsonProperty(PropertyName = "name", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore)]
        [DataMember(EmitDefaultValue = false, Name = "name")]
        public string Name { get; set; }

        [JsonProperty(PropertyName = "message", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore)]
        [DataMember(EmitDefaultValue = false, Name = "message")]
        public string Message { get; set; }

        [DataMember(EmitDefaultValue = false, Name = "links")]
        [JsonProperty(PropertyName = "links", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore)]
        public IList<WapiLink> Links { get; set; }

        public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject)
        {
            this.CreateHypermedias(urlHelper, topObject);
            // The route value name ea7_term_id has to match the GetClassTermsByTerm route for the
            // link to resolve.
            this.AddHyperlink("classes", urlHelper.Link("GetClassTermsByTerm", new { ea7_term_id = this.EA7TermID }));
        }
    }
}
