/*
 * Builds job work master records with detail rows into EntityPChild containers, saves them as one
 * serialized batch, and reads ITC-04 data, an existence check, a summary and current-month data
 * for an assessee, premise and period. The expected order has four steps. First fill
 * DataEntgst_jobworkmaster and call AddDataEntgst_jobworkmaster_ToObjEPC_Parent. Then fill
 * DataEntgst_jobworkdetails and call AddDataEntgst_jobworkdetails_ToObjEPC_Parent. Next close the
 * container with AddObjEPC_TolstEPC. Finally call InsertITC_04. Every database method wraps one
 * connect, call and close in a do-while loop that shares the dResult field. A socket failure makes
 * the user retry or exit, while other exceptions are reported and reset dResult.
 */
using System;
using GSTEntity;
using GSTDALC;

using BrasatiaException;
using System.Windows.Forms;
using System.Collections.Generic;
using System.Data;
using System.Net.Sockets;

namespace GSTBLL
{
    public partial class gst_ITC_04_BLL : bll_UtilFunction
    {
        #region VariableDeclaration
        BrasatiaException.BrasatiaException webexcep;
        DialogResult dResult = new DialogResult();

        /// <summary>
        /// Container for the record being built. It is public, and it is replaced with a fresh
        /// instance as soon as it is appended to lstEPC.
        /// </summary>
        public EntityPChild ObjEPC = new EntityPChild();
        /// <summary>
        /// Batch sent by InsertITC_04. It is emptied only after a successful save.
        /// </summary>
        List<EntityPChild> lstEPC = new List<EntityPChild>();

        public gst_jobworkmaster DataEntgst_jobworkmaster = new gst_jobworkmaster();
        public gst_jobworkdetails DataEntgst_jobworkdetails = new gst_jobworkdetails();
        #endregion

        #region EPC Functions

        /// <summary>
        /// Copies the master entity into ObjEPC as its parent data, then gives callers a new master
        /// object from the DLC to fill next.
        /// </summary>
        public void AddDataEntgst_jobworkmaster_ToObjEPC_Parent()
        {
            ObjCommon1.addDataEntDataToObjEPC(ObjEPC, DataEntgst_jobworkmaster);
            DataEntgst_jobworkmaster = ObjEntgst_jobworkmaster_DLC.Create_jobworkmaster_ObjGST();        
        }
        /// <summary>
        /// Hands the detail entity to the child part of the current ObjEPC, so it belongs to
        /// whatever master is in that container. It must run before AddObjEPC_TolstEPC, which swaps
        /// ObjEPC for a new instance.
        /// </summary>
        public void AddDataEntgst_jobworkdetails_ToObjEPC_Parent()
        {
            ObjWorkWithEpc.pass_epcChildentity_returnepcParentdata(ObjParentWork.getepcchild(ObjEPC), DataEntgst_jobworkdetails);
            DataEntgst_jobworkdetails = ObjEntgst_jobworkdetails_DLC.Create_Objgst_jobworkdetails();
        }

       
        /// <summary>
        /// Closes the current container by appending it to lstEPC and starting a new one. Later
        /// master or detail adds then build a new entry instead of the one just appended.
        /// </summary>
        public void AddObjEPC_TolstEPC()
        {
           
            ListAppender.Add(lstEPC, ObjEPC);
            ObjEPC = ObjCommon1.CreateNewInstanceObjEPC();
        }
        #endregion
        
