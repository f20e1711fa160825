/*
 * Forwards the debit/credit list query for one assessee, premise and period to the given
 * data-access object.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST_DebitCreditNoteMasterEinv_DALC.GetDbCrList, the query the facade reaches under this name.</summary>
    public static class DebitCreditListQuery
    {
        /// <summary>
        /// The error object passes through unchanged by reference.
        /// </summary>
        public static DataSet GetDbCrList(GST_DebitCreditNoteMasterEinv_DALC dalc, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception) { return dalc.GetDbCrList(AssesseeId, PremiseId, Fyear, MonthId, ref webexception); }
    }
}
