using System.Collections.Generic;
using ELDABEX.API.Auth;
using ELDABEX.API.GSTR6;

namespace ELDABEX.API
{
    /// <summary>Puts the download token of a large reply on a GSTR6ApiClient result.</summary>
    internal static class TokenSetter
    {
        public static void SetToken<T>(ELDABEXResult<T> result, TokenResponse token)
        {
            result.AddData(token);
        }
    }
}
