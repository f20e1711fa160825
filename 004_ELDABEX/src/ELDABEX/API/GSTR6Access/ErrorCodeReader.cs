using System.Collections.Generic;
using ELDABEX.API.Auth;
using ELDABEX.API.GSTR6;

namespace ELDABEX.API
{
    /// <summary>The error code of a GSTR6ApiClient call.</summary>
    internal static class ErrorCodeReader
    {
        public static string GetErrorCode(ELDABEXResult<ResponseDataInfo> output)
        {
            return output.ErrorCode;
        }
    }
}
