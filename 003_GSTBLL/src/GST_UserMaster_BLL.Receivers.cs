/*
 * Makes new user, form assignment and GSTIN assignment entities, and passes the rest of the user
 * master work to the server object. That covers inserts, login and log reads, user name checks,
 * assignment reads, enabling and disabling, and user data reads. Unlike the out-based receivers
 * elsewhere, every method here takes the error carrier by ref, so the caller must hand in an
 * assigned carrier. The caller then gets back the same variable after the server member has used
 * it. No state is kept, and the server object comes with each call.
 */
using System;
using System.Data;
using GSTDALC;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>The server receivers and entity makers of GST_UserMaster_BLL, joined to the server object's user-master members.</summary>
    public partial class GST_UserMaster_BLL
    {
        /// <summary>
        /// Each Create call returns a new entity, so two records built from separate calls do not
        /// share one instance.
        /// </summary>
        static class UserMasterFactory { public static GST_UserMaster Create() { return new GST_UserMaster(); } }
        static class FormAssignmentFactory { public static GST_AssignForm_ToUser Create() { return new GST_AssignForm_ToUser(); } }
        static class GstinAssignmentFactory { public static GST_AssignGSTIN_ToUser Create() { return new GST_AssignGSTIN_ToUser(); } }

        /// <summary>
        /// Two savers reach different server members: InsertUserMaster here, and Insert in
        /// UserMasterSaver below. The one a caller picks decides which server member receives
        /// bData.
        /// </summary>
        static class UserMasterInserter
        {
            public static bool InsertUserMaster(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception) { return remoteClient.GST_UserMaster_DALC_InsertUserMaster(bData, ref webexception); }
        }
        static class UserMasterSaver
        {
            public static bool Insert(GetRemotClassObject remoteClient, byte[] bData, ref BrasatiaException.BrasatiaException webexception) { return remoteClient.GST_UserMaster_DALC_Insert(bData, ref webexception); }
        }
        static class LoginMasterReader
        {
            public static DataSet GetLoginMasterData(GetRemotClassObject remoteClient, string username, ref BrasatiaException.BrasatiaException webexception) { return remoteClient.DALC_GetLoginMasterData(username, ref webexception); }
        }
        static class LogDataReader
        {
            public static DataSet GetLogData(GetRemotClassObject remoteClient, int FromDate, int ToDate, ref BrasatiaException.BrasatiaException webexception) { return remoteClient.GetLogData(FromDate, ToDate, ref webexception); }
        }
        static class UserNameChecker
        {
            public static bool IsExistUserName(GetRemotClassObject remoteClient, string UserName, long UserId, string DomainName, ref BrasatiaException.BrasatiaException webexception) { return remoteClient.GST_UserMaster_DALC_IsExistUserName(UserName, UserId, DomainName, ref webexception); }
        }
        static class AssignedDataReader
        {
            public static DataSet GetAssignedData(GetRemotClassObject remoteClient, ref BrasatiaException.BrasatiaException webexception) { return remoteClient.GST_UserMaster_DALC_GetAssignedData(ref webexception); }
        }
        /// <summary>
        /// Has the same method name as AssignedDataReader's, but this one passes UserId, which
        /// selects the per-user overload of the server member.
        /// </summary>
        static class UserAssignedDataReader
        {
            public static DataSet GetAssignedData(GetRemotClassObject remoteClient, long UserId, ref BrasatiaException.BrasatiaException webexception) { return remoteClient.GST_UserMaster_DALC_GetAssignedData(UserId, ref webexception); }
        }
        static class UserEnabler
        {
            /// <summary>
            /// Id and Action are strings passed through unchanged; this code does not check the
            /// value of Action.
            /// </summary>
            public static bool UpdateDisableEnableUser(GetRemotClassObject remoteClient, string Id, string Action, ref BrasatiaException.BrasatiaException webexception) { return remoteClient.UpdateDisableEnableUser(Id, Action, ref webexception); }
        }
        static class UserDataReader
        {
            public static DataSet GetUserData(GetRemotClassObject remoteClient, long Id, ref BrasatiaException.BrasatiaException webexception) { return remoteClient.GetUserData(Id, ref webexception); }
        }
    }
}
