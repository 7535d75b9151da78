/*
 * Carries a request's credentials and its issued token, serialized by both DataContract and
 * Json.NET under snake_case names. Members marked EmitDefaultValue=false are left out when unset.
 * DeviceId and RequestID have no DataMember and are JsonIgnored, so neither serializer writes
 * them, and TokenProvider and RequestContext are hidden from XmlSerializer. Json.NET finds the
 * ShouldSerialize methods by name and uses them to limit which credential fields it writes.
 */
using System.Runtime.Serialization;
using System.Web.Http.Routing;
using System.Xml.Serialization;
using Newtonsoft.Json;
using Eltelix.WebServices.ServiceComponents.DTO;
using System.Web.Http.Controllers;

namespace Eltelix.WebServices.ServiceComponents.DTO
{
	[DataContract(Name = "access_token", Namespace = "http://eltelix.com/")]
    public sealed class AccessToken
    {

		[DataMember(EmitDefaultValue=false, Name="database_key")]
        [JsonProperty("database_key")]
        public string DatabaseKey {get; set;}

		[DataMember(EmitDefaultValue=false, Name="database_number")]
        [JsonProperty("database_number")]
        public int? DatabaseNumber {get; set;}

        [JsonIgnore]
		public string DeviceId {get; set;}

        [JsonIgnore]
		public long RequestID {get; set;}

		[DataMember(EmitDefaultValue=false, Name="token")]
        [JsonProperty("token")]
        public string Token {get; set;}

		[DataMember(EmitDefaultValue=false, Name="user_id")]
        [JsonProperty("user_id")]
        public int? UserId {get; set;}

		[DataMember(EmitDefaultValue=false, Name="user_name")]
        [JsonProperty("user_name")]
        public string UserName {get; set;}

        public bool ShouldSerializeUserName()
        { 
            // Json.NET writes user_name unless it equals this exact, case-sensitive name.
            return UserName != "WebServicesVendorUser";
        }

		[DataMember(EmitDefaultValue=false, Name="user_password")]
        [JsonProperty("user_password")]
        public string UserPassword {get; set;}

        public bool ShouldSerializeUserPassword()
        { 
            // user_password is written to JSON only when it equals the sample password in
            // AccessTokenSample; any other value, including null, is omitted.
            return UserPassword == AccessTokenSample.UserPassword;
        }

		[DataMember(EmitDefaultValue=false, Name="vendor_id")]
        [JsonProperty("vendor_id")]
        public string VendorID {get; set;}

		[DataMember(EmitDefaultValue=false, Name="vendor_key")]
        [JsonProperty("vendor_key")]
        public string VendorKey {get; set;}

        public bool ShouldSerializeVendorKey()
        { 
            // Same rule as the password: only the sample vendor key is written.
            return VendorKey == AccessTokenSample.VendorKey;
        }

        [XmlIgnore]
		public object TokenProvider {get; set;}

        [XmlIgnore]
		public HttpRequestContext RequestContext {get; set;}

    }
}
