using System.Collections.Generic;
using ELDABEX.API.Auth;
using ELDABEX.API.GSTR6;

namespace ELDABEX.API
{
    /// <summary>The section summaries of a GSTR-6 summary reply.</summary>
    internal static class SummaryConverter
    {
        public static List<GSTR6_SectionSummary> ToSectionList(GSTR6_SUMMARY summary)
        {
            return summary == null ? null : summary.section_summary;
        }
    }
}
