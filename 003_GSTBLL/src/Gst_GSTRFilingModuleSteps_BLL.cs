/*
 * Records filing-module step entities and queries the filing and submission status of a return for
 * an assessee, premise, month and year. Step entities are attached as the parent of the current
 * record and then queued. InsertGSTRFilingModuleSteps and Insert both serialize the whole queue,
 * through two different data-layer methods, and neither one empties it. The update and query
 * methods take their inputs as parameters and do not touch the queue. Every data call uses the
 * same retry loop: a socket error shows a dialog and only a Retry answer repeats the call, while
 * any other exception shows a message and ends the loop.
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
    #region GST GSTRFilingModuleSteps

    public partial class GST_GSTRFilingModuleSteps_BLL : bll_UtilFunction
    {
        WebtelException.WebtelException webexception;
        /// <summary>
        /// Shared by all methods; every exception path writes it before the loop condition reads
        /// it, and a successful pass breaks out without reading it, so a value left by an earlier
        /// call never decides a retry.
        /// </summary>
        DialogResult result;

        /// <summary>
        /// Public record under construction; AddObjEPC_TolstEPC moves it into lstEPC and starts a
        /// new one.
        /// </summary>
        public EntityPChild ObjEPC;
        /// <summary>
        /// Queued records sent by InsertGSTRFilingModuleSteps and Insert; neither method removes
        /// entries after sending.
        /// </summary>
        List<EntityPChild> lstEPC;
        public GST_GSTRFilingModuleSteps DataEntGST_GSTRFilingModuleSteps;

        public GST_GSTRFilingModuleSteps_BLL()
        {
            lstEPC = new List<EntityPChild>();
            ObjEPC = new EntityPChild();
            this.DataEntGST_GSTRFilingModuleSteps = new GST_GSTRFilingModuleSteps();
        }

        public void AddDataEntGST_GSTRFilingModuleSteps_ToObjEPC_Parent()
        {
            ObjEPC.AddParent(DataEntGST_GSTRFilingModuleSteps);
            // Replacing the field after attaching means the caller fills a fresh entity for each
            // step instead of editing the one already queued.
            DataEntGST_GSTRFilingModuleSteps = Gst_GSTRFilingModuleSteps_Factory.CreateGst_GSTRFilingModuleSteps();
        }

        public void AddObjEPC_TolstEPC()
        {
            lstEPC.Add(ObjEPC);
            // Each queued record carries one step entity as its parent; the next parent call goes
            // to the new ObjEPC.
            ObjEPC = EntityPChild_Factory.CreateEntityPChild();
        }

        public bool InsertGSTRFilingModuleSteps(out WebtelException.WebtelException webexception)
        {
            bool Status = false;

            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    // Serialized from the full queue, including records an earlier successful call
                    // already sent, because this method does not clear lstEPC.
                    byte[] b64Xml = Util.SerializeEntityPChild(this.lstEPC);
                    bool BaseConnection = SetBaseConnectompen(remoteClient, ClientDBName);
                    Status = clsGst_GSTRFilingModuleSteps.InsertGST_GSTRFilingModuleSteps(remoteClient, b64Xml, out webexception);
                    // OpenBaseConn runs only when the insert returns without throwing; the
                    // exception paths do not call it.
                    OpenBaseConn(remoteClient);
                }
                catch (System.Net.Sockets.SocketException e)
                {
                    // On Retry the loop repeats the serialize and insert steps; Cancel is stored
                    // as No and stops the loop; any other answer stops it after the delegate is
                    // re-initialized.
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
                    // The message path clears result, so the loop ends even if an earlier socket
                    // dialog left it at Retry.
                    DialogResult ret_result = Util.ExceptionMessageShow(this, ex, MethodInfo.GetCurrentMethod().Name);
                    this.result = DialogResult.None;
                    continue;
                }
                break;
            } while (this.result == DialogResult.Retry);
            // Holds the value from the most recent data-layer call that returned, or false if none
            // did.
            return Status;
        }

        /// <summary>
        /// Updates one step by RefID with the given status strings; the string parameter Status is
        /// a value to store and is separate from the bool this method returns.
        /// </summary>
        public bool UpdateGSTRFilingModuleSteps(string RefID, string Status, string StatusCode, out WebtelException.WebtelException webexception)
        {
            bool IsUpdateStatus = false;
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    bool BaseConnection = SetBaseConnectompen(remoteClient, ClientDBName);
                    // RefID, Status and StatusCode go to the data layer unchanged; nothing here
                    // checks them for null or empty.
                    IsUpdateStatus = clsGst_GSTRFilingModuleSteps.UpdateGST_GSTRFilingModuleSteps(remoteClient, RefID, Status, StatusCode, out webexception);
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
            // False when the update fails by exception before the data layer answers.
            return IsUpdateStatus;
        }

        /// <summary>
        /// Returns the step-status rows for one return type and period; the incoming webexception
        /// is replaced at once, so the ref argument serves only as an output.
        /// </summary>
        public DataSet GetGSTRFilingModuleStepsStatus(long AsseesseID, long PremiseID, int MonthId, int Fyear, string ReturnType, ref WebtelException.WebtelException webexception)
        {
            DataSet dsschedulebylevelandname = new DataSet();
            webexception = new WebtelException.WebtelException();

            do
            {
                try
                {
                    bool BaseConnection = SetBaseConnectompen(remoteClient, ClientDBName);
                    // MonthId is passed before Fyear here, so swapping the two at a call site
                    // would go unnoticed because both are int.
                    dsschedulebylevelandname = clsGst_GSTRFilingModuleSteps.GetGSTRFilingModuleStepsStatus(remoteClient, AsseesseID, PremiseID, MonthId, Fyear, ReturnType, out webexception);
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

            return dsschedulebylevelandname;
        }

        /// <summary>
        /// Asks the data layer for the submit or filing status of one return; Action is passed
        /// through unchanged.
        /// </summary>
        public DataSet CheckGSTRSubmitFillingStatus(long AsseesseID, long PremiseID, int MonthId, int Fyear, string ReturnType, string Action, ref WebtelException.WebtelException webexception)
        {
            DataSet dtCheckStatus = new DataSet();
            webexception = new WebtelException.WebtelException();

            do
            {
                try
                {
                    bool BaseConnection = SetBaseConnectompen(remoteClient, ClientDBName);
                    dtCheckStatus = clsGST_GSTRFilingModuleSteps.CheckGSTRSubmitFillingStatus(remoteClient, AsseesseID, PremiseID, MonthId, Fyear, ReturnType, Action, out webexception);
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

        /// <summary>
        /// Same inputs and loop as CheckGSTRSubmitFillingStatus, calling a different data-layer
        /// query; an empty DataSet comes back when every attempt fails.
        /// </summary>
        public DataSet GetGSTRSubmitDataResponse(long AsseesseID, long PremiseID, int MonthId, int Fyear, string ReturnType, string Action, ref WebtelException.WebtelException webexception)
        {
            DataSet dtCheckStatus = new DataSet();
            webexception = new WebtelException.WebtelException();

            do
            {
                try
                {
                    bool BaseConnection = SetBaseConnectompen(remoteClient, ClientDBName);
                    dtCheckStatus = clsGST_GSTRFilingModuleSteps.GetGSTRSubmitDataResponse(remoteClient, AsseesseID, PremiseID, MonthId, Fyear, ReturnType, Action, out webexception);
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

        /// <summary>
        /// Returns the data layer's bool and sets Filed and Submit from the same call.
        /// </summary>
        public bool GetSubmit_FilingStatus(long AsseesseID, long PremiseID, int MonthId, int Fyear, string ReturnType, out int Filed, out int Submit, out WebtelException.WebtelException webexception)
        {
            bool Status = false;
            // The out values start at zero because C# requires them to be set on every path,
            // including the exception paths that leave the loop without a data-layer answer; if
            // the data-layer call never sets them, the caller sees 0 for both.
            Filed = 0;
            Submit = 0;
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    bool BaseConnection = SetBaseConnectompen(remoteClient, ClientDBName);
                    // Filed and Submit are passed straight through as out arguments, so the data
                    // layer's values replace the zeros.
                    Status = clsGst_GSTRFilingModuleSteps.GetSubmit_FilingStatus(remoteClient, AsseesseID, PremiseID, MonthId, Fyear, ReturnType, out Filed, out Submit, out webexception);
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
            return Status;
        }

        /// <summary>
        /// Status summary for one month; the overload below adds monthidQuterly and calls the
        /// matching data-layer overload.
        /// </summary>
        public DataSet GetSubmitStatusDS(long AsseesseID, long PremiseID, int MonthId, int Fyear, out WebtelException.WebtelException webexception)
        {
            DataSet dsDashboardStatus = new DataSet();
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    bool BaseConnection = SetBaseConnectompen(remoteClient, ClientDBName);
                    dsDashboardStatus = clsGst_GSTRFilingModuleSteps.GetSubmitStatus(remoteClient, AsseesseID, PremiseID, MonthId, Fyear, out webexception);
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

            return dsDashboardStatus;
        }

        /// <summary>
        /// Same as the four-value version, except that monthidQuterly is passed on to the data
        /// layer unchanged.
        /// </summary>
        public DataSet GetSubmitStatusDS(long AsseesseID, long PremiseID, int MonthId, int Fyear, int monthidQuterly, out WebtelException.WebtelException webexception)
        {
            DataSet dsDashboardStatus = new DataSet();
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    bool BaseConnection = SetBaseConnectompen(remoteClient, ClientDBName);
                    dsDashboardStatus = clsGst_GSTRFilingModuleSteps.GetSubmitStatus(remoteClient, AsseesseID, PremiseID, MonthId, Fyear, monthidQuterly, out webexception);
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

            return dsDashboardStatus;
        }

        /// <summary>
        /// Sends the queue through the data layer's InsertGSTRFilingModuleSteps, a different method
        /// from the one InsertGSTRFilingModuleSteps above calls.
        /// </summary>
        public bool Insert(out WebtelException.WebtelException webexception)
        {
            bool Status = false;

            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {

                    // Here the connection is set up before serialization, so an exception thrown
                    // while serializing reaches the catch blocks after the connection step has
                    // already run.
                    bool BaseConnection = SetBaseConnectompen(remoteClient, ClientDBName);
                    byte[] b64Xml = Util.SerializeEntityPChild(this.lstEPC);
                    Status = clsGst_GSTRFilingModuleSteps.InsertGSTRFilingModuleSteps(remoteClient, b64Xml, out webexception);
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
                    // General exceptions end the loop, because None is not Retry.
                    this.result = DialogResult.None;
                    continue;
                }
                break;
            } while (this.result == DialogResult.Retry);
            // lstEPC stays filled after this call, just as it does after
            // InsertGSTRFilingModuleSteps.
            return Status;
        }
    }
    #endregion
}
