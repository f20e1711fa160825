/*
 * Forwards the permission reads and writes of GST_ManagePremiumUser_BLL to the remote object.
 * LoadUserPermission returns a user's permissions as a DataSet, and SaveUserPermission sends the
 * flags for one record.
 */
using System;
using System.Collections;
using System.Data;
using GSTDALC;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>The server receivers and entity makers of GST_ManagePremiumUser_BLL, joined to the server object's members.</summary>
    public partial class GST_ManagePremiumUser_BLL
    {
        static class ObjManagePremiumDB
        {
            public static DataSet LoadUserPermission(GetRemotClassObject remoteClient, long global_UserId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.LoadUserPermission_DALC(global_UserId, ref webexception);
            }
            /// <summary>
            /// wgst, eway and staging are plain ints handed to the server in that order after id;
            /// swapping them would send the wrong flags.
            /// </summary>
            public static bool SaveUserPermission(GetRemotClassObject remoteClient, int id, int wgst, int eway, int staging, int userID, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.SaveUserPermission(id, wgst, eway, staging, userID, ref webexception);
            }
        }
    }
}
