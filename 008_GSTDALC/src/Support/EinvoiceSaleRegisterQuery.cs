/*
 * Forwards the sale-register master read for one premise and month to the given data-access
 * object.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST_SaleRegisterMasterEinv_DALC.GetSaleRegisterMasterData, the query the facade reaches under this name.</summary>
    public static class EinvoiceSaleRegisterQuery
    {
        /// <summary>
        /// Long ids; the error object is passed through by reference.
        /// </summary>
        public static DataSet GetSaleRegisterMasterData(GST_SaleRegisterMasterEinv_DALC dalc, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception) { return dalc.GetSaleRegisterMasterData(AssesseeId, PremiseId, Fyear, MonthId, ref webexception); }
    }
}
