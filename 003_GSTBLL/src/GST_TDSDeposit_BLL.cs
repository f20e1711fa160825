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
    /// Builds deposit records, each with one master as parent and detail rows under it, and sends
    /// them as a single batch.
    /// </summary>
    public partial class GST_TDSDeposit_BLL : bll_UtilFunction
    {
        private WebtelException.WebtelException objWebtelException;
        private DialogResult DR;
        //define client entities
        public EntityPChild ObjEPC; //this entity will contain datagst_tdsdepositmaster and datagst_tdsdepositdetails
        /// <summary>
        /// Pending records. They are only serialized when InsertTDSDeposit is called.
        /// </summary>
        private List<EntityPChild> lstEPC;
        //define data entities
        public GST_TDSDepositmaster DataEntGST_TDSDepositmaster;
        public GST_TDSDepositdetails DataEntGST_TDSDepositdetails;
        public GST_TDSDeposit_BLL()
            : base()
        {
            //Store entities infrmation here
            lstEPC = new List<EntityPChild>();
            ObjEPC = new EntityPChild();
            DataEntGST_TDSDepositmaster = new GST_TDSDepositmaster();
            DataEntGST_TDSDepositdetails = new GST_TDSDepositdetails();
        }
        //Parent
        public void AddDataEntgst_tdsdepositmaster_ToObjEPC_Parent()
        {
            // The master must be attached before any details, because the details are added under
            // the last child of this record.
            ObjEPC.AddDataParentToEPC(DataEntGST_TDSDepositmaster);  //store entity child 1 data to client entity
            DataEntGST_TDSDepositmaster = new GST_TDSDepositmaster();
        }
        //Child
        public void AddDataEntgst_tdsdepositmaster_ToObjEPC_child()
        {
            // Adds the details under the most recently added child. Calling this before a master
            // has been attached leaves it nothing to attach to.
            ObjEPC.GetLastChildInAll().AddChildToEPC(DataEntGST_TDSDepositdetails);  //store entity  data to client entity
            // Gives a new details entity, so each detail row added is a separate object.
            DataEntGST_TDSDepositdetails = new GST_TDSDepositdetails(); //clear data entities 1
        }
        public void AddObjEPC_TolstEPC()
        {
            // Completes the current record. Details added after this go into the next record.
            lstEPC.Add(ObjEPC); //append client entity to collection of client entities
            this.ObjEPC = new EntityPChild();
        }

        //Business methods
        public bool InsertTDSDeposit(out WebtelException.WebtelException webexception)
        {
            // Stays false unless the DALC insert returns true.
            bool status = Convert.ToBoolean(resFalse);
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    // Serialized inside the loop, so each retry sends the batch as it stands at
                    // that moment.
                    byte[] btCOMMAND_DATA = SerializeObject(lstEPC); //convert client entity data to byte stream
                    SetDataBase(remoteClient, ClientDBName);
                    status = objGST_TDSDeposit_DALC.InsertTDSDeposit(remoteClient, btCOMMAND_DATA, out webexception); //perform insert operation.
                    if (status)
                    {
                        lstEPC.Clear();
                    }
                    objClientService.dispose(remoteClient);                    
                    // Success exits here. Only a SocketException followed by a retry answer goes
                    // around again.
                    break;
                }
                catch (SocketException)
                {
                    //SocketException = a error tracking when disconnected from netowrk  of failure occured during socket communication
                    DR = willableDBExveption();
                    // Any answer other than retry goes to throwSocketExceptionResult, and the loop
                    // condition is not satisfied by this branch.
                    if (DR == resRetryConnecToServer) //If the connection to the server was lost or failure occurred 
                       
                        DR = resAbortNRetryConnecToserverMode;
                    else
                       
                        throwSocketExceptionResult();
                }
                catch (Exception Ex)
                {

                    globleWebtelException.CatchErrorMessage(this, Ex, "GST_TDSDeposit_BLL");
                    break;
                }
            } while (DR == resAbortNRetryConnecToserverMode);
            return status;
        }

        //get records from the database according to passing parameter
        public DataSet GetDataTDSDepositById(double id,int Fyear,int MonthId,double Assesseeid,double PremiseId, out WebtelException.WebtelException webexception)
        {
            // Starts as an empty DataSet, so callers get a non-null value when the call does not
            // complete.
            DataSet DS = new DataSet();
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    SetDataBase(remoteClient, ClientDBName);
                    // The argument order differs from this method's own signature. Id goes last.
                    DS = objGST_TDSDeposit_DALC.GetDataTDSDepositById(remoteClient,Fyear,MonthId,Assesseeid,PremiseId,id, out webexception);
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

                    globleWebtelException.CatchErrorMessage(this, Ex, "GST_TDSDeposit_BLL");
                    break;
                }
            } while (DR == resAbortNRetryConnecToserverMode);

            return DS;


        }

        //get records from the database according to passing parameter
        public DataSet GetDataTDSDepositList(int Fyear, int MonthId, double Assesseeid, double PremiseId, out WebtelException.WebtelException webexception)
        {
            // An empty DataSet is returned if no DALC result is assigned.
            DataSet DS = new DataSet();
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {

                    // Each attempt reselects the client database before querying.
                    SetDataBase(remoteClient, ClientDBName);
                    DS = objGST_TDSDeposit_DALC.GetDataTDSDepositList(remoteClient, Fyear, MonthId, Assesseeid, PremiseId, out webexception);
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

                    globleWebtelException.CatchErrorMessage(this, Ex, "GST_TDSDeposit_BLL");
                    break;
                }
            } while (DR == resAbortNRetryConnecToserverMode);

            return DS;


        }

    }

}
