/*
 * Builds job-work-to-manufacturer records into EntityPChild containers and saves them as a
 * serialized batch. It also reads these records for a period and deletes entries by invoice id.
 * Callers fill DataEntgst_jobwork_to_mfgmaster and call
 * AddDataEntgst_jobwork_to_mfgmaster_ToObjEPC_Parent. They then close the container with
 * AddObjEPC_TolstEPC and call InsertJobWorkToMfg. Each database method wraps one connect, call and
 * close in a do-while loop driven by the shared dResult field. A socket failure asks the user to
 * retry or exit; other exceptions are reported and set dResult to DialogResult.None.
 */
using System;
using GSTEntity;

using BrasatiaException;
using System.Windows.Forms;
using System.Collections.Generic;
using System.Data;
using System.Net.Sockets;
using System.Collections;

namespace GSTBLL
{
    public partial class gst_jobwork_to_mfgmaster_BLL : bll_UtilFunction
    {
        #region VariableDeclaration
        BrasatiaException.BrasatiaException webexcep;
        DialogResult dResult = new DialogResult();

        /// <summary>
        /// Container for the record being built. It is replaced with a new instance once it is
        /// appended to lstEPC.
        /// </summary>
        public EntityPChild ObjEPC = new EntityPChild();
        /// <summary>
        /// Batch sent by InsertJobWorkToMfg and cleared only after a successful save.
        /// </summary>
        List<EntityPChild> lstEPC = new List<EntityPChild>();

        public gst_jobwork_to_mfgmaster DataEntgst_jobwork_to_mfgmaster = new gst_jobwork_to_mfgmaster();
        #endregion

        #region EPC Functions
        /// <summary>
        /// Copies the entity into ObjEPC as parent data, then gives callers a new object from the
        /// DLC. A reference held from before the call therefore no longer matches the field.
        /// </summary>
        public void AddDataEntgst_jobwork_to_mfgmaster_ToObjEPC_Parent()
        {
            ObjCommon1.addDataEntDataToObjEPC(ObjEPC, DataEntgst_jobwork_to_mfgmaster);
            DataEntgst_jobwork_to_mfgmaster = ObjEGJ_to_mfgmasterDLC.Create_EGJ_to_mfgmaster();        
        }
        /// <summary>
        /// Appends the current container to the batch and starts a new one, so later adds build a
        /// separate entry.
        /// </summary>
        public void AddObjEPC_TolstEPC()
        {
            ListAppender.Add(lstEPC, ObjEPC);
            ObjEPC = ObjCommon1.CreateNewInstanceObjEPC();
        }
        #endregion

        //Serialize LstEPC and call Biz Function via DALC
        public bool InsertJobWorkToMfg(out BrasatiaException.BrasatiaException webexception)
        {
            // Keeps INSERT_FAIL when the save throws and is not retried.
            bool Result = CommonConstants.INSERT_FAIL;
            webexception = ExceptionFactory.GetException();
            do
            {
                try
                {
                    // Serialized again on each attempt. Since the list is cleared only on success,
                    // a retry resends the same entries.
                    byte[] lst = ObjCommon.serialize(lstEPC);
                    bool flagCon = ObjCommonDb.ConnectingClientDatabase(remoteClient, ClientDBName);
                    Result = ObjJW_to_MfgDLC.SaveDataToJW_to_Mfg(remoteClient, lst, out webexception);
                    if (Result)
                    {
                        // Emptying the batch after success stops the same records from being saved
                        // again by the next insert.
                        lstEPC.Clear();
                    }
                    ObjCommonDb.CloseConnection(remoteClient);
                }
                catch (SocketException sockEx)
                {
                    // A retry answer sets RETRY so the while test repeats the serialize, connect
                    // and save sequence. Any other answer calls ExitApplication.
                    dResult = ObjCommon1.CallServerDownMsg();
                    if (dResult == (DialogResult)CommonConstants.BTN_RETRY)
                        dResult = (DialogResult)CommonConstants.RETRY;
                    else
                        ObjErrorHandling1.ExitApplication();
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult DrExRtry = ObjError.ExceptionCall(this, ex, BusinessMessageConstants.DATA_INSRT_ERR);
                    dResult = DialogResult.None;
                    continue;
                }
                break;
            } while (dResult == (DialogResult)CommonConstants.RETRY);
            return Result;
        }

        /// <summary>
        /// Forwards Newold and ITC04FillingPrd unchanged with the period fields. If no fetch
        /// completes, the DataSet from returnDataSet is returned.
        /// </summary>
        public DataSet GetDataJobWorkToMfg(long AssesseeId, long PremiseId, int Fyear, int MonthId, int Newold, int ITC04FillingPrd, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet DttbLocal = ObjCommon1.returnDataSet();
            webexception = ExceptionFactory.GetException();
            do
            {
                try
                {
                    bool flagCon = ObjCommonDb.ConnectingClientDatabase(remoteClient, ClientDBName);
                    DttbLocal = ObjJW_to_MfgDLC.GetJWToMfgData(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, Newold, ITC04FillingPrd, out webexception);
                    ObjCommonDb.CloseConnection(remoteClient);
                }
                catch (SocketException sockEx)
                {
                    dResult = ObjCommon1.CallServerDownMsg();
                    if (dResult == (DialogResult)CommonConstants.BTN_RETRY)
                        dResult = (DialogResult)CommonConstants.RETRY;
                    else
                        ObjErrorHandling1.ExitApplication();
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult DrExRtry = ObjError.ExceptionCall(this, ex, BusinessMessageConstants.DATA_RTRV_ERR);
                    dResult = DialogResult.None;
                    continue;
                }
                break;
            }
            while (dResult == (DialogResult)CommonConstants.RETRY);
            return DttbLocal;
        }

        /// <summary>
        /// Passes the ArrayList of invoice ids straight to the DALC with the period fields. Nothing
        /// here checks whether the list is null or empty.
        /// </summary>
        public bool DeleteJobWorkToMfg(long AssesseeId, long PremiseId, int Fyear, int MonthId,ArrayList LstInvoiceId, out BrasatiaException.BrasatiaException webexception)
        {

            // Stays DELETE_FAIL when the delete throws and is not retried, so false can also mean
            // an exception occurred.
            bool Result = CommonConstants.DELETE_FAIL;
            webexception = ExceptionFactory.GetException();

            do
            {
                try
                {
                    bool flagCon = ObjCommonDb.ConnectingClientDatabase(remoteClient, ClientDBName);
                    Result = ObjJWToMfg_DeleteDLC.DeleteEntry(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, LstInvoiceId, out webexception);
                    ObjCommonDb.CloseConnection(remoteClient);
                }
                catch (SocketException sockEx)
                {
                    // A retry answer repeats the whole connect and delete. Any other answer calls
                    // ExitApplication.
                    dResult = ObjCommon1.CallServerDownMsg();

                    if (dResult == (DialogResult)CommonConstants.BTN_RETRY)
                        dResult = (DialogResult)CommonConstants.RETRY;
                    else
                        ObjErrorHandling1.ExitApplication();
                    continue;
                }
                catch (Exception ex)
                {
                    // A non-socket error is reported with the delete message, and dResult is reset,
                    // so the loop ends.
                    DialogResult DrExRtry = ObjError.ExceptionCall(this, ex, BusinessMessageConstants.DATA_DELETE_ERR);
                    dResult = DialogResult.None;
                    continue;
                }
                // Reached only when the delete call returns, whatever Result it produced.
                break;
            }
            while (dResult == (DialogResult)CommonConstants.RETRY);
            return Result;
        }        
    }



}
