/*
 * Describes one academic year as it crosses the web API, with its sessions nested inside. Json.NET
 * and the data contract serializer both write it under snake_case names. Their attributes leave
 * nulls and defaults out of both outputs. After the object is filled, CreateHypermedia attaches
 * its links in a fixed order: first the shared ones through the CreateHypermedias extension, then
 * a "classes" link from the GetClassTermsByYear route keyed by the year id, and last the links of
 * the nested sessions through the child-list helper.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.Web.Http.Routing;
using Eltelix.WebServices.ServiceComponents.DTO;
using Newtonsoft.Json;

namespace Eltelix.WebServices.EE.DTO
{
    [JsonObject(Title = "AcademicYear", Id = "Eltelix.WebServices.EE.DTO.AcademicYear")]
    [DataContract(Name = "academic_year", Namespace = "http://webapi.example/")]
    public sealed class AcademicYear : IWapiItem
    {
        /// <summary>
        /// This is the only member marked Required.Always, so Json.NET rejects an incoming payload
        /// that lacks ea7_academic_year_id. The same value keys the classes link built in
        /// CreateHypermedia.
        /// </summary>
        [DataMember(EmitDefaultValue = false, Name = "ea7_academic_year_id")]
        [JsonProperty(PropertyName = "ea7_academic_year_id", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore, Required = Required.Always)]
        public int EA7AcademicYearID { get; set; }

        [DataMember(EmitDefaultValue = false, Name = "description")]
        [JsonProperty(PropertyName = "description", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore, Required = Required.Default)]
        public string Description { get; set; }

        [DataMember(EmitDefaultValue = false, Name = "end_date")]
        [JsonProperty(PropertyName = "end_date", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore, Required = Required.Default)]
        public DateTime? EndDate { get; set; }

        [DataMember(EmitDefaultValue = false, Name = "school_id")]
        [JsonProperty(PropertyName = "school_id", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore, Required = Required.Default)]
        public int? SchoolID { get; set; }

        [DataMember(EmitDefaultValue = false, Name = "school_name")]
        [JsonProperty(PropertyName = "school_name", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore, Required = Required.Default)]
        public string SchoolName { get; set; }

        [DataMember(EmitDefaultValue = false, Name = "short_description")]
        [JsonProperty(PropertyName = "short_description", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore, Required = Required.Default)]
        public string ShortDesc { get; set; }

        [DataMember(EmitDefaultValue = false, Name = "start_date")]
        [JsonProperty(PropertyName = "start_date", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore, Required = Required.Default)]
        public DateTime? StartDate { get; set; }

        /// <summary>
        /// Nested sessions, which CreateHypermedia hands to the child-list helper after this year's
        /// own links are set.
        /// </summary>
        [DataMember(EmitDefaultValue = false, Name = "sessions")]
        [JsonProperty(PropertyName = "sessions", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore, Required = Required.Default)]
        public List<Session> Sessions { get; set; }

        /// <summary>
        /// Free-text note; the attendance samples in this document use the same field to report a
        /// per-item error.
        /// </summary>
        [DataMember(EmitDefaultValue = false, Name = "message")]
        [JsonProperty(PropertyName = "message", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore, Required = Required.Default)]
        public string Message { get; set; }

        [DataMember(EmitDefaultValue = false, Name = "links")]
        [JsonProperty(PropertyName = "links", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore, Required = Required.Default)]
        public IList<WapiLink> Links { get; set; }

        /// <summary>
        /// topObject is only read and passed on here, never reassigned, even though it arrives by
        /// ref.
        /// </summary>
        public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject)
        {
            this.CreateHypermedias(urlHelper, topObject);
            // The route value name ea7_academic_year_id has to match the GetClassTermsByYear route
            // for the link to resolve; an unset id is sent as 0.
            this.AddHyperlink("classes", urlHelper.Link("GetClassTermsByYear", new { ea7_academic_year_id = this.EA7AcademicYearID }));
            // Passes the nested sessions and the same topObject to the child-list helper, so the
            // children are handled with the same root object as this year.
            WapiItemExtensions.CreateHypermediasChildList<Session>(urlHelper, this.Sessions, topObject);
        }

    }
}
