using System.Collections.Generic;
using ELDABEX.API.Auth;
using ELDABEX.API.GSTR6;

namespace ELDABEX.API
{
    /// <summary>Cleans a return's JSON before it is sent (ELDABEXCommon.RemoveJunk).</summary>
    internal static class InputSanitizer
    {
        public static string Sanitize(string json)
        {
            return ELDABEXCommon.RemoveJunk(json);
        }
    }
}
