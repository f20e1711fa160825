/*
 * Each call returns a new ELDABEXResult<PutInfo> for a save, sharing no state with other results.
 */
using System.Collections.Generic;
using ELDABEX.API.Auth;
using ELDABEX.API.GSTR6;

namespace ELDABEX.API
{
    /// <summary>A new, empty save result.</summary>
    internal static class PutResultFactory
    {
        public static ELDABEXResult<PutInfo> Create()
        {
            return new ELDABEXResult<PutInfo>();
        }
    }
}
