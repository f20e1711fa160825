using System.Collections.Generic;
using ELDABEX.API.Auth;
using ELDABEX.API.GSTR6;

namespace ELDABEX.API
{
    /// <summary>The portal status code of a reply body.</summary>
    internal static class StatusReader
    {
        public static string GetStatus(ResponseDataInfo payload)
        {
            return payload.status_cd;
        }
    }
}
