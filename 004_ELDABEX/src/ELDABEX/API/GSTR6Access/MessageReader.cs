/*
 * Returns the Message of a result holding a ResponseDataInfo reply; a null result throws
 * NullReferenceException.
 */
using System.Collections.Generic;
using ELDABEX.API.Auth;
using ELDABEX.API.GSTR6;

namespace ELDABEX.API
{
    /// <summary>The message of a GSTR6ApiClient call.</summary>
    internal static class MessageReader
    {
        public static string GetMessage(ELDABEXResult<ResponseDataInfo> output)
        {
            return output.Message;
        }
    }
}
