using System;
using System.Collections.Generic;
using System.Linq;
using System.Net.Sockets;
using System.Windows.Forms;
using WebtelException;
using GSTDALC;
using GSTEntity;
using System.Data;

namespace GSTBLL
{
    /// <summary>
    /// Builds transfer-log batches. A record can hold a transfer log parent, or a purchase master
    /// parent with item rows under it.
    /// </summary>
    public partial class GST_TransferLog_BLL : bll_UtilFunction
    {
        private WebtelException.WebtelException objWebtelException;
        private DialogResult DR;
        //define client entities
        public EntityPChild TransferLogRegister; //this entity will contain datagst_transferlog and child 2(purchase entry (purchase master and purchase item))
        /// <summary>
        /// Shared by InsertTransferLogMaster and UpdateTransferLogMaster. Both send every record
        /// collected.
        /// </summary>
        private List<EntityPChild> lstTransferLogRegister;
        //define data entities
        public GST_TransferLog DataEntGST_TransferLog;
        /// <summary>
        /// Purchase master data goes out in the same batch as the transfer log records.
        /// </summary>
        public GST_2purchaseregistermaster Data_PurchaseMaster;
        public GST_2itemwisepurchaseregister Data_PurchaseItem;
        public GST_TransferLog_BLL()
            : base()
        {
            //Store entities infrmation here
            lstTransferLogRegister = new List<EntityPChild>();
            TransferLogRegister = new EntityPChild();
            DataEntGST_TransferLog = new GST_TransferLog();
            Data_PurchaseMaster = new GST_2purchaseregistermaster();
            Data_PurchaseItem = new GST_2itemwisepurchaseregister();
        }
        //Parent
        public void AddDataGST_TransferLog_Parent()
        {
            // Attaches the log entity, then replaces it. The record stays open until
            // AddTransferLogRecord is called.
            TransferLogRegister.AddDataParentToEPC(DataEntGST_TransferLog);  //store entity child 1 data to client entity
            DataEntGST_TransferLog = new GST_TransferLog();
        }
        public void AddTransferLogRecord()
        {
            // Closes the current record into the batch and starts a new one.
            lstTransferLogRegister.Add(TransferLogRegister); //append client entity to collection of client entities
            TransferLogRegister = new EntityPChild();
        }
        //1st Child
        public void AddPurchaseMasterToParent()
        {
            // Unlike the log path, this step also closes the record. It appends the record to the
            // batch and starts a new one straight away.
            TransferLogRegister.AddDataParentToEPC(Data_PurchaseMaster);  //store entity child 1 data to client entity
            Data_PurchaseMaster = new GST_2purchaseregistermaster(); //clear data entities 1
            lstTransferLogRegister.Add(TransferLogRegister); //append client entity to collection of client entities
            TransferLogRegister = new EntityPChild();
        }
        //2nd Child
        public void AddPurchaseItem()
        {
            // Adds the item under the last child of the current record. Which record that is
            // depends on when this is called relative to AddPurchaseMasterToParent.
            TransferLogRegister.GetLastChildInAll().AddChildToEPC(Data_PurchaseItem);  //store entity child 2 data to client entity
            Data_PurchaseItem = new GST_2itemwisepurchaseregister(); //clear data entities 1
        }

        //Business methods
        public bool InsertTransferLogMaster(out WebtelException.WebtelException webexception)
        {
            // Stays false if the DALC insert is never reached.
            bool status = Convert.ToBoolean(resFalse);
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {

                    // Sends log and purchase records together in one serialized list.
                    byte[] btCOMMAND_DATA = SerializeObject(lstTransferLogRegister); //convert client entity data to byte stream
                     SetDataBase(remoteClient, ClientDBName);
                    status = objGST_TransferLog_DALC.InsertTransferLogMaster(remoteClient, btCOMMAND_DATA, out webexception); //perform insert operation.
                    objClientService.dispose(remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    //SocketException = a error tracking when disconnected from netowrk  of failure occured during socket communication
                    DR = willableDBExveption();
                    if (DR == resRetryConnecToServer) //If the connection to the server was lost or failure occurred 
                       
                        DR = resAbortNRetryConnecToserverMode;
                    else
                       
                        throwSocketExceptionResult();
                }
                catch (Exception Ex)
                {

                    globleWebtelException.CatchErrorMessage(this, Ex, "GST_TransferLog_BLL");
                    break;
                }
            } while (DR == resAbortNRetryConnecToserverMode);
            return status;
        }

       //Define: Update Master data
        public bool UpdateTransferLogMaster(out WebtelException.WebtelException webexception)
        {
            // Same batch as the insert. Only the DALC operation differs.
            bool status = Convert.ToBoolean(resFalse);
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    // Reserialized on each retry.
                    byte[] btCOMMAND_DATA = SerializeObject(lstTransferLogRegister); //convert client entity data to byte stream
                     SetDataBase(remoteClient, ClientDBName);
                    status = objGST_TransferLog_DALC.UpdateTransferLogMaster(remoteClient, btCOMMAND_DATA, out webexception); //perform update operation.
                    objClientService.dispose(remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    //SocketException = a error tracking when disconnected from netowrk  of failure occured during socket communication
                    DR = willableDBExveption();
                    if (DR == resRetryConnecToServer) //If the connection to the server was lost or failure occurred 
                       
                        DR = resAbortNRetryConnecToserverMode;
                    else
                       
                        throwSocketExceptionResult();
                }
                catch (Exception Ex)
                {

                    globleWebtelException.CatchErrorMessage(this, Ex, "GST_TransferLog_BLL");
                    break;
                }
            } while (DR == resAbortNRetryConnecToserverMode);
            return status;

        }

        //get records from the database according to passing parameter
        public DataSet GetTransferLogData(out WebtelException.WebtelException webexception)
        {
            // Empty DataSet is returned when no result is assigned.
            DataSet DS = new DataSet();
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    SetDataBase(remoteClient, ClientDBName);
                    DS = objGST_TransferLog_DALC.GetTransferLogData(remoteClient, out webexception);
                    objClientService.dispose(remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    //SocketException = a error tracking when disconnected from netowrk  of failure occured during socket communication
                    DR = willableDBExveption();
                    if (DR == resRetryConnecToServer) //If the connection to the server was lost or failure occurred 
                       
                        DR = resAbortNRetryConnecToserverMode;
                    else
                       
                        throwSocketExceptionResult();
                }
                catch (Exception Ex)
                {

                    globleWebtelException.CatchErrorMessage(this, Ex, "GST_TransferLog_BLL");
                    break;
                }
            } while (DR == resAbortNRetryConnecToserverMode);
            return DS;


        }

       


    }
}
