/*
 * Collects ISD credit received records and either sends them to the remote database or reads them
 * back as DataSets. A caller fills DataGST_ISDCredit, calls AddGST_ISDCredit to hand it to the
 * pending EntityPChild, then calls AddISDReceivedRecord to queue that child in ISDCreditList.
 * InsertISDCreditReceived then serializes the whole list to XML bytes and sends it in one call.
 * Every data call opens the client connection, makes one request and ends the connection inside a
 * do-while loop that repeats while the shared dlg field holds Retry.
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
    /// Business Logic Layer for ISD credit received
    /// </summary>
    public partial class GST_ISDCredit_BLL : bll_UtilFunction
    {
        #region PrivateMemberAndInitializeInstances

        private BrasatiaException.BrasatiaException webexception;
        /// <summary>
        /// Holds the last answer from a BrasatiaUtility dialog; each do-while loop tests this field
        /// after a continue, so it decides whether the connect-call-disconnect attempt runs again.
        /// </summary>
        private DialogResult dlg;
        /// <summary>
        /// ISD Credit Received list
        /// </summary>
        public List<EntityPChild> ISDCreditList;
        /// <summary>
        /// Parent Child class
        /// </summary>
        private EntityPChild Objepc;

        /// <summary>
        /// ISD Credit Received
        /// </summary>
        public gst_isdcredit DataGST_ISDCredit;

        /// <summary>
        /// Starts with an empty queue, a new pending child and a new entity, so the Add methods can
        /// be called straight away.
        /// </summary>
        public GST_ISDCredit_BLL()
        {
            ISDCreditList = new List<EntityPChild>();
            Objepc = new EntityPChild();
            DataGST_ISDCredit = new gst_isdcredit();
        }
        #endregion
      /// <summary>
        ///  To Insert the Data to Child Class
      /// </summary>
        public void AddGST_ISDCredit()
        {
            // The two steps must run in this order: the current entity goes into the pending child
            // before the field is reassigned to what GetGST_ISDCredit returns. Nothing is queued
            // yet; AddISDReceivedRecord must follow.
            Gst_Util.SetEntityChild(Objepc, DataGST_ISDCredit);
            DataGST_ISDCredit = Gst_Util.GetGST_ISDCredit();
        }
        /// <summary>
        /// Add The ISD Data to the List
        /// </summary>
        public void AddISDReceivedRecord()
        {
            Gst_Util.Add<EntityPChild>(ISDCreditList, Objepc);
            // A new child is created after queueing, so the next AddGST_ISDCredit fills a separate
            // object rather than the one already in the list.
            Objepc = new EntityPChild();
        }
        /// <summary>
        /// To Insert the ISD Credit Data
        /// </summary>
        public bool InsertISDCreditReceived(out BrasatiaException.BrasatiaException webexception)
        {
            bool result = false;
            // Assigned first so the out parameter has a value on every exit, including the Cancel
            // return and the catch paths where the data call never completes.
            webexception = objGeneral.GetWEBException();
            do
            {
                try
                {
                    // Built inside the try, so a serialization error goes to the general catch; on
                    // a retry the list is serialized again with the same records.
                    byte[] xml = Gst_Util.EntiyXml(ISDCreditList);
                    bool dbFound = objDALC_Util.ESTABLISH_CONN(remoteClient, ClientDBName);
                    result = objGSTISD.InsertISDCreditreceived(remoteClient, xml, out  webexception);
                    objDALC_Util.END_CONN(remoteClient);
                }
                catch (System.Net.Sockets.SocketException)
                {
                    // Trace: the socket fails and the box returns Cancel, so false is returned at
                    // once; any other answer shows the socket message, and the continue re-tests
                    // dlg, looping only if that answer was Retry.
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
                    // The error box offers only OK, so its answer ends the loop.
                    dlg = BrasatiaUtility.ShowException(this, ex, cur.InwardSupplyISDCreditInsertISDCreditReceived);
                    continue;
                }
                // Reached only when the call returns without throwing, so a success never re-tests
                // dlg, and a Retry left over from an earlier call cannot repeat it.
                break;
            } while (dlg == DialogResult.Retry);
            return result;
        }
        /// <summary>
        /// To Retrieve ISD credit Received
        /// </summary>
        /// <param name="AssesseeId"> Assessee Id</param>
        /// <param name="PremiseId"> Premises Id </param>
        /// <param name="Fyear"> Financial Year Id</param>
        /// <param name="MonthId"> Month Id</param>
        public DataSet GetGSTR_ISDCredit(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            // Starts as an empty DataSet, which is what the caller gets back if the remote call
            // throws before assigning, including on Cancel.
            DataSet resultData = new DataSet();
            webexception = objGeneral.GetWEBException();
            do
            {
                try
                {
                    bool dbFound = objDALC_Util.ESTABLISH_CONN(remoteClient, ClientDBName);
                    // webexception is a ref parameter here, yet it is reset above and then
                    // replaced by the data call's out value.
                    resultData = objGSTISD.GetGSTR_ISDCredit(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out  webexception);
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
                    dlg = BrasatiaUtility.ShowException(this, ex, cur.InwardSupplyISDCreditGetISDCr);
                    continue;
                }
                break;
            } while (dlg == DialogResult.Retry);
            return resultData;
        }
        /// <summary>
        /// To Retrieve ISD Credit Received Quarterly
        /// </summary>
        /// <param name="AssesseeId"> Assessee Id</param>
        /// <param name="PremiseId"> Premises Id </param>
        /// <param name="Fyear"> Financial Year Id</param>
        /// <param name="MonthId"> Month Id</param>
        public DataSet GetGSTR_ISDCredit_Quarterly(double AssesseeId, double PremiseId, int Fyear, string MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            // Follows the same retry flow as GetGSTR_ISDCredit, but MonthId is a string and the
            // request goes to GetGSTR_ISDCreditConsQtr; errors reuse the GetISDCr message key.
            DataSet resultData = new DataSet();
            webexception = objGeneral.GetWEBException();
            do
            {
                try
                {
                    bool dbFound = objDALC_Util.ESTABLISH_CONN(remoteClient, ClientDBName);
                    resultData = objGSTISD.GetGSTR_ISDCreditConsQtr(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out  webexception);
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
                    dlg = BrasatiaUtility.ShowException(this, ex, cur.InwardSupplyISDCreditGetISDCr);
                    continue;
                }
                break;
            } while (dlg == DialogResult.Retry);
            return resultData;
        }
    }
}
