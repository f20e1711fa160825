/*
 * Forwards the month's invoice list read to PurchageRegisterMaster_DALC.GetDataInvoiceslist,
 * handing the GSTUtility.TransactionType value over unchanged for the DALC to use and passing the
 * exception slot straight through.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>PurchageRegisterMaster_DALC.GetDataInvoiceslist, the call the facade reaches under this name.</summary>
    public static class TransactionInvoiceQuery
    {
        public static DataSet GetDataInvoiceslist(PurchageRegisterMaster_DALC dalc, long Assesseeid, long PremiseId, int Fyear, int MonthId, GSTUtility.TransactionType obj_TransactionType, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetDataInvoiceslist(Assesseeid, PremiseId, Fyear, MonthId, obj_TransactionType, ref webexception);
        }
    }
}
