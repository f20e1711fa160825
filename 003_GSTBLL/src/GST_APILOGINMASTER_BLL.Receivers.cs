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
            public static DataSet GetApiLoginMaster(GetRemotClassObject remoteClient, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { webexception };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "DALC_GetApiLoginMasterlist", args);
                webexception = (BrasatiaException.BrasatiaException)args[0];
                return result;
            }
            public static DataSet GetEWAYApiLoginMasterById(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, long Id, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { AssesseeId, PremiseId, Id, webexception };
                DataSet result = RemoteByName.Call<DataSet>(remoteClient, "DALC_GetEWAYApiLoginMasterById", args);
                webexception = (BrasatiaException.BrasatiaException)args[3];
                return result;
            }
            public static bool Insert(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { bData, webexception };
                bool result = RemoteByName.Call<bool>(remoteClient, "ApiLoginMaster_DALC_InsertApiLoginMaster", args);
                webexception = (BrasatiaException.BrasatiaException)args[1];
                return result;
            }
            public static bool Is_Exist_UserName_Data(GetRemotClassObject remoteClient, string UserName, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { UserName, webexception };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_DALC_ApiLoginMaster_IsExistUserName", args);
                webexception = (BrasatiaException.BrasatiaException)args[1];
                return result;
            }
            public static bool Update_EmailID_Data(GetRemotClassObject remoteClient, string EmailID, long ROWID, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { EmailID, ROWID, webexception };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_DALC_ApiLoginMaster_Update_EmailidData", args);
                webexception = (BrasatiaException.BrasatiaException)args[2];
                return result;
            }
            public static bool Update_User_Password(GetRemotClassObject remoteClient, string username, string pwd, long ROWID, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { username, pwd, ROWID, webexception };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_DALC_ApiLoginMaster_Update_user_pwd_Data", args);
                webexception = (BrasatiaException.BrasatiaException)args[3];
                return result;
            }
            public static bool Update_cdkey_Data(GetRemotClassObject remoteClient, string cdkey, long ROWID, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { cdkey, ROWID, webexception };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_DALC_ApiLoginMaster_update_cdkey_Data", args);
                webexception = (BrasatiaException.BrasatiaException)args[2];
                return result;
            }
            public static bool Update_mobno_Data(GetRemotClassObject remoteClient, string mobno, long ROWID, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                object[] args = new object[] { mobno, ROWID, webexception };
                bool result = RemoteByName.Call<bool>(remoteClient, "GST_DALC_ApiLoginMaster_Update_mobnoData", args);
                webexception = (BrasatiaException.BrasatiaException)args[2];
                return result;
            }
        }
    }
}
