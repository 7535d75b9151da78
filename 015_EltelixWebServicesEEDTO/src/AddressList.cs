/*
 * Wraps Address records as a serializable collection with a message and links for both
 * DataContractSerializer and Newtonsoft JSON. Its CreateHypermedia passes the URL helper and the
 * top-level object to the generic CreateHypermedias helper, with Address as the type argument.
 */
using Eltelix.WebServices.ServiceComponents.DTO;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.Web.Http.Routing;

namespace Eltelix.WebServices.EE.DTO
{
    [DataContract(
        Namespace = Constants.NAMESPACE,
        Name = "addresses"),
    Newtonsoft.Json.JsonObject(
        Title = "AddressList",
        Id = "Eltelix.WebServices.EE.DTO.AddressList"
    )]
    public sealed class AddressList :
        IWapiCollection<Address>
    {
        public AddressList() {
            // An empty list rather than null means a new AddressList serializes as an empty
            // addresses collection instead of dropping the member.
            this.Items = new List<Address>();
        }

        /// <summary>
        /// Required.Default allows JSON input with no addresses member; Newtonsoft runs the
        /// constructor, so the empty list then stays in place.
        /// </summary>
        [DataMember(EmitDefaultValue = false, Name = "addresses")]
        [Newtonsoft.Json.JsonProperty(
            DefaultValueHandling = Newtonsoft.Json.DefaultValueHandling.Ignore,
            NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore,
            PropertyName = "addresses",
            Required = Newtonsoft.Json.Required.Default)]
        public IList<Address> Items { get; set; }

        [DataMember(EmitDefaultValue = false, Name = "message")]
        [Newtonsoft.Json.JsonProperty(
            DefaultValueHandling = Newtonsoft.Json.DefaultValueHandling.Ignore,
            NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore,
            PropertyName = Constants.DTO.MESSAGE)]
        public string Message { get; set; }

        [DataMember(EmitDefaultValue = false, Name = "links")]
        [Newtonsoft.Json.JsonProperty(
            DefaultValueHandling = Newtonsoft.Json.DefaultValueHandling.Ignore,
            NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore,
            PropertyName = Constants.DTO.LINKS,
            Required = Newtonsoft.Json.Required.Default)]
        public IList<WapiLink> Links { get; set; }

        /// <summary>
        /// topObject is not reassigned; it is passed on by value to CreateHypermedias together with
        /// urlHelper.
        /// </summary>
        public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject)
        {
            this.CreateHypermedias<Address>(urlHelper, topObject);
        }
    }
}
