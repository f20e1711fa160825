using System.Collections.Generic;
using ELDABEX.API.Auth;
using ELDABEX.API.GSTR6;

namespace ELDABEX.API
{
    /// <summary>The error block of a reply body.</summary>
    internal static class ErrorReader
    {
        public static ErrorMsgInfo GetError(ResponseDataInfo payload)
        {
            return payload.error;
        }
    }
}
