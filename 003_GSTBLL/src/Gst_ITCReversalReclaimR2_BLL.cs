/*
 * Stages ITC reversal and reclaim records, sends them to the remote database as XML, and reads
 * them back by assessee, premise, month and year. Callers fill DataGST_ITCReversal, call
 * AddGSTR_ITC_ReversalReclaimR2 to move it into the pending child, then call
 * AddGSTR_ITC_ReversalReclaimR2Record to queue that child. InsertGST_ITCReversalReclaimRegister
 * sends the queue. Both data calls share the dlg-driven retry loop, in which only a socket failure
 * answered with Retry can repeat an attempt.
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
    /// Business Logic Layer for GST_ITC_ReverseReclaimR2 table
    /// </summary>
    public partial class GST_ITCReversalReclaimR2_BLL : bll_UtilFunction
    {
        #region PrivateMembers and InitializeInstances

        private BrasatiaException.BrasatiaException webexception;
        /// <summary>
        /// Only socket failures leave a real answer here; the general catch blocks reset it to
        /// None.
        /// </summary>
        private DialogResult dlg;
        /// <summary>
        /// ITC Reversal And Reclaim
        /// </summary>
        public List<EntityPChild> ITCReversalList;
        /// <summary>
        /// Parent Child Class
        /// </summary>
        private EntityPChild Objepc;
        /// <summary>
        /// ITC Reversal And Reclaim Class
        /// </summary>
        public GSTR_ITC_ReversalReclaimR2 DataGST_ITCReversal;

        public GST_ITCReversalReclaimR2_BLL()
        {
            ITCReversalList = new List<EntityPChild>();
            Objepc = new EntityPChild();
            DataGST_ITCReversal = new GSTR_ITC_ReversalReclaimR2();
        } 
        #endregion
        public void AddGSTR_ITC_ReversalReclaimR2()
        {
            // Only fills the pending child; nothing reaches ITCReversalList until
            // AddGSTR_ITC_ReversalReclaimR2Record runs.
            Gst_Util.SetEntityChild(Objepc, DataGST_ITCReversal);
            DataGST_ITCReversal = Gst_Util.GetGSTR_ITC_ReversalReclaimR2();
        }
        public void AddGSTR_ITC_ReversalReclaimR2Record()
        {
            Gst_Util.Add<EntityPChild>(ITCReversalList, Objepc);
            // A new child stops later entries from altering the one already queued.
            Objepc = new EntityPChild();
        }

        public bool InsertGST_ITCReversalReclaimRegister(out BrasatiaException.BrasatiaException webexception)
        {
            bool result = false;
            // The out value is set before the loop, so every return path, including Cancel, has
            // one.
            webexception = objGeneral.GetWEBException();
            do
            {
                try
                {
                    // The list is sent whole and kept afterwards, so a second insert sends the
                    // same records again.
                    byte[] xml = Gst_Util.EntiyXml(ITCReversalList);
                    bool dbFound = objDALC_Util.ESTABLISH_CONN(remoteClient, ClientDBName);
                    result = objITCReverseReversal_Information.InsertGSTR_ITCReverseReclaimR2(remoteClient, xml, out  webexception);
                    objDALC_Util.END_CONN(remoteClient);
                }
                catch (System.Net.Sockets.SocketException )
                {
                    // Cancel returns false without further attempts; any other answer shows the
                    // socket message and loops only if that answer was Retry.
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
                    // Errors are reported under the ISD credit D3b entry message key. The local
                    // hides the loop's field, which is cleared, so the loop ends.
                    DialogResult dlg = BrasatiaUtility.ShowException(this, ex, cur.InwardSupplyISDCreditGetD3bEntryGetD3bEntry);
                    this.dlg = DialogResult.None;
                    continue;
                }
                break;
            } while (dlg == DialogResult.Retry);
            return result;
        }


        /// <summary>
        /// The order is MonthId then Fyear, and the call below keeps it; both are ints, so swapping
        /// them at a call site would still compile.
        /// </summary>
        public DataSet GetData(long AssesseeId, long PremiseId, int MonthId, int Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet resultData = new DataSet();
            webexception = objGeneral.GetWEBException();
            do
            {
                try
                {
                    bool dbFound = objDALC_Util.ESTABLISH_CONN(remoteClient, ClientDBName);
                    resultData = objITCReverseReversal_Information.GetITCReverseReclaimR2(remoteClient, AssesseeId, PremiseId, MonthId, Fyear, out  webexception);
                    objDALC_Util.END_CONN(remoteClient);
                }
                catch (System.Net.Sockets.SocketException)
                {
                    dlg = BrasatiaUtility.ShowConnectionFailed(this);
                    if (dlg == DialogResult.Cancel)
                    {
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
                    // Same hidden-local pattern as the insert: the answer is set aside, the reset
                    // field ends the loop, and resultData is returned, empty unless the query had
                    // already returned.
                    DialogResult dlg = BrasatiaUtility.ShowException(this, ex, cur.InwardSuppliesGSTReversalGetDataGetData);
                    this.dlg = DialogResult.None;
                    continue;
                }
                break;
            } while (dlg == DialogResult.Retry);
            return resultData;
        }
    }
}
