/*
 * Describes a student as sent by the web service: a Person extended with a class-of year, grade
 * level, withdrawn flag and roster change fields. Each field has a DataMember name and a
 * JsonProperty name. JSON output skips a field that is null through NullValueHandling.Ignore, and
 * data-contract output skips it through EmitDefaultValue=false.
 */
using Eltelix.WebServices.ServiceComponents.DTO;
using System;
using System.Runtime.Serialization;
using System.Web;
using System.Web.Http.Routing;
using Newtonsoft.Json;

namespace Eltelix.WebServices.EE.DTO
{
    /// <summary>
    /// Student object
    /// </summary>
    [JsonObject(
		Title="Student",
		Id="Eltelix.WebServices.EE.DTO.Student")]
	[DataContract(Name="student", Namespace="http://eltelix.com/")]
	public sealed class Student : Person, IWapiItem
	{
		#region Data Members
	
		/// <summary>
		/// The year the student will graduate
		/// </summary>
		[DataMember(Name="class_of", EmitDefaultValue=false)]
		[JsonProperty("class_of", DefaultValueHandling=DefaultValueHandling.Ignore,
		             NullValueHandling = NullValueHandling.Ignore)]
		public Nullable<int> ClassOf { get; set; }
		

		/// <summary>
		/// The student's grade
		/// </summary>
		[DataMember(Name="grade_level", EmitDefaultValue=false)]
		[JsonProperty("grade_level", DefaultValueHandling=DefaultValueHandling.Ignore,
		             NullValueHandling = NullValueHandling.Ignore)]
		public String GradeLevel { get; set; }
		

		/// <summary>
		/// Indicates whether the student is withdrawn or not
		/// </summary>
		[DataMember(Name="withdrawn", EmitDefaultValue=false)]
		[JsonProperty("withdrawn", DefaultValueHandling=DefaultValueHandling.Ignore,
		             NullValueHandling = NullValueHandling.Ignore)]
		public bool? Withdrawn { get; set; }
		

		/// <summary>
		/// Nullable, so only null counts as the default. A value of 0 is still written in both JSON
		/// and data-contract output, while null is left out.
		/// </summary>
		[DataMember(Name="roster_change_type", EmitDefaultValue=false)]
		[JsonProperty("roster_change_type", DefaultValueHandling=DefaultValueHandling.Ignore,
		             NullValueHandling = NullValueHandling.Ignore)]
		public Nullable<int> RosterChangeType { get; set; }

		/// <summary>
		/// Left out of output when null, so "roster_date_changed" appears in the payload only once
		/// a date has been set.
		/// </summary>
		[DataMember(Name="roster_date_changed", EmitDefaultValue=false)]
		[JsonProperty("roster_date_changed", DefaultValueHandling=DefaultValueHandling.Ignore,
		             NullValueHandling = NullValueHandling.Ignore)]
		public Nullable<DateTime> RosterDateChanged { get; set; }

		#endregion
	}
}
