using System.Collections.Generic;
using ELDABEX.API.Auth;
using ELDABEX.API.GSTR6;

namespace ELDABEX.API
{
    /// <summary>The reply size of the client's last call.</summary>
    internal static class ResponseSizeReader
    {
        public static long GetResDataLength(ELDABEXApiClientBase client)
        {
            return client.ResDataLength;
        }
    }
}
