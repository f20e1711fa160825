/*
 * Builds filing-error records, each a master entity with error-list entries as its children,
 * queues them, and inserts the queue through the data layer in one serialized batch; it also reads
 * the error list for one filing-status id. The order of calls matters: the master goes in as the
 * parent first, the children are attached to that parent, and only then is the record moved into
 * the queue. Both data calls run in a retry loop driven by the result field, which is set either
 * by a socket-error dialog or by the general exception message.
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
    #region GST_GST_GSTRFilingErrorList

    public partial class GST_GSTRFilingErrorMaster_BLL : bll_UtilFunction
    {
        WebtelException.WebtelException webexception;
        DialogResult result;

        /// <summary>
        /// Record under construction, public so callers can reach it; AddObjEPC_TolstEPC replaces
        /// it with an empty one.
        /// </summary>
        public EntityPChild ObjEPC;
        List<EntityPChild> lstEPC;
        /// <summary>
        /// The caller fills both entity fields before attaching them; each Add method swaps in a
        /// new instance, so edits made after attaching go to the next entity and not to the stored
        /// one.
        /// </summary>
        public GST_GSTRFilingErrorMaster DataEntGST_GSTRFilingErrorMaster;
        public GST_GSTRFilingErrorList DataEntGST_GST_GSTRFilingErrorList;
        public GST_GSTRFilingErrorMaster_BLL()
        {
            lstEPC = new List<EntityPChild>();
            ObjEPC = new EntityPChild();
            this.DataEntGST_GSTRFilingErrorMaster = new GST_GSTRFilingErrorMaster();
            this.DataEntGST_GST_GSTRFilingErrorList = new GST_GSTRFilingErrorList();
        }

        public void AddDataEntGST_GSTRFilingErrorMaster_ToObjEPC_Parent()
        {
            ObjEPC.AddParent(DataEntGST_GSTRFilingErrorMaster);
            DataEntGST_GSTRFilingErrorMaster = Gst_GSTRFilingErrorMaster_Factory.CreateGst_GSTRFilingErrorMaster();
        }

        public void AddDataEntGST_GSTRFilingErrorMaster_ToObjEPC_Child()
        {
            // Attaches to whatever GetParent returns, so the master must first be added to the
            // current ObjEPC; calling this several times adds several error entries under the same
            // master.
            ObjEPC.GetParent().AddChild(DataEntGST_GST_GSTRFilingErrorList);
            DataEntGST_GST_GSTRFilingErrorList = Gst_GST_GSTRFilingErrorList_Factory.CreateGst_GST_GSTRFilingErrorList();
        }

        /// <summary>
        /// Call after the master and all its error entries are attached. The list is cleared after
        /// a successful insert, so each insert sends every record queued since the last successful
        /// one.
        /// </summary>
        public void AddObjEPC_TolstEPC()
        {
            lstEPC.Add(ObjEPC);
            ObjEPC = EntityPChild_Factory.CreateEntityPChild();
        }

        public bool InsertGSTRFilingErrors(out WebtelException.WebtelException webexception)
        {
            bool Status = false;

            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    // The whole queue is serialized on each attempt, so a retried call sends the
                    // same records.
                    byte[] b64Xml = Util.SerializeEntityPChild(this.lstEPC);
                    bool BaseConnection = SetBaseConnectompen(remoteClient, ClientDBName);
                    Status = clsGst_GSTRFilingErrorMaster.InsertGST_GSTRFilingErrorMaster(remoteClient, b64Xml, out webexception);
                    if (Status)
                    {
                        this.lstEPC.Clear();
                    }
                    OpenBaseConn(remoteClient);
                }
                catch (System.Net.Sockets.SocketException e)
                {
                    // A Retry answer repeats the whole call; Cancel is stored as No and ends the
                    // loop; any other answer also ends it, after the delegate is re-initialized.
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
                    // The message has only an OK button; its answer is kept in result, so this path
                    // ends the loop.
                    DialogResult ret_result = Util.ExceptionMessageShow(this, ex, MethodInfo.GetCurrentMethod().Name);
                    this.result = ret_result;
                    continue;
                }
                break;
            } while (this.result == DialogResult.Retry);
            return Status;
        }

        public System.Data.DataSet GetGSTRFilingErrorList(double GSTRFillingStatusID, ref WebtelException.WebtelException webexception)
        {
            System.Data.DataSet dsdataset = new System.Data.DataSet();
            // The ref value passed in is replaced at once, so the caller's earlier exception
            // object is never read here.
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    bool BaseConnection = SetBaseConnectompen(remoteClient, ClientDBName);
                    // If this call throws before it sets webexception, the caller keeps the empty
                    // instance created above.
                    dsdataset = clsGst_GSTRFilingErrorMaster.GetGSTRFilingErrorList(remoteClient, GSTRFillingStatusID, out webexception);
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
                    // Unlike the socket path, this path repeats the loop only if the message call
                    // itself returns Retry.
                    this.result = ret_result;
                    continue;
                }
                break;
            } while (this.result == DialogResult.Retry);

            // An empty DataSet comes back when no attempt got a result from the data layer.
            return dsdataset;
        }
    }
    #endregion
}
