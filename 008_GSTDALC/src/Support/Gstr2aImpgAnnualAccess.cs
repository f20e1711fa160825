/*
 * Passes an assessee, premise and financial year to the given PurchageRegisterMaster_DALC's annual
 * IMPG query and returns its DataSet unchanged.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>PurchageRegisterMaster_DALC.GetGSTR2ADataAnnualyIMPG, the query the facade reaches under this name.</summary>
    public static class Gstr2aImpgAnnualAccess
    {
        public static DataSet PurchageRegisterMaster_DALC_GetGSTR2ADataAnnualyIMPG(PurchageRegisterMaster_DALC dalc, long Assesseeid, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            // The ref exception is handed on as is, so whatever the DALC sets reaches the caller
            // directly.
            return dalc.GetGSTR2ADataAnnualyIMPG(Assesseeid, PremiseId, Fyear, ref webexception);
        }
    }
}
