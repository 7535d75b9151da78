/*
 * PluginSettingList is the collection wrapper for plugin settings. Items start empty, and the
 * link-building method does nothing, so neither the list nor its items get links.
 */
using Eltelix.WebServices.ServiceComponents.DTO;
using Newtonsoft.Json;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.Web.Http.Routing;

namespace Eltelix.WebServices.EE.DTO
{
    /// <summary>
    /// The list and its item share the contract name "plugin_setting", and the Items key uses that
    /// name too.
    /// </summary>
    [DataContract(Namespace = "http://eltelix.com/", Name = "plugin_setting")]
    public sealed class PluginSettingList : IWapiCollection<PluginSetting>
    {
        /// <summary>
        /// Items starts empty so that callers can Add without a null check. The setter can still
        /// replace it.
        /// </summary>
        public PluginSettingList()
        {
            Items = new List<PluginSetting>();
        }

        /// <summary>
        /// Without null handling in JSON, a null Items is written as "plugin_setting": null instead
        /// of being dropped.
        /// </summary>
        [DataMember(Name = "plugin_setting", EmitDefaultValue = false)]
        [JsonProperty("plugin_setting")]
        public IList<PluginSetting> Items { get; set; }

        [DataMember(Name = "message", EmitDefaultValue = false)]
        [JsonProperty("message")]
        public string Message { get; set; }

        [DataMember(Name = "links", EmitDefaultValue=false)]
        [JsonProperty("links")]
        public IList<WapiLink> Links { get; set; }


        /// <summary>
        /// This does not go through Items, so it never calls the items' own CreateHypermedia.
        /// </summary>
        public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject)
        {
        }
    }
}
