/*
 * Person is the base data-transfer shape for anyone in the system: record id, change time, display
 * name, a biography block, and lists of contact details, relations and addresses. Each property is
 * nullable or a reference, and every property other than Links skips null values in both
 * serializers, so a partly filled person serializes only what was set. CreateHypermedia passes
 * only the contact-info and address lists to the shared child-list helper, with the caller's
 * topObject forwarded unchanged.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.Web.Http.Routing;
using Eltelix.WebServices.ServiceComponents.DTO;
using Newtonsoft.Json;

namespace Eltelix.WebServices.EE.DTO
{
    /// <summary>
    /// Person is not sealed and Faculty derives from it. The same contract applies to subclasses,
    /// and subclasses only add members.
    /// </summary>
    [Serializable, DataContract(Namespace = "http://eltelix.com/", Name = "person")]
    [JsonObject(Title = "Person", Id = "Eltelix.WebServices.EE.DTO.Person")]
    public class Person : IWapiItem
    {
        /// <summary>
        /// The id is nullable, so a new, unsaved person leaves the key out instead of writing 0.
        /// </summary>
        [DataMember(Name = "ea7_record_id", EmitDefaultValue = false)]
        [JsonProperty("ea7_record_id", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore)]
        public int? EA7RecordID { get; set; }

        /// <summary>
        /// The value is nullable for the same reason, so an unset time is omitted instead of being
        /// written as DateTime.MinValue.
        /// </summary>
        [DataMember(Name = "date_changed", EmitDefaultValue = false)]
        [JsonProperty("date_changed", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore)]
        public DateTime? DateChanged { get; set; }

        [DataMember(Name="name_for_display", EmitDefaultValue = false)]
        [JsonProperty("name_for_display", DefaultValueHandling= DefaultValueHandling.Ignore, NullValueHandling= NullValueHandling.Ignore)]
        public string NameForDisplay { get; set; }

        /// <summary>
        /// Bio holds the name parts, birth date and ids. In the samples, NameForDisplay is set
        /// separately and is not derived from it.
        /// </summary>
        [DataMember(Name="bio", EmitDefaultValue = false)]
        [JsonProperty("bio", DefaultValueHandling= DefaultValueHandling.Ignore, NullValueHandling= NullValueHandling.Ignore)]
        public Bio Bio { get; set; }

        [DataMember(Name = "contact_info", EmitDefaultValue = false)]
        [JsonProperty("contact_info", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore)]
        public List<ContactInfo> ContactInfos { get; set; }

        /// <summary>
        /// Relations are serialized but are not passed to the hypermedia helper in
        /// CreateHypermedia.
        /// </summary>
        [DataMember(Name = "relations", EmitDefaultValue = false)]
        [JsonProperty("relations", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore)]
        public List<Relation> Relations { get; set; }

        [DataMember(Name = "addresses", EmitDefaultValue = false)]
        [JsonProperty("addresses", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore)]
        public List<Address> Addresses { get; set; }

        [DataMember(Name = "message", EmitDefaultValue = false)]
        [JsonProperty("message", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore)]
        public string Message { get; set; }

        /// <summary>
        /// Links is the only property of Person whose JsonProperty does not ignore null or default
        /// values.
        /// </summary>
        [DataMember(Name = "links", EmitDefaultValue = false)]
        [JsonProperty("links", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore)]
        public IList<WapiLink> Links { get; set; }

        /// <summary>
        /// This method is not virtual, so subclasses such as Faculty run exactly this logic.
        /// </summary>
        public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject)
        {
            // Contact infos are handled first, then addresses. Both calls receive the same
            // topObject.
            WapiItemExtensions.CreateHypermediasChildList(urlHelper, ContactInfos, topObject);
            WapiItemExtensions.CreateHypermediasChildList(urlHelper, Addresses, topObject);
        }
    }
}
