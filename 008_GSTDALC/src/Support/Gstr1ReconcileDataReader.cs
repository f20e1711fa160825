/*
 * Reads GSTR-1 reconcile data for StartMonth and EndMonth of Fyear through the supplied
 * Print_GSTReport_DALC. Unlike the JSON calls, it takes the ids as long and takes no state code.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>Print_GSTReport_DALC.GetDataGSTR1Reconcile, the call the facade reaches under this name.</summary>
    public static class Gstr1ReconcileDataReader
    {
        public static DataSet GetDataGSTR1Reconcile(Print_GSTReport_DALC dalc, int Fyear, int StartMonth, int EndMonth, string ProcName, long GSTAsseessId, long GSTPremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetDataGSTR1Reconcile(Fyear, StartMonth, EndMonth, ProcName, GSTAsseessId, GSTPremiseId, ref webexception);
        }
    }
}
