using System.Collections.Generic;
using ELDABEX.API.Auth;
using ELDABEX.API.GSTR6;

namespace ELDABEX.API
{
    /// <summary>Puts the portal's error block on a GSTR6ApiClient result.</summary>
    internal static class ErrorSetter
    {
        public static void SetError<T>(ELDABEXResult<T> result, ErrorMsgInfo error)
        {
            result.AddError(error);
        }
    }
}
