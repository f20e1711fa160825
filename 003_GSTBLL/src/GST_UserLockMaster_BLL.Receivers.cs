/*
 * Carries user lock setting inserts, setting list reads and the user list read to the server
 * object. Each method lets the server member fill one kind of error carrier, then hands the caller
 * the carrier that ExceptionCarrier.AsBrasatia makes from it, so the caller's out parameter has a
 * different type from the server member's. The call must come before the conversion; converting
 * first would give back a carrier made from an unfilled one.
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
    /// <summary>The server receivers of GST_UserLockMaster_BLL, joined to the server object's members.</summary>
    public partial class GST_UserLockMaster_BLL
    {
        static class DataEntGST_UserLockMaster_DAL
        {
            public static void AddDataEntGST_UserLockMaster(EntityPChild row, object entity) { row.AddParent(entity); }
        }
        static class SettingMaster_DAL
        {
            public static bool Insert(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                bool result = remoteClient.GST_UserLockSettingMaster_DALC_InsertGST_SettingMaster(bData, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            /// <summary>
            /// The overload with assessee and premise calls the lock setting list member. A call
            /// with only UserID, Fyear and Monthid resolves to the next overload, which calls the
            /// unlock setting list member instead.
            /// </summary>
            public static DataSet GetSingleOrAllSettingMasterList(GetRemotClassObject remoteClient, long UserID, long pmb_AssessId, long pmb_PremiseId, int Fyear, int Monthid, out BrasatiaException.BrasatiaException webexception)
            {
                // Made here rather than taken from the caller, because the server member and the
                // out parameter use different carrier types.
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.GST_UserLockSettingMaster_DALC_GetDataGST_SettingMasterList(UserID, pmb_AssessId, pmb_PremiseId, Fyear, Monthid, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
            public static DataSet GetSingleOrAllSettingMasterList(GetRemotClassObject remoteClient, long UserID, int Fyear, int Monthid, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.GST_UserUnlockSettingMaster_DALC_GetDataGST_SettingMasterList(UserID, Fyear, Monthid, ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
        static class UserLock_DAL
        {
            public static DataSet GetUserList(GetRemotClassObject remoteClient, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException e = new WebtelException.WebtelException();
                DataSet result = remoteClient.GST_UserUnlockSettingMaster_DALC_GetDataGST_getUserList(ref e);
                webexception = ExceptionCarrier.AsBrasatia(e);
                return result;
            }
        }
    }
}
