/*
 * Passes a GSTR-2 filed-status update for TxnID straight to the caller's Print_GSTReport_DALC,
 * with IsFiled and IsError as given. It returns that DALC's bool unchanged.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>Print_GSTReport_DALC.UpdateGSTR2IsFiled, the call the facade reaches under this name.</summary>
    public static class Gstr2FiledStatusUpdater
    {
        public static bool UpdateGSTR2IsFiled(Print_GSTReport_DALC dalc, string TxnID, int IsFiled, int IsError, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.UpdateGSTR2IsFiled(TxnID, IsFiled, IsError, ref webexception);
        }
    }
}
