using System.Collections.Generic;
using ELDABEX.API.Auth;
using ELDABEX.API.GSTR6;

namespace ELDABEX.API
{
    /// <summary>Sets the return period of a refund-claim request.</summary>
    internal static class RefundPeriodSetter
    {
        public static void SetRetPeriod(GenerateRequestInfo info, string value)
        {
            info.ret_period = value;
        }
    }
}
