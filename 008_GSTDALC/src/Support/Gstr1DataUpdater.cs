/*
 * Forwards a GSTR-1 data update unchanged to a caller-supplied Print_GSTReport_DALC. The bool
 * result, and any errors in webexception, come straight from that DALC.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>Print_GSTReport_DALC.UpdateGSTR1Data, the call the facade reaches under this name.</summary>
    public static class Gstr1DataUpdater
    {
        /// <summary>
        /// Nothing is validated or converted here.
        /// </summary>
        public static bool UpdateGSTR1Data(Print_GSTReport_DALC dalc, long AssesseeId, long Premiseid, int Fyear, int StartMonthId, int EndMonth, string TxnID, string ProcName, string PremiseState, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.UpdateGSTR1Data(AssesseeId, Premiseid, Fyear, StartMonthId, EndMonth, TxnID, ProcName, PremiseState, ref webexception);
        }
    }
}
