/*
 * Collects Tally ledger master records into a batch, sends the batch to the client database, and
 * reads the stored ledger list back as one table. A caller fills DataGST_TallyLedgerMaster and
 * calls Add_DataGST_TallyLedgerMaster_To_Parent to attach it to the current EntityPChild. It then
 * calls AddDataGST_TallyLedgerMaster to queue that entity, and finally Insert to serialize and
 * send the queue. Both remote calls use the same loop: on a SocketException the user is asked
 * through willableDBExveption, and the attempt repeats only when the answer is
 * resRetryConnecToServer.
 */
using System;
using System.Collections.Generic;
using System.Net.Sockets;
using WebtelException;
using GSTDALC;
using System.Windows.Forms;
using GSTEntity;
using System.Data;
using GSTUtility;

namespace GSTBLL
{
    public partial class GST_TallyLedgerMaster_BLL : bll_UtilFunction
    {
        private WebtelException.WebtelException objWebtelException;
        /// <summary>
        /// Holds the answer from willableDBExveption. The loop condition is reached only through
        /// the SocketException catch, which always reassigns this field first, so a value left over
        /// from an earlier call never causes a retry on its own.
        /// </summary>
        private DialogResult DR;
        public EntityPChild LedgerMaster; //this entity will contain datagst_tallyledgermaster
        private List<EntityPChild> lstLedgerMaster;
        //define data entities
        public GST_TallyLedgerMaster DataGST_TallyLedgerMaster;
        public GST_TallyLedgerMaster_BLL() : base()
        {
            lstLedgerMaster = new List<EntityPChild>();
            LedgerMaster = new EntityPChild();
            DataGST_TallyLedgerMaster = new GST_TallyLedgerMaster();
        }

        /// <summary>
        /// Attaches the filled data entity as the parent of LedgerMaster, then points the field at
        /// a fresh instance. Later writes to DataGST_TallyLedgerMaster therefore go to a new record
        /// rather than to the one just attached.
        /// </summary>
        public void Add_DataGST_TallyLedgerMaster_To_Parent()
        {
            LedgerMaster.AddDataParentToEPC(DataGST_TallyLedgerMaster);
            this.DataGST_TallyLedgerMaster = new GST_TallyLedgerMaster();          
        }

        /// <summary>
        /// Moves the current EntityPChild into the pending batch and starts an empty one. Call it
        /// after Add_DataGST_TallyLedgerMaster_To_Parent, otherwise an entity with no parent is
        /// queued.
        /// </summary>
        public void AddDataGST_TallyLedgerMaster()
        {
            lstLedgerMaster.Add(LedgerMaster);
            this.LedgerMaster = new EntityPChild();
        }

        //Business methods
        public bool Insert(out WebtelException.WebtelException webexception)
        {
            bool status = Convert.ToBoolean(resFalse);
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    // The whole batch is serialized on each attempt, so a retry resends every
                    // record collected since the last successful insert.
                    byte[] btCOMMAND_DATA = SerializeObject(lstLedgerMaster);
                     SetDataBase(remoteClient, ClientDBName);
                    status = obGST_TallyLedgerMaster_DALC.Insert_LedgerMaster(remoteClient, btCOMMAND_DATA, out webexception);
                    // The batch is emptied only on success. When the data layer returns false the
                    // records stay, so the next Insert sends them again along with any queued
                    // later.
                    if (status)
                    {
                        lstLedgerMaster.Clear();
                    }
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

                    globleWebtelException.CatchErrorMessage(this, Ex, "ColorMaster_BLL");
                    break;
                }
            } while (DR == resAbortNRetryConnecToserverMode);
            return status;
        }

        public DataTable GetLedgerListData(out WebtelException.WebtelException webexception)
        {
            DataTable DT = new DataTable();
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                     SetDataBase(remoteClient, ClientDBName);
                    DataSet DS = obGST_TallyLedgerMaster_DALC.GetLedgerListData(remoteClient, out webexception);
                    objClientService.dispose(remoteClient);



                    // Returns the table named EntityPChild when the result contains one; otherwise
                    // the empty DataTable created above is returned. The name lookup yields null
                    // for a missing table, which this check handles.
                    if (DS.Tables.Count > 0)
                    {
                        if (DS.Tables["EntityPChild"] != null)
                        {
                            DT = DS.Tables["EntityPChild"];
                        }
                    }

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

                    globleWebtelException.CatchErrorMessage(this, Ex, "ColorMaster_BLL");
                    break;
                }
            } while (DR == resAbortNRetryConnecToserverMode);
            return DT;
        }


    }

}
