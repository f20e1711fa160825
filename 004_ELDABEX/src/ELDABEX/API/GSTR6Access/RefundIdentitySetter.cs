using System.Collections.Generic;
using ELDABEX.API.Auth;
using ELDABEX.API.GSTR6;

namespace ELDABEX.API
{
    /// <summary>Sets the GSTIN of a refund-claim request.</summary>
    internal static class RefundIdentitySetter
    {
        public static void SetGstin(GenerateRequestInfo info, string value)
        {
            info.gstin = value;
        }
    }
}
