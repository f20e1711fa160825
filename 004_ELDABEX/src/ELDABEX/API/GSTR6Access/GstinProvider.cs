using System.Collections.Generic;
using ELDABEX.API.Auth;
using ELDABEX.API.GSTR6;

namespace ELDABEX.API
{
    /// <summary>The GSTIN a return client works for.</summary>
    internal static class GstinProvider
    {
        public static string GetGstin(ELDABEXReturnsClient client)
        {
            return client.GetGSTIN();
        }
    }
}
