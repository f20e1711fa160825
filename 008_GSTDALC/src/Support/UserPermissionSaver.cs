/*
 * Saves one permission row through GST_ManagePremiumUsers_DALC.SaveUserPermission_DALC and returns
 * its bool result, bridging the exception slot in the same way as the permission load.
 */
using GSTDALC;

namespace Support
{
    /// <summary>GST_ManagePremiumUsers_DALC.SaveUserPermission_DALC, the save the facade reaches under this name.</summary>
    public static class UserPermissionSaver
    {
        /// <summary>
        /// id, wgst, eway, staging and userID pass through unchanged, and no range is checked here.
        /// </summary>
        public static bool SaveUserPermission(GST_ManagePremiumUsers_DALC dalc, int id, int wgst, int eway, int staging, int userID, ref BrasatiaException.BrasatiaException webex)
        {
            WebtelException.WebtelException error = webex ?? new BrasatiaException.BrasatiaException();
            bool result = dalc.SaveUserPermission_DALC(id, wgst, eway, staging, userID, ref error);
            webex = error as BrasatiaException.BrasatiaException ?? webex;
            return result;
        }
    }
}
