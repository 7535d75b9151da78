/*
 * Defines translation tables, which pair a numeric grade range with a set of grade entries, along
 * with a collection wrapper for entries and sample data. A TranslationTable carries its entries
 * directly as a List<TranslationTableEntry> under "translation_table_entries".
 * TranslationTableEntryList uses the same wire name for its Items, so both shapes present entries
 * under one key. TranslationTableSample builds new tables on every read, and its list property
 * wraps them in TranslationTableList. EmitDefaultValue=false is set on every member, so nulls are
 * left out of data-contract output.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.Web;
using System.Web.Http.Routing;

using Eltelix.WebServices.ServiceComponents.DTO;
using Newtonsoft.Json;

namespace Eltelix.WebServices.EE.DTO
{
    /// <summary>
    /// TranslationTable object
    /// </summary>
    [DataContract(Name = "translation_table", Namespace = "http://eltelix.com/")]
    public sealed class TranslationTable : IWapiItem
    {
        #region Data Members

        [DataMember(Name = "ea7_translation_table_id", EmitDefaultValue = false)]
        [JsonProperty("ea7_translation_table_id")]
        public Nullable<int> EA7TranslationTableID { get; set; }

        /// <summary>
        /// Both samples set 100 here and 0 for LowestNumericGradeAllowed. Because the type is
        /// double?, that 0 is not null and is still serialized.
        /// </summary>
        [DataMember(Name = "highest_numeric_grade_allowed", EmitDefaultValue = false)]
        [JsonProperty("highest_numeric_grade_allowed")]
        public Nullable<Double> HighestNumericGradeAllowed { get; set; }

        [DataMember(Name = "lowest_numeric_grade_allowed", EmitDefaultValue = false)]
        [JsonProperty("lowest_numeric_grade_allowed")]
        public Nullable<Double> LowestNumericGradeAllowed { get; set; }

        [DataMember(Name = "name", EmitDefaultValue = false)]
        [JsonProperty("name")]
        public String Name { get; set; }

        /// <summary>
        /// This is a concrete List, unlike the IList used by the collection classes. The entries
        /// are embedded directly rather than wrapped in a TranslationTableEntryList, so no separate
        /// message or links travel with the entry collection.
        /// </summary>
        [DataMember(Name = "translation_table_entries", EmitDefaultValue = false)]
        [JsonProperty("translation_table_entries")]
        public List<TranslationTableEntry> TranslationTableEntries { get; set; }

        [DataMember(Name = "message", EmitDefaultValue = false)]
        [JsonProperty("message")]
        public String Message { get; set; }

        [DataMember(Name = "links", EmitDefaultValue = false)]
        [JsonProperty("links")]
        public IList<WapiLink> Links { get; set; }
        #endregion

        #region IWapiItem Members
        /// <summary>
        /// Constructs Hypermedia Links for the given UrlHelper
        /// </summary>
        /// <param name="urlHelper">The UrlHelper used to create links</param>
        /// <param name="topObject">The top level object</param>
        public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject)
        {

        }
        #endregion
    }
    #region TranslationTableEntryList
    /// <summary>
    /// TranslationTableEntryList object
    /// </summary>
    [DataContract(Name = "translation_table_entries", Namespace = "http://eltelix.com/")]
    public sealed class TranslationTableEntryList : IWapiCollection<TranslationTableEntry>
    {
        #region Data Members

        /// <summary>
        /// No constructor initializes Items, so a new TranslationTableEntryList has null Items. The
        /// member is left out of data-contract output until a list is assigned, and Add on it fails
        /// until then.
        /// </summary>
        [DataMember(Name = "translation_table_entries", EmitDefaultValue = false)]
        [JsonProperty("translation_table_entries")]
        public IList<TranslationTableEntry> Items { get; set; }

        /// <summary>
        /// Text describing the object returned.  Could be an error or API information
        /// </summary>
        [DataMember(Name = "message", EmitDefaultValue = false)]
        [JsonProperty("message")]
        public String Message { get; set; }

        [DataMember(Name = "links", EmitDefaultValue = false)]
        [JsonProperty("links")]
        public IList<WapiLink> Links { get; set; }
        #endregion

        #region IWapiItem Members
        /// <summary>
        /// Constructs Hypermedia Links for the given UrlHelper
        /// </summary>
        /// <param name="urlHelper">The UrlHelper used to create links</param>
        /// <param name="topObject">The top level object</param>
        public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject)
        {

        }
        #endregion
    }
    #endregion

    #region TranslationTableEntry
    /// <summary>
    /// TranslationTableEntry object
    /// </summary>
    [DataContract(Name = "translation_table_entry", Namespace = "http://eltelix.com/")]
    public sealed class TranslationTableEntry : IWapiItem
    {
        #region Data Members

        /// <summary>
        /// Nullable, so an entry with no ID is left out of data-contract output rather than being
        /// written as 0.
        /// </summary>
        [DataMember(Name = "ea7_translation_table_entry_id", EmitDefaultValue = false)]
        [JsonProperty("ea7_translation_table_entry_id")]
        public Nullable<int> EA7TranslationTableEntryID { get; set; }

        /// <summary>
        /// The C# name differs from the wire name: the payload calls this "grade". Renaming the
        /// property leaves the payload unchanged, while changing the DataMember or JsonProperty
        /// name changes what clients receive.
        /// </summary>
        [DataMember(Name = "grade", EmitDefaultValue = false)]
        [JsonProperty("grade")]
        public String LetterGrade { get; set; }

        [DataMember(Name = "message", EmitDefaultValue = false)]
        [JsonProperty("message")]
        public String Message { get; set; }

        [DataMember(Name = "links", EmitDefaultValue = false)]
        [JsonProperty("links")]
        public IList<WapiLink> Links { get; set; }
        #endregion

        #region IWapiItem Members
        /// <summary>
        /// Constructs Hypermedia Links for the given UrlHelper
        /// </summary>
        /// <param name="urlHelper">The UrlHelper used to create links</param>
        /// <param name="topObject">The top level object</param>
        public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject)
        {

        }
        #endregion
    }
    #endregion



    /// <summary>
    /// The getters create new tables and entries on every read, so changes made to a returned
    /// sample do not show up in the next read.
    /// </summary>
    public class TranslationTableSample
    {
        public static TranslationTable T1
        {
            get
            {
                return new TranslationTable()
                      {
                          EA7TranslationTableID = 1,
                          HighestNumericGradeAllowed = 100,
                          LowestNumericGradeAllowed = 0,
                          Name = "Standard Scale",
                          TranslationTableEntries = new List<TranslationTableEntry>() { 
							new TranslationTableEntry(){
								// T1 holds six entries in a fixed order, A, B, C, D, F and NG,
								// with IDs 22 through 27 rising by one per entry.
								EA7TranslationTableEntryID = 22,
								LetterGrade = "A"
							},
							new TranslationTableEntry(){
								EA7TranslationTableEntryID = 23,
								LetterGrade = "B"
							},
							new TranslationTableEntry(){
								EA7TranslationTableEntryID = 24,
								LetterGrade = "C"
							},
							new TranslationTableEntry(){
								EA7TranslationTableEntryID = 25,
								LetterGrade = "D"
							},
							new TranslationTableEntry(){
								EA7TranslationTableEntryID = 26,
								LetterGrade = "F"
							},
							new TranslationTableEntry(){
								EA7TranslationTableEntryID = 27,
								LetterGrade = "NG"
							}

						}
                      };
            }
        }

        public static TranslationTable T2
        {
            get
            {
                return new TranslationTable()
                      {
                          EA7TranslationTableID = 2,
                          HighestNumericGradeAllowed = 100,
                          LowestNumericGradeAllowed = 0,
                          Name = "Numeric Only",
                          TranslationTableEntries = new List<TranslationTableEntry>() { 
							new TranslationTableEntry(){
								// T2 holds a single entry, NG, with ID 11, even though its numeric
								// range is the same 0 to 100 as T1.
								EA7TranslationTableEntryID = 11,
								LetterGrade = "NG"
							}
						}
                      };
            }
        }

        /// <summary>
        /// Reads T1 and T2 again, so the list holds two fresh tables. TranslationTableList has no
        /// constructor, so Items is set only through this initializer.
        /// </summary>
        public static TranslationTableList TranslationTableList
        {
            get
            {
                return new TranslationTableList()
                {
                    Items = new List<TranslationTable>() { T1, T2 }
                };
            }
        }
    }
}
