/*
 * Gathers GST advance-adjustment records built from the R2 entities into a pending list and sends
 * them to GST_AdvanceAdjustmentR2_DALC for insert or update. It also wraps that class's read
 * queries. The entity fields feed a chain: the master goes into ObjEPC as parent, detail rows are
 * added from DataEntgst_advanceadjustmentR2, and AddObjEPC_TolstEPC queues ObjEPC in lstEPC, which
 * the save methods serialize. Every data method opens the connection on remoteClient, makes one
 * data-layer call, closes it, and runs again only while the shared Check field equals
 * DialogResult.Retry.
 */
using System;
using System.Collections.Generic;
using System.Data;
using BrasatiaException;
using System.Windows.Forms;
using System.Net.Sockets;
using GSTDALC;
using GSTEntity;

namespace GSTBLL
{    
    public partial class GST_AdvanceAdjustmentR2_BLL : bll_UtilFunction
    {
        BrasatiaException.BrasatiaException Webexception;
        /// <summary>
        /// Loop condition shared by all methods of the instance. Every pass that ends with continue
        /// assigns it first, and success paths leave with break, so a value left over from an
        /// earlier call never decides a new loop.
        /// </summary>
        DialogResult Check;
              
        /// <summary>
        /// The record being built. The parent and detail helpers work on whatever object this field
        /// holds at call time, and AddObjEPC_TolstEPC swaps in a new empty one, so later writes go
        /// to the new object.
        /// </summary>
        public EntityPChild ObjEPC;
        /// <summary>
        /// Pending records sent by InsertAdvanceTaxAdjustment and UpdateAdvanceTaxAdjustment.
        /// A successful save clears it, so a second save on the same instance sends only the
        /// records added after the first.
        /// </summary>
        List<EntityPChild> lstEPC;

        /// <summary>
        /// Detail entity read by AddGST_InvoicewiseAdjustment and replaced by a new instance after
        /// each add, so its fields must be set again for every detail row.
        /// </summary>
        public GST_AdvanceAdjustmentR2 DataEntgst_advanceadjustmentR2;
        /// <summary>
        /// Master entity passed with ObjEPC to EntityPChild.DataObjCP_Parent and replaced by a new
        /// instance right after.
        /// </summary>
        public GST_AdvanceAdjustmentMasterR2 DataEntgst_advanceadjustmentMasterR2;
        /// <summary>
        /// Creates the pending list, a first record and both entities, so the add methods can be
        /// called at once without null checks.
        /// </summary>
        public GST_AdvanceAdjustmentR2_BLL()
        {
            lstEPC = new List<EntityPChild>();
            ObjEPC = new EntityPChild();
            DataEntgst_advanceadjustmentMasterR2 = new GST_AdvanceAdjustmentMasterR2();
            DataEntgst_advanceadjustmentR2 = new GST_AdvanceAdjustmentR2();
        }

        #region New SP

        public void AddDataEntgst_advanceadjustment_ToObjEPC_Parent()
        {
            // Swapping in a freshly constructed master after the hand-over means the next record
            // starts from new field values instead of reusing this one.
            EntityPChild.DataObjCP_Parent(ObjEPC, DataEntgst_advanceadjustmentMasterR2); DataEntgst_advanceadjustmentMasterR2 = new GST_AdvanceAdjustmentMasterR2();
        }

        public void AddGST_InvoicewiseAdjustment()
        {
            // Gets the master structure held by ObjEPC and adds the current detail entity to it
            // through the data layer. A new detail entity follows, so each call adds a separate
            // object.
            GST_AdvanceAdjustmentR2_DALC.AddGST_InvoicewiseAdjustmentR2(GST_AdvanceAdjustmentDetailR2_DALC.GetGST_AdvanceAdjustmentMasterR2Struct(ObjEPC), DataEntgst_advanceadjustmentR2); DataEntgst_advanceadjustmentR2 = new GST_AdvanceAdjustmentR2();
        }
        public void AddObjEPC_TolstEPC()
        {
            // Must run before a save, because Insert and Update serialize only lstEPC; a record
            // left in ObjEPC is not sent.
            CollectionOfEntityPChild.AddDataTolstEPC(lstEPC, ObjEPC); ObjEPC = new EntityPChild();
        }


