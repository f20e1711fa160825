/*
 * Reads the user unlock list for one user, year and month from GST_UserLockMaster_DALC, adapting
 * the caller's WebtelException slot to the BrasatiaException slot the DALC takes.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST_UserLockMaster_DALC.GetDataGST_UserUnLockMasterList, the query the facade reaches under this name.</summary>
    public static class UserUnlockQuery
    {
        public static DataSet GetDataGST_UserUnLockMasterList(GST_UserLockMaster_DALC dalc, long UserID, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException error = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            DataSet result = dalc.GetDataGST_UserUnLockMasterList(UserID, Fyear, MonthId, ref error);
            // This overwrites the caller's slot, so a non-Brasatia exception passed in is not
            // returned.
            webexception = error;
            return result;
        }
    }
}
