/*
 * Carries one attendance-taken record: an optional id, the date, the class meeting id, a message
 * and links. Only the data contract side drops null members here; the Json.NET attributes set just
 * the names, so null handling in JSON follows the serializer settings in use. CreateHypermedia is
 * empty, so this record adds no links of its own.
 */
using Eltelix.WebServices.ServiceComponents.DTO;
using Newtonsoft.Json;
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.Web.Http.Routing;

namespace Eltelix.WebServices.EE.DTO
{
    [DataContract(Namespace = "http://webapi.example/")]
    public sealed class AttendanceTaken : IWapiItem
    {
        /// <summary>
        /// Left null on requests and filled in on responses, as the samples show for the record
        /// that was saved.
        /// </summary>
        [DataMember(EmitDefaultValue = false, Name = "ea7_attendance_taken_id")]
        [JsonProperty("ea7_attendance_taken_id")]
        public int? EA7AttendanceTakenID
        {
            get;
            set;
        }

        [DataMember(EmitDefaultValue = false, Name = "date")]
        [JsonProperty("date")]
        public DateTime? AttendanceDate
        {
            get;
            set;
        }

        [DataMember(EmitDefaultValue = false, Name = "ea7_class_meeting_id")]
        [JsonProperty("ea7_class_meeting_id")]
        public int? EA7ClassTermMeetingID
        {
            get;
            set;
        }

        [JsonProperty(PropertyName = "message")]
        [DataMember(EmitDefaultValue = false, Name = "message")]
        public string Message { get; set; }

        [DataMember(EmitDefaultValue = false, Name = "links")]
        [JsonProperty(PropertyName = "links")]
        public IList<WapiLink> Links { get; set; }

        public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject)
        {
           
        }

    }

}
