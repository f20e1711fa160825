/*
 * Forwards to ANX2_GetJsonData with the caller's procedure name and premise. Unlike the ANX1 JSON
 * form, it passes no state code or assessee.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>Print_GSTReport_DALC.ANX2_GetJsonData, the query the facade reaches under this name.</summary>
    public static class Anx2JsonDataAccess
    {
        public static DataSet Print_GSTReport_DALC_ANX2_GetJsonData(Print_GSTReport_DALC dalc, int Fyear, int StartMonth, int EndMonth, string ProcName, long GSTPremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.ANX2_GetJsonData(Fyear, StartMonth, EndMonth, ProcName, GSTPremiseId, ref webexception);
        }
    }
}
