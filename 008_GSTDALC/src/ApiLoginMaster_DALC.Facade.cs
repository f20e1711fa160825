/*
 * Exposes methods of the inherited GST_ApiLoginMaster_DALC under the longer names its caller uses,
 * and every wrapper has the same shape. Each takes a BrasatiaException by ref and stores it in a
 * WebtelException local, which compiles because the first type converts to the second. When the
 * caller passed null, the local gets a new BrasatiaException instead. The local is then forwarded
 * by ref to the base method.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;
using GSTUtility;

namespace GSTDALC
{
    /// <summary>
    /// The name GetRemotClassObject.Gstr3BAndRegistration.cs builds GST_ApiLoginMaster_DALC under, with the method names it calls,
    /// joined to that class's own methods.
    /// </summary>
    public class ApiLoginMaster_DALC : GST_ApiLoginMaster_DALC
    {
        /// <summary>
        /// Only forwards the application object to the base constructor; this class adds no fields.
        /// </summary>
        public ApiLoginMaster_DALC(GSTApplicatationClass obj_GSTApplicatationClass) : base(obj_GSTApplicatationClass) { }

        public bool ApiLoginMaster_DALC_InsertApiLoginMaster(List<EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            // The base method gets a ref to the local e, not to webexception, so the caller's
            // variable is never assigned here. It stays null when it was null, and if the base
            // points e at another object, the caller does not see it. Changes the base makes
            // inside an object the caller passed are seen.
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return InsertNew(entities, ref e);
        }

        public DataSet DALC_GetApiLoginMasterlist(ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return GetApiLoginMasterlist(ref e);
        }

        public bool GST_DALC_ApiLoginMaster_IsExistUserName(string UserName, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return IsExistUserName(UserName, ref e);
        }

        public bool GST_DALC_ApiLoginMaster_Update_user_pwd_Data(string username, string pwd, long ROWID, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return update_user_pwd_Data(username, pwd, ROWID, ref e);
        }

        public bool GST_DALC_ApiLoginMaster_Update_mobnoData(string mobno, long ROWID, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return update_mobnoData(mobno, ROWID, ref e);
        }

        public bool GST_DALC_ApiLoginMaster_Update_EmailidData(string EmailID, long ROWID, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return update_EmailIdData(EmailID, ROWID, ref e);
        }

        public bool GST_DALC_ApiLoginMaster_update_cdkey_Data(string cdkey, long ROWID, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return update_cdkey_Data(cdkey, ROWID, ref e);
        }

        /// <summary>
        /// Forwards to GetEWayApiLoginMasterById, spelled with a lower-case ay, keeping the three
        /// ids in the same order.
        /// </summary>
        public DataSet DALC_GetEWAYApiLoginMasterById(long AssesseeId, long PremiseId, long Id, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return GetEWayApiLoginMasterById(AssesseeId, PremiseId, Id, ref e);
        }
    }
}
