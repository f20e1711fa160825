/*
 * Builds a fresh, empty GSTR-6 section summary result. Each call returns a new instance, so
 * callers never share one.
 */
using System.Collections.Generic;
using ELDABEX.API.Auth;
using ELDABEX.API.GSTR6;

namespace ELDABEX.API
{
    /// <summary>A new, empty GSTR-6 summary result.</summary>
    internal static class SummaryResultFactory
    {
        public static ELDABEXResult<List<GSTR6_SectionSummary>> Create()
        {
            return new ELDABEXResult<List<GSTR6_SectionSummary>>();
        }
    }
}
