/*
 * Passes the debit/credit note master read for one premise and month to the given data-access
 * object.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST_DebitCreditNoteMasterEinv_DALC.GetDebitCreditNoteMasterData, the query the facade reaches under this name.</summary>
    public static class DebitCreditMasterQuery
    {
        /// <summary>
        /// Long ids, forwarded as given together with the error object.
        /// </summary>
        public static DataSet GetDebitCreditNoteMasterData(GST_DebitCreditNoteMasterEinv_DALC dalc, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception) { return dalc.GetDebitCreditNoteMasterData(AssesseeId, PremiseId, Fyear, MonthId, ref webexception); }
    }
}
