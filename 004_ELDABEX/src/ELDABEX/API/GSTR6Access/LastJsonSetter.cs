using System.Collections.Generic;
using ELDABEX.API.Auth;
using ELDABEX.API.GSTR6;

namespace ELDABEX.API
{
    /// <summary>Puts the decrypted reply JSON on a GSTR6ApiClient result.</summary>
    internal static class LastJsonSetter
    {
        public static void SetLastJson<T>(ELDABEXResult<T> result, string json)
        {
            result.AddMetaData(json);
        }
    }
}
