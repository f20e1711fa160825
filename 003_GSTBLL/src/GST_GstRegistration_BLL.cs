/*
 * Gathers a GST registration and its existing-registration entries, which become its children,
 * into queued parent-child records; it inserts the queue as one serialized batch and lists
 * registrations for an assessee and premise. The registration must be attached as the parent
 * before any existing-registration child, because children are added to the parent held by the
 * current record. Both data calls set up the base connection, call the data layer and then call
 * OpenBaseConn, retrying only while the dialog answer stored in result is Retry.
 */
using System;
using System.Collections.Generic;
using System.Data;
using GSTEntity;
using GSTDALC;
using GSTUtility;
using WebtelException;
using System.Windows.Forms;
using System.Net.Sockets;
using System.Net.WebSockets;
using System.Reflection;



namespace GSTBLL
{
    #region GSTREGISTRATION
    public partial class GST_GstRegistration_BLL : bll_UtilFunction
    {
        WebtelException.WebtelException webexception;
        DialogResult result;

        /// <summary>
        /// Completed records waiting for InsertGST_GstRegistration.
        /// </summary>
        List<EntityPChild> lstEPC;
        /// <summary>
        /// Record in progress; it gets the registration as parent and its existing-registration
        /// children before it is queued.
        /// </summary>
        EntityPChild ObjEPC;

        public GST_GstRegistration DataGST_GstRegistration;
        public GST_ExistingRegistration DataGST_ExistingRegistration;

        public GST_GstRegistration_BLL()
        {

            lstEPC = new List<EntityPChild>();
            ObjEPC = new EntityPChild();

            DataGST_GstRegistration = new GST_GstRegistration();
            DataGST_ExistingRegistration = new GST_ExistingRegistration();
        }

        public void AddGST_GstRegistration()
        {
            this.ObjEPC.AddParent(DataGST_GstRegistration);
            // A new entity from the factory replaces the attached one, so the caller fills a fresh
            // object for the next record.
            DataGST_GstRegistration = GST_GstRegistration_Factory.CreateGST_GstRegistration();
        }

        public void AddDataToGstRegistration_ExistingRegistration()
        {
            // GetParent returns the parent set by AddGST_GstRegistration, so that call must come
            // first for this record.
            EntityParentBase objParentEntity = ObjEPC.GetParent();
            objParentEntity.AddChild(DataGST_ExistingRegistration);
            DataGST_ExistingRegistration = GST_ExistingRegistration_Factory.CreateGST_ExistingRegistration();
        }

        public void AddGST_GstRegistrationRecord()
        {
            this.lstEPC.Add(ObjEPC);
            // Queuing the record and then replacing ObjEPC means the next Add calls start a
            // separate record.
            ObjEPC = EntityPChild_Factory.CreateEntityPChild();
        }

        /// <summary>
        /// Sends every record queued since the last successful insert, which clears the list.
        /// Returns false on failure or after a caught exception.
        /// </summary>
        public bool InsertGST_GstRegistration(out WebtelException.WebtelException webexception)
        {
            bool Status = false;

            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    // Serialized inside the loop, so a retry after a socket error sends the same
                    // list again.
                    byte[] b64Xml = Util.SerializeEntityPChild(this.lstEPC);
                    bool BaseConnection = SetBaseConnectompen(remoteClient, ClientDBName);
                    Status = clsGST_GstRegistration.InsertGST_GstRegistration(remoteClient, b64Xml, out webexception);
                    if (Status)
                    {
                        this.lstEPC.Clear();
                    }
                    OpenBaseConn(remoteClient);
                }
                catch (System.Net.Sockets.SocketException e)
                {
                    // A Retry answer runs the serialize-and-insert step again; Cancel becomes No
                    // and stops the loop; any other answer also stops it, after the delegate is
                    // re-initialized.
                    this.result = GSTCommonSystem.ObjSocketExceptionDialogResult(this);
                    if (this.result == DialogResult.Cancel)
                    {
                        this.result = DialogResult.No;
                    }
                    else
                    {
                        this.InitializeDataBaseMethodInvokeDelegate();
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    // Sets result to No so this path ends the loop after the message is shown.
                    DialogResult ret_result = Util.ExceptionMessageShow(this, ex, MethodInfo.GetCurrentMethod().Name);
                    this.result = DialogResult.No;
                    continue;
                }
                break;
            } while (this.result == DialogResult.Retry);
            return Status;
        }

        public DataSet GetDataGstRegistrationlist(
         double Assesseeid,
         double PremiseId,

         out WebtelException.WebtelException webexception)
        {
            // Returned empty when no attempt gets a result, so an empty DataSet alone does not
            // tell a failed call apart from one that found no rows.
            DataSet dt = new DataSet();
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    bool BaseConnection = SetBaseConnectompen(remoteClient, ClientDBName);
                    // Both ids are passed as doubles straight to the data layer; this layer does
                    // not check them.
                    dt = clsGST_GstRegistration.GetGstRegistration(
                        remoteClient, Assesseeid,
                        PremiseId,

                        out webexception);
                    OpenBaseConn(remoteClient);
                }
                catch (System.Net.Sockets.SocketException e)
                {
                    this.result = GSTCommonSystem.ObjSocketExceptionDialogResult(this);
                    if (this.result == DialogResult.Cancel)
                    {
                        this.result = DialogResult.No;
                    }
                    else
                    {
                        this.InitializeDataBaseMethodInvokeDelegate();
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    // This path sets result to No, so a general exception is shown once and the
                    // call is not repeated.
                    DialogResult ret_result = Util.ExceptionMessageShow(this, ex, MethodInfo.GetCurrentMethod().Name);
                    this.result = DialogResult.No;
                    continue;
                }
                break;
            } while (this.result == DialogResult.Retry);

            return dt;
        }
    }
    #endregion
}
