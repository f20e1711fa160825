/*
 * Builds B2 certificate records, each a GST_CertificateB2Master parent with
 * GST_CertificateB2MasterDetails children, into GST_CertificateB2MasterList, inserts the list as
 * XML bytes through GST_CertificateB2_DALC, and reads certificate data and an address. For each
 * record, the master is set on objEPC, details are appended to its ChildEntityList, and
 * AddGST_CertificateB2Record moves it into the list. Each database method connects to
 * ClientDBName, makes one DALC call with remoteClient and closes. On an exception it prompts the
 * user and repeats only while dialog_result is OK.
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

    public partial class GST_CertificateB2_BLL : bll_UtilFunction
    {
        /// <summary>
        /// Starts with an empty list, one blank record, and blank master and details entities to be
        /// filled.
        /// </summary>
        public GST_CertificateB2_BLL() {
            this.GST_CertificateB2MasterList = new List<EntityPChild>();
            this.objEPC = new EntityPChild();
            this.DataGST_CertificateB2Master = new GST_CertificateB2Master();
            this.DataGST_CertificateB2MasterDetails = new GST_CertificateB2MasterDetails();
        }

        /// <summary>
        /// Sets the master entity on objEPC and renews the field so the next record starts blank.
        /// </summary>
        public void AddGST_CertificateB2Master() {
            GlobalFun.Populate_Object_From_UI(this.objEPC, this.DataGST_CertificateB2Master);
            this.DataGST_CertificateB2Master = new GST_CertificateB2Master();
        }

        /// <summary>
        /// Appends one details child to objEPC.ChildEntityList per call, in call order.
        /// </summary>
        public void AddGST_CertificateB2MasterDetails() {
            GlobalFun.MyAddItem(this.objEPC.ChildEntityList, this.DataGST_CertificateB2MasterDetails);
            this.DataGST_CertificateB2MasterDetails = new GST_CertificateB2MasterDetails();
        }

        /// <summary>
        /// Adds objEPC to the list without replacing it, so objEPC stays the object later Add calls
        /// fill; only the details entity is renewed.
        /// </summary>
        public void AddGST_CertificateB2DetailToDelete() {
            GlobalFun.Populate_Object_From_UI(this.objEPC, this.DataGST_CertificateB2MasterDetails);
            GlobalFun.MyAddItem(this.GST_CertificateB2MasterList, this.objEPC);
            this.DataGST_CertificateB2MasterDetails = new GST_CertificateB2MasterDetails();
        }

        /// <summary>
        /// Moves the finished record into the list and starts a new objEPC; records not moved here
        /// are not sent by InsertIntoGST_CertificateB2.
        /// </summary>
        public void AddGST_CertificateB2Record() {
            GlobalFun.MyAddItem(this.GST_CertificateB2MasterList, this.objEPC);
            this.objEPC = new EntityPChild();
        }

        /// <summary>
        /// Returns the DALC's success flag; the list is left as it is afterwards, so a repeated
        /// call sends the same records again.
        /// </summary>
        public bool InsertIntoGST_CertificateB2(out BrasatiaException webexception) {
            bool flag = false;
            webexception = new BrasatiaException();
            do
            {
                try
                {
                    // Serialization precedes Connect, so its errors go to the general branch with
                    // no connection attempt.
                    byte[] XmlController = GlobalFun.XMLSerialization(this.GST_CertificateB2MasterList);
                    this.Connect(ClientDBName);
                    flag = new GST_CertificateB2_DALC().GST_CertificateB2_Insert(this.remoteClient, XmlController, out webexception);
                    this.CloseConnection(this.remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    // An OK answer becomes None and ends the loop; any other answer runs
                    // Communication_Error_Retry and the while condition decides.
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
                    this.dialog_result = this.Standard_Exception_Exit_Retry(ex, this.Get_Local_Resource(0x2e32));
                }
            }
            while (this.dialog_result == DialogResult.OK);
            return flag;
        }

        /// <summary>
        /// The incoming ref exception is replaced before any call, so it only returns results; an
        /// empty DataSet is returned if no attempt completes.
        /// </summary>
        public DataSet GST_CertificateB2_GetData(double Assesseeid, double PremiseId, int FYear, long AuditorId, ref BrasatiaException webexception) {
            DataSet set = new DataSet();
            webexception = new BrasatiaException();
            do
            {
                try
                {
                    bool flag = this.Connect(ClientDBName);
                    set = new GST_CertificateB2_DALC().GST_CertificateB2_GetData(this.remoteClient, Assesseeid, PremiseId, FYear, AuditorId, out webexception);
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
                    this.dialog_result = this.Standard_Exception_Exit_Retry(ex, this.Get_Local_Resource(0x2f27));
                }
            }
            while (this.dialog_result == DialogResult.OK);
            return set;
        }

        /// <summary>
        /// Takes long ids, unlike the double ids of GST_CertificateB2_GetData, and passes them to
        /// the DALC unchanged.
        /// </summary>
        public DataSet GST_CertificateB2_GetAddress(long Assesseeid, long PremiseId, ref BrasatiaException webexception) {
            DataSet set = new DataSet();
            webexception = new BrasatiaException();
            do
            {
                try
                {
                    bool flag = this.Connect(ClientDBName);
                    set = new GST_CertificateB2_DALC().GST_CertificateB2_GetAddress(this.remoteClient, Assesseeid, PremiseId, out webexception);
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
                    this.dialog_result = this.Standard_Exception_Exit_Retry(ex, this.Get_Local_Resource(0x301c));
                }
            }
            while (this.dialog_result == DialogResult.OK);
            return set;
        }

		private DialogResult dialog_result;
        /// <summary>
        /// Public list that InsertIntoGST_CertificateB2 serializes as a whole.
        /// </summary>
        public List<EntityPChild> GST_CertificateB2MasterList;
		private EntityPChild objEPC;

        public GST_CertificateB2Master DataGST_CertificateB2Master;

        public GST_CertificateB2MasterDetails DataGST_CertificateB2MasterDetails;

        public GST_Document DataGST_Document;
    }
}
