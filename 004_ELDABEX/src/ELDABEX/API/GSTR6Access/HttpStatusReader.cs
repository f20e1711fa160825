using System.Collections.Generic;
using ELDABEX.API.Auth;
using ELDABEX.API.GSTR6;

namespace ELDABEX.API
{
    /// <summary>The HTTP status of a GSTR6ApiClient call.</summary>
    internal static class HttpStatusReader
    {
        public static int GetHttpStatus(ELDABEXResult<ResponseDataInfo> output)
        {
            return output.HttpStatus;
        }
    }
}
