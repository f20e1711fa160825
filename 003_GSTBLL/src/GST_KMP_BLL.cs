/*
 * Builds key managerial personnel records, saves them as a serialized batch, and offers lookups by
 * id, by assessee and as a full list, a delete-flag update and a PAN existence check. Each record
 * has authorised signatory and partner data attached as children. Callers fill DataEntGST_KMP and
 * call AddDataEntGST_KMP_ToObjEPC_Parent, then add the signatory and partner entities to the same
 * container. After that they call AddObjEPC_TolstEPC and finally InsertKMPRegister. Each database
 * method runs one connect, call and close inside a do-while loop. The loop repeats only while the
 * shared dResult field holds RETRY, which the server-down prompt sets when the user picks retry.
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
    public partial class GST_KMP_BLL : bll_UtilFunction
    {
        #region VariableDeclaration
        BrasatiaException.BrasatiaException webexcep;
        DialogResult dResult = new DialogResult();

        /// <summary>
        /// Container for the KMP record being built. It is replaced with a new instance each time
        /// it is appended to lstEPC.
        /// </summary>
        public EntityPChild ObjEPC = new EntityPChild();
        /// <summary>
        /// Batch serialized by InsertKMPRegister and cleared only after a successful save.
        /// </summary>
        List<EntityPChild> lstEPC = new List<EntityPChild>();

        /// <summary>
        /// Parent data for the current container. Callers fill it before
        /// AddDataEntGST_KMP_ToObjEPC_Parent, which then replaces it.
        /// </summary>
        public GST_KMP DataEntGST_KMP = new GST_KMP();
        /// <summary>
        /// Child data. Callers fill it before AddDataToGST_AuthorisedSignatory, which then replaces
        /// it with a new object.
        /// </summary>
        public GST_AuthorisedSignatory DataEntGST_AuthorisedSignatory = new GST_AuthorisedSignatory();
        /// <summary>
        /// Child data. Callers fill it before AddDataToGST_Partner, which then replaces it with a
        /// new object.
        /// </summary>
        public GST_Partner DataEntGST_Partner = new GST_Partner();
        #endregion
        #region Function-----------------------------------------------------------------------KMP Function Started
      
        /// <summary>
        /// Sets the KMP entity as the parent data of ObjEPC and replaces the field with a new
        /// object from KmpFactory, so the next record starts from a fresh object.
        /// </summary>
        public void AddDataEntGST_KMP_ToObjEPC_Parent()
        {
            ObjCommon1.addDataEntDataToObjEPC(ObjEPC, DataEntGST_KMP);
            DataEntGST_KMP = KmpFactory.Create_KMP();
        }

        /// <summary>
        /// Attaches the signatory entity to the child part of the current ObjEPC. It must run
        /// before AddObjEPC_TolstEPC swaps the container, or the signatory ends up with the next
        /// record.
        /// </summary>
        public void AddDataToGST_AuthorisedSignatory()
        {
            ObjWorkWithEpc.pass_epcChildentity_returnepcParentdata(ObjParentWork.getepcchild(ObjEPC), DataEntGST_AuthorisedSignatory);
            DataEntGST_AuthorisedSignatory = AuthorisedSignatoryFactory.CreateAuthrisedsignatory();
        }
        /// <summary>
        /// Attaches the partner entity to the child part of the current container in the same way
        /// as the signatory. Afterwards a new partner object from ObjPartner is ready.
        /// </summary>
        public void AddDataToGST_Partner()
        {
            ObjWorkWithEpc.pass_epcChildentity_returnepcParentdata(ObjParentWork.getepcchild(ObjEPC), DataEntGST_Partner);
            DataEntGST_Partner = ObjPartner.CreatePartner();
        }
        /// <summary>
        /// Appends the finished container to the batch and starts a new one, so later adds cannot
        /// change the entry just appended.
        /// </summary>
        public void AddObjEPC_TolstEPC()
        {
            ListAppender.Add(lstEPC, ObjEPC);
            ObjEPC = ObjCommon1.CreateNewInstanceObjEPC();
        }

        public bool InsertKMPRegister(out BrasatiaException.BrasatiaException webexception)
        {
            // Keeps INSERT_FAIL when the save throws and is not retried.
            bool Result = CommonConstants.INSERT_FAIL;
            webexception = ExceptionFactory.GetException();
            do
            {
                try
                {
                    // Serialized again on each attempt, so a retried save sends the same entries.
                    byte[] lst = ObjCommon.serialize(lstEPC);
                    bool flagCon = ObjCommonDb.ConnectingClientDatabase(remoteClient, ClientDBName);
                    Result = ObjKMPDLC.SaveKMPRegisterDetail(remoteClient, lst, out webexception);
                    if (Result)
                    {
                        // Clearing only after success keeps a failed batch for another try and
                        // stops a successful one from being sent twice.
                        lstEPC.Clear();
                    }
                    ObjCommonDb.CloseConnection(remoteClient);
                }
                catch (SocketException sockEx)
                {
                    // A socket failure asks the user to retry. Retry sets RETRY so the whole
                    // attempt runs again; any other answer calls ExitApplication.
                    dResult = ObjCommon1.CallServerDownMsg();
                    if (dResult == (DialogResult)CommonConstants.BTN_RETRY)
                        dResult = (DialogResult)CommonConstants.RETRY;
                    else
                        ObjErrorHandling1.ExitApplication();
                    continue;
                }
                catch (Exception ex)
                {
                    // Non-socket errors are reported with the insert message, and dResult is set
                    // to the default DialogResult value (None) before the while test.
                    DialogResult DrExRtry = ObjError.ExceptionCall(this, ex, BusinessMessageConstants.DATA_INSRT_ERR);
                    dResult = new DialogResult();
                    continue;
                }
                break;
            } while (dResult == (DialogResult)CommonConstants.RETRY);
            return Result;
        }

        /// <summary>
        /// Although webexception is passed by ref, it is overwritten before it is read, so any
        /// value the caller passes in is discarded.
        /// </summary>
        public DataSet GetKMPDataById(long KMPId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet DttbLocal = ObjCommon1.returnDataSet();
            webexception = ExceptionFactory.GetException();
            do
            {

                try
                {
                    bool flagCon = ObjCommonDb.ConnectingClientDatabase(remoteClient, ClientDBName);
                    DttbLocal = ObjKMPDLC.GetKMPData(remoteClient, KMPId, out webexception);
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
        /// Passes AssesseeId, a double, straight to the DALC. If no fetch completes, the DataSet
        /// from returnDataSet is returned.
        /// </summary>
        public DataSet GetKMPDataByAssesseeId(double AssesseeId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet DttbLocal = ObjCommon1.returnDataSet();
            webexception = ExceptionFactory.GetException();
            do
            {

                try
                {
                    bool flagCon = ObjCommonDb.ConnectingClientDatabase(remoteClient, ClientDBName);
                    DttbLocal = ObjKMPDLC.GetKMPData_byAssesseeId(remoteClient, AssesseeId, out webexception);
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
        /// Takes no filter arguments and returns whatever list the DALC produces, using the same
        /// retry handling as the other lookups.
        /// </summary>
        public DataSet GetKMPDataKMPList(ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet DttbLocal = ObjCommon1.returnDataSet();
            webexception = ExceptionFactory.GetException();
            do
            {

                try
                {
                    bool flagCon = ObjCommonDb.ConnectingClientDatabase(remoteClient, ClientDBName);
                    DttbLocal = ObjKMPDLC.GetKMPData_KMPList(remoteClient, out webexception);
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
        /// Returns false when the update throws and is not retried, so false can mean either that
        /// the DALC reported no update or that an error occurred.
        /// </summary>
        public bool UpdateDelFlag(long KMPId, int DelFlag, out BrasatiaException.BrasatiaException webexception)
        {
            bool flag = false;
            do
            {
                // Assigned as the first statement of the loop body, so each attempt starts with a
                // fresh exception object and the out parameter is assigned on every path.
                webexception = ExceptionFactory.GetException();
                try
                {
                    bool flagCon = ObjCommonDb.ConnectingClientDatabase(remoteClient, ClientDBName);
                    flag = ObjKMPDLC.UpdateKMPDelFlag(remoteClient, KMPId, DelFlag, out webexception);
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
                    // Reported with the update error message before dResult is reset to the
                    // default value.
                    DialogResult DrExRtry = ObjError.ExceptionCall(this, ex, BusinessMessageConstants.SALE_UPDATE_ERR);
                    dResult = new DialogResult();
                    continue;
                }
                break;
            } while (dResult == (DialogResult)CommonConstants.RETRY);
            return flag;
        }
        /// <summary>
        /// Returns the DALC's answer for this PAN under the assessee. False is also returned when
        /// the check throws and is not retried, so the result alone cannot tell a missing PAN from
        /// a failed lookup.
        /// </summary>
        public bool IsPanExist(double AssesseeId, string PAN, out BrasatiaException.BrasatiaException webexception)
        {
            bool flag = false;
            do
            {
                webexception = ExceptionFactory.GetException();
                try
                {
                    bool flagCon = ObjCommonDb.ConnectingClientDatabase(remoteClient, ClientDBName);
                    flag = ObjKMPDLC.IsPanExist(remoteClient, AssesseeId, PAN, out webexception);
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
                    // Non-socket errors are reported with the PAN-exists message, and flag keeps
                    // its initial false.
                    DialogResult DrExRtry = ObjError.ExceptionCall(this, ex, BusinessMessageConstants.KMP_PAN_EXIST_ERR);
                    dResult = new DialogResult();
                    continue;
                }
                break;
            } while (dResult == (DialogResult)CommonConstants.RETRY);
            return flag;
        }
        #endregion
    }
}
