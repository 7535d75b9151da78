/*
 * PeopleByTypeList is the collection wrapper returned for the people-by-type response, and it
 * holds PeopleByType groups under the "people" key. Link generation is handed to the shared
 * CreateHypermedias extension.
 */
using Eltelix.WebServices.ServiceComponents.DTO;
using Newtonsoft.Json;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.Web.Http.Routing;

namespace Eltelix.WebServices.EE.DTO
{
	[DataContract(Namespace = "http://eltelix.com/", Name = "people_by_type")]
	[JsonObject(Title = "PeopleByTypeList", Id = "Eltelix.WebServices.EE.DTO.PeopleByTypeList")]
	public sealed class PeopleByTypeList : IWapiCollection<PeopleByType>
	{
		/// <summary>
		/// Items starts as an empty list, so callers can Add right after construction. The setter
		/// can still replace it, including with null.
		/// </summary>
		public PeopleByTypeList()
		{
			Items = new List<PeopleByType>();
		}

		/// <summary>
		/// The key is "people" rather than "items". PersonList uses the same key, so clients read
		/// both wrappers the same way.
		/// </summary>
		[DataMember(Name = "people", EmitDefaultValue = false)]
		[JsonProperty("people", DefaultValueHandling=DefaultValueHandling.Ignore, NullValueHandling=NullValueHandling.Ignore)]
		public IList<PeopleByType> Items { get; set; }

		[DataMember(Name = "message", EmitDefaultValue = false)]
		[JsonProperty("message", DefaultValueHandling=DefaultValueHandling.Ignore, NullValueHandling=NullValueHandling.Ignore)]
		public string Message { get; set; }

		[DataMember(Name = "links", EmitDefaultValue = false)]
		[JsonProperty("links", DefaultValueHandling=DefaultValueHandling.Ignore, NullValueHandling=NullValueHandling.Ignore)]
		public IList<WapiLink> Links { get; set; }


		/// <summary>
		/// The ref parameter is never reassigned. The current topObject is passed on by value.
		/// </summary>
		public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject)
		{
			// The type argument is Person even though the elements are PeopleByType. Anyone
			// changing this call should keep that in mind.
			this.CreateHypermedias<Person>(urlHelper, topObject);
		}
	}
}
