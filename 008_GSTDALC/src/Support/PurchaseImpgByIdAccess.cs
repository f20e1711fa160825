using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>PurchaseIMPG_DALC.GetPurchaseImpgByID, the query the facade reaches under this name.</summary>
    public static class PurchaseImpgByIdAccess
    {
        public static DataSet PurchaseIMPG_DALC_GetPurchaseImpgByID(PurchaseIMPG_DALC dalc, long Id, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetPurchaseImpgByID(Id, ref webexception);
        }
    }
}
