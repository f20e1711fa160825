/*
 * Hands a single-month GSTR-1 JSON request to the caller's Print_GSTReport_DALC, with the
 * arguments in unchanged order, and returns its DataSet. Errors land in the caller's
 * BrasatiaException.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>Print_GSTReport_DALC.GSTR1JsonGenerate, the call the facade reaches under this name.</summary>
    public static class Gstr1JsonGenerator
    {
        public static DataSet GSTR1JsonGenerate(Print_GSTReport_DALC dalc, int Fyear, int Month, string ProcName, string StateCode, double GSTAsseessId, double GSTPremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GSTR1JsonGenerate(Fyear, Month, ProcName, StateCode, GSTAsseessId, GSTPremiseId, ref webexception);
        }
    }
}
