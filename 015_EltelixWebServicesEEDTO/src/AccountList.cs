/*
 * Defines two data-transfer shapes for accounts: AccountList, a collection wrapper, and Account, a
 * single record. Both are mapped for DataContractSerializer and for Newtonsoft JSON. The list owns
 * its items, an optional message and a link list. Its CreateHypermedia hands the work to the
 * generic CreateHypermedias helper for Account, while Account's own CreateHypermedia adds nothing.
 */
using Eltelix.WebServices.ServiceComponents.DTO;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.Web.Http.Routing;

namespace Eltelix.WebServices.EE.DTO
{
    /// <summary>
    /// The contract root name and the Items member name both come from Constants.DTO.ACCOUNTS, so
    /// the XML root element and its child collection share one name.
    /// </summary>
    [DataContract(
        Namespace = Constants.NAMESPACE,
        Name = Constants.DTO.ACCOUNTS)]
    public sealed class AccountList :
        IWapiCollection<Account>
    {
        public AccountList() {
            // Starts with an empty list so a new collection can be filled at once. Because the
            // list is not null, EmitDefaultValue=false still writes it as an empty collection.
            // DataContractSerializer does not run this constructor when reading, so Items can be
            // null after such a read if the member was absent.
            this.Items = new List<Account>();
        }

        /// <summary>
        /// These JsonProperty attributes set only names, so null and default handling in JSON comes
        /// from the serializer's settings, not from EmitDefaultValue.
        /// </summary>
        [DataMember(EmitDefaultValue = false, Name = Constants.DTO.ACCOUNTS)]
        [Newtonsoft.Json.JsonProperty(PropertyName = Constants.DTO.ACCOUNTS)]
        public IList<Account> Items { get; set; }

        [DataMember(EmitDefaultValue = false, Name = Constants.DTO.MESSAGE)]
        [Newtonsoft.Json.JsonProperty(
           PropertyName = Constants.DTO.MESSAGE)]
        public string Message { get; set; }

        [DataMember(EmitDefaultValue = false, Name = Constants.DTO.LINKS)]
        [Newtonsoft.Json.JsonProperty(PropertyName = Constants.DTO.LINKS)]
        public IList<WapiLink> Links { get; set; }

        /// <summary>
        /// topObject is taken by ref but never reassigned here; it is passed on by value to
        /// CreateHypermedias with Account as the type argument.
        /// </summary>
        public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject)
        {
            this.CreateHypermedias<Account>(urlHelper, topObject);
        }
    }

    [DataContract(
        Namespace = Constants.NAMESPACE)]
    public sealed class Account :
        IWapiItem
    {
        /// <summary>
        /// Every Account member is nullable or a reference, so with EmitDefaultValue=false an unset
        /// field is left out of DataContract output, while a set zero such as Category = 0 is still
        /// written.
        /// </summary>
        [DataMember(EmitDefaultValue = false, Name = "gl7_account_id")]
        [Newtonsoft.Json.JsonProperty(
           PropertyName = "gl7_account_id")]
        public int? GL7AccountID { get; set; }
        [DataMember(EmitDefaultValue = false, Name = "description")]
        [Newtonsoft.Json.JsonProperty(
           PropertyName = "description")]
        public string Description { get; set; }
        [DataMember(EmitDefaultValue = false, Name = "account_number")]
        [Newtonsoft.Json.JsonProperty(
           PropertyName = "account_number")]
        public string AccountNumber { get; set; }
        [DataMember(EmitDefaultValue = false, Name = "category")]
        [Newtonsoft.Json.JsonProperty(
           PropertyName = "category")]
        public int? Category { get; set; }
        [DataMember(EmitDefaultValue = false, Name = "status")]
        [Newtonsoft.Json.JsonProperty(
           PropertyName = "status")]
        public int? Status { get; set; }

        [DataMember(EmitDefaultValue = false, Name = Constants.DTO.MESSAGE)]
        [Newtonsoft.Json.JsonProperty(
           PropertyName = Constants.DTO.MESSAGE)]
        public string Message { get; set; }

        [DataMember(EmitDefaultValue = false, Name = Constants.DTO.LINKS)]
        [Newtonsoft.Json.JsonProperty(PropertyName = Constants.DTO.LINKS)]
        public IList<WapiLink> Links { get; set; }

        /// <summary>
        /// Left empty, so an Account contributes no links of its own.
        /// </summary>
        public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject)
        {
        }
    }
}
