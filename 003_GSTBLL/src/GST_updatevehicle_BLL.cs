/*
 * Business layer for the gst_ewaybillupdatevehicle entity. Addgst_ewaybillupdatevehicle copies the
 * entity into ObjEPC, and AddPartyMasterRecord queues ObjEPC in LstEPC. Insertupdatevehicle then
 * serializes the queue and sends it through dal_updatevehicle, clearing it only on success. The
 * two Add methods are meant to run in that order before the insert. Skipping the first queues an
 * empty child, and skipping the second leaves the queue without the record. A socket error can be
 * retried by the user; other exceptions are reported once.
 */
using System;
using System.Collections.Generic;
using BrasatiaException;
using GSTDALC;
using System.Windows.Forms;
using GSTEntity;
using System.Data.Common;
using System.Data.SqlClient;

namespace GSTBLL
{
    public partial class GST_updatevehicle_BLL : bll_UtilFunction
    {
        #region Error Handling
        BrasatiaException.BrasatiaException webexception;
        /// <summary>
        /// Answer from the last network-error dialog. It is written as this.result in
        /// Insertupdatevehicle, where a local bool hides it.
        /// </summary>
        DialogResult result;

        #endregion //End Of Error Handling
        // Assets List Will declare here
        List<EntityPChild> LstEPC;
        /// <summary>
        /// Child record filled by Addgst_ewaybillupdatevehicle and queued by AddPartyMasterRecord.
        /// </summary>
        EntityPChild ObjEPC;

        //Entities Will declare here
        public gst_ewaybillupdatevehicle Datagst_ewaybillupdatevehicle;

        public GST_updatevehicle_BLL()
        {
            LstEPC = new List<EntityPChild>();
            ObjEPC = new EntityPChild();
            Datagst_ewaybillupdatevehicle = new gst_ewaybillupdatevehicle();

        }


        /// <summary>
        /// Description:This method is For Update Vehicle details
        /// </summary>
        public void Addgst_ewaybillupdatevehicle()
        {
            // Copies the entity into ObjEPC, then replaces the entity so the next update starts
            // blank.
            GST_updatevehicle_DAL.AddTogst_udatevehicle(ObjEPC, Datagst_ewaybillupdatevehicle);
            Datagst_ewaybillupdatevehicle = new gst_ewaybillupdatevehicle();
        }

        public void AddPartyMasterRecord()
        {
            // Queues the filled child under this name and creates a new one for the next record.
            ObjClassArrayList_DAL.AddObjEPCToLstEPC(LstEPC, ObjEPC);
            ObjEPC = new EntityPChild();
        }
        /// <summary>
        /// Description:This method is used to Update The Vehicle Number
        /// </summary>
        public bool Insertupdatevehicle(out BrasatiaException.BrasatiaException webexception)
        {

            // Local outcome that hides the dialog field. It stays false if the call throws.
            bool result = false;
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    this.result = System.Windows.Forms.DialogResult.None;
                    // The whole queue is serialized on every attempt, so a retry resends the same
                    // updates.
                    byte[] Bytes_XMlObjeEPCList = ObjClassArrayList_DAL.SerializedObject(LstEPC);
                    bool flag = GST_InformationWindsor.GST_WebCnctn_WebConfigDB(remoteClient, ClientDBName);
                    result = dal_updatevehicle.Insertupdatevehicle(remoteClient, Bytes_XMlObjeEPCList, out webexception);
                    if (result)
                    {
                        // Only a successful call empties the queue. Failed updates stay queued for
                        // the next call.
                        LstEPC.Clear();
                    }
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
                    // continue jumps to the while test. A Retry answer starts a new attempt, and
                    // any other answer exits.
                    continue;
                }
                catch (Exception ex)
                {
                    // this.result is still None here, so the loop ends and false is returned.
                    ExceptionHandling.Handle_GeneralException(this, ex, ConstClass.ErrorMsg_Insert);
                }
            } while (this.result == System.Windows.Forms.DialogResult.Retry);
            return result;

        }
    }
}
