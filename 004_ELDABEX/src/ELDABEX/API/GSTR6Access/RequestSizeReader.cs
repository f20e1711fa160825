using System.Collections.Generic;
using ELDABEX.API.Auth;
using ELDABEX.API.GSTR6;

namespace ELDABEX.API
{
    /// <summary>The request size of the client's last call.</summary>
    internal static class RequestSizeReader
    {
        public static long GetReqDataLength(ELDABEXApiClientBase client)
        {
            return client.ReqDataLength;
        }
    }
}
