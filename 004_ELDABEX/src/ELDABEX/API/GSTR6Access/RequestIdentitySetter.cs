using System.Collections.Generic;
using ELDABEX.API.Auth;
using ELDABEX.API.GSTR6;

namespace ELDABEX.API
{
    /// <summary>Sets the GSTIN of a save request.</summary>
    internal static class RequestIdentitySetter
    {
        public static void SetGstin(UnsignedDataInfo info, string value)
        {
            info.gstin = value;
        }
    }
}
