/*
 * Forwards the quarterly GSTR-1 JSON call to the given Print_GSTReport_DALC, with Start_Month and
 * End_Month marking the period. The result and errors pass through unaltered.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>Print_GSTReport_DALC.GSTR1JsonGenerateQtrly, the call the facade reaches under this name.</summary>
    public static class Gstr1JsonQuarterlyGenerator
    {
        /// <summary>
        /// Arguments keep their order and types.
        /// </summary>
        public static DataSet GSTR1JsonGenerateQtrly(Print_GSTReport_DALC dalc, int Fyear, int Start_Month, int End_Month, string ProcName, string StateCode, double GSTAsseessId, double GSTPremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GSTR1JsonGenerateQtrly(Fyear, Start_Month, End_Month, ProcName, StateCode, GSTAsseessId, GSTPremiseId, ref webexception);
        }
    }
}
