/*
 * Defines the data contract for a class marking column and a list wrapper, both serialized by
 * DataContractSerializer and Json.NET under the same snake_case names, plus sample instances. The
 * list adds hypermedia in two steps: the shared CreateHypermedias helper runs first, then a
 * values_allowed link is appended from the GetStaticTableEntries route with table number 425. The
 * sample class builds six columns and gathers them into one list for use as example payloads: four
 * quarters tied to translation table T2, and two semesters tied to T1.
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
	/// No constructor sets Items, so it stays null until assigned. With EmitDefaultValue = false,
	/// DataContractSerializer leaves a null Items, Message or Links out of its output instead of
	/// writing it.
	/// </summary>
	[DataContract(Name = "class_marking_columns", Namespace = "http://acme.example/")]
	public sealed class ClassMarkingColumnList : IWapiCollection<ClassMarkingColumn>
	{
		[DataMember(Name = "class_marking_columns", EmitDefaultValue = false)]
		[JsonProperty("class_marking_columns")]
		public IList<ClassMarkingColumn> Items { get; set; }

		[DataMember(Name = "message", EmitDefaultValue = false)]
		[JsonProperty("message")]
		public String Message { get; set; }

		[DataMember(Name = "links", EmitDefaultValue = false)]
		[JsonProperty("links")]
		public IList<WapiLink> Links { get; set; }

		/// <summary>
		/// Order matters here: CreateHypermedias runs first and AddHyperlink then appends the
		/// values_allowed link, whose route values carry table_number 425. urlHelper must be
		/// non-null, because Link is called on it directly.
		/// </summary>
		public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject)
		{
			this.CreateHypermedias(urlHelper, topObject);
			this.AddHyperlink("values_allowed", urlHelper.Link("GetStaticTableEntries", new { table_number = 425 }));
		}

	}

	/// <summary>
	/// DataContractSerializer omits every unset nullable field because of EmitDefaultValue = false.
	/// Json.NET has no NullValueHandling set on these properties, so under default settings it
	/// writes those same fields as null.
	/// </summary>
	[DataContract(Name = "class_marking_column", Namespace = "http://acme.example/")]
	public sealed class ClassMarkingColumn : IWapiItem
	{
		[DataMember(Name = "ea7_course_grading_info_grade_id", EmitDefaultValue = false)]
		[JsonProperty("ea7_course_grading_info_grade_id")]
		public Int32? EA7CourseGradingInfoGradeID { get; set; }

		[DataMember(Name = "description", EmitDefaultValue = false)]
		[JsonProperty("description")]
		public String Description { get; set; }

		[DataMember(Name = "ea7_marking_column_id", EmitDefaultValue = false)]
		[JsonProperty("ea7_marking_column_id")]
		public Int32? EA7MarkingColumnID { get; set; }

		[DataMember(Name = "ea7_translation_table_id", EmitDefaultValue = false)]
		[JsonProperty("ea7_translation_table_id")]
		public Int32? EA7TranslationTableID { get; set; }

		[DataMember(Name = "marking_column_table_entry_id", EmitDefaultValue = false)]
		[JsonProperty("marking_column_table_entry_id")]
		public Int32? MarkingColumnTableEntryID { get; set; }

		[DataMember(Name = "short_description", EmitDefaultValue = false)]
		[JsonProperty("short_description")]
		public String ShortDescription { get; set; }

		/// <summary>
		/// Shares its name with the values_allowed link that the list adds, and that link targets
		/// static table 425.
		/// </summary>
		[DataMember(Name = "values_allowed", EmitDefaultValue = false)]
		[JsonProperty("values_allowed")]
		public Int32? ValuesAllowed { get; set; }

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
	/// Each getter builds a new object on every access, so a caller may change a returned sample
	/// without affecting later reads.
	/// </summary>
	public class ClassMarkingColumnSample
	{
		public static ClassMarkingColumn MC1
		{
			get
			{
				return new ClassMarkingColumn
				{
					EA7CourseGradingInfoGradeID = 43,
					Description = "Quarter 1",
					EA7MarkingColumnID = 51,
					EA7TranslationTableID = TranslationTableSample.T2.EA7TranslationTableID,
					MarkingColumnTableEntryID = 873,
					ShortDescription = "QT1",
					ValuesAllowed = 2
				};
			}
		}

		public static ClassMarkingColumn MC2
		{
			get
			{
				return new ClassMarkingColumn
				{
					EA7CourseGradingInfoGradeID = 44,
					Description = "Quarter 2",
					EA7MarkingColumnID = 52,
					EA7TranslationTableID = TranslationTableSample.T2.EA7TranslationTableID,
					MarkingColumnTableEntryID = 874,
					ShortDescription = "QT2",
					ValuesAllowed = 2
				};
			}
		}

		public static ClassMarkingColumn MC3
		{
			get
			{
				return new ClassMarkingColumn
				{
					EA7CourseGradingInfoGradeID = 45,
					Description = "Quarter 3",
					EA7MarkingColumnID = 53,
					EA7TranslationTableID = TranslationTableSample.T2.EA7TranslationTableID,
					MarkingColumnTableEntryID = 875,
					ShortDescription = "QT3",
					ValuesAllowed = 2
				};
			}
		}

		public static ClassMarkingColumn MC4
		{
			get
			{
				return new ClassMarkingColumn
				{
					EA7CourseGradingInfoGradeID = 46,
					Description = "Quarter 4",
					EA7MarkingColumnID = 54,
					EA7TranslationTableID = TranslationTableSample.T2.EA7TranslationTableID,
					MarkingColumnTableEntryID = 877,
					ShortDescription = "QT4",
					ValuesAllowed = 2
				};
			}
		}

		/// <summary>
		/// The semester samples point at translation table T1 and set ValuesAllowed to 1, while the
		/// quarter samples above use T2 and 2.
		/// </summary>
		public static ClassMarkingColumn MC5
		{
			get
			{
				return new ClassMarkingColumn
				{
					EA7CourseGradingInfoGradeID = 47,
					Description = "Semester 1",
					EA7MarkingColumnID = 55,
					EA7TranslationTableID = TranslationTableSample.T1.EA7TranslationTableID,
					MarkingColumnTableEntryID = 891,
					ShortDescription = "Sem1",
					ValuesAllowed = 1
				};
			}
		}

		public static ClassMarkingColumn MC6
		{
			get
			{
				return new ClassMarkingColumn
				{
					EA7CourseGradingInfoGradeID = 48,
					Description = "Semester 2",
					EA7MarkingColumnID = 56,
					EA7TranslationTableID = TranslationTableSample.T1.EA7TranslationTableID,
					MarkingColumnTableEntryID = 892,
					ShortDescription = "Sem2",
					ValuesAllowed = 1
				};
			}
		}
        /// <summary>
        /// Wraps MC1 to MC6 in that order. Each item is created fresh, so the list never shares
        /// item instances with the result of another call, and its Message and Links stay null.
        /// </summary>
        public static ClassMarkingColumnList ClassMarkingColumnList
        {
            get
            {
                return new ClassMarkingColumnList
                {
                    Items = new List<ClassMarkingColumn>
					{
						MC1,
                         MC2,
                         MC3,
                         MC4,
                         MC5,
                         MC6,
					},
                };
            }
        }
		}
}
