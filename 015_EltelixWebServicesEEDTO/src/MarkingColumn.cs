/*
 * Describes marking columns for the web API: a single column, a wrapper list, and sample data that
 * groups columns into sessions. Properties carry matching DataContract and Newtonsoft JSON names.
 * Because the properties are nullable and EmitDefaultValue is false, unset values are left out of
 * DataContract output. The list type builds links through the shared hypermedia helper, while a
 * single column builds none. The sample class creates new objects on every property read, and the
 * session samples call the column getters, so each session gets its own copies of the columns.
 */
#region Using
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.Runtime.Serialization.Json;
using System.Web.Http;
using System.Web.Http.Routing;
using Eltelix.WebServices.ServiceComponents.DTO;


using Newtonsoft.Json;
using Newtonsoft.Json.Converters;
#endregion //Using

namespace Eltelix.WebServices.EE.DTO
{
    #region MarkingColumnList
    /// <summary>
    /// Contract for MarkingColumn object List Class.
    /// </summary>
    [DataContract(Name = "marking_columns", Namespace = "http://services.example/")]
    public sealed class MarkingColumnList : IWapiCollection<MarkingColumn>
    {
        #region Public Properties

        ///<summary>
        /// Get/ Set Field: marking_columns
        /// </summary>
        [DataMember(Name = "marking_columns", EmitDefaultValue = false)]
        [JsonProperty("marking_columns")]
        public IList<MarkingColumn> Items { get; set; }
        #endregion

        #region IWapiCollection members
        ///<summary>
        /// Get/ Set Field: message
        /// </summary>
        [DataMember(Name = "message", EmitDefaultValue = false)]
        [JsonProperty("message")]
        public string Message { get; set; }
        ///<summary>
        /// Get/ Set Field: links
        /// </summary>
        [DataMember(Name = "links", EmitDefaultValue = false)]
        [JsonProperty("links")]
        public IList<WapiLink> Links { get; set; }
        #endregion

