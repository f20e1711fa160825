/*
 * Runs a named GSTR-2 print procedure through the given Print_GSTR2Report_DALC. It forwards the
 * month, state code, long ids and args_MasterType in the DALC's own order.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>Print_GSTR2Report_DALC.GetDataPrint_GSTR2Report_GetDataSet_ByUSPName, the call the facade reaches under this name.</summary>
    public static class Gstr2PrintQuery
    {
        /// <summary>
        /// The wrapper's name differs from the DALC method's, and nothing else is changed.
        /// </summary>
        public static DataSet GetDataPrint_GSTReportR2_GetDataSet_ByUSPName(Print_GSTR2Report_DALC dalc, int Fyear, int Month, string ProcName, string StateCode, long AssesseeId, long PremiseId, int args_MasterType, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetDataPrint_GSTR2Report_GetDataSet_ByUSPName(Fyear, Month, ProcName, StateCode, AssesseeId, PremiseId, args_MasterType, ref webexception);
        }
    }
}
