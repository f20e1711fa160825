/*
 * Queues ISD manual distribution records and sends them to the remote database as one XML payload,
 * and reads current-period data back as a DataSet. In one call, AddData copies
 * Data_GST_ISDManualDistribution into the pending EntityPChild, reassigns the entity, appends the
 * child to Lst and starts a new child. InsertData serializes Lst and passes it to
 * objISD_MDistribution, while GetCurrentMonthData queries objISD. Both wrap a
 * connect-call-disconnect sequence in a loop driven by the dlg field.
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
    /// Business Logic Layer for GST_ISD_ManualDistribution table
    /// </summary>
    public partial class GST_ISDManualDistribution_BLL : bll_UtilFunction
    {
        #region PrivateMembers and InitializeInstances

        private BrasatiaException.BrasatiaException webexception;
        /// <summary>
        /// Shared by both loops; a Retry answer stored here repeats the attempt, and Cancel ends
        /// the method early.
        /// </summary>
        private DialogResult dlg;
        /// <summary>
        /// ISD Manual Distribution
        /// </summary>
        public GST_ISDManualDistribution Data_GST_ISDManualDistribution;
        /// <summary>
        /// ISD Manual Distribution List
        /// </summary>
        public List<EntityPChild> Lst;
        /// <summary>
        /// Parent Child Class
        /// </summary>
        private EntityPChild Objepc;



        public GST_ISDManualDistribution_BLL()
        {
            Lst = new List<EntityPChild>();
            Objepc = new EntityPChild();
            Data_GST_ISDManualDistribution = new GST_ISDManualDistribution();
        } 
        #endregion
        /// <summary>
        /// Order matters: the child must take the entity before the field is reassigned, and it
        /// must be queued before a new child replaces it, or the record would not reach Lst.
        /// </summary>
        public void AddData()
        {
            Gst_Util.SetEntityChild(Objepc, Data_GST_ISDManualDistribution);
            Data_GST_ISDManualDistribution = Gst_Util.GetGST_ISDManualDistribution();
            Gst_Util.Add<EntityPChild>(Lst, Objepc);
            Objepc = new EntityPChild();
        }

        /// <summary>
        /// Lst is not emptied here, so calling InsertData twice sends the earlier records again
        /// together with any added since.
        /// </summary>
        public bool InsertData(out BrasatiaException.BrasatiaException webexception)
        {
            bool result = false;
            webexception = objGeneral.GetWEBException();
            do
            {
                try
                {
                    // The explicit type argument matches the list's element type; the payload is
                    // rebuilt from the whole list on each attempt.
                    byte[] xml = Gst_Util.EntiyXml<EntityPChild>(Lst);
                    bool dbFound = objDALC_Util.ESTABLISH_CONN(remoteClient, ClientDBName);
                    result = objISD_MDistribution.InsertISD_MDistribution(remoteClient, xml, out  webexception);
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
                    // Here the field itself takes the error box's answer, so the loop repeats only
                    // if ShowException returns Retry.
                    dlg = BrasatiaUtility.ShowException(this, ex, cur.InwardSuppliesGSTISDManualDistributionInsertData);
                    continue;
                }
                break;
            } while (dlg == DialogResult.Retry);
            return result;
        }
        /// <summary>
        /// To Current Data from the Datatable
        /// </summary>
        /// <param name="AssesseeId">Assessee Id</param>
        /// <param name="PremiseId">Premises Id </param>
        /// <param name="Fyear">Financial Year Id</param>
        /// <param name="MonthId">Month/Quarter Id</param>
        /// <param name="IsEligible"> IS Eligible</param>
        /// <param name="DocType"> Bill Type</param>
        public DataSet GetCurrentMonthData(long AssesseeId, long PremiseId, int Fyear, int MonthId,int IsEligible, int DocType, out BrasatiaException.BrasatiaException webexception)
        {
            // An empty DataSet is returned when the socket box is cancelled or when the query
            // throws before assigning.
            DataSet resultData = new DataSet();
            webexception = objGeneral.GetWEBException();
            do
            {
                try
                {
                    bool dbFound = objDALC_Util.ESTABLISH_CONN(remoteClient, ClientDBName);
                    // IsEligible and DocType pass through unchanged alongside the period and ids.
                    resultData = objISD.GetISD_CurrentData(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, IsEligible, DocType, out  webexception);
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
                    dlg = BrasatiaUtility.ShowException(this, ex, cur.InwardSuppliesGSTISDManualDistributionGetCurrentMonthData);
                    continue;
                }
                break;
            } while (dlg == DialogResult.Retry);
            return resultData;
        }
    }
}
