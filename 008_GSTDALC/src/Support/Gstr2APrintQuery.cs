/*
 * Runs a named GSTR-2A print procedure for one month and state code through the supplied
 * Print_GSTR2AReport_DALC. This method's name differs from the DALC's, but the arguments and
 * result pass through as they are.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>Print_GSTR2AReport_DALC.GetDataPrint_GSTR2AReport_GetDataSet_ByUSPName, the call the facade reaches under this name.</summary>
    public static class Gstr2APrintQuery
    {
        public static DataSet GetDataPrint_GSTReport_GetDataSet_ByUSPName(Print_GSTR2AReport_DALC dalc, int Fyear, int Month, string ProcName, string StateCode, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetDataPrint_GSTR2AReport_GetDataSet_ByUSPName(Fyear, Month, ProcName, StateCode, ref webexception);
        }
    }
}
