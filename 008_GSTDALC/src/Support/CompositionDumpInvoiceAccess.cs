/*
 * Forwards one composition-dealer invoice-list query, unchanged, to the given dump-register
 * data-access object.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST_2PurchaseRegisterDump_DALC.GetInvoiceList_CompositionDealer, the query the facade reaches under this name.</summary>
    public static class CompositionDumpInvoiceAccess
    {
        /// <summary>
        /// Ids are taken as double and passed on as such; the error object is shared by reference.
        /// </summary>
        public static DataSet GSTR2DumpGetInvoiceList_CompositionDealer(GST_2PurchaseRegisterDump_DALC dalc, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetInvoiceList_CompositionDealer(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
    }
}
