/*
 * Forwards a 2B consolidated summary request to the given PurchageRegisterMaster2B_DALC and
 * returns its DataSet.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>PurchageRegisterMaster2B_DALC.Get2BSummarConsolidated, the query the facade reaches under this name.</summary>
    public static class Gstr2bSummaryAccess
    {
        public static DataSet PurchageRegisterMaster2B_DALC_GetGSTR2BSummaryConsolicated(PurchageRegisterMaster2B_DALC dalc, long Assesseeid, long PremiseId, int args_fyear, int args_month, int args_eligibilty, int args_ReturnPeriod2B, ref BrasatiaException.BrasatiaException webexception)
        {
            // Year, month, eligibility and 2B return period keep their order, and the ref
            // exception lets the DALC report failures back to the caller.
            return dalc.Get2BSummarConsolidated(Assesseeid, PremiseId, args_fyear, args_month, args_eligibilty, args_ReturnPeriod2B, ref webexception);
        }
    }
}
