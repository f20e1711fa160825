using System;
using System.Data;
using GSTDALC;

namespace GSTBLL
{
    /// <summary>The server object's members under the names GST_2PurchaseRegister_Rep_BLL calls them by.</summary>
    internal static partial class RemoteCalls
    {
        /// <summary>The queued purchase-register rows (with their _Rep rows) go to the server's GSTR-2 purchase-register insert.</summary>
        public static bool InsertPurchaseRegister(this GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            return remoteClient.GST2PurchageRegisterMaster_DALC_InsertPurchageRegisterMaster(bData, ref webexception);
        }
        public static DataSet GetInvoiceList(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            return remoteClient.GST_2PurchaseRegister_Rep_DALC_GetInvoicelist(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
        /// <summary>The month's purchase-register report (the server's GST_Purchaseregister_REMOTE).</summary>
        public static DataSet GetPurchaseSummary_DALC(this GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            return remoteClient.GST_Purchaseregister_REMOTE(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
    }
}
