using System.Collections.Generic;
using ELDABEX.API.Auth;
using ELDABEX.API.GSTR6;

namespace ELDABEX.API
{
    /// <summary>Sets the action of a refund-claim request.</summary>
    internal static class RefundActionSetter
    {
        public static void SetAction(GenerateRequestInfo info, string value)
        {
            info.action = value;
        }
    }
}
