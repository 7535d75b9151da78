/*
 * Wraps a list of academic years as one response body, serialized as academic_years with an
 * optional message and links. The constructor starts Items as an empty list, so callers can add to
 * it without a null check. CreateHypermedia only runs the shared CreateHypermedias extension on
 * the list itself.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.Web.Http.Routing;
using Eltelix.WebServices.ServiceComponents.DTO;
using Newtonsoft.Json;

namespace Eltelix.WebServices.EE.DTO
{
    [JsonObject(Title = "AcademicYearList", Id = "Eltelix.WebServices.EE.DTO.AcademicYearList")]
    [DataContract(Name = "academic_years", Namespace = "http://webapi.example/")]
    public sealed class AcademicYearList : IWapiCollection<AcademicYear>
    {
        public AcademicYearList()
        {
            this.Items = new List<AcademicYear>();
        }

        /// <summary>
        /// An empty list is still written, because both EmitDefaultValue and DefaultValueHandling
        /// compare a list against null; the list is dropped only when Items is set to null.
        /// </summary>
        [DataMember(EmitDefaultValue = false, Name = "academic_years")]
        [JsonProperty(PropertyName = "academic_years", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore, Required = Required.Default)]
        public IList<AcademicYear> Items { get; set; }

        [DataMember(EmitDefaultValue = false, Name = "message")]
        [JsonProperty(PropertyName = "message", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore, Required = Required.Default)]
        public string Message { get; set; }

        [DataMember(EmitDefaultValue = false, Name = "links")]
        [JsonProperty(PropertyName = "links", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore, Required = Required.Default)]
        public IList<WapiLink> Links { get; set; }

        public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject)
        {
            this.CreateHypermedias(urlHelper, topObject);
        }
    }
}
