/*
 * Defines TableEntry, an id, name and short-name value that DepartmentPosition uses for its
 * department and position, and TableEntrySample, which returns canned entries and lists.
 * CodeTableID is marked to be ignored by both data-contract and Newtonsoft.Json serialization, so
 * it never appears in serialized output. The sample getters build new objects on each read. The
 * two list properties call the single-entry getters, so each list holds fresh copies in a fixed
 * order.
 */
using Eltelix.WebServices.ServiceComponents.DTO;
using Newtonsoft.Json;
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.Web;
using System.Web.Http.Routing;

namespace Eltelix.WebServices.EE.DTO
{
    /// <summary>
    /// TableEntry object
    /// </summary>
	[JsonObject(
		Title="TableEntry",
		Id="Eltelix.WebServices.EE.DTO.TableEntry")]
	[DataContract(Name="table_entry", Namespace="http://eltelix.com/")]
	public sealed class TableEntry : IWapiItem
	{
		#region Service Properties
		
		
		
		/// <summary>
		/// CodeTableID
		/// </summary>
		[IgnoreDataMember]
		[JsonIgnore]		
		
		public Nullable<int> CodeTableID { get; set; }
		
		#endregion

		#region Data Members
	
		/// <summary>
		/// ID
		/// </summary>
		[DataMember(Name="id", EmitDefaultValue=false)]
		[JsonProperty("id")]
		public Nullable<int> ID { get; set; }
		

		/// <summary>
		/// Name
		/// </summary>
		[DataMember(Name="name", EmitDefaultValue=false)]
		[JsonProperty("name")]
		public String Name { get; set; }
		
		/// <summary>
		/// No sample entry sets this, so it is null there and is left out of data-contract output.
		/// </summary>
		[DataMember(Name="short_name", EmitDefaultValue=false)]
		[JsonProperty("short_name")]
		public String ShortName { get; set; }

		/// <summary>
		/// Unlike DepartmentPosition, these JsonProperty attributes set no NullValueHandling, so
		/// whether a null Message appears in JSON depends on the serializer settings.
		/// </summary>
		[DataMember(Name="message", EmitDefaultValue=false)]
		[JsonProperty("message")]
		public String Message { get; set; }

		[DataMember(Name="links", EmitDefaultValue=false)]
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


/// <summary>
/// Holds two sets of samples. Code1 to Code5 use the consecutive IDs 12335 to 12339, and
/// StaticCode1 to StaticCode7 use IDs 1 to 7.
/// </summary>
public class TableEntrySample
	{
		public static TableEntry Code1
		{
			get
			{
                       // ShortName is not set here, so serialized samples carry only id and name.
                       return new TableEntry(){ 
				ID = 12335,
				Name = "First Grade"					
			};
			}
		}

		public static TableEntry Code2
		{
			get
			{
                       return new TableEntry(){ 
				ID = 12336,
				Name = "Second Grade"					
			};
			}
		}

		public static TableEntry Code3
		{
			get
			{
                       return new TableEntry(){ 
				ID = 12337,
				Name = "Third Grade"					
			};
			}
		}

		public static TableEntry Code4
		{
			get
			{
                       return new TableEntry(){ 
				ID = 12338,
				Name = "Fourth Grade"					
			};
			}
		}

		public static TableEntry Code5
		{
			get
			{
                       return new TableEntry(){ 
				ID = 12339,
				Name = "Fifth Grade"					
			};
			}
		}
		
		/// <summary>
		/// Builds a TableEntryList and replaces the empty list from its constructor with the five
		/// Code entries, in ID order 12335 through 12339.
		/// </summary>
		public static TableEntryList TableEntryList
		{
			get
			{
				return new TableEntryList()
				{
				    Items = new List<TableEntry>() { Code1, Code2, Code3, Code4, Code5 }
				};
			}
		}
		#region Static Codes
        /// <summary>
        /// These IDs restart at 1, so they do not collide with the Code entries above, which start
        /// at 12335.
        /// </summary>
        public static TableEntry StaticCode1
        {
            get
            {
                return new TableEntry()
                {
                    ID = 1,
                    Name = "Sunday"
                };
            }
        }

        public static TableEntry StaticCode2
        {
            get
            {
                return new TableEntry()
                {
                    ID = 2,
                    Name = "Monday"
                };
            }
        }

        public static TableEntry StaticCode3
        {
            get
            {
                return new TableEntry()
                {
                    ID = 3,
                    Name = "Tuesday"
                };
            }
        }

        public static TableEntry StaticCode4
        {
            get
            {
                return new TableEntry()
                {
                    ID = 4,
                    Name = "Wednesday"
                };
            }
        }

        public static TableEntry StaticCode5
        {
            get
            {
                return new TableEntry()
                {
                    ID = 5,
                    Name = "Thursday"
                };
            }
        }

        public static TableEntry StaticCode6
        {
            get
            {
                return new TableEntry()
                {
                    ID = 6,
                    Name = "Friday"
                };
            }
        }

        public static TableEntry StaticCode7
        {
            get
            {
                return new TableEntry()
                {
                    ID = 7,
                    Name = "Saturday"
                };
            }
        }
        /// <summary>
        /// Follows the same pattern as TableEntryList, but holds all seven StaticCode entries with
        /// IDs 1 through 7 in order.
        /// </summary>
        public static TableEntryList StaticTableEntryList
		{
			get
			{
				return new TableEntryList()
				{
                    Items = new List<TableEntry>() { StaticCode1, StaticCode2, StaticCode3, StaticCode4, StaticCode5, StaticCode6, StaticCode7 }
				};
			}
		}
        #endregion
    }
}
