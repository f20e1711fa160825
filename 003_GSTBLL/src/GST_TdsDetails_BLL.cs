/*
 * Builds a batch of TDS detail records and sends it to the client database for insert or update,
 * and runs lookups that read TDS and purchase data back as DataSets. A caller fills
 * DataEntgst_TDSDetails, calls AddDataEntgst_TDSDetails_ToObjEPC_Parent, then calls
 * AddObjEPC_TolstEPC for each record; InsertTDSDetails and UpdateTDSDetails both serialize the
 * whole lstEPC. Every remote call first selects ClientDBName on remoteClient through SetDataBase,
 * then passes the client to objClientService.dispose afterwards. On a SocketException the user is
 * asked through willableDBExveption, and the same call is repeated only when the answer is
 * resRetryConnecToServer. Any other exception goes to globleWebtelException and the method's
 * starting value is returned.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net.Sockets;
using WebtelException;
using GSTDALC;
using System.Windows.Forms;
using GSTEntity;
using System.Data;

namespace GSTBLL
{
    public partial class GST_TdsDetails_BLL : bll_UtilFunction
    {
        private WebtelException.WebtelException objWebtelException;
        /// <summary>
        /// Answer from willableDBExveption that drives every do-while below. Because the try block
        /// and the general catch both break, the condition is only tested right after the
        /// SocketException catch has reassigned this field.
        /// </summary>
        private DialogResult DR;
        //define client entities
        public EntityPChild ObjEPC; //this entity will contain datagst_tdsdetails
        /// <summary>
        /// Pending batch shared by InsertTDSDetails and UpdateTDSDetails. Neither method clears it,
        /// so queued records remain after either call and are included in the next one.
        /// </summary>
        private List<EntityPChild> lstEPC;
        //define data entities
        public GST_TdsDetails DataEntgst_TDSDetails;
        public GST_TdsDetails_BLL()
            : base()
        {
            //Store entities infrmation here
            lstEPC = new List<EntityPChild>();
            ObjEPC = new EntityPChild();
            DataEntgst_TDSDetails = new GST_TdsDetails();
        }
        /// <summary>
        /// Attaches the filled record as parent of the current EntityPChild, then replaces the
        /// field with a fresh instance so further edits start a new record instead of changing the
        /// attached one.
        /// </summary>
        public void AddDataEntgst_TDSDetails_ToObjEPC_Parent()
        {
            ObjEPC.AddDataParentToEPC(DataEntgst_TDSDetails);  //store entity child 1 data to client entity
             DataEntgst_TDSDetails = new GST_TdsDetails();
        }
      
        /// <summary>
        /// Queues the current EntityPChild and starts an empty one. Without this step the parent
        /// added above never reaches lstEPC and is not sent.
        /// </summary>
        public void AddObjEPC_TolstEPC()
        {
            this.lstEPC.Add(ObjEPC); //append client entity to collection of client entities
             this.ObjEPC = new EntityPChild();
        }
              
        //Business methods
        public bool InsertTDSDetails(out WebtelException.WebtelException webexception)
        {
            // Stays the result when the general catch ends the loop before the data layer returns.
            bool status = Convert.ToBoolean(resFalse);
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    // Serialized inside the loop, so a retry sends lstEPC as it stands at that
                    // moment.
                    byte[] objByte = SerializeObject(lstEPC); //convert client entity data to byte stream
                     SetDataBase(remoteClient, ClientDBName);
                    status = objGST_TdsDetails_DALC.InsertTDSDetails(remoteClient, objByte, out webexception); //perform insert operation.
                    objClientService.dispose(remoteClient);                    
                    break;
                }
                catch (SocketException)
                {
                    //SocketException = a error tracking when disconnected from netowrk  of failure occured during socket communication
                    DR = willableDBExveption();
                    // Only a retry answer keeps the loop running, by setting DR to the value the
                    // while condition tests. Any other answer goes to throwSocketExceptionResult.
                    if (DR == resRetryConnecToServer) //If the connection to the server was lost or failure occurred 
                       
                        DR = resAbortNRetryConnecToserverMode;
                    else
                       
                        throwSocketExceptionResult();
                }
                catch (Exception Ex)
                {

                    globleWebtelException.CatchErrorMessage(this, Ex, "GST_TdsDetails_BLL");
                    break;
                }
            } while (DR == resAbortNRetryConnecToserverMode);
            return status;
        }

        /// <summary>
        /// Same flow as InsertTDSDetails but calls the update operation. It sends the same lstEPC,
        /// so the edited records must be queued through the two Add methods beforehand, and records
        /// from an earlier insert are still in the list.
        /// </summary>
        public bool UpdateTDSDetails(out WebtelException.WebtelException webexception)
        {
            bool status = Convert.ToBoolean(resFalse);
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    byte[] objByte = SerializeObject(lstEPC); //convert client entity data to byte stream
                     SetDataBase(remoteClient, ClientDBName);
                    status = objGST_TdsDetails_DALC.UpdateTDSDetails(remoteClient, objByte, out webexception); //perform update operation.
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

                    globleWebtelException.CatchErrorMessage(this, Ex, "GST_TdsDetails_BLL");
                    break;
                }
            } while (DR == resAbortNRetryConnecToserverMode);
            return status;
        }
        
        //get records from the database according to passing parameter
        public DataSet GetDataTdsDetailsForDeposit(int Fyear,int MonthId,double Assesseeid,double PremiseId, out WebtelException.WebtelException webexception)
        {
            // Empty DataSet returned if the general catch ends the loop; otherwise replaced by the
            // data layer's result.
            DataSet DS = new DataSet();
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    SetDataBase(remoteClient, ClientDBName);
                    // Passes Fyear and MonthId before AssesseeId and PremiseId. This differs from
                    // the purchase and TDS lookups below, which put AssesseeId and PremiseId
                    // first.
                    DS = objGST_TdsDetails_DALC.GetDataTdsDetailsForDeposit(remoteClient,Fyear,MonthId,Assesseeid,PremiseId, out webexception);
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

                    globleWebtelException.CatchErrorMessage(this, Ex, "GST_TdsDetails_BLL");
                    break;
                }
            } while (DR == resAbortNRetryConnecToserverMode);
            return DS;
        }

        /// <summary>
        /// Filters purchases by assessee, premise, party, year and month. InvList is handed to the
        /// data layer unchanged as one string.
        /// </summary>
        public DataSet GetPurchaseList(double AssesseeId, double PremiseId, double PartyMasterId, int Fyear, int MonthId, string InvList,ref WebtelException.WebtelException webexception)
        {
           
            DataSet DS = new DataSet();
            // webexception is taken by ref, but the caller's instance is replaced here, so it
            // behaves like an out argument.
            webexception = new WebtelException.WebtelException();

            do
            {
                try
                {
                    SetDataBase(remoteClient, ClientDBName);
                    DS = objGST_TdsDetails_DALC.GetPurchaseList(remoteClient, AssesseeId, PremiseId, PartyMasterId, Fyear, MonthId,InvList, out webexception);
                    objClientService.dispose(remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    DR = willableDBExveption();
                    if (DR == resRetryConnecToServer)
                        DR = resAbortNRetryConnecToserverMode;
                    else
                        throwSocketExceptionResult();
                }
                catch (Exception Ex)
                {
                    globleWebtelException.CatchErrorMessage(this, Ex, "GST_TdsDetails_BLL");
                    break;
                }
            }
            while (DR == resAbortNRetryConnecToserverMode);
            
            return DS;
        }

        /// <summary>
        /// Same lookup as GetPurchaseList with Contract_no added as a further filter. Contract_no
        /// and InvList are passed in that order after MonthId.
        /// </summary>
        public DataSet GetTDSDetailsByContractNo(double AssesseeId, double PremiseId, double PartyMasterId, int Fyear, int MonthId, string Contract_no,string InvList, ref WebtelException.WebtelException webexception)
        {
           
            DataSet DS = new DataSet();
            webexception = new WebtelException.WebtelException();

            do
            {
                try
                {
                    SetDataBase(remoteClient, ClientDBName);
                    DS = objGST_TdsDetails_DALC.GetTDSDetailsByContractNo(remoteClient, AssesseeId, PremiseId, PartyMasterId, Fyear, MonthId, Contract_no,InvList, out webexception);
                    objClientService.dispose(remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    DR = willableDBExveption();
                    if (DR == resRetryConnecToServer)
                        DR = resAbortNRetryConnecToserverMode;
                    else
                        throwSocketExceptionResult();
                }
                catch (Exception Ex)
                {
                    globleWebtelException.CatchErrorMessage(this, Ex, "GST_TdsDetails_BLL");
                    break;
                }
            }
            while (DR == resAbortNRetryConnecToserverMode);
            
            return DS;
        }
        /// <summary>
        /// Fetches by Id within the given assessee, premise, year and month; Id is the last
        /// argument passed to the data layer, after MonthId.
        /// </summary>
        public DataSet GetTDSDetailsById(double AssesseeId, double PremiseId, int Fyear, int MonthId, double Id, ref WebtelException.WebtelException webexception)
        {
           
            DataSet DS = new DataSet();
            webexception = new WebtelException.WebtelException();

            do
            {
                try
                {
                    SetDataBase(remoteClient, ClientDBName);
                    DS = objGST_TdsDetails_DALC.GetTDSDetailsById(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, Id, out webexception);
                    objClientService.dispose(remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    DR = willableDBExveption();
                    if (DR == resRetryConnecToServer)
                        DR = resAbortNRetryConnecToserverMode;
                    else
                        throwSocketExceptionResult();
                }
                catch (Exception Ex)
                {
                    globleWebtelException.CatchErrorMessage(this, Ex, "GST_TdsDetails_BLL");
                    break;
                }
            }
            while (DR == resAbortNRetryConnecToserverMode);

            return DS;
        }
            
        /// <summary>
        /// Lists TDS details for an assessee, premise, year and month with no party or invoice
        /// filter. Like the other lookups, it returns an empty DataSet when the general catch ends
        /// the loop.
        /// </summary>
        public DataSet GetTDSDetailsList(double AssesseeId, double PremiseId,  int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
           
            DataSet DS = new DataSet();
            webexception = new WebtelException.WebtelException();

            do
            {
                try
                {
                    SetDataBase(remoteClient, ClientDBName);
                    DS = objGST_TdsDetails_DALC.GetTDSDetailsList(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);
                    objClientService.dispose(remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    DR = willableDBExveption();
                    if (DR == resRetryConnecToServer)
                        DR = resAbortNRetryConnecToserverMode;
                    else
                        throwSocketExceptionResult();
                }
                catch (Exception Ex)
                {
                    globleWebtelException.CatchErrorMessage(this, Ex, "GST_TdsDetails_BLL");
                    break;
                }
            }
            while (DR == resAbortNRetryConnecToserverMode);

            return DS;
        }
    }

}
