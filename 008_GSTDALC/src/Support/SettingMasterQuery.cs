/*
 * Reads a user's monthly lock settings, adapting the caller's WebtelException holder to the
 * BrasatiaException the data layer takes.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST_UserLockMaster_DALC.GetDataGST_UserLockMasterList, the query the facade reaches under this name.</summary>
    public static class SettingMasterQuery
    {
        public static DataSet GetDataGST_UserLockMasterList(GST_UserLockMaster_DALC dalc, long UserID, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            // An existing BrasatiaException is reused; null or a plain WebtelException gets a new
            // one.
            BrasatiaException.BrasatiaException error = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            DataSet result = dalc.GetDataGST_UserLockMasterList(UserID, AssesseeId, PremiseId, Fyear, MonthId, ref error);
            // The caller's reference now points to the object the data layer filled.
            webexception = error;
            return result;
        }
    }
}
