using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST2PurchageRegisterMaster_DALC.DeletePurchageRegisterR2, the call the facade reaches under this name.</summary>
    public static class PurchaseDeleter
    {
        public static bool DeletePurchageRegisterR2(GST2PurchageRegisterMaster_DALC dalc, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.DeletePurchageRegisterR2(ref webexception);
        }
    }
}
