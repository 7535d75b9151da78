/*
 * PeopleByType groups people into two lists, faculty and students, so that one response can carry
 * both kinds side by side. The properties are plain carriers, and anything left null disappears
 * from the serialized output. CreateHypermedia is empty, so the nested Faculty and Student objects
 * get no links through this type.
 */
using System.Collections.Generic;
using System.Net.Http;
using System.Runtime.Serialization;
using System.Xml.Serialization;
using Newtonsoft.Json;
using Eltelix.WebServices.ServiceComponents.DTO;
using System.Web.Http;
using System.Web.Http.Routing;

namespace Eltelix.WebServices.EE.DTO
{
    /// <summary>
    /// The data contract is named "people_by_type". PeopleByTypeList declares the same contract
    /// name, so the XML root element alone does not tell the two types apart.
    /// </summary>
    [DataContract(Namespace = "http://eltelix.com/", Name = "people_by_type")]
    [JsonObject(Title = "PeopleByType", Id = "Eltelix.WebServices.EE.DTO.PeopleByType")]
    public sealed class PeopleByType : IWapiItem
	{
        /// <summary>
        /// The property name matches the Faculty type name. Inside this class the bare identifier
        /// Faculty refers to this property, so reaching the type here needs its namespace.
        /// </summary>
        [DataMember(Name = "faculty", EmitDefaultValue = false)]
        [JsonProperty("faculty", DefaultValueHandling=DefaultValueHandling.Ignore, NullValueHandling=NullValueHandling.Ignore)]
        public List<Faculty> Faculty { get; set; }

        /// <summary>
        /// Null is omitted from the output, but an empty list is still written as an empty array.
        /// </summary>
        [DataMember(Name = "students", EmitDefaultValue = false)]
        [JsonProperty("students", DefaultValueHandling=DefaultValueHandling.Ignore, NullValueHandling=NullValueHandling.Ignore)]
        public List<Student> Students { get; set; }

	    #region IWapiItem Members

      /// <summary>
      /// Message and Links are the members of the shared item interface that every response object
      /// carries.
      /// </summary>
      [DataMember(Name = "message", EmitDefaultValue = false)]
      [JsonProperty("message", DefaultValueHandling=DefaultValueHandling.Ignore, NullValueHandling=NullValueHandling.Ignore)]
      public string Message { get; set; }

      [DataMember(Name = "links", EmitDefaultValue = false)]
      [JsonProperty("links", DefaultValueHandling=DefaultValueHandling.Ignore, NullValueHandling=NullValueHandling.Ignore)]
      public IList<WapiLink> Links { get; set; }

	    /// <summary>
	    /// This adds no links at all, and it does not pass urlHelper on to its Faculty or Students
	    /// entries, so those people get no contact-info or address links from this path.
	    /// </summary>
	    public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject)
	    {
	    }

        #endregion
    }
}
