namespace Eltelix.WebServices.EE.DTO
{
	using Eltelix.WebServices.ServiceComponents.DTO;
	using System.Collections.Generic;
	using System.Runtime.Serialization;
	using System.Web.Http.Routing;
	using Newtonsoft.Json;

	/// <summary>
	/// A list of bank accounts.
	/// </summary>
	[DataContract(Name = "banks", Namespace = ConstantsEE.NS)]
	public sealed class BankAccountList : IWapiCollection<BankAccount>, IWapiItem
	{

		/// <summary>
		/// Default constructor
		/// </summary>
		public BankAccountList()
		{
			// Items starts as an empty list rather than null, so callers can add to it straight
			// away.
			Items = new List<BankAccount>();
		}

		/// <summary>
		/// What will be the name of the entity in the resulting JSON string.
		/// </summary>
		[JsonProperty("bank_accounts")]
		[DataMember(Name = "bank_accounts", EmitDefaultValue = false)]
		public IList<BankAccount> Items { get; set; }


		/// <summary>
		/// Optional message to be sent to the client
		/// </summary>
		[JsonProperty("message")]
		[DataMember(Name = "message", EmitDefaultValue = false)]
		public string Message { get; set; }

		/// <summary>
		/// Contains the links to other REST sources that are possible from this construct.
		/// </summary>
		[JsonProperty("links")]
		[DataMember(Name = "links", EmitDefaultValue = false)]
		public IList<WapiLink> Links { get; set; }


		/// <summary>
		/// Only the per-item links are built here; the list adds no links of its own.
		/// </summary>
		public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject)
		{
			((IWapiItem)this).CreateHypermedias<BankAccount>(urlHelper, topObject);
		}
	}

	/// <summary>
	/// With no Name on the contract, the data contract name is the class name.
	/// </summary>
	[DataContract(Namespace = ConstantsEE.NS)]
	public sealed class BankAccount : IWapiItem
	{
		/// <summary>
		/// Nullable so an unset ID is left out of the output rather than written as zero, because
		/// EmitDefaultValue is false.
		/// </summary>
		[DataMember(Name = "bank_account_id", EmitDefaultValue = false)]
		[JsonProperty("bank_account_id")]
		public int? BankAccountID { get; set; }


		[DataMember(Name = "account_id", EmitDefaultValue = false)]
		[JsonProperty("account_id")]
		public string AccountID { get; set; }

		[JsonProperty("description")]
		[DataMember(Name = "description", EmitDefaultValue = false)]
		public string Description { get; set; }


		/// <summary>
		/// Optional message to be sent to the client
		/// </summary>
		[DataMember(Name = "message", EmitDefaultValue = false)]
		[JsonProperty("message")]
		public string Message { get; set; }

		/// <summary>
		/// Contains the links to other REST sources that are possible from this construct.
		/// </summary>
		[DataMember(Name = "links", EmitDefaultValue = false)]
		[JsonProperty("links")]
		public IList<WapiLink> Links { get; set; }


		/// <summary>
		/// A bank account adds no links of its own.
		/// </summary>
		public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject)
		{

		}
	}
}