        /// <summary>
        /// Passes the whole list to CreateHypermedias with MarkingColumn as the type argument.
        /// Items has no initializer, so it is null unless a caller or the deserializer assigns it.
        /// </summary>
        public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject) { WapiItemExtensions.CreateHypermedias<MarkingColumn>(this, urlHelper, topObject); }
    }
    #endregion //MarkingColumnList

    #region MarkingColumn
    /// <summary>
    /// Contract for MarkingColumn object Class.
    /// </summary>
    [DataContract(Name = "marking_column", Namespace = "http://services.example/")]
    public sealed class MarkingColumn : IWapiItem
    {
        #region Public Properties

        /// <summary>
        /// A column carries two different ids, ea7_marking_column_id and
        /// marking_column_table_entry_id; in the samples they differ (51 paired with 873), so
        /// swapping them changes which record is meant.
        /// </summary>
        [JsonProperty("ea7_marking_column_id")]
        [DataMember(Name = "ea7_marking_column_id", EmitDefaultValue = false)]
        public int? EA7MarkingColumnID { get; set; }

        [JsonProperty("description")]
        [DataMember(Name = "description", EmitDefaultValue = false)]
        public string Description { get; set; }

        [DataMember(Name = "marking_column_table_entry_id", EmitDefaultValue = false)]
        [JsonProperty("marking_column_table_entry_id")]
        public int? MarkingColumnTableEntryID { get; set; }

        /// <summary>
        /// Holds the abbreviated label, for example QT1 alongside the description Quarter 1 in the
        /// samples.
        /// </summary>
        [JsonProperty("short_description")]
        [DataMember(Name = "short_description", EmitDefaultValue = false)]
        public string ShortDescription { get; set; }

        /// <summary>
        /// Message is declared among the data fields but also satisfies the IWapiItem message
        /// member, under the same message key used by the other API items.
        /// </summary>
        [JsonProperty("message")]
        [DataMember(Name = "message", EmitDefaultValue = false)]
        public string Message { get; set; }
        #endregion

        #region IWapiItem

        ///<summary>
        /// Get/ Set Field: links
        /// </summary>
        [DataMember(Name = "links", EmitDefaultValue = false)]
        [JsonProperty("links")]
        public IList<WapiLink> Links { get; set; }
        #endregion

        /// <summary>
        /// The body is empty, so building hypermedia for a single column adds no links; Links stays
        /// as assigned, which is null for a new instance.
        /// </summary>
        public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject) { }
    }
    #endregion //MarkingColumn

    #region MarkingColumnSample
    /// <summary>
    /// Sample MarkingColumn class.
    /// </summary>
    public class MarkingColumnSample
    {
        /// <summary>
        /// MC1 to MC4 are the four quarters and MC5 and MC6 the two semesters; the table entry ids
        /// run 873, 874, 875, 877 for the quarters, then 891 and 892, while the column ids run 51
        /// to 56.
        /// </summary>
        public static MarkingColumn MC1
        {
            get
            {
                return new MarkingColumn()
                {
                    Description = "Quarter 1",
                    EA7MarkingColumnID = 51,
                    ShortDescription = "QT1",
                    MarkingColumnTableEntryID = 873
                };
            }
        }
        public static MarkingColumn MC2
        {
            get
            {
                return new MarkingColumn()
                {
                    Description = "Quarter 2",
                    EA7MarkingColumnID = 52,
                    ShortDescription = "QT2",
                    MarkingColumnTableEntryID = 874
                };
            }
        }
        public static MarkingColumn MC3
        {
            get
            {
                return new MarkingColumn()
                {
                    Description = "Quarter 3",
                    EA7MarkingColumnID = 53,
                    ShortDescription = "QT3",
                    MarkingColumnTableEntryID = 875
                };
            }
        }
        public static MarkingColumn MC4
        {
            get
            {
                return new MarkingColumn()
                {
                    Description = "Quarter 4",
                    EA7MarkingColumnID = 54,
                    ShortDescription = "QT4",
                    MarkingColumnTableEntryID = 877
                };
            }
        }
        public static MarkingColumn MC5
        {
            get
            {
                return new MarkingColumn()
                {
                    Description = "Semester 1",
                    EA7MarkingColumnID = 55,
                    ShortDescription = "Sem1",
                    MarkingColumnTableEntryID = 891
                };
            }
        }
        public static MarkingColumn MC6
        {
            get
            {
                return new MarkingColumn()
                {
                    Description = "Semester 2",
                    EA7MarkingColumnID = 56,
                    ShortDescription = "Sem2",
                    MarkingColumnTableEntryID = 892
                };
            }
        }

        /// <summary>
        /// Returns all six columns in MC1 to MC6 order, each built fresh by its getter.
        /// </summary>
        public static MarkingColumnList MarkingColumnList
        {
            get
            {
                return new MarkingColumnList()
                {
                    Items = new List<MarkingColumn>() { MC1, MC2, MC3, MC4, MC5, MC6 },
                };
            }
        }

        /// <summary>
        /// Private session sample used to build MarkingColumnsByYearResponseList; it lists all six
        /// columns under session id 23.
        /// </summary>
        static Session S1
        {
            get
            {
                return new Session()
                {
                    EA7SessionID = 23,
                    Name = "Regular",
                    MarkingColumns = new List<MarkingColumn>() { MC1, MC2, MC3, MC4, MC5, MC6 }
                };
            }
        }

        /// <summary>
        /// Holds only the two semester columns, MC5 and MC6, created as objects separate from the
        /// ones inside S1.
        /// </summary>
        static Session S2
        {
            get
            {
                return new Session()
                {
                    EA7SessionID = 27,
                    Name = "Accelerated",
                    MarkingColumns = new List<MarkingColumn>() { MC5, MC6 }
                };
            }
        }
        // Added extra items to list for testing sort order of items.
        public static SessionList MarkingColumnsByYearResponseList
        {
            // Builds a SessionList with S1 first and S2 second; both getters run again on every
            // read, so each call yields fresh sessions and columns.
            get
            {
                SessionList r =
                    new SessionList() { Items = new List<Session>() {S1, S2}};
                return r;
            }
        }
    }
    #endregion //MarkingColumnSample
}
