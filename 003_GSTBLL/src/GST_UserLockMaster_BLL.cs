/*
 * Business layer for user lock records. DataEntGST_UserLockMaster is staged into ObjEPC and queued
 * in LstEPC. InsertSettingMaster serializes the queue and sends it through SettingMaster_DAL,
 * clearing it only on success. Two overloads of GetSingleOrAllSettingMasterList read through the
 * same DAL, and one of them also filters by assessee and premise. GetUserList reads through
 * UserLock_DAL. Each call prepares remoteClient with ClientDBName beforehand and makes the
 * one-argument GST_WebCnctn_WebConfigDB call afterward, repeating only while the user answers
 * Retry to a socket error. The read methods start from null, so a failed read returns null.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Data;
using BrasatiaException;
using GSTDALC;
using System.Data.Common;
using System.Data.Sql;
using System.Data.SqlClient;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    public partial class GST_UserLockMaster_BLL : bll_UtilFunction
    {   
        #region ErrorHandeling

        BrasatiaException.BrasatiaException webexception;
        /// <summary>
        /// Answer from the last network-error dialog. It is written as this.result in
        /// InsertSettingMaster, where a local bool hides it.
        /// </summary>
        DialogResult result;

        #endregion // End of usage variables

        public EntityPChild ObjEPC;
        /// <summary>
        /// Queue for InsertSettingMaster. It keeps its rows after a failed send.
        /// </summary>
        List<EntityPChild> LstEPC;
        /// <summary>
        /// Filled by the caller before AddDataEntGST_SettingMaster_ToObjEPC_Parent copies it into
        /// ObjEPC.
        /// </summary>
        public GST_UserLockMaster DataEntGST_UserLockMaster;

        public GST_UserLockMaster_BLL()
        {
            LstEPC = new List<EntityPChild>();
            ObjEPC = new EntityPChild();
            DataEntGST_UserLockMaster = new GST_UserLockMaster();
        }

        public void AddDataEntGST_SettingMaster_ToObjEPC_Parent()
        {
            // DataEntGST_UserLockMaster_DAL copies the user lock entity into ObjEPC. The entity is
            // then replaced, so the next record starts empty.
            DataEntGST_UserLockMaster_DAL.AddDataEntGST_UserLockMaster(ObjEPC, DataEntGST_UserLockMaster);
            DataEntGST_UserLockMaster = new GST_UserLockMaster();
        }

        public void AddObjEPC_TolstEPC()
        {
            // Queues the staged child and creates a new one for the next record.
            ObjClassArrayList_DAL.AddObjEPCToLstEPC(LstEPC, ObjEPC);
            ObjEPC = new EntityPChild();
        }

        /// <summary>
        /// Description:This method is used to InsertSettingMaster
        /// </summary>
        public bool InsertSettingMaster(out BrasatiaException.BrasatiaException webexception)
        {
            // Local outcome that hides the dialog field. It stays false if the insert throws.
            bool result = false;
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    this.result = System.Windows.Forms.DialogResult.None;
                    // The full queue is serialized on every attempt, so a retry resends the same
                    // rows.
                    byte[] Bytes_XMlObjeEPCList = ObjClassArrayList_DAL.SerializedObject(LstEPC);
                    bool flag = GST_InformationWindsor.GST_WebCnctn_WebConfigDB(remoteClient, ClientDBName);
                    // The staged user lock rows go through SettingMaster_DAL.Insert.
                    result = SettingMaster_DAL.Insert(remoteClient, Bytes_XMlObjeEPCList, out webexception);
                    if (result)
                    {
                        // Cleared only on success. After a failure the rows remain and go out with
                        // the next call.
                        LstEPC.Clear();
                    }
                    GST_InformationWindsor.GST_WebCnctn_WebConfigDB(remoteClient);
                }
                catch (System.Net.Sockets.SocketException)
                {
                    this.result = ExceptionHandling.Handle_HostNotFaund(this);
                    if (this.result == System.Windows.Forms.DialogResult.Retry)
                    {
                        this.result = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        ExceptionHandling.Handle_NetworkError(this);
                    }
                    // continue jumps to the while test. A Retry answer starts a new attempt, and
                    // any other answer exits.
                    continue;
                }
                catch (Exception ex)
                {
                    // this.result is still None here, so the loop ends without a retry.
                    ExceptionHandling.Handle_GeneralException(this, ex, ConstClass.ErrorMsg_Insert);
                }
            } while (this.result == System.Windows.Forms.DialogResult.Retry);
            return result;
        }

        /// <summary>
        /// This overload also passes the assessee and premise ids. Otherwise it matches the
        /// overload below.
        /// </summary>
        public DataSet GetSingleOrAllSettingMasterList(Int64 UserID,Int64 pmb_AssessId, Int64 pmb_PremiseId, int Fyear, int Monthid, out BrasatiaException.BrasatiaException webexception)
        {
            // Starts as null, so callers must check for null after a failed or abandoned fetch.
            DataSet DS = null;
            do
            {
                // Recreated at the start of every attempt, so an attempt that throws leaves a
                // fresh object rather than one from an earlier pass.
                webexception = new BrasatiaException.BrasatiaException();
                try
                {
                    result = System.Windows.Forms.DialogResult.None;
                    bool flag = GST_InformationWindsor.GST_WebCnctn_WebConfigDB(remoteClient, ClientDBName);
                    // The user, assessee, premise, year and month values go to the data layer as
                    // given. No range checks are made here.
                    DS = SettingMaster_DAL.GetSingleOrAllSettingMasterList(remoteClient, UserID, pmb_AssessId, pmb_PremiseId, Fyear, Monthid, out webexception);
                    GST_InformationWindsor.GST_WebCnctn_WebConfigDB(remoteClient);
                }
                catch (System.Net.Sockets.SocketException)
                {
                    result = ExceptionHandling.Handle_HostNotFaund(this);
                    if (result == System.Windows.Forms.DialogResult.Retry)
                    {
                        result = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        ExceptionHandling.Handle_NetworkError(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    ExceptionHandling.Handle_GeneralException(this, ex, ConstClass.ErrorMsg_Get);
                }
            } while (result == System.Windows.Forms.DialogResult.Retry);
            return DS;
        }
        /// <summary>
        /// Same loop without the assessee and premise ids; the data layer receives only the user,
        /// year and month.
        /// </summary>
        public DataSet GetSingleOrAllSettingMasterList(Int64 UserID, int Fyear, int Monthid, out BrasatiaException.BrasatiaException webexception)
        {
            // Null start as in the other overload: a failed read returns null.
            DataSet DS = null;
            do
            {
                webexception = new BrasatiaException.BrasatiaException();
                try
                {
                    result = System.Windows.Forms.DialogResult.None;
                    bool flag = GST_InformationWindsor.GST_WebCnctn_WebConfigDB(remoteClient, ClientDBName);
                    DS = SettingMaster_DAL.GetSingleOrAllSettingMasterList(remoteClient, UserID, Fyear, Monthid, out webexception);
                    GST_InformationWindsor.GST_WebCnctn_WebConfigDB(remoteClient);
                }
                catch (System.Net.Sockets.SocketException)
                {
                    result = ExceptionHandling.Handle_HostNotFaund(this);
                    if (result == System.Windows.Forms.DialogResult.Retry)
                    {
                        result = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        ExceptionHandling.Handle_NetworkError(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    ExceptionHandling.Handle_GeneralException(this, ex, ConstClass.ErrorMsg_Get);
                }
            } while (result == System.Windows.Forms.DialogResult.Retry);
            return DS;
        }
        /// <summary>
        /// Takes no filter and reads through UserLock_DAL rather than SettingMaster_DAL.
        /// </summary>
        public DataSet GetUserList(out BrasatiaException.BrasatiaException webexception)
        {
            // Null start, so a failed read gives the caller null.
            DataSet DS = null;
            do
            {
                webexception = new BrasatiaException.BrasatiaException();
                try
                {
                    result = System.Windows.Forms.DialogResult.None;
                    bool flag = GST_InformationWindsor.GST_WebCnctn_WebConfigDB(remoteClient, ClientDBName);
                    DS = UserLock_DAL.GetUserList(remoteClient, out webexception);
                    GST_InformationWindsor.GST_WebCnctn_WebConfigDB(remoteClient);
                }
                catch (System.Net.Sockets.SocketException)
                {
                    result = ExceptionHandling.Handle_HostNotFaund(this);
                    if (result == System.Windows.Forms.DialogResult.Retry)
                    {
                        result = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        ExceptionHandling.Handle_NetworkError(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    ExceptionHandling.Handle_GeneralException(this, ex, ConstClass.ErrorMsg_Get);
                }
            } while (result == System.Windows.Forms.DialogResult.Retry);
            return DS;
        }

    }
}
