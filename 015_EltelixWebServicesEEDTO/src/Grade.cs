/*
 * Defines a student grade tied to a marking column and a translation table entry, plus a list
 * wrapper, each serialized under matching names by DataContractSerializer and Json.NET. The list's
 * CreateHypermedia first runs the shared CreateHypermedias helper, then appends a grade_type link
 * to the GetStaticTableEntries route for table 445. GradeSample builds three base grades and
 * derives post request, post response and get response lists from them by editing items by
 * position. It reads entry IDs and letter grades from translation table T1, and record IDs, names
 * and column IDs from person and marking column samples.
 */
namespace Eltelix.WebServices.EE.DTO
{
	using System;
    using System.Collections.Generic;
	using System.Runtime.Serialization;
	using System.Web.Http.Routing;
	using Eltelix.WebServices.ServiceComponents.DTO;
	using Newtonsoft.Json;

	[DataContract(Name = "grades", Namespace = "http://acme.example/")]
	public sealed class GradeList : IWapiCollection<Grade>
	{
		/// <summary>
		/// Starts Items as an empty list so callers can add grades without a null check. Any object
		/// initializer that sets Items replaces this list.
		/// </summary>
		public GradeList()
		{
			Items = new List<Grade>();
		}

		[DataMember(Name = "grades", EmitDefaultValue = false)]
		[JsonProperty("grades")]
		public IList<Grade> Items { get; set; }

		[DataMember(Name = "message", EmitDefaultValue = false)]
		[JsonProperty("message")]
		public String Message { get; set; }

		[DataMember(Name = "links", EmitDefaultValue = false)]
		[JsonProperty("links")]
		public IList<WapiLink> Links { get; set; }