        public DataSet GetDataAdvance(int Fyear, int MonthId, double Assesseeid, double PremiseId, out BrasatiaException.BrasatiaException webexception)
        {
            // Starts as an empty DataSet, so when no pass gets a return from the data call, the
            // caller receives an empty set rather than null.
            DataSet ds = new DataSet();
            // Set first so the out parameter has a value on every path, including passes where the
            // data call throws; on return it is replaced by the data layer's object.
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    // CloseConnection runs only after the data call returns; if the open or the
                    // call throws, control jumps to a catch without reaching it for that pass.
                    bool result = this.OpenConnection(remoteClient, ClientDBName);
                    ds = GST_AdvanceAdjustmentR2_DALC.GetDataAdvance(remoteClient, Fyear, MonthId, Assesseeid, PremiseId, out webexception);

                    this.CloseConnection(remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    // The answer from errorhandler decides the loop: OK is turned into Cancel so
                    // the while test fails and the read ends; any other answer runs eventhandler,
                    // and the loop repeats only if that answer was Retry.
                    Check = errorhandler();
                    if (Check == DialogResult.OK)
                    {
                        Check = DialogResult.Cancel;
                    }
                    else
                    {
                        eventhandler();                       
                    }
                    continue;
                }
                catch (Exception Eobj)
                {
                    // The answer of the OK-only error box is stored in Check, so the read is not
                    // repeated.
                    Check = Execption(Eobj, "GST_AdvanceAdjustment_BLL--GetDataAdvance"); continue;
                }
            }
            while (Check == DialogResult.Retry);
            return ds;
        }

