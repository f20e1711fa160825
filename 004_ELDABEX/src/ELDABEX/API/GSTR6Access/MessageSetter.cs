using System.Collections.Generic;
using ELDABEX.API.Auth;
using ELDABEX.API.GSTR6;

namespace ELDABEX.API
{
    /// <summary>Puts the message of a failed call on a GSTR6ApiClient result.</summary>
    internal static class MessageSetter
    {
        public static void SetMessage<T>(ELDABEXResult<T> result, string message)
        {
            result.AddMessage(message);
        }
    }
}
