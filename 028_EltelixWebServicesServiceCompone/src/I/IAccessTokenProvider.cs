/*
 * Generates token values from a recipe dictionary and stores, looks up and removes AccessTokens.
 * Each call takes a factory for the application provider, and one GetToken overload passes an int
 * to that factory.
 */
using System;
using Eltelix.WebServices.ServiceComponents.DTO;
using System.Collections.Generic;

namespace Eltelix.WebServices.ServiceComponents.I
{
    public interface IAccessTokenProvider
    {
        string GenerateTokenValue(IDictionary<string, string> tokenRecipe);
        void AddUpdateToken(AccessToken token, Func<IApplicationProvider> sqlProvider);
        AccessToken GetToken(string tokenValue, Func<IApplicationProvider> sqlProvider);
        AccessToken GetToken(string tokenValue, Func<int, IApplicationProvider> sqlProvider);
        void RemoveToken(string tokenValue, Func<IApplicationProvider> sqlProvider);
    }
}
