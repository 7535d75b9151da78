namespace Eltelix.WebServices.EE.DTO
{
	using System;
	using System.Collections.Generic;
	using System.Runtime.Serialization;
	using Newtonsoft.Json;
	using Eltelix.WebServices.ServiceComponents.DTO;
	using System.Web.Http.Routing;

	/// <summary>
	/// A list of attendance records specific to a student's day level.
	/// </summary>
	[DataContract(Name = "attendance_by_day_records", Namespace = ConstantsEE.NS)]
	public sealed class AttendanceByDayList : IWapiCollection<AttendanceByDay>, IWapiItem
	{

		/// <summary>
		/// Default constructor
		/// </summary>
		public AttendanceByDayList()
		{
			// Starts empty so a new list serializes with no records until items are added.
			Items = new List<AttendanceByDay>();
		}

		/// <summary>
		/// What will be the name of the entity in the resulting JSON string.
		/// </summary>
		[DataMember(Name = "attendance_by_day_records", EmitDefaultValue = false)]
		[JsonProperty("attendance_by_day_records")]
		public IList<AttendanceByDay> Items { get; set; }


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
		/// Item links first, then a single attendance code link for the whole list, the same as the
		/// class attendance list.
		/// </summary>
		public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject)
		{
			((IWapiItem)this).CreateHypermedias<AttendanceByDay>(urlHelper, topObject);

			#region Attendance Codes
			((IWapiItem)this).AddHyperlink(
				"attendance_codes",
				urlHelper.Link("GetAttendanceCodes", null));
			#endregion Attendance Codes
		}
	}


	/// <summary>
	/// Matches AttendanceByClass except that it has no class meeting ID.
	/// </summary>
	[DataContract(Namespace = ConstantsEE.NS)]
	public sealed class AttendanceByDay : IWapiItem, IStudentIDTranslator
	{
		/// <summary>
		/// Nullable so a record without an ID yet leaves the field out of the output.
		/// </summary>
		[JsonProperty("ea7_attendance_by_day_id")]
		[DataMember(Name = "ea7_attendance_by_day_id", EmitDefaultValue = false)]
		public int? EA7AttendanceByDayID { get; set; }


		/// <summary>
		/// A key to each valid instance.  This should be a guid value, but historically an int.
		/// </summary>
		[DataMember(Name = "ea7_attendance_code_id", EmitDefaultValue = false)]
		[JsonProperty("ea7_attendance_code_id")]
		public int? EA7AttendanceCodeID { get; set; }


		/// <summary>
		/// A key to each valid instance.  This should be a guid value, but historically an int.
		/// </summary>
		[DataMember(Name = "ea7_record_id", EmitDefaultValue = false)]
		[JsonProperty("ea7_record_id")]
		public int? EA7RecordID { get; set; }

		/// <summary>
		/// Has neither DataMember nor JsonProperty, so it is not written out under the DataMember
		/// attributes and has no JSON name mapping.
		/// </summary>
		public int? EA7StudentID { get; set; }


		/// <summary>
		/// A human readable description that has a maximum length of 20 characters.
		/// </summary>
		[JsonProperty("code")]
		[DataMember(Name = "code", EmitDefaultValue = false)]
		public string AttendanceCode { get; set; }


		/// <summary>
		/// The attendance date.
		/// </summary>
		[JsonProperty("date")]
		[DataMember(Name = "date", EmitDefaultValue = false)]
		public DateTime? AttendanceDate { get; set; }


		/// <summary>
		/// Holds the display name taken from the person sample in the example data.
		/// </summary>
		[JsonProperty("name_for_display")]
		[DataMember(Name = "name_for_display", EmitDefaultValue = false)]
		public string NameForDisplay { get; set; }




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
		/// A daily record adds no links of its own.
		/// </summary>
		public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject)
		{
		}
	}
}
