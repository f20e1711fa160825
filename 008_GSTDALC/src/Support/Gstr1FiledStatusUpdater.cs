using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>Print_GSTReport_DALC.UpdateIsFiled, the call the facade reaches under this name.</summary>
    public static class Gstr1FiledStatusUpdater
    {
        public static bool UpdateIsFiled(Print_GSTReport_DALC dalc, string TxnID, int IsFiled, int IsError, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.UpdateIsFiled(TxnID, IsFiled, IsError, ref webexception);
        }
    }
}
