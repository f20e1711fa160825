/*
 * Forwards a GSTR-1 reconcile update for StartMonthId and EndMonth of Fyear to the supplied
 * Print_GSTReport_DALC, with no checks here. The bool it returns and its errors reach the caller
 * unchanged.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>Print_GSTReport_DALC.UpdateGSTR1Reconcile, the call the facade reaches under this name.</summary>
    public static class Gstr1ReconcileUpdater
    {
        public static bool UpdateGSTR1Reconcile(Print_GSTReport_DALC dalc, long AssesseeId, long Premiseid, int Fyear, int StartMonthId, int EndMonth, string ProcName, string PremiseState, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.UpdateGSTR1Reconcile(AssesseeId, Premiseid, Fyear, StartMonthId, EndMonth, ProcName, PremiseState, ref webexception);
        }
    }
}
