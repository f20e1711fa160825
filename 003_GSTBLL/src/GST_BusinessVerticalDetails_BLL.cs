/*
 * Builds GST_BusinessVerticalDetails records into a batch of EntityPChild objects, inserts the
 * batch through GST_BusinessVerticalDetails_DALC as XML bytes, and reads the stored details for an
 * assessee, premise and year. For each record, AddGST_BusinessVerticalDetailsMaster runs before
 * AddBusinessVerticalDetailsRecord, and both run before InsertBusinessVerticalDetails. Both
 * database calls use the connect, call, close sequence and a prompt-driven loop that repeats only
 * while dialog_result is OK.
 */
namespace GSTBLL
{
    using GSTDALC;
    using GSTEntity;
    using GSTUtility;
    using System;
    using System.Collections.Generic;
    using System.Data;
    using System.Net.Sockets;
    using System.Windows.Forms;
    using BrasatiaException;

    public partial class GST_BusinessVerticalDetails_BLL : bll_UtilFunction
    {
        public GST_BusinessVerticalDetails_BLL() {
            this.lstEPC = new List<EntityPChild>();
            this.objEPC = new EntityPChild();
            this.DataGST_BusinessVerticalDetails = new GST_BusinessVerticalDetails();
        }

        /// <summary>
        /// Puts the filled details entity on objEPC and replaces the field with a blank entity for
        /// the next record.
        /// </summary>
        public void AddGST_BusinessVerticalDetailsMaster() {
            GlobalFun.Populate_Object_From_UI(this.objEPC, this.DataGST_BusinessVerticalDetails);
            this.DataGST_BusinessVerticalDetails = new GST_BusinessVerticalDetails();
        }

        /// <summary>
        /// Moves objEPC into the batch and starts a new record object; without this call the entity
        /// set above is not serialized.
        /// </summary>
        public void AddBusinessVerticalDetailsRecord() {
            GlobalFun.MyAddItem(this.lstEPC, this.objEPC);
            this.objEPC = new EntityPChild();
        }

        /// <summary>
        /// After success the batch is cleared so entries are not sent twice; on failure they stay
        /// for the next try.
        /// </summary>
        public bool InsertBusinessVerticalDetails(out BrasatiaException webexception) {
            bool flag = false;
            webexception = new BrasatiaException();
            do
            {
                try
                {
                    // The connection is opened before the batch is serialized, the reverse of the
                    // order used for business places.
                    this.Connect(ClientDBName);
                    byte[] XmlController = GlobalFun.XMLSerialization(this.lstEPC);
                    flag = new GST_BusinessVerticalDetails_DALC().InsertBusinessVerticalDetails(this.remoteClient, XmlController, out webexception);
                    if (flag)
                    {
                        this.lstEPC.Clear();
                    }
                    this.CloseConnection(this.remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    // No continue is needed: after either catch branch, control falls to the while
                    // condition, which repeats only when dialog_result is OK.
                    this.dialog_result = this.Communication_Error_Exit();
                    if (this.dialog_result == DialogResult.OK)
                    {
                        this.dialog_result = DialogResult.None;
                    }
                    else
                    {
                        this.Communication_Error_Retry();
                    }
                }
                catch (Exception ex)
                {
                    this.dialog_result = this.Standard_Exception_Exit_Retry(ex, this.Get_Local_Resource(0x2a2a));
                }
            }
            while (this.dialog_result == DialogResult.OK);
            return flag;
        }

        /// <summary>
        /// set starts as an empty DataSet, so a caller gets that empty set rather than null if the
        /// loop ends before the DALC call returns.
        /// </summary>
        public DataSet GetBusinessVerticalDetailsData(double AssesseeId, double PremiseId, int fyear, out BrasatiaException webexception) {
            DataSet set = new DataSet();
            webexception = new BrasatiaException();
            do
            {
                try
                {
                    bool flag = this.Connect(ClientDBName);
                    set = new GST_BusinessVerticalDetails_DALC().GetBusinessVerticalDetailsData(this.remoteClient, AssesseeId, PremiseId, fyear, out webexception);
                    this.CloseConnection(this.remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    this.dialog_result = this.Communication_Error_Exit();
                    if (this.dialog_result == DialogResult.OK)
                    {
                        this.dialog_result = DialogResult.None;
                    }
                    else
                    {
                        this.Communication_Error_Retry();
                    }
                }
                catch (Exception ex)
                {
                    this.dialog_result = this.Standard_Exception_Exit_Retry(ex, this.Get_Local_Resource(0x2b39));
                }
            }
            while (this.dialog_result == DialogResult.OK);
            return set;
        }

        private BrasatiaException exe;
	    private DialogResult dialog_result;
	    private List<EntityPChild> lstEPC;
	    private EntityPChild objEPC;

    /// <summary>
    /// Public entity filled before AddGST_BusinessVerticalDetailsMaster; that call replaces it with
    /// a blank instance.
    /// </summary>
    public GST_BusinessVerticalDetails DataGST_BusinessVerticalDetails;
    }
}
