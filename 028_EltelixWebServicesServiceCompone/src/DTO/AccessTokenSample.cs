/*
 * Supplies two fixed example tokens. One is shaped like a sign-in request, with a password and
 * vendor key. The other is shaped like a response, with a token and user id but no credentials.
 */
namespace Eltelix.WebServices.ServiceComponents.DTO
{
    public class AccessTokenSample
    {
        /// <summary>
        /// The AccessToken ShouldSerialize methods compare against these constants, so only these
        /// sample values reach JSON.
        /// </summary>
        internal const string UserPassword = "myPassword";
        internal const string VendorKey = "9CD826A1215A4176";

        public static AccessToken AccessToken
        {
            get
            {
                // Each get builds a new instance, so a caller can change the returned token
                // without affecting later reads.
                AccessToken sampleAccessToken = new AccessToken
                                                {
                                                    DatabaseNumber = 1,
                                                    DatabaseKey = "ProvisionedKey",
                                                    UserPassword = UserPassword,
                                                    UserName = "myName",
                                                    VendorID = "abcdefg",
                                                    VendorKey = VendorKey
                                                };
                return sampleAccessToken;
            }
        }

        public static AccessToken AccessTokenResponse
        {
            get
            {
                // UserPassword and VendorKey are not set here, so they stay null and are not
                // serialized.
                AccessToken sampleToken = new AccessToken
                                          {
                                              DatabaseNumber = 1,
                                              DatabaseKey = "ProvisionedKey",
                                              UserName = "myName",
                                              Token = "c492ce90-8e56-4f83-9ea3-5e5c48ccdc65_1",
                                              UserId = 32,
                                              VendorID = "abcdefg"
                                          };
                return sampleToken;
            }
        }
    }
}
