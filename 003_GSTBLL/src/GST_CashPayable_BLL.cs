/*
 * Collects GST_CashPayable rows into LstCashPayable, inserts them as XML bytes through
 * CashPayable_DALC, and reads premise details for an assessee, year and month. A single AddData
 * call both attaches the entity and moves the record into the list, so no separate commit step is
 * needed. Both database methods use the connect, call, close sequence and repeat only while the
 * prompt result in dialog_result is OK.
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

    public partial class GST_CashPayable_BLL : bll_UtilFunction
    {
        public GST_CashPayable_BLL() {
            this.LstCashPayable = new List<EntityPChild>();
            this.objEPC = new EntityPChild();
            this.Data_CashPayable = new GST_CashPayable();
        }

        /// <summary>
        /// Returns the empty DataSet created first if the loop ends without a DALC result.
        /// </summary>
        public DataSet GetPremiseMaster(long Assesseeid, int Fyear, int MonthId, out BrasatiaException webexception) {
            DataSet set = new DataSet();
            webexception = new BrasatiaException();
            do
            {
                try
                {
                    bool flag = this.Connect(ClientDBName);
                    set = new CashPayable_DALC().GetPremiseDetails(this.remoteClient, Assesseeid, Fyear, MonthId, out webexception);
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
                    this.dialog_result = this.Standard_Exception_Exit_Retry(ex, this.Get_Local_Resource(0x2b48));
                }
            }
            while (this.dialog_result == DialogResult.OK);
            return set;
        }

        /// <summary>
        /// Fills objEPC from Data_CashPayable, adds it to LstCashPayable and starts a new record,
        /// so each call yields one list entry holding one cash payable entity.
        /// </summary>
        public void AddData() {
            GlobalFun.Populate_Object_From_UI(this.objEPC, this.Data_CashPayable);
            this.Data_CashPayable = new GST_CashPayable();
            GlobalFun.MyAddItem(this.LstCashPayable, this.objEPC);
            this.objEPC = new EntityPChild();
        }

        /// <summary>
        /// LstCashPayable keeps its entries after this call whether or not the insert succeeds, so
        /// calling it again sends the same rows plus any added since.
        /// </summary>
        public bool InsertData(out BrasatiaException webexception) {
            bool flag = false;
            webexception = new BrasatiaException();
            do
            {
                try
                {
                    // Serialization happens before Connect, so its errors skip the connection
                    // attempt and go to the general branch.
                    byte[] XmlController = GlobalFun.XMLSerialization(this.LstCashPayable);
                    this.Connect(ClientDBName);
                    flag = new CashPayable_DALC().InsertData(this.remoteClient, XmlController, out webexception);
                    this.CloseConnection(this.remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    // An OK answer becomes None and ends the loop; any other answer runs
                    // Communication_Error_Retry and the condition then decides.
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
                    this.dialog_result = this.Standard_Exception_Exit_Retry(ex, this.Get_Local_Resource(0x1a44));
                }
            }
            while (this.dialog_result == DialogResult.OK);
            return flag;
        }

	    private DialogResult dialog_result;
	    /// <summary>
	    /// Public list that InsertData serializes as a whole; entries added to it directly are sent
	    /// too.
	    /// </summary>
	    public List<EntityPChild> LstCashPayable;
	    private EntityPChild objEPC;

    public GST_CashPayable Data_CashPayable;
    }
}
