namespace Eltelix.WebServices.EE.DTO
{
	using System;
	using System.Collections.Generic;
	using System.Runtime.Serialization;
	using Newtonsoft.Json;
	using System.Web.Http.Routing;
	using Eltelix.WebServices.ServiceComponents.DTO;

	/// <summary>
	/// A list of attendance records specific to class meetings.
	/// </summary>
	[DataContract(Name = "attendance_by_class_records", Namespace = ConstantsEE.NS)]
	public sealed class AttendanceByClassList : IWapiCollection<AttendanceByClass>, IWapiItem
	{

		/// <summary>
		/// Default constructor
		/// </summary>
		public AttendanceByClassList()
		{
			// Starts empty so a new list serializes with no records until items are added.
			Items = new List<AttendanceByClass>();
		}

		/// <summary>
		/// What will be the name of the entity in the resulting JSON string.
		/// </summary>
		[DataMember(Name = "attendance_by_class_records", EmitDefaultValue = false)]
		[JsonProperty("attendance_by_class_records")]
		public IList<AttendanceByClass> Items { get; set; }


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
		/// Item links are built first, then one link to the attendance code list, added once for
		/// the whole list rather than per record.
		/// </summary>
		public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject)
		{
			((IWapiItem)this).CreateHypermedias<AttendanceByClass>(urlHelper, topObject);

			#region Attendance Codes
			((IWapiItem)this).AddHyperlink(
				"attendance_codes",
				urlHelper.Link("GetAttendanceCodes", null));
			#endregion Attendance Codes
		}
	}

	/// <summary>
	/// Every value field is nullable, so with EmitDefaultValue false any field left unset is
	/// dropped from the output.
	/// </summary>
	[DataContract(Namespace = ConstantsEE.NS)]
	public sealed class AttendanceByClass : IWapiItem, IStudentIDTranslator
	{
		/// <summary>
		/// A key to each valid instance.  This should be a guid value, but historically an int.
		/// </summary>
		[DataMember(Name = "ea7_attendance_by_class_id", EmitDefaultValue = false)]
		[JsonProperty("ea7_attendance_by_class_id")]
		public int? EA7AttendanceByClassID { get; set; }


		/// <summary>
		/// A key to each valid instance.  This should be a guid value, but historically an int.
		/// </summary>
		[JsonProperty("ea7_attendance_code_id")]
		[DataMember(Name = "ea7_attendance_code_id", EmitDefaultValue = false)]
		public int? EA7AttendanceCodeID { get; set; }


		/// <summary>
		/// A key to each valid instance.  This should be a guid value, but historically an int.
		/// </summary>
		[JsonProperty("ea7_record_id")]
		[DataMember(Name = "ea7_record_id", EmitDefaultValue = false)]
		public int? EA7RecordID { get; set; }


		/// <summary>
		/// Has neither DataMember nor JsonProperty, so it is not written out under the DataMember
		/// attributes and has no JSON name mapping.
		/// </summary>
		public int? EA7StudentID { get; set; }


		/// <summary>
		/// A human readable description that has a maximum length of 20 characters.
		/// </summary>
		[DataMember(Name = "code", EmitDefaultValue = false)]
		[JsonProperty("code")]
		public string AttendanceCode { get; set; }


		/// <summary>
		/// The attendance date.
		/// </summary>
		[DataMember(Name = "date", EmitDefaultValue = false)]
		[JsonProperty("date")]
		public DateTime? AttendanceDate { get; set; }


		/// <summary>
		/// The property name says ClassTermMeeting while the wire name is ea7_class_meeting_id;
		/// clients see only the wire name.
		/// </summary>
		[DataMember(Name = "ea7_class_meeting_id", EmitDefaultValue = false)]
		[JsonProperty("ea7_class_meeting_id")]
		public int? EA7ClassTermMeetingID { get; set; }


		/// <summary>
		/// Left null in requests; the samples fill it in on GET responses.
		/// </summary>
		[DataMember(Name = "name_for_display", EmitDefaultValue = false)]
		[JsonProperty("name_for_display")]
		public string NameForDisplay { get; set; }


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
		/// A single class attendance record adds no links; the list supplies the attendance code
		/// link.
		/// </summary>
		public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject)
		{
		}
	}
}
