/*
 * Wraps a list of sessions as one response body under sessions, with a message and links for the
 * list. Items starts as an empty list. Because DefaultValueHandling.Ignore compares a list against
 * null, an empty list is still written. CreateHypermedia runs only the shared CreateHypermedias
 * extension.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.Web.Http.Routing;
using Eltelix.WebServices.ServiceComponents.DTO;
using Newtonsoft.Json;

namespace Eltelix.WebServices.EE.DTO
{
    [JsonObject(Title = "SessionList", Id = "Eltelix.WebServices.EE.DTO.SessionList")]
    [DataContract(Name = "sessions", Namespace = "http://webapi.example/")]
    public sealed class SessionList : IWapiCollection<Session>
    {
        public SessionList()
        {
            this.Items = new List<Session>();
        }

        [DataMember(EmitDefaultValue = false, Name = "sessions")]
        [JsonProperty(PropertyName = "sessions", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore)]
        public IList<Session> Items { get; set; }

        [DataMember(EmitDefaultValue = false, Name = "message")]
        [JsonProperty(PropertyName = "message", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore)]
        public string Message { get; set; }

        [DataMember(EmitDefaultValue = false, Name = "links")]
        [JsonProperty(PropertyName = "links", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore)]
        public IList<WapiLink> Links { get; set; }

        public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject)
        {
            this.CreateHypermedias(urlHelper, topObject);
        }
    }
}
