/*
 * Wraps AddressLink records as a serializable collection with a message and links, mapped for both
 * DataContractSerializer and Newtonsoft JSON. Unlike AddressList, its CreateHypermedia is empty,
 * so neither the list nor its items gain links through it.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.Web.Http.Routing;
using Eltelix.WebServices.ServiceComponents.DTO;

namespace Eltelix.WebServices.EE.DTO
{
    [DataContract(
        Namespace = Constants.NAMESPACE,
        Name = "address_links"),
    Newtonsoft.Json.JsonObject(
        Title = "AddressLinkList",
        Id = "Eltelix.WebServices.EE.DTO.AddressLinkList"
    )]
    public sealed class AddressLinkList :
        IWapiCollection<AddressLink>
    {
        public AddressLinkList() {
            // Starts with an empty list. Since an empty list is not the null default, it is still
            // written as an empty address_links collection.
            this.Items = new List<AddressLink>();
        }

        /// <summary>
        /// The member name matches the contract name "address_links", the same name Address uses
        /// for its nested list.
        /// </summary>
        [DataMember(EmitDefaultValue = false, Name = "address_links")]
        [Newtonsoft.Json.JsonProperty(
            DefaultValueHandling = Newtonsoft.Json.DefaultValueHandling.Ignore,
            NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore,
            PropertyName = "address_links",
            Required = Newtonsoft.Json.Required.Default)]
        public IList<AddressLink> Items { get; set; }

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
        /// Left empty, unlike AddressList, which delegates to CreateHypermedias.
        /// </summary>
        public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject)
        {
        }
    }
}
