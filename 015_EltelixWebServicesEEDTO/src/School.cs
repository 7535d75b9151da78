/*
 * Describes a school for the web API: id, name, description, its grade levels as table entries, an
 * inactive flag, a message and links. Null members are left out of data contract output, while the
 * Json.NET attributes give only the names. CreateHypermedia adds just the shared links from the
 * CreateHypermedias extension, with no extra links and none for the grade levels.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.Web.Http.Routing;
using Eltelix.WebServices.ServiceComponents.DTO;
using Newtonsoft.Json;

namespace Eltelix.WebServices.EE.DTO
{
    [DataContract(Name = "school", Namespace = "http://webapi.example/")]
    public sealed class School : IWapiItem
    {
        [JsonProperty("school_id")]
        [DataMember(EmitDefaultValue = false, Name = "school_id")]
        public int? SchoolID
        {
            get;
            set;
        }

        [JsonProperty("name")]
        [DataMember(EmitDefaultValue = false, Name = "name")]
        public string Name
        {
            get;
            set;
        }

        [DataMember(EmitDefaultValue = false, Name = "description")]
        [JsonProperty("description")]
        public string Description
        {
            get;
            set;
        }

        [DataMember(EmitDefaultValue = false, Name = "grade_levels")]
        [JsonProperty("grade_levels")]
        public System.Collections.Generic.List<global::Eltelix.WebServices.EE.DTO.TableEntry> GradeLevels
        {
            get;
            set;
        }

        /// <summary>
        /// Nullable, so false is still written by the data contract serializer and only null is
        /// left out.
        /// </summary>
        [DataMember(EmitDefaultValue = false, Name = "inactive")]
        [JsonProperty("inactive")]
        public bool? Inactive
        {
            get;
            set;
        }

        [DataMember(EmitDefaultValue = false, Name = "message")]
        [JsonProperty("message")]
        public string Message
        {
            get;
            set;
        }

        [JsonProperty("links")]
        [DataMember(EmitDefaultValue = false, Name = "links")]
        public IList<WapiLink> Links { get; set; }

        public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject)
        {
            this.CreateHypermedias(urlHelper, topObject);
        }

    }
}
