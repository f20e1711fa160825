using System.Collections.Generic;
using ELDABEX.API.Auth;
using ELDABEX.API.GSTR6;

namespace ELDABEX.API
{
    /// <summary>Sets the return period of a save request.</summary>
    internal static class PeriodSetter
    {
        public static void SetRetPeriod(UnsignedDataInfo info, string value)
        {
            info.ret_period = value;
        }
    }
}
