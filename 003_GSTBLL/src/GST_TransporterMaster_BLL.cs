/*
 * Business layer for transporter records and their vehicle details. Callers fill the public entity
 * objects, stage them into an EntityPChild with the Add methods, and queue that child in a list.
 * InsertTransportMaster then serializes the list to bytes and hands it to TransporterMaster_DAL.
 * Every remote call sets the shared remoteClient to ClientDBName with the two-argument
 * GST_WebCnctn_WebConfigDB call, runs one data-layer call, then makes the one-argument call. A
 * socket failure asks the user through ExceptionHandling, and a Retry answer runs the whole
 * sequence again; other exceptions are reported once and the method returns its default. The
 * staging state lives in instance fields, so all add calls made on one instance land in the same
 * queue.
 */
using System;
using System.Collections.Generic;
using System.Collections;
using System.Windows.Forms;
using System.Data;
using BrasatiaException;
using GSTDALC;
using System.Data.Common;
using System.Data.Sql;
using System.Data.SqlClient;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    public partial class gst_TransporterMaster_BLL : bll_UtilFunction
    {
        #region ErrorHandeling

        BrasatiaException.BrasatiaException webexception;
        /// <summary>
        /// Answer from the last network-error dialog, which the retry loops test as their exit
        /// condition. Several methods declare a local bool named result that hides this field,
        /// which is why those methods write this.result.
        /// </summary>
        DialogResult result;

        #endregion // End of usage variables

        /// <summary>
        /// Child record being built: AddDataEntgst_TransporterMaster fills it, and
        /// AddObjEPC_TolstEPC queues it and replaces it with a fresh one.
        /// </summary>
        public EntityPChild ObjEPC;
        /// <summary>
        /// Records waiting for the next insert. The list is cleared only after the data layer
        /// reports success, so a failed insert keeps them for another attempt.
        /// </summary>
        List<EntityPChild> LstEPC;
        /// <summary>
        /// Filled by the caller before AddDataEntgst_TransporterMaster, which copies it into ObjEPC
        /// and then swaps in a new empty instance.
        /// </summary>
        public GST_TransporterMaster DataEntgst_TransporterMaster;
        /// <summary>
        /// Vehicle detail entity the caller fills before AddDataEntgst_TransporterDetails; that
        /// method replaces it after each use.
        /// </summary>
        public gst_TransporterVehicelMaster DataGST_TransporterDetails;

        public gst_TransporterMaster_BLL()
        {
            // Starts with an empty queue and blank entities, so the Add methods can be called
            // straight after construction.
            LstEPC = new List<EntityPChild>();
            ObjEPC = new EntityPChild();
            DataEntgst_TransporterMaster = new GST_TransporterMaster();
            DataGST_TransporterDetails = new gst_TransporterVehicelMaster();
        }

        public void AddDataEntgst_TransporterMaster()
        {
            // Copies the filled master entity into ObjEPC. The new instance created afterward
            // means values set for this record do not carry over to the next one.
            DataEntgst_TransporterMaster_DAL.AddDataEntgst_TransporterMaster(ObjEPC, DataEntgst_TransporterMaster);
            DataEntgst_TransporterMaster = new GST_TransporterMaster();
        }
        public void AddDataEntgst_TransporterDetails()
        {
            // Only ObjEPC's TransporterDetailsCount value is passed here, not ObjEPC itself. The
            // vehicle entity is then replaced, so each detail row starts blank.
            DataEntGgst_TransporterDetails_DAL.AddDataEntGgst_TransporterDetails(ObjEPC.TransporterDetailsCount, DataGST_TransporterDetails);
            DataGST_TransporterDetails = new gst_TransporterVehicelMaster();
        }

        public void AddObjEPC_TolstEPC()
        {
            // Appends the current ObjEPC to LstEPC. A new EntityPChild is created afterward, so
            // edits made for the next record go to a separate object.
            ObjClassArrayList_DAL.AddObjEPCToLstEPC(LstEPC, ObjEPC);
            ObjEPC = new EntityPChild();
        }


        /// <summary>
        /// Description:This method is used to InsertTransportMaster
        /// </summary>
        public bool InsertTransportMaster(out BrasatiaException.BrasatiaException webexception)
        {
            // Insert outcome returned to the caller. It stays false when any call in the try block
            // throws before the assignment.
            bool result = false;
            webexception = new BrasatiaException.BrasatiaException();

            // Repeats only while the user answers Retry to a socket error. A success, or any other
            // exception, leaves this.result at None and ends the loop.
            do
            {
                try
                {
                    // Reset at the start of each attempt, so a Retry left over from an earlier
                    // pass cannot repeat the loop by itself.
                    this.result = System.Windows.Forms.DialogResult.None;
                    // The whole queue is serialized on every pass, so a retry sends the same
                    // records again.
                    byte[] Bytes_XMlObjeEPCList = ObjClassArrayList_DAL.SerializedObject(LstEPC);
                    // Prepares remoteClient for the client database before the insert. If the
                    // insert throws, the one-argument call below is skipped.
                    bool flag = GST_InformationWindsor.GST_WebCnctn_WebConfigDB(remoteClient, ClientDBName);
                    result = TransporterMaster_DAL.Insert(remoteClient, Bytes_XMlObjeEPCList, out webexception);
                    if (result)
                    {
                        // Cleared only on success. After a false result the queued records remain,
                        // and the next call sends them together with any newly queued ones.
                        LstEPC.Clear();
                    }
                    GST_InformationWindsor.GST_WebCnctn_WebConfigDB(remoteClient);
                }
                catch (System.Net.Sockets.SocketException)
                {
                    // The dialog answer is stored in the field, so it decides whether the do-while
                    // runs again.
                    this.result = ExceptionHandling.Handle_HostNotFaund(this);
                    if (this.result == System.Windows.Forms.DialogResult.Retry)
                    {
                        this.result = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        ExceptionHandling.Handle_NetworkError(this);
                    }
                    // In a do-while, continue jumps to the condition. A Retry answer therefore
                    // starts a new attempt, and any other answer exits.
                    continue;
                }
                catch (Exception ex)
                {
                    // Nothing here sets this.result, so it is still None from the top of the try.
                    // The loop ends and the local result goes back to the caller unchanged.
                    ExceptionHandling.Handle_GeneralException(this, ex, ConstClass.ErrorMsg_Insert);
                }
            } while (this.result == System.Windows.Forms.DialogResult.Retry);
            return result;
        }

        /// <summary>
        /// Description:This method is used to IFExists
        /// </summary>
        public bool IFExists(Int64 AssesseeId, Int64 PremiseId, Int64 SingleTransporterId, string DisplayName, out BrasatiaException.BrasatiaException webexception)
        {
            bool result = false;
            webexception = new BrasatiaException.BrasatiaException();
            // Runs once, with no retry loop. On a socket error a Retry answer is turned into None,
            // so the method returns false and any new attempt is up to the caller.
            try
            {
                bool flag = GST_InformationWindsor.GST_WebCnctn_WebConfigDB(remoteClient, ClientDBName);

                // Passes the assessee, premise, transporter id and display name to the data layer
                // and returns its true or false answer. If the call throws, the answer stays
                // false.
                result = TransporterMaster_DAL.IFExists(remoteClient, AssesseeId, PremiseId, SingleTransporterId, DisplayName, out webexception);

                GST_InformationWindsor.GST_WebCnctn_WebConfigDB(remoteClient);
            }
            catch (System.Net.Sockets.SocketException)
            {
                this.result = ExceptionHandling.Handle_HostNotFaund(this);
                if (this.result == System.Windows.Forms.DialogResult.Retry)
                {
                    this.result = System.Windows.Forms.DialogResult.None;
                }
                else
                {
                    ExceptionHandling.Handle_NetworkError(this);
                }
            }
            catch (Exception ex)
            {
                ExceptionHandling.Handle_GeneralException(this, ex, ConstClass.ErrorMsg_Insert);
            }
            return result;
        }
        /// <summary>
        /// Description:This method is used to Get Transporter Master
        /// </summary>
        public DataSet GetDataTransportMaster(Int64 AssesseeId, Int64 PremiseId, out BrasatiaException.BrasatiaException webexception)
        {
            // Starts as an empty DataSet, so a failed or abandoned fetch returns a set with no
            // tables rather than null.
            DataSet DS = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    // No local variable hides the field in this method, so the plain name refers
                    // to the dialog-answer field.
                    result = System.Windows.Forms.DialogResult.None;
                    bool flag = GST_InformationWindsor.GST_WebCnctn_WebConfigDB(remoteClient, ClientDBName);

                    // The data layer fills the out exception, so the caller gets its error object
                    // on a normal return.
                    DS = TransporterMaster_DAL.Get(remoteClient, AssesseeId, PremiseId, out webexception);

                    GST_InformationWindsor.GST_WebCnctn_WebConfigDB(remoteClient);
                }
                catch (System.Net.Sockets.SocketException)
                {
                    result = ExceptionHandling.Handle_HostNotFaund(this);
                    if (result == System.Windows.Forms.DialogResult.Retry)
                    {
                        result = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        ExceptionHandling.Handle_NetworkError(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    ExceptionHandling.Handle_GeneralException(this, ex, ConstClass.ErrorMsg_Get);

                }
            } while (result == System.Windows.Forms.DialogResult.Retry);
            return DS;
        }
        /// <summary>
        /// Description:This method is used to Get InvNoTransportMaster
        /// </summary>
        public DataSet GetInvNoTransportMaster(Int64 AssesseeId, Int64 PremiseId, out BrasatiaException.BrasatiaException webexception)
        {
            // Same empty-DataSet start as GetDataTransportMaster, so callers never receive null
            // from this method.
            DataSet DS = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    result = System.Windows.Forms.DialogResult.None;
                    bool flag = GST_InformationWindsor.GST_WebCnctn_WebConfigDB(remoteClient, ClientDBName);

                    // Uses the same connection and retry pattern, but asks the data layer for
                    // GetInvNo with the assessee and premise ids.
                    DS = TransporterMaster_DAL.GetInvNo(remoteClient, AssesseeId, PremiseId, out webexception);

                    GST_InformationWindsor.GST_WebCnctn_WebConfigDB(remoteClient);
                }
                catch (System.Net.Sockets.SocketException)
                {
                    result = ExceptionHandling.Handle_HostNotFaund(this);
                    if (result == System.Windows.Forms.DialogResult.Retry)
                    {
                        result = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        ExceptionHandling.Handle_NetworkError(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    ExceptionHandling.Handle_GeneralException(this, ex, ConstClass.ErrorMsg_Get);

                }
            } while (result == System.Windows.Forms.DialogResult.Retry);
            return DS;
        }

        /// <summary>
        /// Description:This method is used to  DeleteTransporter
        /// </summary>
        public bool DeleteTransporter(Int64 AssesseeId, Int64 PremiseId, ArrayList LstInvoiceId, out BrasatiaException.BrasatiaException webexception)
        {
            // Delete outcome returned to the caller. It stays false if the delete throws or the
            // user declines Retry.
            bool result = false;
            webexception = new BrasatiaException.BrasatiaException();


            do
            {
                try
                {
                    this.result = System.Windows.Forms.DialogResult.None;
                    bool flag = GST_InformationWindsor.GST_WebCnctn_WebConfigDB(remoteClient, ClientDBName);

                    // LstInvoiceId is handed to the data layer as given. Each retry resends the
                    // same list.
                    result = TransporterMaster_DAL.DeleteTransporter(remoteClient, AssesseeId, PremiseId, LstInvoiceId, out webexception);

                    GST_InformationWindsor.GST_WebCnctn_WebConfigDB(remoteClient);
                }
                catch (System.Net.Sockets.SocketException)
                {
                    this.result = ExceptionHandling.Handle_HostNotFaund(this);
                    if (this.result == System.Windows.Forms.DialogResult.Retry)
                    {
                        this.result = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        ExceptionHandling.Handle_NetworkError(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    ExceptionHandling.Handle_GeneralException(this, ex, ConstClass.ErrorMsg_Get);
                }
            } while (this.result == System.Windows.Forms.DialogResult.Retry);
            return result;
        }

        /// <summary>
        /// Same loop and empty-DataSet start as GetDataTransportMaster. The single returned DataSet
        /// comes from GetTransporterAndVehicleMasterBoth.
        /// </summary>
        public DataSet GetDataTransportMasterAndVehicleMasterBoth(Int64 AssesseeId, Int64 PremiseId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet DS = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    result = System.Windows.Forms.DialogResult.None;
                    bool flag = GST_InformationWindsor.GST_WebCnctn_WebConfigDB(remoteClient, ClientDBName);

                    DS = TransporterMaster_DAL.GetTransporterAndVehicleMasterBoth(remoteClient, AssesseeId, PremiseId, out webexception);

                    GST_InformationWindsor.GST_WebCnctn_WebConfigDB(remoteClient);
                }
                catch (System.Net.Sockets.SocketException)
                {
                    result = ExceptionHandling.Handle_HostNotFaund(this);
                    if (result == System.Windows.Forms.DialogResult.Retry)
                    {
                        result = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        ExceptionHandling.Handle_NetworkError(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    ExceptionHandling.Handle_GeneralException(this, ex, ConstClass.ErrorMsg_Get);

                }
            } while (result == System.Windows.Forms.DialogResult.Retry);
            return DS;
        }

        public bool DeleteTransporterSingleMaster(Int64 AssesseeId, Int64 PremiseId, ArrayList LstInvoiceId, out BrasatiaException.BrasatiaException webexception)
        {
            bool result = false;
            do
            {
                // Created again at the start of every attempt, so an attempt that throws before
                // the data layer assigns it leaves a fresh object, not one from an earlier pass.
                webexception = new BrasatiaException.BrasatiaException();


                try
                {
                    this.result = System.Windows.Forms.DialogResult.None;
                    bool flag = GST_InformationWindsor.GST_WebCnctn_WebConfigDB(remoteClient, ClientDBName);

                    // Same arguments as DeleteTransporter, but the request goes to the data
                    // layer's DeleteTransporterSingleMaster.
                    result = TransporterMaster_DAL.DeleteTransporterSingleMaster(remoteClient, AssesseeId, PremiseId, LstInvoiceId, out webexception);

                    GST_InformationWindsor.GST_WebCnctn_WebConfigDB(remoteClient);
                }
                catch (System.Net.Sockets.SocketException)
                {
                    this.result = ExceptionHandling.Handle_HostNotFaund(this);
                    if (this.result == System.Windows.Forms.DialogResult.Retry)
                    {
                        this.result = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        ExceptionHandling.Handle_NetworkError(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    ExceptionHandling.Handle_GeneralException(this, ex, ConstClass.ErrorMsg_Get);
                }
            } while (this.result == System.Windows.Forms.DialogResult.Retry);
            return result;
        }
    }
}
