/*
 * Gathers GST_CDNUR entries into a batch of EntityPChild records, inserts the batch as XML bytes
 * through GST_CDNUR_DALC, and reads one month's stored entries for an assessee, premise and year.
 * Each record needs AddGst_CDNUR, then AddCDNURRecord, before InsertCDNUR sends the whole batch.
 * Database calls connect to ClientDBName, call the DALC with remoteClient and close. On failure
 * they ask the user and loop only while dialog_result is OK.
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

    public partial class GST_CDNUR_BLL : bll_UtilFunction
    {
        public GST_CDNUR_BLL() {
            this.lstEPC = new List<EntityPChild>();
            this.objEPC = new EntityPChild();
            this.DataGST_cdnur = new GST_CDNUR();
        }

        /// <summary>
        /// Attaches the filled CDNUR entity to objEPC; the field is then renewed so the next entry
        /// starts blank.
        /// </summary>
        public void AddGst_CDNUR() {
            GlobalFun.Populate_Object_From_UI(this.objEPC, this.DataGST_cdnur);
            this.DataGST_cdnur = new GST_CDNUR();
        }

        /// <summary>
        /// Commits objEPC to the batch; without this call the entity set by AddGst_CDNUR is not
        /// serialized by InsertCDNUR.
        /// </summary>
        public void AddCDNURRecord() {
            GlobalFun.MyAddItem(this.lstEPC, this.objEPC);
            this.objEPC = new EntityPChild();
        }

        /// <summary>
        /// True only when the DALC reports success, and then the batch is emptied; a false result
        /// leaves every entry in place for another attempt.
        /// </summary>
        public bool InsertCDNUR(out BrasatiaException webexception) {
            bool flag = false;
            webexception = new BrasatiaException();
            do
            {
                try
                {
                    // Serialized before Connect, so a serialization error reaches the general
                    // exception branch without a connection attempt.
                    byte[] XmlController = GlobalFun.XMLSerialization(this.lstEPC);
                    this.Connect(ClientDBName);
                    flag = new GST_CDNUR_DALC().InsertData(this.remoteClient, XmlController, out webexception);
                    if (flag)
                    {
                        this.lstEPC.Clear();
                    }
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
                    this.dialog_result = this.Standard_Exception_Exit_Retry(ex, this.Get_Local_Resource(0x2bf3));
                }
            }
            while (this.dialog_result == DialogResult.OK);
            return flag;
        }

        /// <summary>
        /// Fyear and MonthId go to the DALC unchanged; the empty DataSet made first is returned if
        /// no attempt completes.
        /// </summary>
        public DataSet GetCurrentMonthData(double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException webexception) {
            DataSet set = new DataSet();
            webexception = new BrasatiaException();
            do
            {
                try
                {
                    bool flag = this.Connect(ClientDBName);
                    set = new GST_CDNUR_DALC().GetCurrentMonthData(this.remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);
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
                    this.dialog_result = this.Standard_Exception_Exit_Retry(ex, this.Get_Local_Resource(0xc41));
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
    /// Public entity filled before AddGst_CDNUR, which swaps it for a blank one.
    /// </summary>
    public GST_CDNUR DataGST_cdnur;
    }
}
