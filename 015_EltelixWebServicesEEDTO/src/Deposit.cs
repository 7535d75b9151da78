/*
 * Defines how a deposit record looks on the wire for the web API, plus a set of sample deposits.
 * Each property carries a DataContract member name and a Newtonsoft JsonProperty name, and the two
 * are kept identical. As a result, DataContract output and Newtonsoft JSON output use the same
 * snake_case keys. Every value-type property is nullable, so an unset property is null, and with
 * EmitDefaultValue set to false the DataContract serializers leave it out instead of writing zero
 * or a minimum date. CreateHypermedia hands the deposit to the shared hypermedia helper to fill
 * Links, and DepositSample builds new objects on every property read.
 */
#region Using
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.Runtime.Serialization.Json;
using System.Web.Http;
using System.Web.Http.Routing;
using Eltelix.WebServices.ServiceComponents.DTO;


using Newtonsoft.Json;
using Newtonsoft.Json.Converters;
#endregion

namespace Eltelix.WebServices.EE.DTO
{
    #region Deposit

    /// <summary>
    /// Contract for Deposit object Class.
    /// </summary>
    [DataContract(Name = "deposit", Namespace = "http://services.example/")]
    public sealed class Deposit : IWapiItem
    {
        // Member Properties

        [DataMember(Name = "cr_deposit_id", EmitDefaultValue = false)]
        [JsonProperty("cr_deposit_id")]
        public int? CRDepositID { get; set; }

        /// <summary>
        /// Holds a free-text string, for example "Bank 1" in the samples, while the separate
        /// bank_id key is an int; the two are sent independently.
        /// </summary>
        [JsonProperty("bank_account_id")]
        [DataMember(Name = "bank_account_id", EmitDefaultValue = false)]
        public string BankAccountID { get; set; }

        [DataMember(Name = "bank_description", EmitDefaultValue = false)]
        [JsonProperty("bank_description")]
        public string BankDescription { get; set; }

        [DataMember(Name = "bank_id", EmitDefaultValue = false)]
        [JsonProperty("bank_id")]
        public int? BankID { get; set; }

        /// <summary>
        /// DepositDate, EntryDate and PostDate are DateTime? so an absent date is null and is
        /// dropped from DataContract output instead of being written as DateTime.MinValue.
        /// </summary>
        [JsonProperty("deposit_date")]
        [DataMember(Name = "deposit_date", EmitDefaultValue = false)]
        public DateTime? DepositDate { get; set; }

        [JsonProperty("deposit_number")]
        [DataMember(Name = "deposit_number", EmitDefaultValue = false)]
        public int? DepositNum { get; set; }

        [JsonProperty("deposit_status")]
        [DataMember(Name = "deposit_status", EmitDefaultValue = false)]
        public int? DepositStatus { get; set; }

        [JsonProperty("description")]
        [DataMember(Name = "description", EmitDefaultValue = false)]
        public string Description { get; set; }

        [JsonProperty("entry_date")]
        [DataMember(Name = "entry_date", EmitDefaultValue = false)]
        public DateTime? EntryDate { get; set; }

        [JsonProperty("post_date")]
        [DataMember(Name = "post_date", EmitDefaultValue = false)]
        public DateTime? PostDate { get; set; }

        [DataMember(Name = "post_status", EmitDefaultValue = false)]
        [JsonProperty("post_status")]
        public int? PostStatus { get; set; }

        [DataMember(Name = "system_of_origin", EmitDefaultValue = false)]
        [JsonProperty("system_of_origin")]
        public int? SystemOfOrigin { get; set; }

        /// <summary>
        /// Sent under the key user_defined_id as a string, so any text the client supplies
        /// round-trips unchanged.
        /// </summary>
        [DataMember(Name = "user_defined_id", EmitDefaultValue = false)]
        [JsonProperty("user_defined_id")]
        public string UserDefinedNumber { get; set; }

        [JsonProperty("actual_number")]
        [DataMember(Name = "actual_number", EmitDefaultValue = false)]
        public int? ActualNum { get; set; }

        /// <summary>
        /// Actual and projected values form two count/total pairs; Deposit1 sets both (6 and
        /// 6000.00 projected, 7 and 7000.00 actual), while Deposit2 sets only the actual pair, so
        /// its projected keys are omitted.
        /// </summary>
        [JsonProperty("actual_total_amount")]
        [DataMember(Name = "actual_total_amount", EmitDefaultValue = false)]
        public decimal? ActualTotal { get; set; }