		/// <summary>
		/// CreateHypermedias runs before AddHyperlink, so the grade_type link comes after whatever
		/// links that helper sets. The link's route values carry table_number 445.
		/// </summary>
		public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject)
		{
			this.CreateHypermedias(urlHelper, topObject);
			this.AddHyperlink("grade_type", urlHelper.Link("GetStaticTableEntries", new { table_number = 445 }));
		}
	}

	/// <summary>
	/// Because the class carries DataContract, Json.NET works opt-in here as well: only members
	/// with DataMember or JsonProperty are serialized. DataContractSerializer omits nulls, while
	/// Json.NET, with no NullValueHandling set, writes them as null under default settings.
	/// </summary>
	[DataContract(Namespace = "http://acme.example/")]
	public sealed class Grade : IWapiItem, IStudentIDTranslator
	{
		[JsonProperty("ea7_student_grade_id")]
		[DataMember(Name = "ea7_student_grade_id", EmitDefaultValue = false)]
		public Int32? EA7StudentGradeID { get; set; }

		[DataMember(Name = "ea7_marking_column_id", EmitDefaultValue = false)]
		[JsonProperty("ea7_marking_column_id")]
		public Int32? EA7MarkingColumnID { get; set; }

		[JsonProperty("ea7_student_course_id")]
		[DataMember(Name = "ea7_student_course_id", EmitDefaultValue = false)]
		public Int32? EA7StudentCourseID { get; set; }

		[DataMember(Name = "ea7_translation_table_entry_id", EmitDefaultValue = false)]
		[JsonProperty("ea7_translation_table_entry_id")]
		public Int32? EA7TranslationTableEntryID { get; set; }

		/// <summary>
		/// The C# name TranslatedGrade travels on the wire as grade, which is the name clients send
		/// and receive.
		/// </summary>
		[DataMember(Name = "grade", EmitDefaultValue = false)]
		[JsonProperty("grade")]
		public String TranslatedGrade { get; set; }

		[DataMember(Name = "grade_type", EmitDefaultValue = false)]
		[JsonProperty("grade_type")]
		public Int32? GradeType { get; set; }

		[DataMember(Name = "ea7_record_id", EmitDefaultValue = false)]
		[JsonProperty("ea7_record_id")]
		public Int32? EA7RecordID { get; set; }

		/// <summary>
		/// EA7StudentID has neither DataMember nor JsonProperty, so under the opt-in rule above it
		/// is left out of both serialized forms.
		/// </summary>
		public Int32? EA7StudentID { get; set; }

		[DataMember(Name = "name_for_display", EmitDefaultValue = false)]
		[JsonProperty("name_for_display")]
		public String NameForDisplay { get; set; }

		[DataMember(Name = "message", EmitDefaultValue = false)]
		[JsonProperty("message")]
		public String Message { get; set; }

		[DataMember(Name = "links", EmitDefaultValue = false)]
		[JsonProperty("links")]
		public IList<WapiLink> Links { get; set; }

		public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject)
		{
		}
	}

	/// <summary>
	/// Each getter constructs a new Grade, so the list properties below can null or overwrite their
	/// items' fields without changing G1, G2 or G3 for later callers.
	/// </summary>
	public class GradeSample
	{
		public static Grade G1
		{
			get
			{
				// G1 takes both its entry ID and its letter grade from T1 entry 0, which keeps the
				// two fields consistent with each other.
				return new Grade
				                {
				                	EA7StudentGradeID = 1654,
                                    EA7MarkingColumnID = MarkingColumnSample.MC5.EA7MarkingColumnID,
                                    EA7StudentCourseID = 143325,
				                	EA7TranslationTableEntryID = TranslationTableSample.T1.TranslationTableEntries[0].EA7TranslationTableEntryID,
				                	TranslatedGrade = TranslationTableSample.T1.TranslationTableEntries[0].LetterGrade,
                                    GradeType = 1,
                                    EA7RecordID = PersonSample.Student1.EA7RecordID,
                                    NameForDisplay = PersonSample.Student1.NameForDisplay,
                                    Message = "(explanation of fields: a grade exists so all fields filled in)",
				                };
			}
		}
        public static Grade G2
        {
            get
            {
                return new Grade
                {
                	EA7StudentCourseID = 143329,
                    EA7RecordID = PersonSample.Student2.EA7RecordID,
                    NameForDisplay = PersonSample.Student2.NameForDisplay,
                    Message = "(explanation of fields: no grade exists so minimum fields filled in)",
                };
            }
        }
        public static Grade G3
        {
            get
            {
                return new Grade
                {
                    EA7StudentGradeID = 1659,
                    EA7MarkingColumnID = MarkingColumnSample.MC5.EA7MarkingColumnID,
                    EA7StudentCourseID = 143330,
                    EA7RecordID = PersonSample.Student3.EA7RecordID,
                    NameForDisplay = PersonSample.Student3.NameForDisplay,
                    Message = "(explanation of fields: no grade exists but a comment does (not available thru api) so some fields filled in)",
                };
            }
        }
        /// <summary>
        /// This is the post request shape, and the edits assume G1, G2, G3 order. Record ID and
        /// display name are cleared on all items. G1 also loses its grade type, entry ID and
        /// translated grade. G2 gains the MC5 column and T1 entry 4, and G3 gets T1 entry 2.
        /// </summary>
        public static GradeList GradePostRequestList
        {
            get
            {
                var val = new GradeList
                {
                    Items = new List<Grade>
					{
						G1,
						G2,
						G3
					},
                };
                val.Items[0].EA7RecordID = null;
                val.Items[0].GradeType = null;
                val.Items[0].NameForDisplay = null;
                val.Items[0].EA7TranslationTableEntryID = null;
                val.Items[0].TranslatedGrade = null;
                val.Items[1].EA7RecordID = null;
                val.Items[1].NameForDisplay = null;
                val.Items[1].EA7MarkingColumnID = MarkingColumnSample.MC5.EA7MarkingColumnID;
                val.Items[1].EA7TranslationTableEntryID = TranslationTableSample.T1.TranslationTableEntries[4].EA7TranslationTableEntryID;
                val.Items[2].EA7RecordID = null;
                val.Items[2].NameForDisplay = null;
                val.Items[2].EA7TranslationTableEntryID = TranslationTableSample.T1.TranslationTableEntries[2].EA7TranslationTableEntryID;
                return val;
            }
        }
        /// <summary>
        /// This is the post response shape. G1 has all its grade fields cleared. G2 and G3 each get
        /// an entry ID and the matching letter grade from T1 entries 4 and 2, plus grade type 1,
        /// and G2 also gets student grade ID 1671 and the MC5 column. T1 needs at least five
        /// entries for these lookups.
        /// </summary>
        public static GradeList GradePostReponseList
        {
            get
            {
                var val = new GradeList
                {
                    Items = new List<Grade>
					{
						G1,
						G2,
						G3
					},
                };
                val.Items[0].EA7StudentGradeID = null;
                val.Items[0].EA7MarkingColumnID = null;
                val.Items[0].EA7TranslationTableEntryID = null;
                val.Items[0].GradeType = null;
                val.Items[0].TranslatedGrade = null;
                val.Items[1].EA7StudentGradeID = 1671;
                val.Items[1].EA7MarkingColumnID = MarkingColumnSample.MC5.EA7MarkingColumnID;
                val.Items[1].EA7TranslationTableEntryID = TranslationTableSample.T1.TranslationTableEntries[4].EA7TranslationTableEntryID;
                val.Items[1].TranslatedGrade = TranslationTableSample.T1.TranslationTableEntries[4].LetterGrade;
                val.Items[1].GradeType = 1;
				val.Items[2].EA7TranslationTableEntryID = TranslationTableSample.T1.TranslationTableEntries[2].EA7TranslationTableEntryID;
				val.Items[2].TranslatedGrade = TranslationTableSample.T1.TranslationTableEntries[2].LetterGrade;
				val.Items[2].GradeType = 1;
				return val;
            }
        }
		/// <summary>
		/// Returns G1 to G3 unedited, so record IDs, display names and the messages explaining each
		/// case stay in place.
		/// </summary>
		public static GradeList GradeGetReponseList
		{
			get
			{
				return new GradeList
				{
					Items = new List<Grade>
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
