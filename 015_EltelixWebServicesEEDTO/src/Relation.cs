/*
 * Relation links one person to another through a relationship code and its reciprocal, such as
 * "Mother" and "Son" in the samples. It also carries optional emergency-contact and
 * view-permission flags. The nested Person is serialized in full. CreateHypermedia adds one link,
 * to the relationship code table, on the top-level object rather than on the relation itself.
 */
using Eltelix.WebServices.ServiceComponents.DTO;
using Newtonsoft.Json;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.Web.Http.Routing;

namespace Eltelix.WebServices.EE.DTO
{
  [DataContract(Namespace = "http://eltelix.com/", Name = "relation")]
  [JsonObject(Title = "Relation", Id = "Eltelix.WebServices.EE.DTO.Relation")]
  public sealed class Relation : IWapiItem
  {
    /// <summary>
    /// The ID is excluded from both JSON and XML, so it exists only in memory and a relation read
    /// back from a request has a null ID.
    /// </summary>
    [JsonIgnore]
    [IgnoreDataMember]
    public int? ID { get; set; }

    /// <summary>
    /// This is a full nested Person, so its contact infos, relations and addresses are serialized
    /// inside the relation too.
    /// </summary>
    [DataMember(Name="person", EmitDefaultValue = false)]
    [JsonProperty("person", DefaultValueHandling=DefaultValueHandling.Ignore, NullValueHandling=NullValueHandling.Ignore)]
    public Person Person { get; set; }

    /// <summary>
    /// The type is a non-nullable int, so an unset value is 0. Because default values are ignored,
    /// 0 is never written and reads back as 0.
    /// </summary>
    [DataMember(Name = "relationship_code_id", EmitDefaultValue = false)]
    [JsonProperty("relationship_code_id", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore)]
    public int RelationshipCodeID { get; set; }

    [DataMember(Name = "relationship_code_value", EmitDefaultValue = false)]
    [JsonProperty("relationship_code_value", DefaultValueHandling=DefaultValueHandling.Ignore, NullValueHandling=NullValueHandling.Ignore)]
    public string RelationshipCode { get; set; }

    /// <summary>
    /// Like RelationshipCodeID, a reciprocal code id of 0 is dropped from both outputs.
    /// </summary>
    [DataMember(Name = "reciprocal_code_id", EmitDefaultValue = false)]
    [JsonProperty("reciprocal_code_id", DefaultValueHandling=DefaultValueHandling.Ignore, NullValueHandling=NullValueHandling.Ignore)]
    public int ReciprocalCodeID { get; set; }

    [DataMember(Name = "reciprocal_code_value", EmitDefaultValue = false)]
    [JsonProperty("reciprocal_code_value", DefaultValueHandling=DefaultValueHandling.Ignore, NullValueHandling=NullValueHandling.Ignore)]    
    public string ReciprocalCode { get; set; }

    /// <summary>
    /// Only this property's JsonProperty lacks ignore handling. JSON writes null for an unset value
    /// while XML omits it, and false is written by both.
    /// </summary>
    [DataMember(Name = "emergency_contact", EmitDefaultValue = false)]
    [JsonProperty("emergency_contact")]
    public bool? EmergencyContact { get; set; }

    /// <summary>
    /// For a nullable bool the default is null, so false is still written and only null is skipped.
    /// </summary>
    [DataMember(Name = "allow_netclassroom_view", EmitDefaultValue = false)]
    [JsonProperty("allow_netclassroom_view", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore)]    
    public bool? AllowNetClassroomView { get; set; }

    [DataMember(Name = "message", EmitDefaultValue = false)]
    [JsonProperty("message", DefaultValueHandling=DefaultValueHandling.Ignore, NullValueHandling=NullValueHandling.Ignore)]
    public string Message { get; set; }

    [DataMember(Name = "links", EmitDefaultValue = false)]
    [JsonProperty("links", DefaultValueHandling=DefaultValueHandling.Ignore, NullValueHandling=NullValueHandling.Ignore)]
    public IList<WapiLink> Links { get; set; }


	/// <summary>
	/// Neither Person nor the urlHelper is used to build links for the nested person. The only link
	/// added comes from the code below.
	/// </summary>
	public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject)
	{
        // The link is added to topObject, so a relation inside a larger response puts its
        // "relationship_types" link on the root. The link points to the named route with
        // table_name set to "relationship".
        topObject.AddHyperlink("relationship_types", urlHelper.Link("GetTableEntriesByName", new { table_name = "relationship" }));
	}
  }
}
