/*
 * Serves the security routes: a POST that checks submitted credentials and returns an access
 * token, and a DELETE that removes a vendor's tokens through CustomFacade. The POST answers an
 * unbound body with 400; otherwise it passes the token, a new EETokenProvider and a validation
 * delegate to the inherited AuthenticateToken. That delegate is cached in a static field, so every
 * controller instance shares it. ValidateAccessToken checks the credential fields before
 * CustomFacade.AuthenticateToken may replace the token through ref.
 */
using System;
using System.Net;
using System.Net.Http;
using System.Web.Http.Description;
using Eltelix.WebServices.EE.Adapter;
using Eltelix.WebServices.EE.Adapter.Custom;
using Eltelix.WebServices.EE.Adapter.TokenAuth;
using Eltelix.WebServices.ServiceComponents;
using Eltelix.WebServices.ServiceComponents.DTO;
using Eltelix.WebServices.ServiceComponents.Exceptions;

namespace Eltelix.WebServices.EE.ServiceLibrary.Controllers
{
    [System.Web.Http.RoutePrefix("security")]
    public class SecurityController : ControllerBase
    {
        /// <summary>
        /// Holds the validation delegate once the first POST assigns it; it is null before then.
        /// </summary>
        private static Authenticator _authenticate;

        // POST security/access_token
        /// <summary>
        /// POST to get an access token information.
        /// </summary>
        /// <param name="token">The token to insert into the request to login to the service.</param>
        /// <returns>200 OK with access token information in body when successful</returns>
        [System.Web.Http.HttpPost]
        [System.Web.Http.Route("access_token", Name = "PostAccessToken")]
        public HttpResponseMessage PostAccessToken(AccessToken token)
        {
            // A null token means the body did not bind to an AccessToken, so the method returns
            // 400 before any authentication runs.
            if (token == null)
            {
                return new HttpResponseMessage
                {
                    ReasonPhrase = "Object was not serializable into an access_token.",
                    StatusCode = HttpStatusCode.BadRequest
                };
            }
            else
            {
                // The ?? assigns the method group on the first call and reuses the stored delegate
                // after that.
                return AuthenticateToken(token, new EETokenProvider(), _authenticate ?? (_authenticate = ValidateAccessToken));
            }
        }

        // DELETE: security/access_token
        /// <summary>
        /// DELETE to remove the vendor's tokens from the system.
        /// </summary>
        /// <param name="vendor_id">The vendor's id.</param>
        [System.Web.Http.HttpDelete]
        [System.Web.Http.Route("access_token", Name = "DeleteVendorTokens")]
        [ApiExplorerSettings(IgnoreApi = true)]
        public void DeleteVendorTokens(string vendor_id, int db_number, string access_key)
        {
            // The values come from the query and go straight to the facade. The attribute above
            // keeps this action out of the API description.
            CustomFacade.DeleteVendorTokens( vendor_id , db_number , access_key );
        }

        /// <summary>
        /// Throws InvalidCredentialsException at the first rule that fails, checking in this order:
        /// database number, database key, any credential at all, the vendor pair, then the user
        /// pair.
        /// </summary>
        private static AccessToken ValidateAccessToken(AccessToken t , CallerContext context, RequestParameters reqParams)
        {
            if (t.DatabaseNumber == null)
            {
                throw new InvalidCredentialsException("Database number is required for authentication.");
            }
            if (string.IsNullOrWhiteSpace(t.DatabaseKey))
            {
                throw new InvalidCredentialsException("Database key is required for authentication.");
            }
            // Join treats null as empty, so one test covers all four fields. For example, all four
            // null or "  " fails, while any single non-blank value passes and leaves the pair
            // rules below to decide.
            if (string.IsNullOrWhiteSpace(string.Join("", new[] { t.VendorID, t.VendorKey, t.UserName, t.UserPassword })))
            {
                throw new InvalidCredentialsException("User or vendor credentials are required for authentication.");
            }
            // Vendor id and key must both be present or both be blank. For example, key "abc" with
            // a blank id throws.
            if (string.IsNullOrWhiteSpace(t.VendorID))
            {
                if (!string.IsNullOrWhiteSpace(t.VendorKey))
                {
                    throw new InvalidCredentialsException("If vendor key is specified, then vendor id is required for authentication.");
                }
            }
            else
            {
                if (string.IsNullOrWhiteSpace(t.VendorKey))
                {
                    throw new InvalidCredentialsException("If vendor id is specified, then vendor key is required for authentication.");
                }
            }
            // User name and password follow the same both-or-neither rule, so a token can carry
            // vendor credentials, user credentials, or both.
            if (string.IsNullOrWhiteSpace(t.UserName))
            {
                if (!string.IsNullOrWhiteSpace(t.UserPassword))
                {
                    throw new InvalidCredentialsException("If user password is specified, then user name is required for authentication.");
                }
            }
            else
            {
                if (string.IsNullOrWhiteSpace(t.UserPassword))
                {
                    throw new InvalidCredentialsException("If user name is specified, then user password is required for authentication.");
                }
            }
            // Custom authentication for client, if needed.
            CustomFacade.AuthenticateToken(ref t, context, reqParams);
            // Returns t after the facade call, so any replacement that call made through ref is
            // what the caller receives.
            return t;
        }
    }
}
