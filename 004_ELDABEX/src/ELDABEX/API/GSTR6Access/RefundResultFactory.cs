/*
 * Each call returns a new ELDABEXResult<PostInfo>, so different refund-claim calls never share a
 * result's state.
 */
using System.Collections.Generic;
using ELDABEX.API.Auth;
using ELDABEX.API.GSTR6;

namespace ELDABEX.API
{
    /// <summary>A new, empty refund-claim result.</summary>
    internal static class RefundResultFactory
    {
        public static ELDABEXResult<PostInfo> Create()
        {
            return new ELDABEXResult<PostInfo>();
        }
    }
}
