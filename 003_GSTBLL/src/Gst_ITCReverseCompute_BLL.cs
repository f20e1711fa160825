/*
 * Builds a list of ITC reverse compute records, writes it to the remote database as an insert or
 * an update, and reads computed rows back. AddDataToParent copies Data_GST_ITCReverseCompute into
 * the public ObjEPC, reassigns the entity, queues the child in the private list and starts a new
 * child. InsertGST_ITCReverseCompute and UpdateGST_ITCReverseCompute serialize that same list, so
 * the method chosen decides which data layer call receives it. Each data call uses the
 * connect-call-disconnect retry loop keyed on the dlg field.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using GSTEntity;
using GSTUtility;
using System.Data;
using BrasatiaException;

namespace GSTBLL
{
    /// <summary>
    /// Business Logic Layer for GST_ITCReverseCompute table
    /// </summary>
    public partial class GST_ITCReverseCompute_BLL : bll_UtilFunction
    {
        #region PrivateMembers and InitializeInstances

        private BrasatiaException.BrasatiaException webexception;
        /// <summary>
        /// Set by socket failures and reset by the general catch blocks, so a repeat happens only
        /// after a socket failure answered with Retry.
        /// </summary>
        private DialogResult dlg;
        /// <summary>
        /// Parent Child Class
        /// </summary>
        public EntityPChild ObjEPC;
        /// <summary>
        /// ITC Compute List
        /// </summary>
        private List<EntityPChild> ITC_ReverseComputeList;
        /// <summary>
        /// ITC Compute Class
        /// </summary>
        public GST_ITCReverseCompute Data_GST_ITCReverseCompute;

        public GST_ITCReverseCompute_BLL()
        {
            ITC_ReverseComputeList = new List<EntityPChild>();
            ObjEPC = new EntityPChild();
            Data_GST_ITCReverseCompute = new GST_ITCReverseCompute();
        } 
        #endregion
        /// <summary>
        /// One call does both staging steps: the copy must come before the entity is reassigned,
        /// and the queueing must come before the new child.
        /// </summary>
        public void AddDataToParent()
        {
            Gst_Util.SetEntityChild(ObjEPC, Data_GST_ITCReverseCompute);
            Data_GST_ITCReverseCompute = Gst_Util.GetGST_ITCReverseCompute();
            Gst_Util.Add<EntityPChild>(ITC_ReverseComputeList, ObjEPC);
            ObjEPC = new EntityPChild();
        }
        /// <summary>
        /// Nothing here empties the list, so records added for an insert are still present for a
        /// later update, and the reverse.
        /// </summary>
        public bool InsertGST_ITCReverseCompute(out BrasatiaException.BrasatiaException webexception)
        {
            bool result = false;
            webexception = objGeneral.GetWEBException();
            do
            {
                try
                {
                    // Serialized on every attempt, so a retry resends the same payload.
                    byte[] xml = Gst_Util.EntiyXml(ITC_ReverseComputeList);
                    bool dbFound = objDALC_Util.ESTABLISH_CONN(remoteClient, ClientDBName);
                    result = objGSTITCREVERSECOMPUTE.InsertGST_ITCReverseCompute(remoteClient, xml, out  webexception);
                    objDALC_Util.END_CONN(remoteClient);
                }
                catch (System.Net.Sockets.SocketException)
                {
                    dlg = BrasatiaUtility.ShowConnectionFailed(this);
                    if (dlg == DialogResult.Cancel)
                    {
                        return false;
                    }
                    else
                    {
                        BrasatiaUtility.ShowSocketException(this);
                        continue;
                    }
                }
                catch (Exception ex)
                {
                    // Insert and update report errors under the same message key; the answer goes
                    // into a local, and the reset field stops the loop.
                    DialogResult dlg = BrasatiaUtility.ShowException(this, ex, cur.InwardSupplyGSTITCReverseCompute);
                    this.dlg = DialogResult.None;
                    continue;
                }
                break;
            } while (dlg == DialogResult.Retry);
            return result;
        }
        public bool UpdateGST_ITCReverseCompute(out BrasatiaException.BrasatiaException webexception)
        {
            bool result = false;
            webexception = objGeneral.GetWEBException();
            do
            {
                try
                {
                    // Same payload as the insert, built from the same list; only the data layer
                    // method differs.
                    byte[] xml = Gst_Util.EntiyXml(ITC_ReverseComputeList);
                    bool dbFound = objDALC_Util.ESTABLISH_CONN(remoteClient, ClientDBName);
                    result = objGSTITCREVERSECOMPUTE.UpdateGST_ITCReverseCompute(remoteClient, xml, out  webexception);
                    objDALC_Util.END_CONN(remoteClient);
                }
                catch (System.Net.Sockets.SocketException)
                {
                    // Cancel returns false; otherwise the loop repeats only if this box's answer
                    // was Retry.
                    dlg = BrasatiaUtility.ShowConnectionFailed(this);
                    if (dlg == DialogResult.Cancel)
                    {
                        return false;
                    }
                    else
                    {
                        BrasatiaUtility.ShowSocketException(this);
                        continue;
                    }
                }
                catch (Exception ex)
                {
                    DialogResult dlg = BrasatiaUtility.ShowException(this, ex, cur.InwardSupplyGSTITCReverseCompute);
                    this.dlg = DialogResult.None;
                    continue;
                }
                break;
            } while (dlg == DialogResult.Retry);
            return result;
        }


        /// <summary>
        /// Reads through objITCReverseCompute, a different field from the objGSTITCREVERSECOMPUTE
        /// used for writes; webexception is a ref parameter but is reset before use.
        /// </summary>
        public DataSet GetGST_ITCReverseCompute(long AssesseeId, long PremiseId, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet resultData = new DataSet();
            webexception = objGeneral.GetWEBException();
            do
            {
                try
                {
                    bool dbFound = objDALC_Util.ESTABLISH_CONN(remoteClient, ClientDBName);
                    resultData = objITCReverseCompute.GetGST_ITCReverseCompute(remoteClient, AssesseeId, PremiseId, Fyear, Monthid, out  webexception);
                    objDALC_Util.END_CONN(remoteClient);
                }
                catch (System.Net.Sockets.SocketException)
                {
                    dlg = BrasatiaUtility.ShowConnectionFailed(this);
                    if (dlg == DialogResult.Cancel)
                    {
                        // On Cancel, the empty DataSet created above is returned.
                        return resultData;
                    }
                    else
                    {
                        BrasatiaUtility.ShowSocketException(this);
                        continue;
                    }
                }
                catch (Exception ex)
                {
                    DialogResult dlg = BrasatiaUtility.ShowException(this, ex, cur.InwardSupplyGSTITCReverseComputeGetGST_ITCReverseCompute);
                    this.dlg = DialogResult.None;
                    continue;
                }
                break;
            } while (dlg == DialogResult.Retry);
            return resultData;
        }
    }
}
