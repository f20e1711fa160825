/*
 * Queues party-wise report rows, inserts them as one compressed payload, and reads one financial
 * year's data for an assessee and premise. Rows are added in two steps: AddGst_PartyWiseReport
 * wraps DataGST_PartyWiseReport into objGST_PartyWiseReport, and AddPartyWiseReportRecord appends
 * that wrapper to lstGST_PartyWiseReport. Both database methods open a transaction with
 * GetTransaction, call GST_PartyWiseReport_DALC and then commit. They do this inside a loop that
 * repeats while the user chooses to retry after a SocketException.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Net.Sockets;
using System.Windows.Forms;
using BrasatiaException;
using GSTDALC;
using System.Runtime.Remoting.Messaging;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    public partial class GST_PartyWiseReport_BLL : bll_UtilFunction
    {
        BrasatiaException.BrasatiaException Webtelexception = null;
        DialogResult dialogResult;

        /// <summary>
        /// Private queue that InsertPartyWiseReport compresses as a whole.
        /// </summary>
        List<EntityPChild> lstGST_PartyWiseReport = null;
        EntityPChild objGST_PartyWiseReport;
        /// <summary>
        /// Public data object the caller fills before each AddGst_PartyWiseReport.
        /// </summary>
        public Gst_PartyWiseReport DataGST_PartyWiseReport;

        public GST_PartyWiseReport_BLL()
        {
            lstGST_PartyWiseReport = new List<EntityPChild>();
            objGST_PartyWiseReport = new EntityPChild();
            DataGST_PartyWiseReport = new Gst_PartyWiseReport();
        }


        public void AddGst_PartyWiseReport()
        {
            // If this runs twice before AddPartyWiseReportRecord, both data objects are passed to
            // the same wrapper.
            EntityPChild.InitilizeDataEntityPChild(objGST_PartyWiseReport, this.DataGST_PartyWiseReport);
            // Replaced so that the next row's values go to a new instance.
            DataGST_PartyWiseReport = new Gst_PartyWiseReport();
        }

        public void AddPartyWiseReportRecord()
        {
            EntityPChild.AddListobjR(lstGST_PartyWiseReport, objGST_PartyWiseReport);
            // The wrapper is replaced only after it is appended. A second call without
            // AddGst_PartyWiseReport in between appends an empty wrapper.
            objGST_PartyWiseReport = new EntityPChild();
        }

        /// <summary>
        /// Sends the queued rows as one compressed payload in one transaction. The queue is cleared
        /// once the insert succeeds and stays filled after a failed call.
        /// </summary>
        public bool InsertPartyWiseReport(out BrasatiaException.BrasatiaException webexception)
        {
            // Default result, returned when every attempt throws before the DALC call returns.
            bool retVal = Convert.ToBoolean(eGST_Transaction.KOD);
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    // Rebuilt from the current list on each attempt of the loop.
                    byte[] CompValue = GSTEntity.EntityPChild.CompressEntity(lstGST_PartyWiseReport);
                    bool blnConOpen = GetTransaction(remoteClient, bll_UtilFunction.ClientDBName);
                    retVal = GST_PartyWiseReport_DALC.InsertPartyWiseReport(remoteClient, CompValue, ref webexception);
                    if (retVal)
                    {
                        lstGST_PartyWiseReport.Clear();
                    }
                    // Reached only when the DALC call returns without throwing.
                    CommitTransaction(remoteClient);
                }
                catch (SocketException)
                {
                    dialogResult = this.ShowHISTABETPlusExceptionMSG();
                    if (dialogResult == DialogResult.Yes)
                    {
                        dialogResult = DialogResult.Retry;
                    }
                    else
                    {

                        this.HandleSocketException();
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult dlr = MessageBox.Show(ex.Message, StringConstant.ErrorMsg);
                    dialogResult = DialogResult.None;
                    continue;
                }
                break;
            } while (dialogResult == DialogResult.Retry);

            return retVal;
        }

        /// <summary>
        /// Function: Get Current Month Data by AssesseeId, PremiseId and FinYear
        /// </summary>

        public DataSet GetCurrentMonthData(Double AssesseeId, Double PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            // Empty DataSet that is returned when no attempt completes.
            DataSet retDataSet = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();            
            do
            {
                try
                {
                    bool blnConOpen = GetTransaction(remoteClient, bll_UtilFunction.ClientDBName);
                    // No month is passed here. The DALC receives only the assessee, premise and
                    // financial year.
                    retDataSet = GST_PartyWiseReport_DALC.get_Current_Month_Data(remoteClient, AssesseeId, PremiseId, Fyear, ref webexception);
                    CommitTransaction(remoteClient);

                }
                catch (SocketException)
                {
                    dialogResult = this.ShowHISTABETPlusExceptionMSG();
                    if (dialogResult == DialogResult.Yes)
                    {
                        dialogResult = DialogResult.Retry;
                    }
                    else
                    {

                        this.HandleSocketException();
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult dlr = MessageBox.Show(ex.Message, StringConstant.ErrorMsg);
                    dialogResult = DialogResult.None;
                    continue;
                }
                break;
            } while (dialogResult == DialogResult.Retry);

            return retDataSet;
        }


    }
}
