/*
 * Forwards a report-template data request to the caller's GST_ReportTemplate_DALC; unlike
 * GetReportDataProc it carries no year, month or procedure name.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST_ReportTemplate_DALC.GetReportData, the query the facade reaches under this name.</summary>
    public static class ReportDataQuery
    {
        public static DataSet GetReportData(GST_ReportTemplate_DALC dalc, long AssesseeId, long PremiseId, int QueryType, int ReportType, ref WebtelException.WebtelException webexception) { return dalc.GetReportData(AssesseeId, PremiseId, QueryType, ReportType, ref webexception); }
    }
}
