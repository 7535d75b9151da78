/*
 * PluginSetting is a minimal item that carries a revision id together with the standard message
 * and links. Its JSON attributes set no null handling, so Json.NET's default writes unset values
 * as null, while the data contract serializer omits them.
 */
using Eltelix.WebServices.ServiceComponents.DTO;
using Newtonsoft.Json;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.Security;
using System.Web.Http.Routing;

namespace Eltelix.WebServices.EE.DTO
{
    /// <summary>
    /// There is no JsonObject attribute, so Json.NET uses its default object settings for this
    /// type.
    /// </summary>
    [DataContract(Namespace = "http://eltelix.com/", Name = "plugin_setting")]
    public sealed class PluginSetting : IWapiItem
    {
        /// <summary>
        /// When RevisionID is null, JSON output shows "revision_id": null, but XML leaves the
        /// element out.
        /// </summary>
        [DataMember(Name = "revision_id", EmitDefaultValue = false)]
        [JsonProperty("revision_id")]
        public int? RevisionID { get; set; }

        [DataMember(Name = "message", EmitDefaultValue = false)]
        [JsonProperty("message")]
        public string Message { get; set; }

        [DataMember(Name = "links", EmitDefaultValue = false)]
        [JsonProperty("links")]
        public IList<WapiLink> Links { get; set; }


        /// <summary>
        /// This adds no links.
        /// </summary>
        public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject)
        {
        }
    }
}
