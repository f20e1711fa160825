using System;
using System.Data;
using GSTDALC;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>The server receivers and entity makers of GST_UserMaster_BLL, joined to the server object's user-master members.</summary>
    public partial class GST_UserMaster_BLL
    {
        static class SingletonHolder012 { public static GST_UserMaster jtk() { return new GST_UserMaster(); } }
        static class SingletonHolder102 { public static GST_AssignForm_ToUser kai() { return new GST_AssignForm_ToUser(); } }
        static class SingletonHolder105 { public static GST_AssignGSTIN_ToUser kao() { return new GST_AssignGSTIN_ToUser(); } }

        static class SingletonHolder015
        {
            public static bool jtq(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception) { return remoteClient.GST_UserMaster_DALC_InsertUserMaster(bData, ref webexception); }
        }
        static class SingletonHolder006
        {
            public static bool jsy(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception) { return remoteClient.GST_UserMaster_DALC_Insert(bData, ref webexception); }
        }
        static class Holder210
        {
            public static DataSet jay(GetRemotClassObject remoteClient, string username, ref BrasatiaException.BrasatiaException webexception) { return remoteClient.DALC_GetLoginMasterData(username, ref webexception); }
        }
        static class SingletonHolder096
        {
            public static DataSet jzw(GetRemotClassObject remoteClient, int FromDate, int ToDate, ref BrasatiaException.BrasatiaException webexception) { return remoteClient.GetLogData(FromDate, ToDate, ref webexception); }
        }
        static class SingletonHolder099
        {
            public static bool kac(GetRemotClassObject remoteClient, string UserName, long UserId, string DomainName, ref BrasatiaException.BrasatiaException webexception) { return remoteClient.GST_UserMaster_DALC_IsExistUserName(UserName, UserId, DomainName, ref webexception); }
        }
        static class SingletonHolder111
        {
            public static DataSet kba(GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception) { return remoteClient.GST_UserMaster_DALC_GetAssignedData(ref webexception); }
        }
        static class SingletonHolder108
        {
            public static DataSet kau(GetRemotClassObject remoteClient, long UserId, ref BrasatiaException.BrasatiaException webexception) { return remoteClient.GST_UserMaster_DALC_GetAssignedData(UserId, ref webexception); }
        }
        static class SingletonHolder114
        {
            public static bool kbg(GetRemotClassObject remoteClient, string Id, string Action, ref BrasatiaException.BrasatiaException webexception) { return remoteClient.UpdateDisableEnableUser(Id, Action, ref webexception); }
        }
        static class SingletonHolder117
        {
            public static DataSet kbm(GetRemotClassObject remoteClient, long Id, ref BrasatiaException.BrasatiaException webexception) { return remoteClient.GetUserData(Id, ref webexception); }
        }
    }
}
