/*
 * Defines a grade record for a student course and a marking column, with nulls and defaults
 * dropped by both DataContractSerializer and Json.NET, plus a sample class that builds request and
 * response payloads. Three base samples cover three cases: a student with a grade, one with none,
 * and one with only a comment. They draw record IDs and display names from person samples and
 * marking column IDs from marking column samples. The list properties put G1, G2 and G3 in that
 * order and then edit items by position, to show which fields a post request carries and which a
 * post response returns.
 */
namespace Eltelix.WebServices.EE.DTO
{
	using System;
	using System.Collections.Generic;
	using System.Runtime.Serialization;
	using System.Web.Http.Routing;
	using Eltelix.WebServices.ServiceComponents.DTO;
	using Newtonsoft.Json;

	/// <summary>
	/// With no Name on the DataContract, the contract name falls back to the class name. The
	/// JsonObject Id and Title are used for JSON schema generation.
	/// </summary>
	[DataContract(Namespace = "http://acme.example/")]
	[JsonObject(Id = "Eltelix.WebServices.EE.DTO.FAWebGrade", Title = "FAWebGrade")]

	public sealed class FAWebGrade : IWapiItem, IStudentIDTranslator
	{
		[DataMember(Name = "ea7_student_gradebook_grade_id", EmitDefaultValue = false)]
		[JsonProperty("ea7_student_gradebook_grade_id", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore, Required = Required.Default)]
		public Int32? EA7StudentGradebookGradeID { get; set; }

		[DataMember(Name = "date_changed", EmitDefaultValue = false)]
		[JsonProperty("date_changed", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore, Required = Required.Default)]
		public DateTime? DateChanged { get; set; }

		/// <summary>
		/// The property is named for a class term, but on the wire it travels as ea7_class_id, and
		/// that is the only name clients see.
		/// </summary>
		[DataMember(Name = "ea7_class_id", EmitDefaultValue = false)]
		[JsonProperty("ea7_class_id", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore, Required = Required.Default)]
		public Int32? EA7ClassTermID { get; set; }

		[DataMember(Name = "ea7_marking_column_id", EmitDefaultValue = false)]
		[JsonProperty("ea7_marking_column_id", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore, Required = Required.Default)]
		public Int32? EA7MarkingColumnID { get; set; }

		[JsonProperty("ea7_record_id", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore, Required = Required.Default)]
		[DataMember(Name = "ea7_record_id", EmitDefaultValue = false)]
		public Int32? EA7RecordID { get; set; }

		/// <summary>
		/// JsonIgnore plus the lack of a DataMember keep EA7StudentID out of both serialized forms,
		/// so it exists only on the in-memory object.
		/// </summary>
		[JsonIgnore]
		public Int32? EA7StudentID { get; set; }

		/// <summary>
		/// This is the only value-type property that is not nullable. On read, Json.NET throws when
		/// ea7_student_course_id is missing or null. On write, DefaultValueHandling.Ignore and
		/// EmitDefaultValue = false drop the field when its value is 0.
		/// </summary>
		[DataMember(Name = "ea7_student_course_id", EmitDefaultValue = false)]
		[JsonProperty("ea7_student_course_id", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore, Required = Required.Always)]
		public Int32 EA7StudentCourseID { get; set; }

		[DataMember(Name = "grade", EmitDefaultValue = false)]
		[JsonProperty("grade", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore, Required = Required.Default)]
		public String Grade { get; set; }

		[JsonProperty("grade_post_status", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore, Required = Required.Default)]
		[DataMember(Name = "grade_post_status", EmitDefaultValue = false)]
		public Int32? GradePostStatus { get; set; }

		[DataMember(Name = "marking_column_table_entry_id", EmitDefaultValue = false)]
		[JsonProperty("marking_column_table_entry_id", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore, Required = Required.Default)]
		public Int32? MarkingColumnTableEntryID { get; set; }

		[JsonProperty("name_for_display", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore, Required = Required.Default)]
		[DataMember(Name = "name_for_display", EmitDefaultValue = false)]
		public String NameForDisplay { get; set; }

		[DataMember(Name = "message", EmitDefaultValue = false)]
		[JsonProperty("message", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore, Required = Required.Default)]
		public String Message { get; set; }

		[DataMember(Name = "links", EmitDefaultValue = false)]
		[JsonProperty("links", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore, Required = Required.Default)]
		public IList<WapiLink> Links { get; set; }

