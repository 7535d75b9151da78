namespace Eltelix.WebServices.EE.Adapter.TokenAuth
{
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using System.Runtime.Caching;
    using System.Text;
    using Eltelix.PIA.FE7.BBAFNAPI7;
    using Eltelix.Mobile.Common.Caching;
    using Eltelix.WebServices.ServiceComponents.DTO;
    using Eltelix.WebServices.ServiceComponents.I;

    /// <summary>
    /// Class that manages in-memory 3rd-party access tokens.
    /// </summary>
    public class EETokenProvider : IAccessTokenProvider
    {
        /// <summary>
        ///  Token cache length. Tokens are removed after expiration.
        /// </summary>
        private const int TOKEN_CACHE_SECONDS = 7200;
        /// <summary>
        /// These recipe keys are read by GenerateTokenValue and must match what callers put in the
        /// recipe.
        /// </summary>
        public const string TOKEN_INGREDIENT_BASE = "base";
        public const string TOKEN_INGREDIENT_DATABASE_NUMBER = "db";
        public const string TOKEN_INGREDIENT_DATABASE_KEY = "key";

        /// <summary>
        /// Adds the 3rd-party access token specified to the cache.
        /// </summary>
        /// <param name="token">The access token.</param>
        /// <param name="sqlProvider">The sql provider.</param>
        public void AddUpdateToken(AccessToken token, Func<IApplicationProvider> sqlProvider)
        {
            // Null, empty and whitespace-only token values are rejected before anything is cached.
            if (token == null || string.IsNullOrWhiteSpace(token.Token))
            {
                throw new ArgumentException("Cannot add an empty token.");
            }

            // The in-memory entry is written before the database-backed cache, and both use the
            // same lifetime.
            SetCache(token, sqlProvider);

            var tokenCache = new EEDBCacheProvider<AccessToken>();
            tokenCache.AddUpdate(token.Token, token, TOKEN_CACHE_SECONDS, sqlProvider, token.VendorID);
        }

        /// <summary>
        /// Gets the 3rd-party access token.
        /// </summary>
        /// <param name="tokenValue">The token value.</param>
        /// <param name="sqlProvider">The sql provider.</param>
        /// <remarks>
        /// This method takes advantage of caching at the web service (in-memory) level. Access tokens
        /// expire after a specific number of minutes of inactivity. At that time, the token is removed from 
        /// the cache. The cache, in this case, is implemented at the provider level since a provider instance
        /// must already be initialized (and configured with credentials) in order to retrieve Application 
        /// level resources. Initializing a provider is as expensive in terms of resources as dynamic instantiation
        /// (reflection) independent of the property settings that the provider might have. This method's benefit
        /// as it relates to caching the corresponding access token object is to therefore avoid the cost of a service
        /// provider instantiation each request.
        /// </remarks>
        public AccessToken GetToken(string tokenValue, Func<IApplicationProvider> sqlProvider)
        {
            AccessToken token = null;

            token = new EEDBCacheProvider<AccessToken>().GetItem(tokenValue, sqlProvider);

            if (token != null)
            {
                // Setting the cache again on each lookup renews the in-memory entry, so the
                // lifetime runs from last use.
                SetCache(token, sqlProvider);
            }

            if (token != null)
            {
                token.TokenProvider = this;
            }

            return token;
        }

        /// <summary>
        /// Gets the 3rd-party access token.
        /// </summary>
        /// <param name="tokenValue">The token value.</param>
        /// <param name="sqlProvider">The sql provider.</param>
        /// <remarks>
        /// This method takes advantage of caching at the web service (in-memory) level. Access tokens
        /// expire after a specific number of minutes of inactivity. At that time, the token is removed from 
        /// the cache. The cache, in this case, is implemented at the provider level since a provider instance
        /// must already be initialized (and configured with credentials) in order to retrieve Application 
        /// level resources. Initializing a provider is as expensive in terms of resources as dynamic instantiation
        /// (reflection) independent of the property settings that the provider might have. This method's benefit
        /// as it relates to caching the corresponding access token object is to therefore avoid the cost of a service
        /// provider instantiation each request.
        /// </remarks>
        public AccessToken GetToken(string tokenValue, Func<int, IApplicationProvider> sqlProvider)
        {
            AccessToken token = null;

            // We're not caching tokens in application memory here because we're doing a lazy validate.
            // This means that whenever a new method eventually gets executed on the web service, we will have sent
            // the token value over a non-SSL connection that we need to validate.
            try
            {
                // Token values are expected in the form base_db, as built by GenerateTokenValue,
                // and the second part is parsed as the database number. For example, "abc_7" gives
                // database 7.
                var tokenSplit = tokenValue.Split(new[] { '_' });

                // A value with no underscore or a non-numeric second part throws here and the
                // method returns null. The same happens if the base itself contains an underscore,
                // because then the wrong part is parsed.
                var dbNum = int.Parse(tokenSplit[1]);

                token = new EEDBCacheProvider<AccessToken>().GetItem(tokenValue, () => sqlProvider(dbNum));
            }
            catch(Exception ex)
            {
                // Any failure is written only to debug output, so callers see the same null as for
                // an unknown token.
                System.Diagnostics.Debug.Write(ex.ToString());
            }

            if (token != null)
            {
                token.TokenProvider = this;
            }

            return token;
        }

        /// <summary>
        /// Removes a specified access token from the in-memory cache.
        /// </summary>
        /// <param name="tokenValue">The token value.</param>
        /// <param name="sqlProvider">The sql provider.</param>
        public void RemoveToken(string tokenValue, Func<IApplicationProvider> sqlProvider)
        {
            new EEDBCacheProvider<AccessToken>().RemoveItem(tokenValue, sqlProvider);
        }

        /// <summary>
        /// Can use information in the EEContext to generate a unique token specific
        /// To more than one database on the server.
        /// </summary>
        /// <param name="tokenRecipe">The token recipe.</param>
        public string GenerateTokenValue(IDictionary<string, string> tokenRecipe)
        {
            // If there is no recipe, or it has no base key, a new GUID string is the base.
            var token = new StringBuilder(Guid.NewGuid().ToString());

            if (tokenRecipe != null)
            {
                // A supplied base replaces the GUID completely.
                if (tokenRecipe.Keys.Contains(TOKEN_INGREDIENT_BASE))
                {
                    token.Clear();
                    token.Append(tokenRecipe[TOKEN_INGREDIENT_BASE]);
                }

                if (tokenRecipe.Keys.Contains(TOKEN_INGREDIENT_DATABASE_NUMBER))
                {
                    // Adds "_" and the database number. For example, base "abc" with db "7" gives
                    // "abc_7", which the per-database GetToken overload splits apart again.
                    token.Append("_" + tokenRecipe[TOKEN_INGREDIENT_DATABASE_NUMBER]);
                }
            }

            return token.ToString();
        }

        /// <summary>
        /// Sets the cache.
        /// </summary>
        /// <param name="t">The t.</param>
        /// <param name="sqlProvider">The sql provider.</param>
        private void SetCache(AccessToken t, Func<IApplicationProvider> sqlProvider)
        {
            // Explicit in-memory cache
            Cache.Set(
                GetTokenCacheKey(t.Token),
                t,
                TOKEN_CACHE_SECONDS,
                true,
                new CacheItemPolicy()
                    {
                        // Callback if the object the cache expired for some reason.
                        RemovedCallback = new CacheEntryRemovedCallback(
                            (args) =>
                                {
                                    // An explicit Remove skips the callback. Expiry or eviction
                                    // also drops the token from the database-backed cache, so the
                                    // two caches stay in step.
                                    if (args.RemovedReason != CacheEntryRemovedReason.Removed)
                                    {
                                        new EEDBCacheProvider<AccessToken>().RemoveItem(t.Token, sqlProvider);
                                    }
                                })
                    });
        }

        /// <summary>
        /// Gets the token cache key.
        /// </summary>
        /// <param name="token">The token.</param>
        private static string GetTokenCacheKey(string token)
        {
            // The prefix keeps token entries apart from other items in the shared in-memory cache.
            return "WapiAccessToken_" + token;
        }
    }
}
