/*
 * Forwards the user-master calls of the remoting layer to a GST_UserMaster_DALC built for the
 * application object that each call receives. One unbound instance can therefore serve any
 * application object a caller passes. Each forward makes sure the DALC gets a non-null error
 * object, then runs the named method on a fresh instance. In most of them the error object is then
 * handed back through the ref argument. No state is kept between calls.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;
using GSTUtility;

namespace GSTDALC
{
    /// <summary>
    /// The calls GetRemotClassObject.Masters.cs makes on an unbound GST_UserMaster_DALC: each takes the
    /// application object and runs the method it names on an instance built for it.
    /// </summary>
    public partial class GST_UserMaster_DALC
    {
        /// <summary>An instance that only forwards; it opens no database.</summary>
        public GST_UserMaster_DALC()
        {
        }

        /// <summary>
        /// Saves the entity list through the inherited InsertNew on an instance bound to app.
        /// </summary>
        public bool GST_UserMaster_DALC_InsertUserMaster(GSTApplicatationClass app, List<EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            // The local is typed as the base WebtelException because a ref argument must match the
            // parameter type exactly, and InsertNew takes a WebtelException. A null from the
            // caller becomes a fresh BrasatiaException. Unlike the other forwards, the caller's
            // variable is not reassigned afterwards.
            WebtelException.WebtelException e = webexception ?? new BrasatiaException.BrasatiaException();
            return new GST_UserMaster_DALC(app).InsertNew(entities, ref e);
        }

        public bool GST_UserMaster_DALC_IsExistUserName(GSTApplicatationClass app, string UserName, long UserId, string DomainName, ref BrasatiaException.BrasatiaException webexception)
        {
            // A null error object from the caller is replaced before the call, so IsExistUserName
            // always gets one. The write-back after the call returns that object to the caller
            // even if the DALC swapped it.
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            bool result = new GST_UserMaster_DALC(app).IsExistUserName(UserName, UserId, DomainName, ref e);
            webexception = e;
            return result;
        }

        public DataSet GST_UserMaster_DALC_GetLoginMasterData(GSTApplicatationClass app, string username, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            // The login lookup runs GetUserMasterData, so the name callers use differs from the
            // DALC method that does the work.
            DataSet result = new GST_UserMaster_DALC(app).GetUserMasterData(username, ref e);
            webexception = e;
            return result;
        }

        public DataSet GST_UserMaster_DALC_GetAssignedData(GSTApplicatationClass app, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = new GST_UserMaster_DALC(app).GetDataGST_AssignedData(ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// This overload differs from the one above only by UserId. With a UserId it forwards to
        /// the per-user GetDataGST_AssignedData, and without one to the parameterless form.
        /// </summary>
        public DataSet GST_UserMaster_DALC_GetAssignedData(GSTApplicatationClass app, long UserId, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = new GST_UserMaster_DALC(app).GetDataGST_AssignedData(UserId, ref e);
            webexception = e;
            return result;
        }

        public bool UpdateDisableEnableUser(GSTApplicatationClass app, string Id, string Action, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            bool result = new GST_UserMaster_DALC(app).UpdateDisableEnableUser(Id, Action, ref e);
            webexception = e;
            return result;
        }

        public DataSet GetLogData(GSTApplicatationClass app, int FromDate, int ToDate, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            // FromDate and ToDate are passed on unchanged as ints, so their encoding is whatever
            // GetLogData expects.
            DataSet result = new GST_UserMaster_DALC(app).GetLogData(FromDate, ToDate, ref e);
            webexception = e;
            return result;
        }

        public DataSet GetUserData(GSTApplicatationClass app, long Id, ref BrasatiaException.BrasatiaException webexception)
        {
            BrasatiaException.BrasatiaException e = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = new GST_UserMaster_DALC(app).GetUserData(Id, ref e);
            webexception = e;
            return result;
        }
    }
}
