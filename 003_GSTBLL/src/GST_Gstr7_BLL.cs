/*
 * Builds GSTR7 parent records, queues them and inserts the queue as one serialized batch; it also
 * fetches two kinds of monthly data for an assessee and premise, one detailed and one a
 * section-wise summary. Callers fill Gstr7Data, attach it with AddGst_GSTR7 and queue the record
 * with AddGst_GSTR7Record before calling InsertGSTR7. Each of the three data calls follows the
 * same pattern: set up the base connection, call the data layer, call OpenBaseConn, and on a
 * socket error ask the user, repeating the call only on Retry.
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
    #region GSTR7 OF GST

    public partial class Gst_GSTR7_BLL : bll_UtilFunction
    {
        WebtelException.WebtelException webexception;
        /// <summary>
        /// Queued records; only InsertGSTR7 reads this list, and only a successful insert empties
        /// it.
        /// </summary>
        List<EntityPChild> lstEPC;
        /// <summary>
        /// Pending record that receives its parent from AddGst_GSTR7.
        /// </summary>
        EntityPChild ObjEPC;

        public GST_Gstr7 Gstr7Data;

        /// <summary>
        /// Last dialog answer; only the do-while conditions below read it.
        /// </summary>
        DialogResult result;

        public Gst_GSTR7_BLL()
        {
            this.lstEPC = new List<EntityPChild>();
            this.ObjEPC = new EntityPChild();

            this.Gstr7Data = new GST_Gstr7();
        }
        public void AddGst_GSTR7()
        {
            this.ObjEPC.AddParent(this.Gstr7Data);
            // The attached entity is replaced by a new one, so later changes to Gstr7Data belong
            // to the next record.
            this.Gstr7Data = Gst_GSTR7_Factory.CreateGst_GSTR7();
        }
        /// <summary>
        /// Queues the pending record and starts a new one. lstEPC is cleared after a successful
        /// insert, so records queued earlier are not sent again by the next InsertGSTR7.
        /// </summary>
        public void AddGst_GSTR7Record()
        {
            this.lstEPC.Add(this.ObjEPC);
            this.ObjEPC = EntityPChild_Factory.CreateEntityPChild();
        }
        public bool InsertGSTR7(out WebtelException.WebtelException webexception)
        {
            bool Status = false;

            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    // Serialized again on every pass, so a retried attempt sends the same queued
                    // records.
                    byte[] b64Xml = Util.SerializeEntityPChild(this.lstEPC);
                    bool BaseConnection = SetBaseConnectompen(remoteClient, ClientDBName);
                    // Status comes straight from the data layer; the list is emptied only when it
                    // reports true.
                    Status = clsGst_GSTR7.InsertGST_GSTR7(remoteClient, b64Xml, out webexception);
                    if (Status)
                    {
                        this.lstEPC.Clear();
                    }
                    OpenBaseConn(remoteClient);
                }
                catch (System.Net.Sockets.SocketException e)
                {
                    // On Retry the loop repeats; Cancel is turned into No; any other answer ends
                    // the loop after the delegate is re-initialized.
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
                    // Shows the error and sets result to No, so this path always ends the loop.
                    DialogResult ret_result = Util.ExceptionMessageShow(this, ex, MethodInfo.GetCurrentMethod().Name);
                    this.result = DialogResult.No;
                    continue;
                }
                break;
            } while (this.result == DialogResult.Retry);
            return Status;
        }

        public DataSet GetCurrentMonthData(long AssesseeId, long PremiseId, int Fyear, int MonthId, out WebtelException.WebtelException webexception)
        {
            // Starts empty, so the method returns an empty DataSet rather than null when no
            // attempt succeeds.
            DataSet dsStGstr6 = new DataSet();
            webexception = new WebtelException.WebtelException();

            do
            {
                try
                {
                    bool BaseConnection = SetBaseConnectompen(remoteClient, ClientDBName);
                    // Fyear and MonthId are passed through unchanged; this layer does not check
                    // their range.
                    dsStGstr6 = clsGst_GSTR7.GetSectionWiseDetailsOfInwardAndSupplySuppliedForCurrentMonth(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);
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
                    // General errors are shown and not retried, because result becomes No.
                    DialogResult ret_result = Util.ExceptionMessageShow(this, ex, MethodInfo.GetCurrentMethod().Name);
                    this.result = DialogResult.No;
                    continue;
                }
                break;
            } while (this.result == DialogResult.Retry);

            return dsStGstr6;
        }

        public DataSet GetSectionWiseSummaryData(long AssesseeId, long PremiseId, int Fyear, int MonthId, out WebtelException.WebtelException webexception)
        {
            // Same loop as GetCurrentMonthData, calling a different data-layer query; an empty
            // DataSet comes back on failure.
            DataSet dsStGstr6 = new DataSet();
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    bool BaseConnection = SetBaseConnectompen(remoteClient, ClientDBName);
                    dsStGstr6 = clsGst_GSTR7.GetGstr2SectionWiseSummaryData(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);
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
                    this.result = DialogResult.No;
                    continue;
                }
                break;
            } while (this.result == DialogResult.Retry);

            return dsStGstr6;
        }
    }
    #endregion
}
