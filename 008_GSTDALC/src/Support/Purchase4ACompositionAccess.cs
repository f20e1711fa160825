/*
 * Runs the composition-dealer invoice-list query on a caller-supplied PurchageRegisterMaster_DALC,
 * adapting the caller's BrasatiaException holder to the WebtelException holder that the query
 * takes.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>PurchageRegisterMaster_DALC.GetDataInvoiceslist_CompositionDealer, the query the facade reaches under this name.</summary>
    public static class Purchase4ACompositionAccess
    {
        public static DataSet GST4APurchageRegisterMaster_DALC_GetDataInvoiceslist_CompositionDealer(PurchageRegisterMaster_DALC dalc, long Assesseeid, long PremiseId, int Fyear, int MonthId, GSTUtility.TransactionType obj_TransactionType, ref BrasatiaException.BrasatiaException webexception)
        {
            // A ref argument must match its parameter's type exactly, so the holder moves into a
            // WebtelException local, and a null holder becomes a new BrasatiaException.
            WebtelException.WebtelException error = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = dalc.GetDataInvoiceslist_CompositionDealer(Assesseeid, PremiseId, Fyear, MonthId, obj_TransactionType, ref error);
            // If the query swapped in an object that is not a BrasatiaException, the caller keeps
            // its original holder.
            webexception = error as BrasatiaException.BrasatiaException ?? webexception;
            return result;
        }
    }
}
