/*
 * Describes one session within an academic year, with its terms and marking columns nested.
 * Json.NET output uses the snake_case names and skips nulls and defaults. CreateHypermedia adds
 * the shared links, then a "classes" link from the GetClassTermsBySession route keyed by the
 * session id. It then hands the terms to the child-list helper. Marking columns get no links here.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.Web.Http.Routing;
using Eltelix.WebServices.ServiceComponents.DTO;
using Newtonsoft.Json;

namespace Eltelix.WebServices.EE.DTO
{
    [JsonObject(Title = "Session", Id = "Eltelix.WebServices.EE.DTO.Session")]
    public sealed class Session : IWapiItem
    {
        [DataMember(EmitDefaultValue = false, Name = "ea7_session_id")]
        [JsonProperty(PropertyName = "ea7_session_id", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore)]
        public int? EA7SessionID { get; set; }

        [DataMember(EmitDefaultValue = false, Name = "name")]
        [JsonProperty(PropertyName = "name", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore)]
        public string Name { get; set; }

        /// <summary>
        /// This is a plain bool under DefaultValueHandling.Ignore and EmitDefaultValue false. As a
        /// result, false is left out of both outputs, and a reader sees the field only when it is
        /// true.
        /// </summary>
        [JsonProperty(PropertyName = "track_schedule_changes", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore)]
        [DataMember(EmitDefaultValue = false, Name = "track_schedule_changes")]
        public bool TrackScheduleChanges { get; set; }

        [JsonProperty(PropertyName = "beginning_track_date", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore)]
        [DataMember(EmitDefaultValue = false, Name = "beginning_track_date")]
        public DateTime? BeginningTrackDate { get; set; }

        [DataMember(EmitDefaultValue = false, Name = "terms")]
        [JsonProperty(PropertyName = "terms", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore)]
        public List<Term> Terms { get; set; }

        /// <summary>
        /// Marking columns travel with the session but are not passed to the child-list helper in
        /// CreateHypermedia.
        /// </summary>
        [JsonProperty(PropertyName = "marking_columns", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore)]
        [DataMember(EmitDefaultValue = false, Name = "marking_columns")]
        public List<MarkingColumn> MarkingColumns { get; set; }

        [DataMember(EmitDefaultValue = false, Name = "message")]
        [JsonProperty(PropertyName = "message", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore)]
        public string Message { get; set; }

        [DataMember(EmitDefaultValue = false, Name = "links")]
        [JsonProperty(PropertyName = "links", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore)]
        public IList<WapiLink> Links { get; set; }

        public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject)
        {
            this.CreateHypermedias(urlHelper, topObject);
            // The route value name ea7_session_id has to match the GetClassTermsBySession route
            // for the link to resolve; the id itself is nullable.
            this.AddHyperlink("classes", urlHelper.Link("GetClassTermsBySession", new { ea7_session_id = this.EA7SessionID }));
            WapiItemExtensions.CreateHypermediasChildList<Term>(urlHelper, this.Terms, topObject);
        }
    }
}
