/*
 * Builds credit distribution records in memory and passes them to
 * GST_CreditDistributionMaster_DALC over the connection in remoteClient, along with a few lookups.
 * A caller fills DataGST_CreditDestributionMaster and calls AddGST_CreditDestributionMaster. It
 * then fills DataGST_CreditDestributionDetails and calls AddGST_CreditDestributionDetails for each
 * detail, and calls AddCreditDestributionRecord to move the record into the pending list.
 * InsertCreditDistributionRegister sends the whole list in one call. Every database method opens
 * the connection, makes one data-access call and closes it, all inside a retry loop that repeats
 * only when the communication error dialog answers Retry.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using GSTEntity;
using BrasatiaException;
using GSTDALC;
using System.Net.Sockets;
using System.Data;


namespace GSTBLL
{
    public partial class GST_CreditDistributionMaster_BLL : bll_UtilFunction
    {        
        private BrasatiaException.BrasatiaException webexception = null;
        /// <summary>
        /// Shared by all database methods and tested by each retry loop's while condition; only a
        /// socket error dialog ever stores a value other than None here.
        /// </summary>
        private DialogResult DialogResult;
        /// <summary>
        /// Pending records, one EntityPChild per master with its details.
        /// AddCreditDestributionRecord appends to it, and it is emptied only after a successful
        /// insert.
        /// </summary>
        private List<EntityPChild> ParentList_GST_CreditDestributionRegister = null;
        /// <summary>
        /// The record being built. The master and detail Add methods write into it until
        /// AddCreditDestributionRecord moves it to the list and replaces it.
        /// </summary>
        private EntityPChild ParentChildListChild_GST_CreditDestributionRegister = null;


        /// <summary>
        /// Caller-filled entries. Each Add method hands its object on and puts a new empty instance
        /// in the field.
        /// </summary>
        public GST_CreditDistributionMaster DataGST_CreditDestributionMaster;
        public GST_CreditDistributionDetails DataGST_CreditDestributionDetails;



        /// <summary>
        /// Starts with an empty list, an empty holder and blank entries, so any Add method can be
        /// called at once.
        /// </summary>
        public GST_CreditDistributionMaster_BLL()
        {
            ParentList_GST_CreditDestributionRegister = new List<EntityPChild>();
            ParentChildListChild_GST_CreditDestributionRegister = new EntityPChild();

            DataGST_CreditDestributionMaster = new GST_CreditDistributionMaster();
            DataGST_CreditDestributionDetails = new GST_CreditDistributionDetails();
        }


        /// <summary>
        /// Hands the current master and the holder to EntityPickUp.AddParentChildListParent, then
        /// swaps in a new instance so later edits to the field cannot reach the object already
        /// added.
        /// </summary>
        public void AddGST_CreditDestributionMaster()
        {
            EntityPickUp.AddParentChildListParent(ParentChildListChild_GST_CreditDestributionRegister, DataGST_CreditDestributionMaster);
            DataGST_CreditDestributionMaster = new GST_CreditDistributionMaster();
        }

        /// <summary>
        /// Adds the current detail to the holder's child collection. It must run before
        /// AddCreditDestributionRecord replaces the holder, or the detail lands in the next record.
        /// </summary>
        public void AddGST_CreditDestributionDetails()
        {
            PickUpEntity.AddParentListChildList(ParentChildListChild_GST_CreditDestributionRegister.GetChild(), DataGST_CreditDestributionDetails);
            DataGST_CreditDestributionDetails = new GST_CreditDistributionDetails();
        }

        /// <summary>
        /// Appends the holder to the pending list and starts a new one. The list keeps the
        /// reference, so reusing the old holder would change a record already queued.
        /// </summary>
        public void AddCreditDestributionRecord()
        {
            PickUpEntity.AddParentChildList(ParentList_GST_CreditDestributionRegister, ParentChildListChild_GST_CreditDestributionRegister);

            ParentChildListChild_GST_CreditDestributionRegister = new EntityPChild();
        }



        #region DataBase Transaction

        /// <summary>
        /// Serializes the pending list to a byte array and sends it in one call. Returns the
        /// data-access result, or false when an exception is caught.
        /// </summary>
        public bool InsertCreditDistributionRegister(out BrasatiaException.BrasatiaException webexception)
        {
            bool result = false;
            webexception = BrasatiaException.BrasatiaException.GetInitObject();

            do
            {
                try
                {
                    // Reset at the start of each attempt; without it, a Retry stored by the
                    // previous attempt would repeat this one even when it succeeds.
                    DialogResult = System.Windows.Forms.DialogResult.None;
                    byte[] viewStateByteArray = MethodUtil.GetRequestParam<List<EntityPChild>>(ParentList_GST_CreditDestributionRegister);

                    bool isConnect = DataBaseConnectionManager.ConnectDataBase(remoteClient, ClientDBName);
                    result = GST_CreditDistributionMaster_DALC.InsertCreditDistributionRegister(remoteClient, viewStateByteArray, out webexception);
                    // The list is cleared only on success, so after a failure the same records can
                    // be sent by another call.
                    if (result)
                    {
                        ParentList_GST_CreditDestributionRegister.Clear();
                    }
                    DataBaseConnectionManager.CloseConnection(remoteClient);
                }
                catch (SocketException socketException)
                {
                    // On a socket failure the user is asked what to do. Yes sets None and ends the
                    // loop; any other answer calls CloseWebClient, and only a Retry answer makes
                    // the while condition run the whole attempt again.
                    DialogResult = ErrorHandlingUtil.ShowCommunicationErrorDialog(this, socketException);
                    if (DialogResult == DialogResult.Yes)
                        DialogResult = System.Windows.Forms.DialogResult.None;
                    else
                        ErrorHandlingUtil.CloseWebClient(this);
                }
                catch (Exception mainException)
                {
                    // Other exceptions only show message CMN_BLL036. The answer goes to a local,
                    // so DialogResult stays None and the loop ends.
                    DialogResult errorDialoge = ErrorHandlingUtil.DisplyaMessage(this, mainException, "CMN_BLL036");
                }

            } while (DialogResult == System.Windows.Forms.DialogResult.Retry);

            return result;
        }

        /// <summary>
        /// The incoming ref value is replaced before the loop. The three ids are passed on
        /// unchanged, and null comes back if an exception stops the attempt before the assignment.
        /// </summary>
        public DataSet GetCreditDistributionData(double CrDistributionMasterId, double AssesseeId, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet source = null;
            webexception = BrasatiaException.BrasatiaException.GetInitObject();

            do
            {
                try
                {
                    DialogResult = System.Windows.Forms.DialogResult.None;
                    bool isConnect = DataBaseConnectionManager.ConnectDataBase(remoteClient, ClientDBName);

                    source = GST_CreditDistributionMaster_DALC.GetCreditDistributionData(remoteClient, CrDistributionMasterId, AssesseeId, PremiseId, out webexception);
                    DataBaseConnectionManager.CloseConnection(remoteClient);
                }
                catch (SocketException socketException)
                {
                    DialogResult = ErrorHandlingUtil.ShowCommunicationErrorDialog(this, socketException);
                    if (DialogResult == DialogResult.Yes)
                        DialogResult = System.Windows.Forms.DialogResult.None;
                    else
                        ErrorHandlingUtil.CloseWebClient(this);
                }
                catch (Exception mainException)
                {
                    DialogResult errorDialoge = ErrorHandlingUtil.DisplyaMessage(this, mainException, "CMN_BLL037");
                }

            } while (DialogResult == System.Windows.Forms.DialogResult.Retry);

            return source;
        }

        /// <summary>
        /// Returns whatever DataSet the delete call gives back, or null when an exception is caught
        /// first.
        /// </summary>
        public DataSet DeleteCreditDistributionChildData(double CrDistributionMasterId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet source = null;
            webexception = BrasatiaException.BrasatiaException.GetInitObject();
            do
            {
                try
                {
                    DialogResult = System.Windows.Forms.DialogResult.None;
                    bool isConnect = DataBaseConnectionManager.ConnectDataBase(remoteClient, ClientDBName);

                    source = GST_CreditDistributionMaster_DALC.DeleteCreditDistributionChildData(remoteClient, CrDistributionMasterId, out webexception);
                    DataBaseConnectionManager.CloseConnection(remoteClient);
                }
                catch (SocketException socketException)
                {
                    DialogResult = ErrorHandlingUtil.ShowCommunicationErrorDialog(this, socketException);
                    if (DialogResult == DialogResult.Yes)
                        DialogResult = System.Windows.Forms.DialogResult.None;
                    else
                        ErrorHandlingUtil.CloseWebClient(this);
                }
                catch (Exception mainException)
                {
                    DialogResult errorDialoge = ErrorHandlingUtil.DisplyaMessage(this, mainException, "CMN_BLL038");
                }

            } while (DialogResult == System.Windows.Forms.DialogResult.Retry);

            return source;
        }

        /// <summary>
        /// A caught exception leaves result false, the same value the data-access call can return
        /// normally.
        /// </summary>
        public bool IsISDMasterUsed(long MasterId, out BrasatiaException.BrasatiaException webexception)
        {
            bool result = false;
            webexception = BrasatiaException.BrasatiaException.GetInitObject();
            do
            {
                try
                {
                    DialogResult = System.Windows.Forms.DialogResult.None;
                    bool isConnect = DataBaseConnectionManager.ConnectDataBase(remoteClient, ClientDBName);
                    result = GST_CreditDistributionMaster_DALC.IsISDMasterUsed(remoteClient, MasterId, out webexception);
                    DataBaseConnectionManager.CloseConnection(remoteClient);
                }
                catch (SocketException socketException)
                {
                    DialogResult = ErrorHandlingUtil.ShowCommunicationErrorDialog(this, socketException);
                    if (DialogResult == DialogResult.Yes)
                        DialogResult = System.Windows.Forms.DialogResult.None;
                    else
                        ErrorHandlingUtil.CloseWebClient(this);
                }
                catch (Exception mainException)
                {
                    DialogResult errorDialoge = ErrorHandlingUtil.DisplyaMessage(this, mainException, "CMN_BLL157");
                }

            } while (DialogResult == System.Windows.Forms.DialogResult.Retry);

            return result;
        }

        #endregion
    }
}
