/*
 * Describes one postal address as a data contract serialized both by DataContractSerializer and by
 * Newtonsoft JSON. Each member is omitted when it holds its type's default. It nests AddressLink
 * entries and a country TableEntry, and carries the message and link list shared with the other
 * items. When asked for hypermedia, it attaches two lookup-table URLs, for address types and
 * states, to the caller's top-level object rather than to itself.
 */
using Eltelix.WebServices.ServiceComponents.DTO;
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.Web.Http.Routing;

namespace Eltelix.WebServices.EE.DTO
{
    /// <summary>
    /// The JsonObject Id gives the type's full name and Title a short label for JSON schema use,
    /// while the contract name "address" is what DataContract output uses.
    /// </summary>
    [DataContract(
        Namespace = Constants.NAMESPACE,
        Name = "address"),
    Newtonsoft.Json.JsonObject(
        Title = "Address",
        Id = "Eltelix.WebServices.EE.DTO.Address"
    )]
    public sealed class Address :
        IWapiItem
    {
        /// <summary>
        /// Nullable, so a missing id is omitted from both outputs rather than sent as 0, while an
        /// explicit 0 would still be written.
        /// </summary>
        [DataMember(EmitDefaultValue = false, Name = "address_id")]
        [Newtonsoft.Json.JsonProperty(
            PropertyName = "address_id",
            DefaultValueHandling = Newtonsoft.Json.DefaultValueHandling.Ignore,
            NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore
        )]
        public int? AddressID { get; set; }
        [DataMember(EmitDefaultValue = false, Name = "address_block")]
        [Newtonsoft.Json.JsonProperty(
            PropertyName = "address_block",
            DefaultValueHandling = Newtonsoft.Json.DefaultValueHandling.Ignore,
            NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore
        )]
        public string AddressBlock { get; set; }
        /// <summary>
        /// Unlike AddressID, this is a plain int, so 0 counts as the default and neither serializer
        /// writes it. A body without address_type_id also reads back as 0, so the two cases look
        /// alike.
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
        [DataMember(EmitDefaultValue = false, Name = "city")]
        [Newtonsoft.Json.JsonProperty(
            PropertyName = "city",
            DefaultValueHandling = Newtonsoft.Json.DefaultValueHandling.Ignore,
            NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore
        )]
        public string City { get; set; }
        /// <summary>
        /// Country is a nested TableEntry object, not a plain string like City and State; when it
        /// is null the whole member is omitted.
        /// </summary>
        [DataMember(EmitDefaultValue = false, Name = "country")]
        [Newtonsoft.Json.JsonProperty(
            PropertyName = "country",
            DefaultValueHandling = Newtonsoft.Json.DefaultValueHandling.Ignore,
            NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore
        )]
        public TableEntry Country { get; set; }
        /// <summary>
        /// Nullable, so an unset date is omitted rather than written as DateTime.MinValue.
        /// </summary>
        [DataMember(EmitDefaultValue = false, Name = "date_changed")]
        [Newtonsoft.Json.JsonProperty(
            PropertyName = "date_changed",
            DefaultValueHandling = Newtonsoft.Json.DefaultValueHandling.Ignore,
            NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore
        )]
        public DateTime? DateChanged { get; set; }
        [DataMember(EmitDefaultValue = false, Name = "postcode")]
        [Newtonsoft.Json.JsonProperty(
            PropertyName = "postcode",
            DefaultValueHandling = Newtonsoft.Json.DefaultValueHandling.Ignore,
            NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore
        )]
        public string Postcode { get; set; }
        /// <summary>
        /// Because the type is bool?, its default is null: Primary = false is still written and
        /// only an unset value is dropped.
        /// </summary>
        [DataMember(EmitDefaultValue = false, Name = "primary")]
        [Newtonsoft.Json.JsonProperty(
            PropertyName = "primary",
            DefaultValueHandling = Newtonsoft.Json.DefaultValueHandling.Ignore,
            NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore
        )]
        public bool? Primary { get; set; }
        [DataMember(EmitDefaultValue = false, Name = "state")]
        [Newtonsoft.Json.JsonProperty(
            PropertyName = "state",
            DefaultValueHandling = Newtonsoft.Json.DefaultValueHandling.Ignore,
            NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore
        )]
        public string State { get; set; }

        /// <summary>
        /// Required.Default lets the JSON reader accept a body that lacks address_links and leaves
        /// the list null; nothing in this class creates an empty list.
        /// </summary>
        [DataMember(EmitDefaultValue = false, Name = "address_links")]
        [Newtonsoft.Json.JsonProperty(
            PropertyName = "address_links",
            DefaultValueHandling = Newtonsoft.Json.DefaultValueHandling.Ignore,
            NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore,
            Required = Newtonsoft.Json.Required.Default)]
        public List<AddressLink> AddressLinks { get; set; }

        /// <summary>
        /// The DataContract name is the literal "message" while the JSON name comes from
        /// Constants.DTO.MESSAGE, so the two outputs agree only if that constant holds the same
        /// text.
        /// </summary>
        [DataMember(EmitDefaultValue = false, Name = "message")]
        [Newtonsoft.Json.JsonProperty(
            PropertyName = Constants.DTO.MESSAGE,
            DefaultValueHandling = Newtonsoft.Json.DefaultValueHandling.Ignore,
            NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore
        )]
        public string Message { get; set; }

        [DataMember(EmitDefaultValue = false, Name = "links")]
        [Newtonsoft.Json.JsonProperty(
            PropertyName = Constants.DTO.LINKS,
            DefaultValueHandling = Newtonsoft.Json.DefaultValueHandling.Ignore,
            NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore,
            Required = Newtonsoft.Json.Required.Default)]
        public IList<WapiLink> Links { get; set; }

        /// <summary>
        /// The links go on topObject, not on this address, so they appear on whatever object the
        /// caller passes as the top of the response. UrlHelper.Link builds an absolute URL from the
        /// named route, and the anonymous object's table_name property becomes a route value, so
        /// its name must match the route's parameter.
        /// </summary>
        public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject)
        {
            // address types
            topObject.AddHyperlink("address_types", urlHelper.Link(Constants.ROUTE_NAMES.GET_TABLE_ENTRIES_BY_NAME, new { table_name = "address type" }));

            // states
            topObject.AddHyperlink("states", urlHelper.Link(Constants.ROUTE_NAMES.GET_TABLE_ENTRIES_BY_NAME, new { table_name = "state" }));
        }
    }
}
