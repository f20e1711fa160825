/*
 * Passes a GSTR-1 file JSON request straight to the given Print_GSTReport_DALC, with the same
 * argument order. Its DataSet and webexception entries come back untouched.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>Print_GSTReport_DALC.GSTR1FileJson, the call the facade reaches under this name.</summary>
    public static class Gstr1FileJsonWriter
    {
        public static DataSet GSTR1FileJson(Print_GSTReport_DALC dalc, int Fyear, int Month, string ProcName, string StateCode, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GSTR1FileJson(Fyear, Month, ProcName, StateCode, ref webexception);
        }
    }
}
