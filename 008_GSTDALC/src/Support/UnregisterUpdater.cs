using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>Print_GSTReport_DALC.GetDalUpdateToUnregister, the call the facade reaches under this name.</summary>
    public static class UnregisterUpdater
    {
        public static DataSet UpdateToUnregister(Print_GSTReport_DALC dalc, int invoiceid, int Action, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetDalUpdateToUnregister(invoiceid, Action, ref webexception);
        }
    }
}
