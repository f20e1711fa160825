/*
 * Records a GSTR-4 transaction's filed and error flags through a Print_GSTReport_DALC, returning
 * the DALC's boolean result and passing its ref exception straight through.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>Print_GSTReport_DALC.UpdateGSTR4IsFiled, the call the facade reaches under this name.</summary>
    public static class Gstr4FiledStatusUpdater
    {
        public static bool UpdateGSTR4IsFiled(Print_GSTReport_DALC dalc, string TxnID, int IsFiled, int IsError, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.UpdateGSTR4IsFiled(TxnID, IsFiled, IsError, ref webexception);
        }
    }
}
