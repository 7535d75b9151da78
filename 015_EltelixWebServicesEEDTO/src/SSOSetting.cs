/*
 * Defines SSOSetting objects, a wrapper that holds several of them, and sample data. SSOSetting
 * carries one setting's fields: IDs, a shared key, the user, time and hash parameter names, a
 * delta, an include-ip flag and a change date. SSOSettingList holds SSOSetting objects in Items
 * under one "sso_settings" member. SSOSettingSample builds new objects of both types on every
 * property read. Every member has a DataMember attribute for data-contract serializers and a
 * JsonProperty attribute for Newtonsoft.Json, so the wire names in both formats come from those
 * attributes and not from the C# property names. EmitDefaultValue=false leaves nulls out of
 * data-contract output. These JsonProperty attributes set no null handling, so whether nulls
 * appear in JSON depends on the serializer settings in use.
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
    /// SSOSettingList object
    /// </summary>
    [DataContract(Name = "sso_settings", Namespace = "http://eltelix.com/")]
    public sealed class SSOSettingList : IWapiCollection<SSOSetting>
    {
        /// <summary>
        /// Starts Items as an empty list so a new SSOSettingList can take Add calls at once, and so
        /// it serializes an empty "sso_settings" collection rather than leaving the member out. An
        /// object initializer that assigns Items, as in SSOSettingSample, replaces this list.
        /// </summary>
        public SSOSettingList()
        {
            Items = new List<SSOSetting>();
        }

        #region Data Members

        /// <summary>
        /// The DataMember name is the same as the DataContract name of the class, so in
        /// data-contract output the collection element has the same name as its parent.
        /// </summary>
        [DataMember(Name = "sso_settings", EmitDefaultValue = false)]
        [JsonProperty("sso_settings")]
        public IList<SSOSetting> Items { get; set; }

        [DataMember(Name = "message", EmitDefaultValue = false)]
        [JsonProperty("message")]
        public String Message { get; set; }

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

    /// <summary>
    /// SSOSetting object
    /// </summary>
    [DataContract(Name = "sso_setting", Namespace = "http://eltelix.com/")]
    public sealed class SSOSetting : IWapiItem
    {
        #region Data Members

        /// <summary>
        /// Nullable, so an unset ID is null and is left out of data-contract output. An ID of 0 is
        /// still written, because for int? the default that EmitDefaultValue=false drops is null,
        /// not 0.
        /// </summary>
        [DataMember(Name = "ea7_sso_setting_id", EmitDefaultValue = false)]
        [JsonProperty("ea7_sso_setting_id")]
        public Nullable<int> EA7SSOSettingID { get; set; }

        [DataMember(Name = "sign_on_system", EmitDefaultValue = false)]
        [JsonProperty("sign_on_system")]
        public Nullable<int> SignOnSystem { get; set; }

        [DataMember(Name = "shared_key", EmitDefaultValue = false)]
        [JsonProperty("shared_key")]
        public String SharedKey { get; set; }

        [DataMember(Name = "user_param", EmitDefaultValue = false)]
        [JsonProperty("user_param")]
        public String UserParam { get; set; }

        [DataMember(Name = "time_param", EmitDefaultValue = false)]
        [JsonProperty("time_param")]
        public String TimeParam { get; set; }

        [DataMember(Name = "hash_param", EmitDefaultValue = false)]
        [JsonProperty("hash_param")]
        public String HashParam { get; set; }

        [DataMember(Name = "delta", EmitDefaultValue = false)]
        [JsonProperty("delta")]
        public Nullable<int> Delta { get; set; }

        /// <summary>
        /// A value of false, as in both samples, is still serialized. For a nullable bool only null
        /// counts as the default that EmitDefaultValue=false drops.
        /// </summary>
        [DataMember(Name = "include_ip", EmitDefaultValue = false)]
        [JsonProperty("include_ip")]
        public Nullable<bool> IncludeIp { get; set; }

        [DataMember(Name = "date_changed", EmitDefaultValue = false)]
        [JsonProperty("date_changed")]
        public Nullable<DateTime> DateChanged { get; set; }

        [DataMember(Name = "message", EmitDefaultValue = false)]
        [JsonProperty("message")]
        public String Message { get; set; }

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

    /// <summary>
    /// Each property getter builds a new object on every read, so a caller may change what it gets
    /// without affecting later reads.
    /// </summary>
    public class SSOSettingSample
    {
        public static SSOSetting SSOSet1
        {
            get
            {
                return new SSOSetting()
                {
                    EA7SSOSettingID = 1,
                    DateChanged = new DateTime(2015, 1, 28, 12, 6, 30, 820),
                    Delta = 200,
                    HashParam = "m",
                    IncludeIp = false,
                    SharedKey = "UniqueSharedKeyForClientXLoggingIntoNetClassroom",
                    SignOnSystem = 1,
                    TimeParam = "t",
                    UserParam = "u"
                };
            }
        }

        public static SSOSetting SSOSet2
        {
            get
            {
                return new SSOSetting()
                {
                    EA7SSOSettingID = 2,
                    DateChanged = new DateTime(2015, 1, 28, 12, 7, 14),
                    Delta = 300,
                    HashParam = "hp",
                    IncludeIp = false,
                    SharedKey = "UniqueSharedKeyForClientXLoggingIntoFAWeb",
                    SignOnSystem = 2,
                    TimeParam = "tp",
                    UserParam = "up"
                };
            }
        }

        /// <summary>
        /// Reads SSOSet1 and SSOSet2 again, so the list holds two new instances with IDs 1 and 2,
        /// in that order. They are not shared with earlier reads of those properties.
        /// </summary>
        public static SSOSettingList SSOSettingList
        {
            get
            {
                return new SSOSettingList()
                {
                    Items = new List<SSOSetting>() { SSOSet1, SSOSet2 }
                };
            }
        }
    }
}
