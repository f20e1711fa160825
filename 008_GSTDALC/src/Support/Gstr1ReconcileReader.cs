/*
 * Fetches single-month GSTR-1 reconcile data from the given Print_GSTReport_DALC, passing the
 * state code and the double ids through as received. The DataSet and errors come back unchanged.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>Print_GSTReport_DALC.GSTR1ReconcileData, the call the facade reaches under this name.</summary>
    public static class Gstr1ReconcileReader
    {
        public static DataSet GSTR1ReconcileData(Print_GSTReport_DALC dalc, int Fyear, int Month, string ProcName, string StateCode, double GSTAsseessId, double GSTPremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GSTR1ReconcileData(Fyear, Month, ProcName, StateCode, GSTAsseessId, GSTPremiseId, ref webexception);
        }
    }
}
