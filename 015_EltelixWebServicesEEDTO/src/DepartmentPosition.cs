using Eltelix.WebServices.ServiceComponents.DTO;
using Newtonsoft.Json;
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.Web;
using System.Web.Http.Routing;

namespace Eltelix.WebServices.EE.DTO
{
	#region DepartmentPosition


	/// <summary>
	/// DepartmentPosition has no DataContract attribute, so the DataContractSerializer falls back
	/// to its default naming for this class. Every property still carries DataMember names, so JSON
	/// output uses the lowercase names from the JsonProperty attributes.
	/// </summary>
	[JsonObject(
		Title = "DepartmentPosition",
		Id="Eltelix.WebServices.EE.DTO.DepartmentPosition")]

	public sealed class DepartmentPosition : IWapiItem
	{ 
		#region Data Members

		/// <summary>
		/// Department identifier
		/// </summary>
		[DataMember(Name="department", EmitDefaultValue=false)]
		[JsonProperty("department", DefaultValueHandling=DefaultValueHandling.Ignore,
		             NullValueHandling = NullValueHandling.Ignore)]
		public TableEntry Department { get; set; }
		

		/// <summary>
		/// Position identifier
		/// </summary>
		[DataMember(Name="position", EmitDefaultValue=false)]
		[JsonProperty("position", DefaultValueHandling=DefaultValueHandling.Ignore,
		             NullValueHandling = NullValueHandling.Ignore)]
		public TableEntry Position { get; set; }
		

		/// <summary>
		/// Indicates whether assignment is primary.
		/// </summary>
		[DataMember(Name="primary", EmitDefaultValue=false)]
		[JsonProperty("primary", DefaultValueHandling=DefaultValueHandling.Ignore,
		             NullValueHandling = NullValueHandling.Ignore)]
		public bool? Primary { get; set; }
		

		#endregion
		
		#region IWapiItem Members

		/// <summary>
		/// Text describing the object returned.  Could be an error or API information
		/// </summary>
		[DataMember(Name="message", EmitDefaultValue=false)]
		[JsonProperty("message", DefaultValueHandling=DefaultValueHandling.Ignore,
		             NullValueHandling = NullValueHandling.Ignore)]
		public String Message { get; set; }

		/// <summary>
		/// Hypermedia links for the request.
		/// </summary>
		[DataMember(Name="links", EmitDefaultValue=false)]
		[JsonProperty("links", DefaultValueHandling=DefaultValueHandling.Ignore,
		             NullValueHandling = NullValueHandling.Ignore)]
		public IList<WapiLink> Links { get; set; }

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
}
