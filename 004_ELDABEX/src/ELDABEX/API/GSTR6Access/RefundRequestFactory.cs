/*
 * Returns a new GenerateRequestInfo, whose gstin, ret_period and action are set by the three
 * Refund setters.
 */
using System.Collections.Generic;
using ELDABEX.API.Auth;
using ELDABEX.API.GSTR6;

namespace ELDABEX.API
{
    /// <summary>A new, empty refund-claim request body.</summary>
    internal static class RefundRequestFactory
    {
        public static GenerateRequestInfo Create()
        {
            return new GenerateRequestInfo();
        }
    }
}
