/*
 * Describes a person's biographical record as a data contract for DataContractSerializer and
 * Newtonsoft JSON: names, title and suffix, birth date, a deceased flag, identifiers and a record
 * type. Every member is nullable or a reference, so each unset field is left out of both outputs,
 * while explicit values, including false and 0, are written. It carries the usual message and
 * links and adds no hypermedia of its own.
 */
using Eltelix.WebServices.ServiceComponents.DTO;
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.Web.Http.Routing;

namespace Eltelix.WebServices.EE.DTO
{
    [DataContract(
        Namespace = Constants.NAMESPACE,
        Name = "bio"),
    Newtonsoft.Json.JsonObject(
        Title = "Bio",
        Id = "Eltelix.WebServices.EE.DTO.Bio"
    )]
    public sealed class Bio :
        IWapiItem
    {
        /// <summary>
        /// An unset BirthDate is omitted instead of being written as DateTime.MinValue; a set value
        /// goes out in each serializer's own date format.
        /// </summary>
        [DataMember(EmitDefaultValue = false, Name = "birth_date")]
        [Newtonsoft.Json.JsonProperty(
            PropertyName = "birth_date",
            DefaultValueHandling = Newtonsoft.Json.DefaultValueHandling.Ignore,
            NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore
        )]
        public DateTime? BirthDate { get; set; }
        /// <summary>
        /// As bool?, Deceased = false is written and only null is dropped, so absent and false stay
        /// distinct.
        /// </summary>
        [DataMember(EmitDefaultValue = false, Name = "deceased")]
        [Newtonsoft.Json.JsonProperty(
            PropertyName = "deceased",
            DefaultValueHandling = Newtonsoft.Json.DefaultValueHandling.Ignore,
            NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore
        )]
        public bool? Deceased { get; set; }
        [DataMember(EmitDefaultValue = false, Name = "first_name")]
        [Newtonsoft.Json.JsonProperty(
            PropertyName = "first_name",
            DefaultValueHandling = Newtonsoft.Json.DefaultValueHandling.Ignore,
            NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore
        )]
        public string FirstName { get; set; }
        /// <summary>
        /// ImportID, OnlineUserID and UserDefinedID are strings, not numbers, so values with
        /// leading zeros or letters pass through unchanged. An empty string is still written,
        /// because only null counts as the default.
        /// </summary>
        [DataMember(EmitDefaultValue = false, Name = "import_id")]
        [Newtonsoft.Json.JsonProperty(
            PropertyName = "import_id",
            DefaultValueHandling = Newtonsoft.Json.DefaultValueHandling.Ignore,
            NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore
        )]
        public string ImportID { get; set; }
        [DataMember(EmitDefaultValue = false, Name = "last_name")]
        [Newtonsoft.Json.JsonProperty(
            PropertyName = "last_name",
            DefaultValueHandling = Newtonsoft.Json.DefaultValueHandling.Ignore,
            NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore
        )]
        public string LastName { get; set; }
        [DataMember(EmitDefaultValue = false, Name = "middle_name")]
        [Newtonsoft.Json.JsonProperty(
            PropertyName = "middle_name",
            DefaultValueHandling = Newtonsoft.Json.DefaultValueHandling.Ignore,
            NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore
        )]
        public string MiddleName { get; set; }
        [DataMember(EmitDefaultValue = false, Name = "nickname")]
        [Newtonsoft.Json.JsonProperty(
            PropertyName = "nickname",
            DefaultValueHandling = Newtonsoft.Json.DefaultValueHandling.Ignore,
            NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore
        )]
        public string Nickname { get; set; }
        [DataMember(EmitDefaultValue = false, Name = "online_user_id")]
        [Newtonsoft.Json.JsonProperty(
            PropertyName = "online_user_id",
            DefaultValueHandling = Newtonsoft.Json.DefaultValueHandling.Ignore,
            NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore
        )]
        public string OnlineUserID { get; set; }
        /// <summary>
        /// RecordType is an int?, so 0 is still written and only a missing value is dropped.
        /// </summary>
        [DataMember(EmitDefaultValue = false, Name = "record_type")]
        [Newtonsoft.Json.JsonProperty(
            PropertyName = "record_type",
            DefaultValueHandling = Newtonsoft.Json.DefaultValueHandling.Ignore,
            NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore
        )]
        public int? RecordType { get; set; }
        [DataMember(EmitDefaultValue = false, Name = "suffix")]
        [Newtonsoft.Json.JsonProperty(
            PropertyName = "suffix",
            DefaultValueHandling = Newtonsoft.Json.DefaultValueHandling.Ignore,
            NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore
        )]
        public string Suffix { get; set; }
        [DataMember(EmitDefaultValue = false, Name = "title")]
        [Newtonsoft.Json.JsonProperty(
            PropertyName = "title",
            DefaultValueHandling = Newtonsoft.Json.DefaultValueHandling.Ignore,
            NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore
        )]
        public string Title { get; set; }
        [DataMember(EmitDefaultValue = false, Name = "user_defined_id")]
        [Newtonsoft.Json.JsonProperty(
            PropertyName = "user_defined_id",
            DefaultValueHandling = Newtonsoft.Json.DefaultValueHandling.Ignore,
            NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore
        )]
        public string UserDefinedID { get; set; }

        /// <summary>
        /// The DataContract name is the literal "message", while JSON takes its name from
        /// Constants.DTO.MESSAGE, so the two agree only if that constant holds the same text.
        /// </summary>
        [DataMember(EmitDefaultValue = false, Name = "message")]
        [Newtonsoft.Json.JsonProperty(
            PropertyName = Constants.DTO.MESSAGE,
            DefaultValueHandling = Newtonsoft.Json.DefaultValueHandling.Ignore,
            NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore
        )]
        public string Message { get; set; }

        /// <summary>
        /// Required.Default lets a JSON body omit links, which leaves Links null since nothing here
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
        /// Empty, so a Bio adds no links to itself or to topObject.
        /// </summary>
        public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject)
        {
        }
    }
}
