/*
 * Holds one address link record as a data contract for DataContractSerializer and Newtonsoft JSON.
 * It pairs an address type with an EA7RecordID, a display name, and primary and deleted flags.
 * Each member is dropped from output when it holds its type's default, and its CreateHypermedia
 * adds no links. Address nests a list of these, and AddressLinkList wraps them as a standalone
 * collection.
 */
using Eltelix.WebServices.ServiceComponents.DTO;
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.Web.Http.Routing;

namespace Eltelix.WebServices.EE.DTO
{
    /// <summary>
    /// Like the other types here, this class carries a DataContract attribute.
    /// </summary>
    [DataContract(
        Namespace = Constants.NAMESPACE,
        Name = "address_link")]
    [Newtonsoft.Json.JsonObject(
        Title = "AddressLink",
        Id = "Eltelix.WebServices.EE.DTO.AddressLink"
    )]
    public sealed class AddressLink :
        IWapiItem
    {
        /// <summary>
        /// Nullable, so an unset link id is omitted, while an explicit 0 would still be written.
        /// </summary>
        [DataMember(EmitDefaultValue = false, Name = "address_link_id")]
        [Newtonsoft.Json.JsonProperty(
            PropertyName = "address_link_id",
            DefaultValueHandling = Newtonsoft.Json.DefaultValueHandling.Ignore,
            NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore
        )]
        public int? AddressLinkID { get; set; }
        /// <summary>
        /// A plain int as in Address: 0 is treated as the default and never written, and a missing
        /// address_type_id reads back as 0.
        /// </summary>
        [DataMember(EmitDefaultValue = false, Name = "address_type_id")]
        [Newtonsoft.Json.JsonProperty(
            PropertyName = "address_type_id",
            DefaultValueHandling = Newtonsoft.Json.DefaultValueHandling.Ignore,
            NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore
        )]
        public int AddressTypeID { get; set; }
        [DataMember(EmitDefaultValue = false, Name = "address_type_value")]
        [Newtonsoft.Json.JsonProperty(
            PropertyName = "address_type_value",
            DefaultValueHandling = Newtonsoft.Json.DefaultValueHandling.Ignore,
            NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore
        )]
        public string AddressTypeValue { get; set; }
        /// <summary>
        /// An unset DateChanged is omitted rather than written as DateTime.MinValue.
        /// </summary>
        [DataMember(EmitDefaultValue = false, Name = "date_changed")]
        [Newtonsoft.Json.JsonProperty(
            PropertyName = "date_changed",
            DefaultValueHandling = Newtonsoft.Json.DefaultValueHandling.Ignore,
            NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore
        )]
        public DateTime? DateChanged { get; set; }
        /// <summary>
        /// Nullable, so a missing EA7RecordID is omitted instead of being sent as 0.
        /// </summary>
        [DataMember(EmitDefaultValue = false, Name = "ea7_record_id")]
        [Newtonsoft.Json.JsonProperty(
            PropertyName = "ea7_record_id",
            DefaultValueHandling = Newtonsoft.Json.DefaultValueHandling.Ignore,
            NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore
        )]
        public int? EA7RecordID { get; set; }
        /// <summary>
        /// As a bool?, Deleted = false is still written and only null is dropped, so clients can
        /// tell false apart from absent.
        /// </summary>
        [DataMember(EmitDefaultValue = false, Name = "deleted")]
        [Newtonsoft.Json.JsonProperty(
            PropertyName = "deleted",
            DefaultValueHandling = Newtonsoft.Json.DefaultValueHandling.Ignore,
            NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore
        )]
        public bool? Deleted { get; set; }
        [DataMember(EmitDefaultValue = false, Name = "name_for_display")]
        [Newtonsoft.Json.JsonProperty(
            PropertyName = "name_for_display",
            DefaultValueHandling = Newtonsoft.Json.DefaultValueHandling.Ignore,
            NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore
        )]
        public string NameForDisplay { get; set; }
        /// <summary>
        /// Follows the same bool? rule as Deleted: false is written and null is omitted.
        /// </summary>
        [DataMember(EmitDefaultValue = false, Name = "primary")]
        [Newtonsoft.Json.JsonProperty(
            PropertyName = "primary",
            DefaultValueHandling = Newtonsoft.Json.DefaultValueHandling.Ignore,
            NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore
        )]
        public bool? Primary { get; set; }

        /// <summary>
        /// The DataContract name is the literal "message", while JSON takes its name from
        /// Constants.DTO.MESSAGE.
        /// </summary>
        [DataMember(EmitDefaultValue = false, Name = "message")]
        [Newtonsoft.Json.JsonProperty(
            PropertyName = Constants.DTO.MESSAGE,
            DefaultValueHandling = Newtonsoft.Json.DefaultValueHandling.Ignore,
            NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore
        )]
        public string Message { get; set; }

        /// <summary>
        /// Required.Default lets JSON input omit links, leaving Links null since nothing here
        /// initializes it.
        /// </summary>
        [DataMember(EmitDefaultValue = false, Name = "links")]
        [Newtonsoft.Json.JsonProperty(
            PropertyName = Constants.DTO.LINKS,
            DefaultValueHandling = Newtonsoft.Json.DefaultValueHandling.Ignore,
            NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore,
            Required = Newtonsoft.Json.Required.Default)]
        public IList<WapiLink> Links { get; set; }

        /// <summary>
        /// Empty, so an AddressLink adds no hyperlinks to itself or to topObject.
        /// </summary>
        public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject)
        {
        }
    }
}
