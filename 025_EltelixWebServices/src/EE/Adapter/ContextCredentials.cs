namespace Eltelix.WebServices.EE.Adapter
{
    using Eltelix.WebServices.ServiceComponents.DTO;

    /// <summary>
    /// The contextual caller credentials.
    /// </summary>
    public sealed class ContextCredentials
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="ContextCredentials" /> class.
        /// </summary>
        /// <param name="accessToken">The access token entity.</param>
        /// <param name="callerContext">The caller context.</param>
        /// <param name="requestParams">The request parameters.</param>
        internal ContextCredentials(AccessToken accessToken, CallerContext callerContext, RequestParameters requestParams)
        {
            // The access token and request parameters can be replaced later; the caller context is
            // fixed at construction.
            this.AccessToken = accessToken;
            this.CallerContext = callerContext;
            this.RequestParameters = requestParams;
        }

        /// <summary>
        /// Gets the caller context.
        /// </summary>
        /// <value>The caller context.</value>
        internal CallerContext CallerContext { get; private set; }

        /// <summary>
        /// Gets or sets the access token entity.
        /// </summary>
        /// <value>The access token.</value>
        internal AccessToken AccessToken { get; set; }

        /// <summary>
        /// Gets or sets the request parameters.
        /// </summary>
        /// <value>The request parameters.</value>
        internal RequestParameters RequestParameters { get; set; }
    }
}
