/*
 * Holds filing-status entities in queued parent-child records, sends the queue to the data layer
 * as either an insert or an update, and reads filing-status lists and the save status for one
 * return period. The caller fills DataEntGST_GSTRFilingStatus, attaches it with the parent method,
 * then queues the record with AddObjEPC_TolstEPC before calling insert or update. Neither write
 * method empties the queue, so an insert followed by an update sends the same records both times.
 * All four data calls use the same retry loop, which repeats only when the socket-error dialog
 * answers Retry.
 */
using System;
using System.Collections.Generic;
using System.Data;
using GSTEntity;
using GSTDALC;
using GSTUtility;
using WebtelException;
using System.Windows.Forms;
using System.Net.Sockets;
using System.Net.WebSockets;
using System.Reflection;


namespace GSTBLL
{
    #region GST GSTRFilingStatus
    public partial class GST_GSTRFilingStatus_BLL : bll_UtilFunction
    {
        WebtelException.WebtelException webexception;
        /// <summary>
        /// Last dialog answer, shared by all methods; an exception always rewrites it before the
        /// loop test reads it.
        /// </summary>
        DialogResult result;

        /// <summary>
        /// Current record, public; the parent method fills it and AddObjEPC_TolstEPC queues it.
        /// </summary>
        public EntityPChild ObjEPC;
        /// <summary>
        /// Records sent by both write methods; each call serializes the whole list.
        /// </summary>
        List<EntityPChild> lstEPC;
        public GST_GSTRFilingStatus DataEntGST_GSTRFilingStatus;

        public GST_GSTRFilingStatus_BLL()
        {
            lstEPC = new List<EntityPChild>();
            ObjEPC = new EntityPChild();
            this.DataEntGST_GSTRFilingStatus = new GST_GSTRFilingStatus();
        }

        public void AddDataEntGST_GSTRFilingStatus_ToObjEPC_Parent()
        {
            ObjEPC.AddParent(DataEntGST_GSTRFilingStatus);
            // The attached entity is replaced, so the next record starts from a fresh object.
            DataEntGST_GSTRFilingStatus = Gst_GSTRFilingStatus_Factory.CreateGst_GSTRFilingStatus();
        }

        public void AddObjEPC_TolstEPC()
        {
            lstEPC.Add(ObjEPC);
            ObjEPC = EntityPChild_Factory.CreateEntityPChild();
        }

        public bool InsertGSTRFilingStatus(out WebtelException.WebtelException webexception)
        {
            bool Status = false;

            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    // Serialized on every attempt from the whole queue, so a retry sends the same
                    // records.
                    byte[] b64Xml = Util.SerializeEntityPChild(this.lstEPC);
                    bool BaseConnection = SetBaseConnectompen(remoteClient, ClientDBName);
                    Status = clsGST_GSTRFilingStatus.InsertGST_GSTRFilingStatus(remoteClient, b64Xml, out webexception);
                    OpenBaseConn(remoteClient);
                }
                catch (System.Net.Sockets.SocketException e)
                {
                    // Retry repeats the insert; Cancel is stored as No and stops the loop; any
                    // other answer stops it after the delegate is re-initialized.
                    this.result = GSTCommonSystem.ObjSocketExceptionDialogResult(this);
                    if (this.result == DialogResult.Cancel)
                    {
                        this.result = DialogResult.No;
                    }
                    else
                    {
                        this.InitializeDataBaseMethodInvokeDelegate();
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult ret_result = Util.ExceptionMessageShow(this, ex, MethodInfo.GetCurrentMethod().Name);
                    // None is not Retry, so a general error is shown once and the method returns.
                    this.result = DialogResult.None;
                    continue;
                }
                break;
            } while (this.result == DialogResult.Retry);
            return Status;
        }

