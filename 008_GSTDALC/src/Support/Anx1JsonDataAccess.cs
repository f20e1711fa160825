/*
 * Forwards to Print_GSTReport_DALC.ANX1_GetJsonData. The procedure name and state code are passed
 * exactly as the caller gives them, and the error object goes by ref.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>Print_GSTReport_DALC.ANX1_GetJsonData, the query the facade reaches under this name.</summary>
    public static class Anx1JsonDataAccess
    {
        public static DataSet Print_GSTReport_DALC_ANX1_GetJsonData(Print_GSTReport_DALC dalc, int Fyear, int StartMonth, int EndMonth, string ProcName, string StateCode, long GSTAsseessId, long GSTPremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.ANX1_GetJsonData(Fyear, StartMonth, EndMonth, ProcName, StateCode, GSTAsseessId, GSTPremiseId, ref webexception);
        }
    }
}
