/*
 * Queues pending-master rows and inserts them, reads the masters for one assessee, premise and
 * financial year, and deletes one master by its id. Adding a row takes two calls:
 * AddGST_PendingMaster wraps DataGST_PendingMaster into objGST_PendingMaster, then
 * AddPendingMasterRecord appends the wrapper to lstGST_PendingMaster. InsertPendingMaster
 * compresses that list for GST_PendingMaster_DALC. Every database method opens a transaction,
 * calls the DALC and commits, inside a loop that repeats while the user chooses to retry after a
 * SocketException.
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
    public partial class GST_PendingMaster_BLL : bll_UtilFunction
    {
        BrasatiaException.BrasatiaException Webtelexception = null;
        /// <summary>
        /// Shared by the looped methods. It is set in a catch block before the loop test reads it.
        /// </summary>
        DialogResult dialogResult;

        /// <summary>
        /// Private queue that InsertPendingMaster compresses in full.
        /// </summary>
        List<EntityPChild> lstGST_PendingMaster = null;
        EntityPChild objGST_PendingMaster;
        /// <summary>
        /// Public data object the caller fills before each AddGST_PendingMaster.
        /// </summary>
        public GST_PendingMaster DataGST_PendingMaster;

        public GST_PendingMaster_BLL()
        {
            lstGST_PendingMaster = new List<EntityPChild>();
            objGST_PendingMaster = new EntityPChild();
            DataGST_PendingMaster = new GST_PendingMaster();
        }


        public void AddGST_PendingMaster()
        {
            // If this runs twice before AddPendingMasterRecord, both data objects are passed to
            // the same wrapper.
            EntityPChild.InitilizeDataEntityPChild(objGST_PendingMaster, this.DataGST_PendingMaster);
            // Replaced so that values for the next row go to a new instance.
            DataGST_PendingMaster = new GST_PendingMaster();
        }

        public void AddPendingMasterRecord()
        {
            EntityPChild.AddListobjR(lstGST_PendingMaster, objGST_PendingMaster);
            // Replaced after it is appended. A second call without AddGST_PendingMaster in between
            // appends a wrapper holding no data.
            objGST_PendingMaster = new EntityPChild();
        }

        /// <summary>
        /// Inserts all queued master rows in one transaction. The queue is cleared once the insert
        /// succeeds.
        /// </summary>
        public bool InsertPendingMaster(out BrasatiaException.BrasatiaException webexception)
        {
            // Default result, returned when every attempt throws before the DALC insert returns.
            bool retVal = Convert.ToBoolean(eGST_Transaction.KOD);
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    // An empty queue is still compressed and sent, because no count check is made
                    // here.
                    byte[] CompValue = GSTEntity.EntityPChild.CompressEntity(lstGST_PendingMaster);
                    bool blnConOpen = GetTransaction(remoteClient, bll_UtilFunction.ClientDBName);
                    retVal = GST_PendingMaster_DALC.InsertPendingMaster(remoteClient, CompValue, ref webexception);
                    if (retVal)
                    {
                        lstGST_PendingMaster.Clear();
                    }
                    // Reached only when no exception was thrown, whatever the insert returned.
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
        /// Function: Get Pending Master Data by AssesseeId, PremiseId and FinYear
        /// </summary>

        public DataSet GetPendingMasterData(Double AssesseeId, Double PremiseId, int fyear, out BrasatiaException.BrasatiaException webexception)
        {
            // Empty DataSet that is returned when no attempt completes.
            DataSet retDataSet = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool blnConOpen = GetTransaction(remoteClient, bll_UtilFunction.ClientDBName);
                    // No month is passed here. The query is keyed by assessee, premise and
                    // financial year only.
                    retDataSet = GST_PendingMaster_DALC.get_PendingMaster_Data(remoteClient, AssesseeId, PremiseId, fyear, ref webexception);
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

        /// <summary>
        /// The method returns nothing, so webexception and the message box are the only ways a
        /// failure reaches the caller.
        /// </summary>
        public void DeletePendingMasterData(double MasterId, out BrasatiaException.BrasatiaException webexception)
        {
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool blnConOpen = GetTransaction(remoteClient, bll_UtilFunction.ClientDBName);
                    // Deletes by the single MasterId. No assessee or premise key is passed, and
                    // any return value of the DALC is not kept.
                    GST_PendingMaster_DALC.delete_PendingMasterData(remoteClient,  MasterId, ref webexception);
                    // Committed only when the delete call returns without throwing.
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
        }



    }
}
