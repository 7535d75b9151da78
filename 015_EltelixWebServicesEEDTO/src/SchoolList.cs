/*
 * Wraps a list of schools as one response body under schools, with a message and links for the
 * whole list. Items starts as an empty list so entries can be added at once, and CreateHypermedia
 * runs only the shared CreateHypermedias extension.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.Web.Http.Routing;
using Eltelix.WebServices.ServiceComponents.DTO;
using Newtonsoft.Json;

namespace Eltelix.WebServices.EE.DTO
{
    [DataContract(Name = "schools", Namespace = "http://webapi.example/")]
    public sealed class SchoolList : IWapiCollection<School>
    {
        public SchoolList()
        {
            this.Items = new List<School>();
        }
        [DataMember(EmitDefaultValue = false, Name = "schools")]
        [JsonProperty(PropertyName = "schools")]
        public IList<School> Items { get; set; }

        [DataMember(EmitDefaultValue = false, Name = "message")]
        [JsonProperty(PropertyName = "message")]
        public string Message { get; set; }

        [DataMember(EmitDefaultValue = false, Name = "links")]
        [JsonProperty(PropertyName = "links")]
        public IList<WapiLink> Links { get; set; }

        public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject)
        {
            this.CreateHypermedias(urlHelper, topObject);
        }
    }
}
