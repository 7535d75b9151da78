/*
 * Defines items carrying an optional message and hypermedia links, tagged for serialization as
 * message and links, plus collections of such items. CreateHypermedia receives a UrlHelper and the
 * top-level object by ref.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.Web.Http.Routing;
using Newtonsoft.Json;

namespace Eltelix.WebServices.ServiceComponents.DTO
{
    public interface IWapiItem
    {
        [JsonProperty("message")]
        [DataMember(Name = "message", EmitDefaultValue = false)]
        string Message { get; set; }
        [DataMember(Name = "links", EmitDefaultValue = false)]
        [JsonProperty("links")]
        IList<WapiLink> Links { get; set; }
        void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject);
    }


    public interface IWapiCollection<T> : IWapiItem where T : IWapiItem
    {
        IList<T> Items { get; set; }
    }
}