        public DataSet GetDataSaleRegister(int Fyear, int MonthId, double Assesseeid, double PremiseId, double PartyMasterId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool result = this.OpenConnection(remoteClient, ClientDBName);
                    // Unlike the non-R2 class, this read has no FormType argument and calls
                    // GetDataSaleRegisterR2; the retry handling matches GetDataAdvance.
                    ds = GST_AdvanceAdjustmentR2_DALC.GetDataSaleRegisterR2(remoteClient, Fyear, MonthId, Assesseeid, PremiseId, PartyMasterId, out webexception);

                    this.CloseConnection(remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    Check = errorhandler();
                    if (Check == DialogResult.OK)
                    {
                        Check = DialogResult.Cancel;
                    }
                    else
                    {
                        eventhandler();
                    }
                    continue;
                }
                catch (Exception Eobj)
                {
                    // The label text is the same one the non-R2 class uses for this method.
                    Check = Execption(Eobj, "GST_AdvanceAdjustment_BLL--GetDataSaleRegister"); continue;
                }
            }
            while (Check == DialogResult.Retry);
            return ds;
        }

        public bool InsertAdvanceTaxAdjustment(out BrasatiaException.BrasatiaException webexception)
        {
            Boolean response = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    // Serialization happens inside the try, so a Retry pass re-reads lstEPC and
                    // sends every record still pending at that moment.
                    byte[] EntityByteObjectOCPChild = CollectionOfEntityPChild.GetAllEntityPChildByte(lstEPC);
                    bool result = this.OpenConnection(remoteClient, ClientDBName);
                    // The error detail goes into the out parameter.
                    // Callers therefore receive the exception reported by the data layer.
                    response = GST_AdvanceAdjustmentR2_DALC.InsertAdvanceTaxAdjustmentR2(remoteClient, EntityByteObjectOCPChild, out webexception);
                    // Cleared only when the data layer reports success; on false or on an
                    // exception the records stay and go out again with the next save, together
                    // with any queued since.
                    if (response)
                    {
                        lstEPC.Clear();
                    }
                    this.CloseConnection(remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    Check = errorhandler();
                    // For saves an OK answer leaves the loop at once with response still false;
                    // other answers behave as in the reads.
                    if (Check == DialogResult.OK)
                    {
                        break;
                    }
                    else
                    {
                        eventhandler();
                    }
                    continue;
                }
                catch (Exception Eobj)
                {
                    // The answer of the OK-only error box is stored in Check, so the save is not
                    // repeated.
                    Check = Execption(Eobj, "GST_AdvanceAdjustment_BLL--InsertAdvanceTaxAdjustment"); continue;
                }
            }
            while (Check == DialogResult.Retry);
            // Holds the value the data layer last returned, or false if no data call completed.
            return response;
        }

        public DataSet GetDataAdvanceTaxAdjustment(int Fyear, int MonthId, double Assesseeid, double PremiseId, double PartyMasterId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool result = this.OpenConnection(remoteClient, ClientDBName);
                    // Filters by party as well as period and premise; the R2 data call takes no
                    // FormType.
                    ds = GST_AdvanceAdjustmentR2_DALC.GetDataAdvanceTaxAdjustmentR2(remoteClient, Fyear, MonthId, Assesseeid, PremiseId, PartyMasterId, out webexception);

                    this.CloseConnection(remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    Check = errorhandler();
                    if (Check == DialogResult.OK)
                    {
                        Check = DialogResult.Cancel;
                    }
                    else
                    {
                        eventhandler();
                    }
                    continue;
                }
                catch (Exception Eobj)
                {
                    Check = Execption(Eobj, "GST_AdvanceAdjustment_BLL--GetDataAdvanceTaxAdjustment"); continue;
                }
            }
            while (Check == DialogResult.Retry);
            return ds;
        }

        public DataSet GetDataAdvanceTaxAdjustmentbyId(double id, int Fyear, int MonthId, double Assesseeid, double PremiseId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool result = this.OpenConnection(remoteClient, ClientDBName);
                    // The id goes first, then the same period and premise keys the other reads
                    // use.
                    ds = GST_AdvanceAdjustmentR2_DALC.GetDataAdvanceTaxAdjustmentbyIdR2(remoteClient, id, Fyear, MonthId, Assesseeid, PremiseId, out webexception);

                    this.CloseConnection(remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    Check = errorhandler();
                    if (Check == DialogResult.OK)
                    {
                        Check = DialogResult.Cancel;
                    }
                    else
                    {
                        eventhandler();
                    }
                    continue;
                }
                catch (Exception Eobj)
                {
                    // Shares its label with GetDataAdvanceTaxAdjustment, so both methods report
                    // errors under one name.
                    Check = Execption(Eobj, "GST_AdvanceAdjustment_BLL--GetDataAdvanceTaxAdjustment"); continue;
                }
            }
            while (Check == DialogResult.Retry);
            return ds;
        }

        public bool UpdateAdvanceTaxAdjustment(out BrasatiaException.BrasatiaException webexception)
        {
            Boolean response = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    // Same pending-list flow as InsertAdvanceTaxAdjustment, sent to
                    // UpdateAdvanceTaxAdjustmentR2 instead; records must be queued with
                    // AddObjEPC_TolstEPC beforehand.
                    byte[] EntityByteObjectOCPChild = CollectionOfEntityPChild.GetAllEntityPChildByte(lstEPC);
                    bool result = this.OpenConnection(remoteClient, ClientDBName);
                    response = GST_AdvanceAdjustmentR2_DALC.UpdateAdvanceTaxAdjustmentR2(remoteClient, EntityByteObjectOCPChild, out webexception);
                    // A failed update keeps the records in lstEPC for the next save.
                    if (response)
                    {
                        lstEPC.Clear();
                    }
                    this.CloseConnection(remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    Check = errorhandler();
                    if (Check == DialogResult.OK)
                    {
                        break;
                    }
                    else
                    {
                        eventhandler();
                    }
                    continue;
                }
                catch (Exception Eobj)
                {
                    Check = Execption(Eobj, "GST_AdvanceAdjustment_BLL--UpdateAdvanceTaxAdjustment"); continue;
                }
            }
            while (Check == DialogResult.Retry);
            return response;
        }

        public DataSet GetDataPurchaseRegisterByPartyList(int Fyear, int MonthId, double Assesseeid, double PremiseId,
            string PartyList, int FormType, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet dataset = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool issucceeded = this.OpenConnection(remoteClient, ClientDBName);
                    // PartyList is forwarded as one string with FormType unchanged; its content is
                    // not checked here.
                    dataset = GST_AdvanceAdjustmentR2_DALC.GetDataPurchaseRegisterByPartyListR2(remoteClient, Fyear, MonthId, Assesseeid, PremiseId,
                        PartyList, FormType, out webexception);
                    this.CloseConnection(remoteClient);
                    break;

                }
                catch (SocketException)
                {
                    Check = errorhandler();
                    if (Check == DialogResult.OK)
                    {
                        Check = DialogResult.Cancel;
                    }
                    else
                    {
                        eventhandler();
                    }
                    continue;
                }
                catch (Exception Eobj)
                {
                    Check = Execption(Eobj, "GST_AdvanceAdjustment_BLL--GetDataPurchaseRegisterByPartyList"); continue;
                }
            }
            while (Check == DialogResult.Retry);
            // Empty DataSet when no pass got a return from the data call.
            return dataset;
        }
        #endregion
    }
}
