/*
 * Collects GSTR8 entities into parent-child records, sends them to the data layer as one
 * serialized batch, and reads current-month data for an assessee and premise. Callers fill
 * Gstr8Data, call AddGst_GSTR8 to attach it as the parent of the pending record, then call
 * AddGst_GSTR8Record to queue that record. InsertGSTR8 then serializes every queued record. Each
 * data call sets up the base connection, calls the data layer and then calls OpenBaseConn, inside
 * a loop that repeats only while the dialog answer held in result is Retry.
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
    #region GSTR8 OF GST

    public partial class Gst_GSTR8_BLL : bll_UtilFunction
    {
        WebtelException.WebtelException webexception;
        /// <summary>
        /// Records waiting for the next insert; each element is one parent-child record built
        /// through ObjEPC.
        /// </summary>
        List<EntityPChild> lstEPC;
        /// <summary>
        /// Record being built: AddGst_GSTR8 puts the parent on it, and AddGst_GSTR8Record moves it
        /// into lstEPC.
        /// </summary>
        EntityPChild ObjEPC;

        public GST_Gstr8 Gstr8Data;

        /// <summary>
        /// Answer from the last error dialog; every exception path overwrites it before the loop
        /// condition reads it, and a successful pass breaks out without reading it.
        /// </summary>
        DialogResult result;

        public Gst_GSTR8_BLL()
        {
            this.lstEPC = new List<EntityPChild>();
            this.ObjEPC = new EntityPChild();

            this.Gstr8Data = new GST_Gstr8();
        }
        public void AddGst_GSTR8()
        {
            this.ObjEPC.AddParent(this.Gstr8Data);
            // Replacing the field with a new entity keeps later edits to Gstr8Data from changing
            // the parent already attached.
            this.Gstr8Data = Gst_GSTR8_Factory.CreateGst_GSTR8();
        }
        public void AddGst_GSTR8Record()
        {
            this.lstEPC.Add(this.ObjEPC);
            // The list is cleared after a successful insert, so records queued earlier are not sent
            // again by the next InsertGSTR8.
            this.ObjEPC = EntityPChild_Factory.CreateEntityPChild();
        }
        public bool InsertGSTR8(out WebtelException.WebtelException webexception)
        {
            bool Status = false;

            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    // Serialized inside the loop, so each retry sends the same queued list again.
                    byte[] b64Xml = Util.SerializeEntityPChild(this.lstEPC);
                    bool BaseConnection = SetBaseConnectompen(remoteClient, ClientDBName);
                    Status = clsGst_GSTR8.InsertGST_GSTR8(remoteClient, b64Xml, out webexception);
                    if (Status)
                    {
                        this.lstEPC.Clear();
                    }
                    OpenBaseConn(remoteClient);
                }
                catch (System.Net.Sockets.SocketException e)
                {
                    // In a do-while, continue jumps to the condition, so the call runs again only
                    // when the dialog returned Retry; any other answer ends the loop and returns
                    // Status as it stands.
                    this.result = GSTCommonSystem.ObjSocketExceptionDialogResult(this);
                    if (this.result == DialogResult.Cancel)
                    {
                        // Cancel and No both stop the loop; the field is left as No.
                        this.result = DialogResult.No;
                    }
                    else
                    {
                        // Runs for every answer except Cancel, but the loop repeats only on Retry.
                        this.InitializeDataBaseMethodInvokeDelegate();
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    // Sets result to No, so the loop does not repeat after a non-socket exception.
                    DialogResult ret_result = Util.ExceptionMessageShow(this, ex, MethodInfo.GetCurrentMethod().Name);
                    this.result = DialogResult.No;
                    continue;
                }
                break;
            } while (this.result == DialogResult.Retry);
            // False when the data layer reports failure or when no attempt reached the point where
            // its answer is stored.
            return Status;
        }

        public DataSet GetCurrentMonthData(long AssesseeId, long PremiseId, int Fyear, int MonthId, out WebtelException.WebtelException webexception)
        {
            // Starts empty, so an empty DataSet rather than null comes back when no attempt gets a
            // result from the data layer.
            DataSet dsStGstr6 = new DataSet();
            webexception = new WebtelException.WebtelException();

            do
            {
                try
                {
                    bool BaseConnection = SetBaseConnectompen(remoteClient, ClientDBName);
                    dsStGstr6 = clsGst_GSTR8.GetSectionWiseDetailsForCurrentMonth(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);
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
