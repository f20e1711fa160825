/*
 * Queues pending-detail rows and inserts them, and reads, checks and deletes pending details for
 * one assessee, premise, financial year and month. Adding a row takes two calls:
 * AddGST_PendingDetails wraps DataGST_PendingDetails into objGST_PendingDetails, then
 * AddPendingDetailsRecord appends it to lstGST_PendingDetails for InsertPendingDetails to
 * compress. The read and the delete go through GST_PendingDetails_DALC, while
 * CheckPendingDetailsData queries GST_PendingDetailsFile_DALC with the same four keys. Every
 * database method runs one transaction per attempt and lets the user retry after a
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
    public partial class GST_PendingDetails_BLL : bll_UtilFunction
    {
        BrasatiaException.BrasatiaException Webtelexception = null;
        DialogResult dialogResult;

        /// <summary>
        /// Private queue that InsertPendingDetails compresses in full and clears after a true
        /// result.
        /// </summary>
        List<EntityPChild> lstGST_PendingDetails = null;
        EntityPChild objGST_PendingDetails;
        /// <summary>
        /// Public data object the caller fills before each AddGST_PendingDetails.
        /// </summary>
        public GST_pendingdetail DataGST_PendingDetails;

        public GST_PendingDetails_BLL()
        {
            lstGST_PendingDetails = new List<EntityPChild>();
            objGST_PendingDetails = new EntityPChild();
            DataGST_PendingDetails = new GST_pendingdetail();
        }


        public void AddGST_PendingDetails()
        {
            // If this runs twice before AddPendingDetailsRecord, both data objects are passed to
            // the same wrapper.
            EntityPChild.InitilizeDataEntityPChild(objGST_PendingDetails, this.DataGST_PendingDetails);
            // A new instance is assigned so the next row does not change the object just wrapped.
            DataGST_PendingDetails = new GST_pendingdetail();
        }

        public void AddPendingDetailsRecord()
        {
            EntityPChild.AddListobjR(lstGST_PendingDetails, objGST_PendingDetails);
            // Replaced after it is appended. Calling this again without AddGST_PendingDetails
            // appends an empty wrapper.
            objGST_PendingDetails = new EntityPChild();
        }

        public bool InsertPendingDetails(out BrasatiaException.BrasatiaException webexception)
        {
            // Default result, returned when every attempt throws before the insert returns.
            bool retVal = Convert.ToBoolean(eGST_Transaction.KOD);
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    // The payload is built from the whole list on each attempt.
                    byte[] CompValue = GSTEntity.EntityPChild.CompressEntity(lstGST_PendingDetails);
                    bool blnConOpen = GetTransaction(remoteClient, bll_UtilFunction.ClientDBName);
                    retVal = GST_PendingMaster_DALC.InsertPendingMaster(remoteClient, CompValue, ref webexception);
                    if (retVal)
                    {
                        lstGST_PendingDetails.Clear();
                    }
                    // Reached only when no exception was thrown in this attempt.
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
        /// Function: Get Pending Details Data by AssesseeId, PremiseId, FinYear and MonthId
        /// </summary>

        public DataSet GetPendingDetailsData(Double AssesseeId, Double PremiseId, int fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            // Empty DataSet that is returned when no attempt completes.
            DataSet retDataSet = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool blnConOpen = GetTransaction(remoteClient, bll_UtilFunction.ClientDBName);
                    // The four keys go to the DALC unchanged. No range check on fyear or MonthId
                    // is made here.
                    retDataSet = GST_PendingDetails_DALC.get_PendingDetailsData(remoteClient, AssesseeId, PremiseId, fyear, MonthId, ref webexception);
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

        public void DeleteDetailsData(double AssesseeId, double PremiseId, int fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            // The method returns nothing, so this out value is the only result a caller gets.
            // Other exceptions are reported only through the message box.
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool blnConOpen = GetTransaction(remoteClient, bll_UtilFunction.ClientDBName);
                    // Any result value of the DALC delete is not kept. Only webexception can carry
                    // its outcome back.
                    GST_PendingDetails_DALC.delete_DetailsData(remoteClient, AssesseeId, PremiseId, fyear, MonthId,ref webexception);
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


        public DataSet CheckPendingDetailsData(Double AssesseeId, Double PremiseId, int fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            // Empty DataSet that is returned when no attempt completes.
            DataSet retDataSet = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool blnConOpen = GetTransaction(remoteClient, bll_UtilFunction.ClientDBName);
                    // Takes the same keys as GetPendingDetailsData but queries
                    // GST_PendingDetailsFile_DALC.
                    retDataSet = GST_PendingDetailsFile_DALC.check_PendingDetailsData(remoteClient, AssesseeId, PremiseId, fyear, MonthId, ref webexception);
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
