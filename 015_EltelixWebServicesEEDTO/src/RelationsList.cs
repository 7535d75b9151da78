/*
 * RelationsList is the collection wrapper for relations, serialized under the "relations" key.
 * Link generation is handed to the shared CreateHypermedias extension with Relation as the element
 * type.
 */
using Eltelix.WebServices.ServiceComponents.DTO;
using Newtonsoft.Json;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.Web.Http.Routing;

namespace Eltelix.WebServices.EE.DTO
{
    /// <summary>
    /// The contract name "relations" matches the key used for Items and the JSON key Person uses
    /// for its own relations list.
    /// </summary>
    [DataContract(Namespace = "http://eltelix.com/", Name = "relations")]
    [JsonObject(Title = "RelationsList", Id = "Eltelix.WebServices.EE.DTO.RelationsList")]
    public sealed class RelationsList : IWapiCollection<Relation>
  {
    /// <summary>
    /// The list starts empty rather than null. Because of EmitDefaultValue=false, a null list is
    /// omitted, while an empty one is written.
    /// </summary>
    public RelationsList()
    {
      Items = new List<Relation>();
    }

    [DataMember(Name = "relations", EmitDefaultValue = false)]
    [JsonProperty("relations", DefaultValueHandling=DefaultValueHandling.Ignore, NullValueHandling=NullValueHandling.Ignore)]
    public IList<Relation> Items { get; set; }

    [DataMember(Name = "message", EmitDefaultValue = false)]
    [JsonProperty("message", DefaultValueHandling=DefaultValueHandling.Ignore, NullValueHandling=NullValueHandling.Ignore)]
    public string Message { get; set; }

    [DataMember(Name = "links", EmitDefaultValue = false)]
    [JsonProperty("links", DefaultValueHandling=DefaultValueHandling.Ignore, NullValueHandling=NullValueHandling.Ignore)]
    public IList<WapiLink> Links { get; set; }


	/// <summary>
	/// The ref parameter is not reassigned. topObject is forwarded as is.
	/// </summary>
	public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject)
	{
	  // The type argument matches the element type, Relation, unlike PeopleByTypeList, which
	  // passes Person for PeopleByType items.
	  this.CreateHypermedias<Relation>(urlHelper, topObject);
	}
  }
}
