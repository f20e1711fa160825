using System.Collections.Generic;
using ELDABEX.API.Auth;
using ELDABEX.API.GSTR6;

namespace ELDABEX.API
{
    /// <summary>Sets the action of a save request.</summary>
    internal static class FieldSetter
    {
        public static void SetAction(UnsignedDataInfo info, string value)
        {
            info.action = value;
        }
    }
}
