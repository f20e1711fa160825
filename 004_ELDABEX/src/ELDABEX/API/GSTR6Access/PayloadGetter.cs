using System.Collections.Generic;
using ELDABEX.API.Auth;
using ELDABEX.API.GSTR6;

namespace ELDABEX.API
{
    /// <summary>The reply body of a GSTR6ApiClient call.</summary>
    internal static class PayloadGetter
    {
        public static ResponseDataInfo GetPayload(ELDABEXResult<ResponseDataInfo> output)
        {
            return output.Data;
        }
    }
}
