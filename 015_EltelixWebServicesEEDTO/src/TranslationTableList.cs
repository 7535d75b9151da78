/*
 * Wraps a list of TranslationTable objects for the web service under the "translation_tables" name
 * in both data-contract and JSON output, with an optional message and links.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.Web;
using System.Web.Http.Routing;

using Eltelix.WebServices.ServiceComponents.DTO;
using Newtonsoft.Json;

namespace Eltelix.WebServices.EE.DTO
{
    /// <summary>
    /// TranslationTableList object
    /// </summary>
    [DataContract(Name = "translation_tables", Namespace = "http://eltelix.com/")]
    public sealed class TranslationTableList : IWapiCollection<TranslationTable>
    {
        #region Data Members

        /// <summary>
        /// No constructor sets Items, so it is null on a new instance and is left out of
        /// data-contract output. Callers such as TranslationTableSample must assign a list before
        /// adding tables.
        /// </summary>
        [DataMember(Name = "translation_tables", EmitDefaultValue = false)]
        [JsonProperty("translation_tables")]
        public IList<TranslationTable> Items { get; set; }

        [DataMember(Name = "message", EmitDefaultValue = false)]
        [JsonProperty("message")]
        public String Message { get; set; }

        /// <summary>
        /// Null unless a caller assigns it, since nothing in this class fills it, so data-contract
        /// output leaves it out by default.
        /// </summary>
        [DataMember(Name = "links", EmitDefaultValue = false)]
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
