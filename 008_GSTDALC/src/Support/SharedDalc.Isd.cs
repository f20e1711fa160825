/*
 * Builds a GST_InputDistribution_DALC on each call, on a fresh application object pointed at this
 * class's mdl_dbname database, and returns its invoice summary for one month.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>The ISD manual distribution of one month (GST_InputDistribution_DALC.GetInvoiceSummary).</summary>
    internal sealed partial class SharedDalc
    {
        public DataSet fillIsdEntityReportDateRange(long AssesseeId, long PremiseId, int Fyear, int MonthId, int IsEligible, int DocType, ref BrasatiaException.BrasatiaException webexception)
        {
            GSTApplicatationClass app = new GSTApplicatationClass { DBOrganisation = mdl_dbname };
            // IsEligible and DocType pass through unchanged, and the DALC is not kept after the
            // call.
            return new GST_InputDistribution_DALC(app).GetInvoiceSummary(AssesseeId, PremiseId, Fyear, MonthId, IsEligible, DocType, ref webexception);
        }
    }
}
