/*
 * Holds the attendance records sent or returned in one call under attendance_taken_records, with a
 * message and links for the batch as a whole. Items starts as an empty list, and CreateHypermedia
 * runs only the shared CreateHypermedias extension.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.Web.Http.Routing;
using Eltelix.WebServices.ServiceComponents.DTO;
using Newtonsoft.Json;

namespace Eltelix.WebServices.EE.DTO
{
    [DataContract(Name = "attendance_taken_records", Namespace = "http://webapi.example/")]
    public sealed class AttendanceTakenList : IWapiCollection<AttendanceTaken>
    {
        public AttendanceTakenList()
        {
            this.Items = new List<AttendanceTaken>();
        }

        [JsonProperty(PropertyName = "attendance_taken_records")]
        [DataMember(EmitDefaultValue = false, Name = "attendance_taken_records")]
        public IList<AttendanceTaken> Items { get; set; }

        [JsonProperty(PropertyName = "message")]
        [DataMember(EmitDefaultValue = false, Name = "message")]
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
