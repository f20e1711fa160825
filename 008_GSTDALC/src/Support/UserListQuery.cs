/*
 * Adapts the user list read of GST_UserLockMaster_DALC, whose slot is a BrasatiaException, to a
 * caller that holds a WebtelException slot.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST_UserLockMaster_DALC.GetDataGST_GetUserList, the query the facade reaches under this name.</summary>
    public static class UserListQuery
    {
        public static DataSet GetDataGST_GetUserList(GST_UserLockMaster_DALC dalc, ref WebtelException.WebtelException webexception)
        {
            BrasatiaException.BrasatiaException error = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            DataSet result = dalc.GetDataGST_GetUserList(ref error);
            // The caller always gets a BrasatiaException back, and a null or other WebtelException
            // it passed in is replaced.
            webexception = error;
            return result;
        }
    }
}
