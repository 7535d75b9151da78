/*
 * Wraps Deposit records as a serializable collection. When asked for hypermedia, it adds the item
 * links and then five lookup-table links on the list itself.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.Web.Http.Routing;
using Eltelix.WebServices.ServiceComponents.DTO;

namespace Eltelix.WebServices.EE.DTO
{
    [DataContract(
        Namespace = Constants.NAMESPACE,
        Name = "deposits")]
    public sealed class DepositList :
        IWapiCollection<Deposit>
    {
        public DepositList() {
            // Starts with an empty list, so a new DepositList writes an empty deposits collection
            // rather than omitting it.
            this.Items = new List<Deposit>();
        }

        /// <summary>
        /// Items and Message set only JSON names, so null handling in JSON follows the serializer's
        /// settings, while DataContract output still drops null members.
        /// </summary>
        [DataMember(EmitDefaultValue = false, Name = "deposits")]
        [Newtonsoft.Json.JsonProperty(
            PropertyName = "deposits")]
        public IList<Deposit> Items { get; set; }

        [DataMember(EmitDefaultValue = false, Name = "message")]
        [Newtonsoft.Json.JsonProperty(
            PropertyName = Constants.DTO.MESSAGE)]
        public string Message { get; set; }

        [DataMember(EmitDefaultValue = false, Name = "links")]
        [Newtonsoft.Json.JsonProperty(PropertyName = Constants.DTO.LINKS)]
        public IList<WapiLink> Links { get; set; }

        /// <summary>
        /// CreateHypermedias runs first for the Deposit items, and then each lookup link is added
        /// to this list rather than to topObject, as Address does. Four links use the static-table
        /// route with a numeric table_number, and payment_source uses the by-name route with
        /// table_name, so each anonymous object's property name must match its route's parameter.
        /// </summary>
        public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject)
        {
            // Deposit
            this.CreateHypermedias<Deposit>(urlHelper, topObject);

            // deposit_status
            this.AddHyperlink("deposit_status", urlHelper.Link(Constants.ROUTE_NAMES.GET_STATIC_TABLE_ENTRIES, new { table_number = 287 }));

            // payment_method
            this.AddHyperlink("payment_method", urlHelper.Link(Constants.ROUTE_NAMES.GET_STATIC_TABLE_ENTRIES, new { table_number = 291 }));

            // payment_source
            this.AddHyperlink("payment_source", urlHelper.Link(Constants.ROUTE_NAMES.GET_TABLE_ENTRIES_BY_NAME, new { table_name = "payment source" }));

            // post_status
            this.AddHyperlink("post_status", urlHelper.Link(Constants.ROUTE_NAMES.GET_STATIC_TABLE_ENTRIES, new { table_number = 2 }));

            // system_of_origin
            this.AddHyperlink("system_of_origin", urlHelper.Link(Constants.ROUTE_NAMES.GET_STATIC_TABLE_ENTRIES, new { table_number = 99 }));
        }
    }
}
