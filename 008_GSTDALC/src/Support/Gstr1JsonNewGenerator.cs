/*
 * Forwards a GSTR-1 JSON request for StartMonth and EndMonth of Fyear to the supplied
 * Print_GSTReport_DALC. It returns that DALC's DataSet, with any errors left in the caller's
 * BrasatiaException.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>Print_GSTReport_DALC.GSTR1JsonGenerateNew, the call the facade reaches under this name.</summary>
    public static class Gstr1JsonNewGenerator
    {
        /// <summary>
        /// No arguments are checked or converted.
        /// </summary>
        public static DataSet GSTR1JsonGenerateNew(Print_GSTReport_DALC dalc, int Fyear, int StartMonth, int EndMonth, string ProcName, string StateCode, double GSTAsseessId, double GSTPremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GSTR1JsonGenerateNew(Fyear, StartMonth, EndMonth, ProcName, StateCode, GSTAsseessId, GSTPremiseId, ref webexception);
        }
    }
}