        [JsonProperty("projected_number")]
        [DataMember(Name = "projected_number", EmitDefaultValue = false)]
        public int? ProjectedNum { get; set; }

        [JsonProperty("projected_total_amount")]
        [DataMember(Name = "projected_total_amount", EmitDefaultValue = false)]
        public decimal? ProjectedTotal { get; set; }

        [DataMember(Name = "default_payment_amount", EmitDefaultValue = false)]
        [JsonProperty("default_payment_amount")]
        public decimal? DefaultPaymentAmount { get; set; }

        [DataMember(Name = "default_payment_comment", EmitDefaultValue = false)]
        [JsonProperty("default_payment_comment")]
        public string DefaultPaymentComment { get; set; }

        [JsonProperty("default_payment_date")]
        [DataMember(Name = "default_payment_date", EmitDefaultValue = false)]
        public DateTime? DefaultPaymentDate { get; set; }

        [DataMember(Name = "default_payment_method", EmitDefaultValue = false)]
        [JsonProperty("default_payment_method")]
        public int? DefaultPaymentMethod { get; set; }

        /// <summary>
        /// default_payment_method and default_payment_methods are distinct keys on two separate
        /// int? properties; renaming either changes the wire contract.
        /// </summary>
        [DataMember(Name = "default_payment_methods", EmitDefaultValue = false)]
        [JsonProperty("default_payment_methods")]
        public int? DefaultPaymentMethods { get; set; }

        [DataMember(Name = "default_payment_source", EmitDefaultValue = false)]
        [JsonProperty("default_payment_source")]
        public int? DefaultPaymentSource { get; set; }

        // IWapiItem members

        ///<summary>
        /// Get/ Set Field: message
        /// </summary>
        [JsonProperty("message")]
        [DataMember(Name = "message", EmitDefaultValue = false)]
        public string Message { get; set; }

        ///<summary>
        /// Get/ Set Field: links
        /// </summary>
        [JsonProperty("links")]
        [DataMember(Name = "links", EmitDefaultValue = false)]
        public IList<WapiLink> Links { get; set; }

        /// <summary>
        /// Delegates to WapiItemExtensions.CreateHypermedias with Deposit as the type argument to
        /// populate links for this item. topObject is passed on by value and never reassigned here,
        /// so the caller's reference stays the same despite the ref modifier.
        /// </summary>
        public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject) { WapiItemExtensions.CreateHypermedias<Deposit>(this, urlHelper, topObject); }
    }
    #endregion //Deposit

    #region DepositSample
    /// <summary>
    /// Samplce Deposit class.
    /// </summary>
    public class DepositSample
    {
        /// <summary>
        /// Each read returns a brand-new Deposit, so a caller can modify the result without
        /// affecting later reads or the objects inside DepositList.
        /// </summary>
        public static Deposit Deposit1
        {
            get
            {
                return new Deposit()
                {

                    CRDepositID = 1009,
                    DepositNum = 1009,
                    DepositDate = new DateTime(2009, 1, 1),
                    DepositStatus = 1,
                    Description = "Deposit description",
                    BankAccountID = "Bank 1",
                    ProjectedNum = 6,
                    ProjectedTotal = 6000.00m,
                    ActualNum = 7,
                    ActualTotal = 7000.00m
                };

            }
        }

        /// <summary>
        /// Same shape as Deposit1 but with bank "Bank 3" and no projected values; both samples
        /// share CRDepositID and DepositNum 1009.
        /// </summary>
        public static Deposit Deposit2
        {
            get
            {
                return new Deposit()
                {

                    CRDepositID = 1009,
                    DepositNum = 1009,
                    DepositDate = new DateTime(2009, 1, 1),
                    DepositStatus = 1,
                    Description = "Deposit description",
                    BankAccountID = "Bank 3",
                    ActualNum = 7,
                    ActualTotal = 7000.00m
                };

            }
        }

        /// <summary>
        /// Reads Deposit1 and Deposit2 again, so the list holds two new objects rather than any
        /// instance a caller obtained earlier.
        /// </summary>
        public static DepositList DepositList
        {
            get
            {
                return new DepositList()
                {
                    Items = new List<Deposit> { Deposit1, Deposit2 },
                };

            }
        }
    }
    #endregion //DepositSample
}
