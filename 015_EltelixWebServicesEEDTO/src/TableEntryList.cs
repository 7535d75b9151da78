/*
 * Wraps a list of TableEntry objects for the web service, serialized under the "table_entries"
 * name in both data-contract and JSON output, with an optional message and links. CodeTableID is
 * excluded from both formats.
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
    /// TableEntryList object
    /// </summary>
	[JsonObject(
		Title="TableEntryList",
		Id="Eltelix.WebServices.EE.DTO.TableEntryList")]
	[DataContract(Name="table_entries", Namespace="http://eltelix.com/")]
	public sealed class TableEntryList : IWapiCollection<TableEntry>
	{
		/// <summary>
		/// Items starts as an empty list, so a new instance serializes an empty "table_entries"
		/// collection instead of leaving it out, and Add works without a null check.
		/// </summary>
		public TableEntryList ()
		{
			Items = new List<TableEntry>();
		}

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
		/// Assigning null here removes the member from data-contract output. EmitDefaultValue=false
		/// drops only nulls, not empty lists.
		/// </summary>
		[DataMember(Name="table_entries", EmitDefaultValue=false)]
		[JsonProperty("table_entries")]
		public IList<TableEntry> Items { get; set; }
		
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
}
