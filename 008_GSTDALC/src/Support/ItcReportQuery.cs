/*
 * Fetches a month's ITC report data from a GST2PurchageRegisterMaster_DALC.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST2PurchageRegisterMaster_DALC.GetCurrentmonthDatatITCReport, the call the facade reaches under this name.</summary>
    public static class ItcReportQuery
    {
        public static DataSet GetCurrentmonthDatatITCReport(GST2PurchageRegisterMaster_DALC dalc, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            // Arguments and the ref exception pass straight through, so the DALC's failure
            // reporting reaches the caller unchanged.
            return dalc.GetCurrentmonthDatatITCReport(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
    }
}
