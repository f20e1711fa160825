/*
 * Each call returns a new ELDABEXResult<GSTR6Total>, so status, messages and data added to one
 * result never reach another.
 */
using System.Collections.Generic;
using ELDABEX.API.Auth;
using ELDABEX.API.GSTR6;

namespace ELDABEX.API
{
    /// <summary>A new, empty GSTR-6 result.</summary>
    internal static class GSTR6ResultFactory
    {
        public static ELDABEXResult<GSTR6Total> Create()
        {
            return new ELDABEXResult<GSTR6Total>();
        }
    }
}