		public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject)
		{
		}
	}
	/// <summary>
	/// Getters return a new instance on each access, so the index-based edits in the list
	/// properties below change only their own copies and never the samples other callers receive.
	/// </summary>
	public class FAWebGradeSample
	{
		public static FAWebGrade G1
		{
			get
			{
				return new FAWebGrade
				{
					EA7StudentGradebookGradeID = 829480,
					EA7MarkingColumnID = MarkingColumnSample.MC5.EA7MarkingColumnID,
					EA7StudentCourseID = 143325,
					Grade = "A",
					GradePostStatus = 1,
					EA7RecordID = PersonSample.Student1.EA7RecordID,
	                NameForDisplay = PersonSample.Student1.NameForDisplay,
					Message = "(explanation of fields: a grade exists so all fields filled in)",
				};
			}
		}
		/// <summary>
		/// G2 carries no gradebook ID, marking column or grade, only the student course, record ID,
		/// post status and display name.
		/// </summary>
		public static FAWebGrade G2
		{
			get
			{
				return new FAWebGrade
				{
					EA7StudentCourseID = 143329,
					EA7RecordID = PersonSample.Student2.EA7RecordID,
					GradePostStatus = 1,
	                NameForDisplay = PersonSample.Student2.NameForDisplay,
					Message = "(explanation of fields: no grade exists so minimum fields filled in)",
				};
			}
		}
		public static FAWebGrade G3
		{
			get
			{
				return new FAWebGrade
				{
					EA7StudentGradebookGradeID = 829484,
					EA7MarkingColumnID = MarkingColumnSample.MC5.EA7MarkingColumnID,
					EA7StudentCourseID = 143330,
					EA7RecordID = PersonSample.Student3.EA7RecordID,
					GradePostStatus = 1,
	                NameForDisplay = PersonSample.Student3.NameForDisplay,
					Message = "(explanation of fields: no grade exists but a comment does (not available thru api) so some fields filled in)",
				};
			}
		}

		/// <summary>
		/// This is the post request shape, built by editing the items in G1, G2, G3 order. Record
		/// ID and display name are cleared on every item. G1 loses its grade, G2 gains the MC5
		/// marking column and the grade text 95, and G3 gets grade B.
		/// </summary>
		public static FAWebGradeList GradePostRequestList
		{
			get
			{
				var val =  new FAWebGradeList
				{
					Items = new List<FAWebGrade>
					{
						G1,
						G2,
						G3
					},
				};
				val.Items[0].EA7RecordID = null;
				val.Items[0].NameForDisplay = null;
				val.Items[0].Grade = null;
				val.Items[1].EA7RecordID = null;
				val.Items[1].NameForDisplay = null;
				val.Items[1].EA7MarkingColumnID = MarkingColumnSample.MC5.EA7MarkingColumnID;
				val.Items[1].Grade = "95";
				val.Items[2].EA7RecordID = null;
				val.Items[2].NameForDisplay = null;
				val.Items[2].Grade = "B";
				return val;
			}
		}
		/// <summary>
		/// This is the post response shape. G1 is left with no gradebook ID, column or grade. G2
		/// receives gradebook ID 1671 and the MC5 column. G2 and G3 take letter grades from T1
		/// entries at indexes 4 and 2, so T1 must hold at least five entries.
		/// </summary>
		public static FAWebGradeList GradePostReponseList
		{
			get
			{
				var val = new FAWebGradeList
				{
					Items = new List<FAWebGrade>
					{
						G1,
						G2,
						G3
					},
				};
				val.Items[0].EA7StudentGradebookGradeID = null;
				val.Items[0].EA7MarkingColumnID = null;
				val.Items[0].Grade = null;
				val.Items[1].EA7StudentGradebookGradeID = 1671;
				val.Items[1].EA7MarkingColumnID = MarkingColumnSample.MC5.EA7MarkingColumnID;
				val.Items[1].Grade = TranslationTableSample.T1.TranslationTableEntries[4].LetterGrade;
				val.Items[2].Grade = TranslationTableSample.T1.TranslationTableEntries[2].LetterGrade;
				return val;
			}
		}
		/// <summary>
		/// Returns G1, G2 and G3 unedited, with record IDs, display names and the explanatory
		/// messages still present.
		/// </summary>
		public static FAWebGradeList GradeGetReponseList
		{
			get
			{
				return new FAWebGradeList
				{
					Items = new List<FAWebGrade>
					{
						G1,
						G2,
						G3
					},
				};
			}
		}

	}
}
