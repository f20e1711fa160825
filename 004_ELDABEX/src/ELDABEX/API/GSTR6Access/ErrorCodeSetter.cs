using System.Collections.Generic;
using ELDABEX.API.Auth;
using ELDABEX.API.GSTR6;

namespace ELDABEX.API
{
    /// <summary>Puts the error code of a failed call on a GSTR6ApiClient result.</summary>
    internal static class ErrorCodeSetter
    {
        public static void SetErrorCode<T>(ELDABEXResult<T> result, string errorCode)
        {
            result.AddErrorCode(errorCode);
        }
    }
}