        //Serialize LstEPC and call Biz Function via DALC
        public bool InsertITC_04(out BrasatiaException.BrasatiaException webexception)
        {
            // Keeps INSERT_FAIL when the attempt throws and is not retried. A false return can
            // therefore mean either a refused save or an exception.
            bool Result = CommonConstants.INSERT_FAIL;
            webexception = ExceptionFactory.GetException();
            do
            {
                try
                {
                    // Serialized again on each attempt. Because the list is not cleared on
                    // failure, a retried save sends the same entries.
                    byte[] lst = ObjCommon.serialize(lstEPC);
                    bool flagCon = ObjCommonDb.ConnectingClientDatabase(remoteClient, ClientDBName);
                    Result = ObjITC_04_DLC.SaveDataToITC_04(remoteClient, lst, out webexception);
                    if (Result)
                    {
                        // Clearing only on success keeps the batch available after a failure and
                        // prevents a second send after a success.
                        lstEPC.Clear();
                    }
                    ObjCommonDb.CloseConnection(remoteClient);
                }
                catch (SocketException sockEx)
                {
                    // A socket failure shows the server-down prompt. A retry answer sets RETRY, so
                    // the while test runs the whole serialize, connect and save sequence again.
                    // Any other answer calls ExitApplication.
                    dResult = ObjCommon1.CallServerDownMsg();
                    if (dResult == (DialogResult)CommonConstants.BTN_RETRY)
                        dResult = (DialogResult)CommonConstants.RETRY;
                    else
                        ObjErrorHandling1.ExitApplication();
                    continue;
                }
                catch (Exception ex)
                {
                    // Other exceptions are reported with the insert message, and dResult is set to
                    // the default DialogResult value (None) before continue reaches the while
                    // test.
                    DialogResult DrExRtry = ObjError.ExceptionCall(this, ex, BusinessMessageConstants.DATA_INSRT_ERR);
                    dResult = new DialogResult();
                    continue;
                }
                // A successful attempt always leaves the loop here, whatever value dResult still
                // holds from earlier calls.
                break;
            } while (dResult == (DialogResult)CommonConstants.RETRY);
            return Result;
        }

        /// <summary>
        /// Forwards ITC04FillingPrd unchanged to the DALC with the period fields. If no fetch
        /// completes, the DataSet from returnDataSet is returned.
        /// </summary>
        public DataSet GetITC_04Data(long AssesseeId, long PremiseId, int Fyear, int MonthId,int ITC04FillingPrd, out BrasatiaException.BrasatiaException webexception)
        {
            
            DataSet DttbLocal = ObjCommon1.returnDataSet();
            webexception = ExceptionFactory.GetException();
            do
            {
                try
                {
                    bool flagCon = ObjCommonDb.ConnectingClientDatabase(remoteClient, ClientDBName);
                    DttbLocal = ObjITC_04_DLC.GetITC_04Data(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, ITC04FillingPrd, out webexception);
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
                    dResult = new DialogResult();
                    continue;
                }
                break;
            }
            while (dResult == (DialogResult)CommonConstants.RETRY);
                return DttbLocal;
            }

        /// <summary>
        /// Same retry pattern as GetITC_04Data but without a filing-period argument. Reading the
        /// returned DataSet to decide whether data exists is left to the caller.
        /// </summary>
        public DataSet GetITC_04DataExist(long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet DttbLocal = ObjCommon1.returnDataSet();
            webexception = ExceptionFactory.GetException();
            do
            {

                try
                {
                    bool flagCon = ObjCommonDb.ConnectingClientDatabase(remoteClient, ClientDBName);
                    DttbLocal = ObjITC_04_DLC.GetITC_04DataExist(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);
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
                    dResult = new DialogResult();
                    continue;
                }
                break;
            }
            while (dResult == (DialogResult)CommonConstants.RETRY);
            return DttbLocal;
        }

       

        /// <summary>
        /// Fetches the summary for the period. Errors are reported with the retrieval message and
        /// produce the empty DataSet from returnDataSet.
        /// </summary>
        public DataSet GetDatasummaryBLL(long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet DttbLocal = ObjCommon1.returnDataSet();
            webexception = ExceptionFactory.GetException();
            do
            {

                try
                {
                    bool flagCon = ObjCommonDb.ConnectingClientDatabase(remoteClient, ClientDBName);
                    DttbLocal = ObjITC_04_DLC.GetDatasummaryDLC(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);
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
                    dResult = new DialogResult();
                    continue;
                }
                break;
            }
            while (dResult == (DialogResult)CommonConstants.RETRY);
            return DttbLocal;
        }

        /// <summary>
        /// Forwards _type and ITC04FillingPrd as given. No check is made here on their values.
        /// </summary>
        public DataSet GetCurrentMonthData(long AssesseeId, long PremiseId, int Fyear, int MonthId,int _type,int ITC04FillingPrd , out BrasatiaException.BrasatiaException webexception)
        {
            DataSet DttbLocal = ObjCommon1.returnDataSet();
            webexception = ExceptionFactory.GetException();
            do
            {

                try
                {
                    bool flagCon = ObjCommonDb.ConnectingClientDatabase(remoteClient, ClientDBName);
                    DttbLocal = ObjITC_04_DLC.GetCurrentMonthDLC(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, _type,ITC04FillingPrd, out webexception);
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
                    dResult = new DialogResult();
                    continue;
                }
                break;
            }
            while (dResult == (DialogResult)CommonConstants.RETRY);
            return DttbLocal;
        }        
    }



}
