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
    /// <summary>
    /// Collects GST_TdsTcs2x rows, one per record, for a batch insert, and reads the current
    /// month's data.
    /// </summary>
    public partial class GST_TdsTcs2x_BLL : bll_UtilFunction
    {
        private WebtelException.WebtelException objWebtelException;
        private DialogResult DR;
        //define client entities
        private List<EntityPChild> lstEPC;
        /// <summary>
        /// Private, unlike the other classes. Callers fill the entity only through DataGST_TdsTcs2x
        /// and the two Add methods.
        /// </summary>
        private EntityPChild ObjEPC;
        
        //define data entities
        
        public GST_TdsTcs2x DataGST_TdsTcs2x;
        public GST_TdsTcs2x_BLL()
            : base()
        {
            //Store entities infrmation here
            lstEPC = new List<EntityPChild>();
            ObjEPC = new EntityPChild();
            DataGST_TdsTcs2x = new GST_TdsTcs2x();
        }

        /// <summary>
        /// Attaches the current row to the record and starts a new data entity, so the next row
        /// does not overwrite this one.
        /// </summary>
        public void AddGST_TdsTcs2x()
        {
            ObjEPC.AddDataParentToEPC(DataGST_TdsTcs2x);  //store entity child 1 data to client entity
             DataGST_TdsTcs2x = new GST_TdsTcs2x();
        }
        /// <summary>
        /// Moves the record into the batch. Rows never moved here are not inserted.
        /// </summary>
        public void AddGST_TdsTcs2xRecord()
        {
            this.lstEPC.Add(ObjEPC); //append client entity to collection of client entities
             this.ObjEPC = new EntityPChild();
        }
        
        //Business methods
        public bool InsertGST_TdsTcs2x(out WebtelException.WebtelException webexception)
        {
            // Returns false unless the DALC reports success.
            bool status = Convert.ToBoolean(resFalse);
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    // Serialized within the loop, so a retried insert sends the complete current
                    // batch.
                    byte[] objByte = SerializeObject(lstEPC); //convert client entity data to byte stream
                    SetDataBase(remoteClient, ClientDBName);
                    
                    status = objGST_TdsTcs2x_DALC.InsertGST_TdsTcs2x(remoteClient, objByte, out webexception); //perform insert operation.
                    if (status)
                    {
                        this.lstEPC.Clear();
                    }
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

                    globleWebtelException.CatchErrorMessage(this, Ex, "GST_TdsTcs2x_BLL");
                    break;
                }
            } while (DR == resAbortNRetryConnecToserverMode);
            return status;
        }
        
        //get records from the database according to passing parameter
        public DataSet GetCurrentMonthData(long AssesseeId,long PremiseId,int Fyear,int MonthId, out WebtelException.WebtelException webexception)
        {
            
            // Empty DataSet default for callers when the query does not complete.
            DataSet DS = new DataSet();
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    SetDataBase(remoteClient, ClientDBName);
                    DS = objGST_TdsTcs2x_DALC.GetCurrentMonthData(remoteClient,AssesseeId,PremiseId,Fyear,MonthId, out webexception);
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

                    globleWebtelException.CatchErrorMessage(this, Ex, "GST_TdsTcs2x_BLL");
                    break;
                }
            } while (DR == resAbortNRetryConnecToserverMode);
            
            return DS;
           
           
        }

        
    }

}
