/*
 * Runs a stored-procedure GST print report through a Print_GSTReport_DALC and returns its DataSet.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>Print_GSTReport_DALC.GetDataPrint_GSTReport_GetDataSet_ByUSPNameQutertly, the call the facade reaches under this name.</summary>
    public static class GstrPrintQuery
    {
        public static DataSet GetDataPrint_GSTReport_GetDataSet_ByUSPName(Print_GSTReport_DALC dalc, int Fyear, int Month, int args_month1, string ProcName, string StateCode, long AssesseeId, long PremiseID, ref BrasatiaException.BrasatiaException webexception)
        {
            // The wrapper's name lacks the Qutertly suffix, but the call goes to the quarterly
            // variant with the year, both month values, procedure name, state code, assessee and
            // premise in order.
            return dalc.GetDataPrint_GSTReport_GetDataSet_ByUSPNameQutertly(Fyear, Month, args_month1, ProcName, StateCode, AssesseeId, PremiseID, ref webexception);
        }
    }
}
