/*
 * Forwards a report-template stored-procedure request to the caller's GST_ReportTemplate_DALC
 * unchanged.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST_ReportTemplate_DALC.GetReportDataProc, the query the facade reaches under this name.</summary>
    public static class ReportDataProcQuery
    {
        /// <summary>
        /// The error holder passes by reference, so the data layer may replace the caller's object.
        /// </summary>
        public static DataSet GetReportDataProc(GST_ReportTemplate_DALC dalc, long AssesseeId, long PremiseId, int Fyear, int MonthId, string ProcName, int QueryType, int ReportType, ref WebtelException.WebtelException webexception) { return dalc.GetReportDataProc(AssesseeId, PremiseId, Fyear, MonthId, ProcName, QueryType, ReportType, ref webexception); }
    }
}
