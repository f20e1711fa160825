/*
 * Loads one user's permissions through GST_ManagePremiumUsers_DALC.LoadUserPermission_DALC,
 * bridging the caller's BrasatiaException slot to the WebtelException slot the DALC takes.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST_ManagePremiumUsers_DALC.LoadUserPermission_DALC, the query the facade reaches under this name.</summary>
    public static class UserPermissionQuery
    {
        public static DataSet LoadUserPermission_DALC(GST_ManagePremiumUsers_DALC dalc, long global_UserId, ref BrasatiaException.BrasatiaException webex)
        {
            WebtelException.WebtelException error = webex ?? new BrasatiaException.BrasatiaException();
            DataSet result = dalc.LoadUserPermission_DALC(global_UserId, ref error);
            // For example, if the caller passes null, a fresh BrasatiaException goes in and comes
            // back to the caller, unless the DALC swaps in another type.
            webex = error as BrasatiaException.BrasatiaException ?? webex;
            return result;
        }
    }
}
