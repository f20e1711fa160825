/*
 * Forwards the year, start and end month and premise to ANX1_GetSummaryData. Unlike the JSON
 * query, it takes no assessee, procedure name or state code.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>Print_GSTReport_DALC.ANX1_GetSummaryData, the query the facade reaches under this name.</summary>
    public static class Anx1SummaryAccess
    {
        public static DataSet Print_GSTReport_DALC_ANX1_GetSummaryData(Print_GSTReport_DALC dalc, int Fyear, int StartMonth, int EndMonth, long GSTPremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.ANX1_GetSummaryData(Fyear, StartMonth, EndMonth, GSTPremiseId, ref webexception);
        }
    }
}
