/*
 * PersonList is the collection wrapper for a plain list of people, serialized under the "people"
 * key. Link generation is handed to the shared CreateHypermedias extension with Person as the
 * element type.
 */
using Eltelix.WebServices.ServiceComponents.DTO;
using Newtonsoft.Json;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.Web.Http.Routing;

namespace Eltelix.WebServices.EE.DTO
{
  /// <summary>
  /// The contract name "people" matches the JSON key used for Items.
  /// </summary>
  [DataContract(Namespace = "http://eltelix.com/", Name = "people")]
  [JsonObject(Title = "PersonList", Id = "Eltelix.WebServices.EE.DTO.PersonList")]
  public sealed class PersonList : IWapiCollection<Person>
	{
	  /// <summary>
	  /// The list is created here, so an instance made by code starts empty rather than null.
	  /// </summary>
	  public PersonList()
	  {
        Items = new List<Person>();
      }

      /// <summary>
      /// The list is typed as Person, so it can hold Faculty and any other Person subclass, as the
      /// sample list does.
      /// </summary>
      [DataMember(Name = "people", EmitDefaultValue = false)]
	  [JsonProperty("people", DefaultValueHandling=DefaultValueHandling.Ignore, NullValueHandling=NullValueHandling.Ignore)]
      public IList<Person> Items { get; set; }

	  [DataMember(Name = "message", EmitDefaultValue = false)]
	  [JsonProperty("message", DefaultValueHandling=DefaultValueHandling.Ignore, NullValueHandling=NullValueHandling.Ignore)]
      public string Message { get; set; }

	  [DataMember(Name = "links", EmitDefaultValue = false)]
      [JsonProperty("links", DefaultValueHandling=DefaultValueHandling.Ignore, NullValueHandling=NullValueHandling.Ignore)]
      public IList<WapiLink> Links { get; set; }


	  /// <summary>
	  /// The ref on topObject is not used to reassign it. The value is simply forwarded.
	  /// </summary>
	  public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject)
	  {
		this.CreateHypermedias<Person>(urlHelper, topObject);
	  }
	}
}
