/*
 * Builds B1 certificate records, each a GST_CertificateB1Master parent with
 * GST_CertificateB1MasterDetails children, into GST_CertificateB1MasterList and inserts them as
 * XML bytes through GST_CertificateB1_DALC. It also reads certificate data and an address and
 * updates a delete flag. A record is built by setting the master, appending details, and then
 * calling AddBankMasterRecord to move it into the list. AddGST_CertificateB1DetailToDelete is a
 * separate path that places a details entity on objEPC and adds objEPC to the list without
 * starting a new record.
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

    public partial class GST_CertificateB1_BLL : bll_UtilFunction
    {
        /// <summary>
        /// Starts with an empty list, one blank record, and blank master and details entities to be
        /// filled.
        /// </summary>
        public GST_CertificateB1_BLL() {
            this.GST_CertificateB1MasterList = new List<EntityPChild>();
            this.objEPC = new EntityPChild();
            this.DataGST_CertificateB1Master = new GST_CertificateB1Master();
            this.DataGST_CertificateB1MasterDetails = new GST_CertificateB1MasterDetails();
        }

        /// <summary>
        /// Sets the master entity on objEPC, then replaces the field with a blank master.
        /// </summary>
        public void AddGST_CertificateB1Master() {
            GlobalFun.Populate_Object_From_UI(this.objEPC, this.DataGST_CertificateB1Master);
            this.DataGST_CertificateB1Master = new GST_CertificateB1Master();
        }

        /// <summary>
        /// Appends the details entity to objEPC.ChildEntityList; each call adds one child, in call
        /// order.
        /// </summary>
        public void AddGST_CertificateB1MasterDetails() {
            GlobalFun.MyAddItem(this.objEPC.ChildEntityList, this.DataGST_CertificateB1MasterDetails);
            this.DataGST_CertificateB1MasterDetails = new GST_CertificateB1MasterDetails();
        }

        /// <summary>
        /// objEPC is added to the list but not replaced, so it stays the object that later Add
        /// calls fill; only the details entity is renewed.
        /// </summary>
        public void AddGST_CertificateB1DetailToDelete() {
            GlobalFun.Populate_Object_From_UI(this.objEPC, this.DataGST_CertificateB1MasterDetails);
            GlobalFun.MyAddItem(this.GST_CertificateB1MasterList, this.objEPC);
            this.DataGST_CertificateB1MasterDetails = new GST_CertificateB1MasterDetails();
        }

        /// <summary>
        /// Moves objEPC into the list and starts a new record object; the list is what
        /// InsertIntoGST_CertificateB1 serializes.
        /// </summary>
        public void AddBankMasterRecord() {
            GlobalFun.MyAddItem(this.GST_CertificateB1MasterList, this.objEPC);
            this.objEPC = new EntityPChild();
        }

        /// <summary>
        /// The list keeps its entries after the call, whether or not the insert succeeds, so a
        /// second call sends them again.
        /// </summary>
        public bool InsertIntoGST_CertificateB1(out BrasatiaException webexception) {
            bool flag = false;
            webexception = new BrasatiaException();
            do
            {
                try
                {
                    // Serialized before Connect; a failure here goes to the general exception
                    // branch.
                    byte[] XmlController = GlobalFun.XMLSerialization(this.GST_CertificateB1MasterList);
                    this.Connect(ClientDBName);
                    flag = new GST_CertificateB1_DALC().GST_CertificateB1_Insert(this.remoteClient, XmlController, out webexception);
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
                    this.dialog_result = this.Standard_Exception_Exit_Retry(ex, this.Get_Local_Resource(0x2c62));
                }
            }
            while (this.dialog_result == DialogResult.OK);
            return flag;
        }

        /// <summary>
        /// webexception is a ref parameter, but the value passed in is replaced at once, so it only
        /// carries results back. An empty DataSet is returned if no attempt completes.
        /// </summary>
        public DataSet GST_CertificateB1_GetData(double Assesseeid, double PremiseId, int FYear, long AuditorId, ref BrasatiaException webexception) {
            DataSet set = new DataSet();
            webexception = new BrasatiaException();
            do
            {
                try
                {
                    bool flag = this.Connect(ClientDBName);
                    set = new GST_CertificateB1_DALC().GST_CertificateB1_GetData(this.remoteClient, Assesseeid, PremiseId, FYear, AuditorId, out webexception);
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
                    this.dialog_result = this.Standard_Exception_Exit_Retry(ex, this.Get_Local_Resource(0x290d));
                }
            }
            while (this.dialog_result == DialogResult.OK);
            return set;
        }

        /// <summary>
        /// Handles the ref exception the same way as GST_CertificateB1_GetData; the ids are long
        /// here, while GetData takes doubles.
        /// </summary>
        public DataSet GST_CertificateB1_GetAddress(long Assesseeid, long PremiseId, ref BrasatiaException webexception) {
            DataSet set = new DataSet();
            webexception = new BrasatiaException();
            do
            {
                try
                {
                    bool flag = this.Connect(ClientDBName);
                    set = new GST_CertificateB1_DALC().GST_CertificateB1_GetAddress(this.remoteClient, Assesseeid, PremiseId, out webexception);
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
                    this.dialog_result = this.Standard_Exception_Exit_Retry(ex, this.Get_Local_Resource(0x2d37));
                }
            }
            while (this.dialog_result == DialogResult.OK);
            return set;
        }

        /// <summary>
        /// Forwards the id and DelFlag unchanged to the DALC and returns false if the loop ends
        /// before the DALC result is stored; the out exception is recreated on each pass.
        /// </summary>
        public bool UpdateDelFlag(long BankId, int DelFlag, out BrasatiaException webexception) {
            bool flag = false;
            do
            {
                webexception = new BrasatiaException();
                try
                {
                    this.Connect(ClientDBName);
                    flag = new GST_CertificateB1_DALC().UpdateDelFlag(this.remoteClient, BankId, DelFlag, out webexception);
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
                    // continue moves straight to the while condition, with the same effect as
                    // falling through in the methods above.
                    continue;
                }
                catch (Exception ex)
                {
                    this.dialog_result = this.Standard_Exception_Exit_Retry(ex, this.Get_Local_Resource(0x2b39));
                    continue;
                }
            }
            while (this.dialog_result == DialogResult.OK);
            return flag;
        }

        private BrasatiaException exe;
		/// <summary>
		/// Each catch branch assigns this before the loop condition reads it, so a value from an
		/// earlier call never causes a retry.
		/// </summary>
		private DialogResult dialog_result;
        /// <summary>
        /// Public list serialized by InsertIntoGST_CertificateB1; both AddBankMasterRecord and
        /// AddGST_CertificateB1DetailToDelete add to it.
        /// </summary>
        public List<EntityPChild> GST_CertificateB1MasterList;
		private EntityPChild objEPC;

        public GST_CertificateB1Master DataGST_CertificateB1Master;

        public GST_CertificateB1MasterDetails DataGST_CertificateB1MasterDetails;

        public GST_Document DataGST_Document;
    }
}
