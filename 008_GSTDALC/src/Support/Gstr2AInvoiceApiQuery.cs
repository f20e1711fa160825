/*
 * Passes the month's invoice query, with InvoiceNo and PartyMasterId, to the API list call of the
 * given GST2PurchageRegisterMaster_DALC. The DataSet and errors come back unchanged.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST2PurchageRegisterMaster_DALC.GetInvoiceList_API, the call the facade reaches under this name.</summary>
    public static class Gstr2AInvoiceApiQuery
    {
        public static DataSet GSTR2AGetInvoiceList_API(GST2PurchageRegisterMaster_DALC dalc, double AssesseeId, double PremiseId, int Fyear, int MonthId, string InvoiceNo, long PartyMasterId, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetInvoiceList_API(AssesseeId, PremiseId, Fyear, MonthId, InvoiceNo, PartyMasterId, ref webexception);
        }
    }
}