        /// <summary>
        /// Sends the same serialized queue as InsertGSTRFilingStatus, but to the data layer's
        /// update method; it reads only lstEPC and not the entity field, so records must be queued
        /// first.
        /// </summary>
        public bool UpdateGSTRFilingStatus(out WebtelException.WebtelException webexception)
        {
            bool Status = false;

            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    byte[] b64Xml = Util.SerializeEntityPChild(this.lstEPC);
                    bool BaseConnection = SetBaseConnectompen(remoteClient, ClientDBName);
                    // Status is the data layer's answer; it stays false if every attempt fails by
                    // exception before that answer arrives.
                    Status = clsGST_GSTRFilingStatus.UpdateGST_GSTRFilingStatus(remoteClient, b64Xml, out webexception);
                    OpenBaseConn(remoteClient);
                }
                catch (System.Net.Sockets.SocketException e)
                {
                    this.result = GSTCommonSystem.ObjSocketExceptionDialogResult(this);
                    if (this.result == DialogResult.Cancel)
                    {
                        this.result = DialogResult.No;
                    }
                    else
                    {
                        this.InitializeDataBaseMethodInvokeDelegate();
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    // Result is reset, so this path ends the loop even if it was already Retry.
                    DialogResult ret_result = Util.ExceptionMessageShow(this, ex, MethodInfo.GetCurrentMethod().Name);
                    this.result = DialogResult.None;
                    continue;
                }
                break;
            } while (this.result == DialogResult.Retry);
            return Status;
        }

        /// <summary>
        /// Lists filing statuses for one period and return type; the ref webexception passed in is
        /// replaced before it is used.
        /// </summary>
        public DataSet GetGSTR1FillingStatusList(
         double AssesseeID, double PremiseID, int Fyear, int MonthID, string objReturnType,

         ref WebtelException.WebtelException webexception)
        {
            DataSet dt = new DataSet();
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    bool BaseConnection = SetBaseConnectompen(remoteClient, ClientDBName);
                    // The ids arrive as doubles and are passed on unchanged, along with
                    // objReturnType.
                    dt = clsGST_GSTRFilingStatus.GetGSTR1FillingStatusList(
                        remoteClient, AssesseeID, PremiseID, Fyear, MonthID, objReturnType,

                        out webexception);
                    OpenBaseConn(remoteClient);
                }
                catch (System.Net.Sockets.SocketException e)
                {
                    this.result = GSTCommonSystem.ObjSocketExceptionDialogResult(this);
                    if (this.result == DialogResult.Cancel)
                    {
                        this.result = DialogResult.No;
                    }
                    else
                    {
                        this.InitializeDataBaseMethodInvokeDelegate();
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult ret_result = Util.ExceptionMessageShow(this, ex, MethodInfo.GetCurrentMethod().Name);
                    this.result = DialogResult.None;
                    continue;
                }
                break;
            } while (this.result == DialogResult.Retry);

            // An empty DataSet rather than null comes back when no attempt got a result.
            return dt;
        }

        /// <summary>
        /// Same loop as the list method, asking the data layer for the save status; MonthId is
        /// passed before Fyear in this call.
        /// </summary>
        public DataSet CheckGSTRSaveStatus(
        long AsseesseID, long PremiseID, int MonthId, int Fyear, string ReturnType,

        ref WebtelException.WebtelException webexception)
        {
            DataSet dtCheckStatus = new DataSet();
            webexception = new WebtelException.WebtelException();

            do
            {
                try
                {
                    bool BaseConnection = SetBaseConnectompen(remoteClient, ClientDBName);
                    dtCheckStatus = clsGST_GSTRFilingStatus.CheckGSTRSaveStatus
                        (remoteClient, AsseesseID, PremiseID, MonthId, Fyear, ReturnType, out webexception);
                    OpenBaseConn(remoteClient);
                }
                catch (System.Net.Sockets.SocketException e)
                {
                    this.result = GSTCommonSystem.ObjSocketExceptionDialogResult(this);
                    if (this.result == DialogResult.Cancel)
                    {
                        this.result = DialogResult.No;
                    }
                    else
                    {
                        this.InitializeDataBaseMethodInvokeDelegate();
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult ret_result = Util.ExceptionMessageShow(this, ex, MethodInfo.GetCurrentMethod().Name);
                    this.result = DialogResult.None;
                    continue;
                }
                break;
            } while (this.result == DialogResult.Retry);

            return dtCheckStatus;
        }
    }
    #endregion
}
