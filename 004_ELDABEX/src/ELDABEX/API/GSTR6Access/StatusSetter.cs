using System.Collections.Generic;
using ELDABEX.API.Auth;
using ELDABEX.API.GSTR6;

namespace ELDABEX.API
{
    /// <summary>Puts the portal status code on a GSTR6ApiClient result.</summary>
    internal static class StatusSetter
    {
        public static void SetStatus<T>(ELDABEXResult<T> result, string status)
        {
            result.AddStatusCode(status);
        }
    }
}
