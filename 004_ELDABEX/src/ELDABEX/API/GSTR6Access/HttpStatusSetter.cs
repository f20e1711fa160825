using System.Collections.Generic;
using ELDABEX.API.Auth;
using ELDABEX.API.GSTR6;

namespace ELDABEX.API
{
    /// <summary>Puts the HTTP status of the call on a GSTR6ApiClient result.</summary>
    internal static class HttpStatusSetter
    {
        public static void SetHttpStatus<T>(ELDABEXResult<T> result, int status)
        {
            result.AddHttpStatus(status);
        }
    }
}
