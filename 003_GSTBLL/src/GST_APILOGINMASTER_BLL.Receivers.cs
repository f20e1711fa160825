/*
 * Wraps the server object's API-login master members for listing logins, reading one login by
 * assessee, premise and id, and inserting a serialised record. It also checks whether a user name
 * exists and updates the e-mail, the user name with password, the cdkey or the mobile number of
 * one row. Each server call gets a new BrasatiaException by ref, returned to the caller through
 * the out parameter. IntializeCurrentRecord gives an empty entity and makes no server call.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server receivers of GST_APILOGINMASTER_BLL, joined to the server object's members.</summary>
    public partial class GST_APILOGINMASTER_BLL
    {
        static class Data_Gst_ApiLoginMaster
        {
            public static Gst_ApiLoginMaster IntializeCurrentRecord() { return new Gst_ApiLoginMaster(); }
            /// <summary>
            /// Takes no filter values; whatever list the server returns comes back as a DataSet.
            /// </summary>
            public static DataSet GetApiLoginMaster(GetRemotClassObject remoteClient, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.DALC_GetApiLoginMasterlist(ref webexception);
            }
            public static DataSet GetEWAYApiLoginMasterById(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, long Id, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.DALC_GetEWAYApiLoginMasterById(AssesseeId, PremiseId, Id, ref webexception);
            }
            /// <summary>
            /// bData is forwarded as given; serialising the record into bytes is left to the
            /// caller.
            /// </summary>
            public static bool Insert(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.ApiLoginMaster_DALC_InsertApiLoginMaster(bData, ref webexception);
            }
            /// <summary>
            /// The server's bool is returned unchanged; no trimming or case change is applied to
            /// UserName here.
            /// </summary>
            public static bool Is_Exist_UserName_Data(GetRemotClassObject remoteClient, string UserName, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_DALC_ApiLoginMaster_IsExistUserName(UserName, ref webexception);
            }
            /// <summary>
            /// ROWID picks the row to change; this and the three update wrappers below all forward
            /// it as the last value before the exception.
            /// </summary>
            public static bool Update_EmailID_Data(GetRemotClassObject remoteClient, string EmailID, long ROWID, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_DALC_ApiLoginMaster_Update_EmailidData(EmailID, ROWID, ref webexception);
            }
            /// <summary>
            /// User name and password go to the server together in one call, with pwd passed as
            /// given.
            /// </summary>
            public static bool Update_User_Password(GetRemotClassObject remoteClient, string username, string pwd, long ROWID, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_DALC_ApiLoginMaster_Update_user_pwd_Data(username, pwd, ROWID, ref webexception);
            }
            public static bool Update_cdkey_Data(GetRemotClassObject remoteClient, string cdkey, long ROWID, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_DALC_ApiLoginMaster_update_cdkey_Data(cdkey, ROWID, ref webexception);
            }
            public static bool Update_mobno_Data(GetRemotClassObject remoteClient, string mobno, long ROWID, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST_DALC_ApiLoginMaster_Update_mobnoData(mobno, ROWID, ref webexception);
            }
        }
    }
}
