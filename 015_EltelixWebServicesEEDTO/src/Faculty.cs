/*
 * Faculty is a data-transfer shape that extends Person with a faculty member's department
 * positions and school identifiers. Both lists are left out of the XML and JSON output when they
 * are null. Hypermedia comes entirely from Person.CreateHypermedia, because this class adds no
 * method of its own.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.Web.Http.Routing;
using Eltelix.WebServices.ServiceComponents.DTO;
using Newtonsoft.Json;

namespace Eltelix.WebServices.EE.DTO
{
    [Serializable, DataContract(Namespace = "http://eltelix.com/", Name = "faculty")]
    [JsonObject(Title = "Faculty", Id = "Eltelix.WebServices.EE.DTO.Faculty")]
    public sealed class Faculty : Person, IWapiItem
    {
        /// <summary>
        /// Null or unset means the key is left out of the output entirely, not written as an empty
        /// array. The same holds for Schools below.
        /// </summary>
        [DataMember(Name = "department_positions", EmitDefaultValue = false)]
        [JsonProperty("department_positions", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore)]
        public List<DepartmentPosition> DepartmentPositions { get; set; }

        /// <summary>
        /// These are bare integer identifiers, not nested objects, so no hypermedia is built for
        /// them.
        /// </summary>
        [DataMember(Name = "schools", EmitDefaultValue = false)]
        [JsonProperty("schools", DefaultValueHandling = DefaultValueHandling.Ignore, NullValueHandling = NullValueHandling.Ignore)]
        public List<int> Schools { get; set; }
    }
}
