namespace Eltelix.WebServices.EE.DTO
{
	using System.Collections.Generic;
	using System.Runtime.Serialization;
	using Newtonsoft.Json;
	using Eltelix.WebServices.ServiceComponents.DTO;
	using System.Web.Http.Routing;

	/// <summary>
	/// Attendance codes indicate why a student was absent from a class or from school for the day. 
	/// </summary>
	[DataContract(Name = "attendance_codes", Namespace = ConstantsEE.NS)]
	public sealed class AttendanceCodeList : IWapiCollection<AttendanceCode>, IWapiItem
	{

		/// <summary>
		/// Default constructor
		/// </summary>
		public AttendanceCodeList()
		{
			// Starts empty so a new list serializes with no codes until items are added.
			Items = new List<AttendanceCode>();
		}

		/// <summary>
		/// What will be the name of the entity in the resulting JSON string.
		/// </summary>
		[DataMember(Name = "attendance_codes", EmitDefaultValue = false)]
		[JsonProperty("attendance_codes")]
		public IList<AttendanceCode> Items { get; set; }


		/// <summary>
		/// Optional message to be sent to the client
		/// </summary>
		[JsonProperty("message")]
		[DataMember(Name = "message", EmitDefaultValue = false)]
		public string Message { get; set; }

		/// <summary>
		/// Contains the links to other REST sources that are possible from this construct.
		/// </summary>
		[DataMember(Name = "links", EmitDefaultValue = false)]
		[JsonProperty("links")]
		public IList<WapiLink> Links { get; set; }


		/// <summary>
		/// Unlike the other lists it does not build per-item links, and adds only the link to
		/// static table 422.
		/// </summary>
		public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject)
		{
			#region Code Link
			// This is a static table which is required for all entities in this construct.
			((IWapiItem)this).AddHyperlink(
				"code_type",
				urlHelper.Link("GetStaticTableEntries",
					new { table_number = 422 }));
			#endregion Code Link
		}
	}

	/// <summary>
	/// Unlike the other item types, this contract sets an explicit name.
	/// </summary>
	[DataContract(Name = "attendance_code", Namespace = ConstantsEE.NS)]
	public sealed class AttendanceCode : IWapiItem
	{
		/// <summary>
		/// Nullable so an unset ID is left out of the output.
		/// </summary>
		[JsonProperty("ea7_attendance_code_id")]
		[DataMember(Name = "ea7_attendance_code_id", EmitDefaultValue = false)]
		public int? EA7AttendanceCodeID { get; set; }


		/// <summary>
		/// Nullable, so with EmitDefaultValue false an unset flag is dropped, and an explicit false
		/// is dropped too.
		/// </summary>
		[DataMember(Name = "allow_daily_entry", EmitDefaultValue = false)]
		[JsonProperty("allow_daily_entry")]
		public bool? AllowDailyEntry { get; set; }


		/// <summary>
		/// The code_type link on the list points to the static table for this value.
		/// </summary>
		[JsonProperty("code_type")]
		[DataMember(Name = "code_type", EmitDefaultValue = false)]
		public int? CodeType { get; set; }


		/// <summary>
		/// Text returned next to CodeType; the samples do not use it.
		/// </summary>
		[JsonProperty("code_type_desc")]
		[DataMember(Name = "code_type_desc", EmitDefaultValue = false)]
		public string CodeTypeDesc { get; set; }


		/// <summary>
		/// The samples use ShortDescription rather than this field as the code text on attendance
		/// records.
		/// </summary>
		[DataMember(Name = "description", EmitDefaultValue = false)]
		[JsonProperty("description")]
		public string Description { get; set; }


		/// <summary>
		/// The samples copy this value into the code field of attendance records.
		/// </summary>
		[DataMember(Name = "short_description", EmitDefaultValue = false)]
		[JsonProperty("short_description")]
		public string ShortDescription { get; set; }


		/// <summary>
		/// Optional message to be sent to the client
		/// </summary>
		[JsonProperty("message")]
		[DataMember(Name = "message", EmitDefaultValue = false)]
		public string Message { get; set; }

		/// <summary>
		/// Contains the links to other REST sources that are possible from this construct.
		/// </summary>
		[DataMember(Name = "links", EmitDefaultValue = false)]
		[JsonProperty("links")]
		public IList<WapiLink> Links { get; set; }


		/// <summary>
		/// Explicit interface implementation, so it can only be called through IWapiItem.
		/// </summary>
		void IWapiItem.CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject)
		{
		}
	}
}
