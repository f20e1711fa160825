/*
 * Has the same adapter shape as the ANX2 variant, over
 * PurchageRegisterMaster_DALC.GetGSTR2ASettledInvoices, with the IsISD flag passed through
 * unchanged.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>PurchageRegisterMaster_DALC.GetGSTR2ASettledInvoices, the call the facade reaches under this name.</summary>
    public static class SettledInvoicesQuery
    {
        public static DataSet GSTR2AGetSettledInvoices(PurchageRegisterMaster_DALC dalc, double AssesseeId, double PremiseId, int Fyear, int MonthId, int IsISD, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException error = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = dalc.GetGSTR2ASettledInvoices(AssesseeId, PremiseId, Fyear, MonthId, IsISD, ref error);
            // If the callee leaves a WebtelException that is not a BrasatiaException, the cast
            // yields null and the caller keeps its original slot, which may be null.
            webexception = error as BrasatiaException.BrasatiaException ?? webexception;
            return result;
        }
    }
}
