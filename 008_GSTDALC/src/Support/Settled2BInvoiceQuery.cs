/*
 * Reads the settled 2B invoices for a month, adapting the caller's WebtelException holder to the
 * BrasatiaException the data layer takes.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>PurchageRegisterMaster2B_DALC.Get2B_SettledInvoices, the query the facade reaches under this name.</summary>
    public static class Settled2BInvoiceQuery
    {
        public static DataSet Get2B_SettledInvoices(PurchageRegisterMaster2B_DALC dalc, double AssesseeId, double PremiseId, int Fyear, int MonthId, int IsISD, ref WebtelException.WebtelException webexception)
        {
            // The holder is reused only if it already is a BrasatiaException; otherwise a new one
            // is made.
            BrasatiaException.BrasatiaException error = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            DataSet result = dalc.Get2B_SettledInvoices(AssesseeId, PremiseId, Fyear, MonthId, IsISD, ref error);
            // The caller's reference is replaced, so a plain WebtelException passed in is not the
            // one returned.
            webexception = error;
            return result;
        }
    }
}
