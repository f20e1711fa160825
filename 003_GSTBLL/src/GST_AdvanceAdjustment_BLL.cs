/*
 * Builds GST advance-adjustment records into a pending list and sends them to
 * GST_AdvanceAdjustment_DALC for insert or register update. It also wraps that class's reads, a
 * delete by adjustment id, and a check of whether a document is adjusted. The master entity
 * becomes ObjEPC's parent and detail rows are added from DataEntgst_advanceadjustment.
 * AddObjEPC_TolstEPC then moves the record into lstEPC, which the save methods serialize. Each
 * data method opens the connection on remoteClient, makes one data-layer call, closes it, and
 * repeats only while the shared Check field is DialogResult.Retry. Reads return an empty DataSet
 * and boolean methods false when no call completes.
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
    public partial class GST_AdvanceAdjustment_BLL : bll_UtilFunction
    {
        BrasatiaException.BrasatiaException Webexception;
        /// <summary>
        /// Shared loop condition for every method here. Passes that continue always assign it first
        /// and success paths break, so a stale value from an earlier call never restarts a loop.
        /// </summary>
        DialogResult Check;
              
        /// <summary>
        /// The record being assembled. The helpers below read this field at call time, and
        /// AddObjEPC_TolstEPC replaces it, so later detail rows attach to the new record.
        /// </summary>
        public EntityPChild ObjEPC;
        /// <summary>
        /// Pending records sent by the save methods. A successful insert or register update
        /// clears it, so the next save sends only the records added after it.
        /// </summary>
        List<EntityPChild> lstEPC;

        /// <summary>
        /// Detail entity consumed by AddGST_InvoicewiseAdjustment; it is replaced after every add,
        /// so its fields must be filled again for each row.
        /// </summary>
        public GST_AdvanceAdjustment DataEntgst_advanceadjustment;
        /// <summary>
        /// Master entity handed with ObjEPC to EntityPChild.DataObjCP_Parent and replaced by a new
        /// instance right after.
        /// </summary>
        public GST_AdvanceAdjustmentMaster DataEntgst_advanceadjustmentMaster;
        /// <summary>
        /// Creates the pending list, a first record and both entities up front, so the add methods
        /// can run before anything else is set.
        /// </summary>
        public GST_AdvanceAdjustment_BLL()
        {
            lstEPC = new List<EntityPChild>();
            ObjEPC = new EntityPChild();
            DataEntgst_advanceadjustmentMaster = new GST_AdvanceAdjustmentMaster();
            DataEntgst_advanceadjustment = new GST_AdvanceAdjustment();
        }

        #region New SP

        public void AddDataEntgst_advanceadjustment_ToObjEPC_Parent()
        {
            // Replacing the master after the hand-over means the next record starts from a newly
            // constructed master, not from this one's values.
            EntityPChild.DataObjCP_Parent(ObjEPC, DataEntgst_advanceadjustmentMaster); DataEntgst_advanceadjustmentMaster = new GST_AdvanceAdjustmentMaster();
        }

        public void AddGST_InvoicewiseAdjustment()
        {
            // Uses the same R2 data-layer helpers as the R2 class: the master structure is taken
            // from ObjEPC and this class's detail entity is added to it. A fresh detail entity is
            // then created.
            GST_AdvanceAdjustmentR2_DALC.AddGST_InvoicewiseAdjustmentR2(GST_AdvanceAdjustmentDetailR2_DALC.GetGST_AdvanceAdjustmentMasterR2Struct(ObjEPC), DataEntgst_advanceadjustment); DataEntgst_advanceadjustment = new GST_AdvanceAdjustment();
        }
        public void AddObjEPC_TolstEPC()
        {
            // Must be called before a save, since the save methods serialize lstEPC only and never
            // look at ObjEPC.
            CollectionOfEntityPChild.AddDataTolstEPC(lstEPC, ObjEPC); ObjEPC = new EntityPChild();
        }


        public DataSet GetDataAdvance(int Fyear, int MonthId, double Assesseeid, double PremiseId, out BrasatiaException.BrasatiaException webexception)
        {
            // An empty DataSet is what the caller gets if no pass receives a return from the data
            // call.
            DataSet ds = new DataSet();
            // Gives the out parameter a value on every path; a completed data call overwrites it
            // with the data layer's object.
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    // The close below is reached only when the data call returns; a throw from the
                    // open or the call goes straight to a catch.
                    bool result = this.OpenConnection(remoteClient, ClientDBName);
                    ds = GST_AdvanceAdjustment_DALC.GetDataAdvance(remoteClient, Fyear, MonthId, Assesseeid, PremiseId, out webexception);

                    this.CloseConnection(remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    // errorhandler's answer steers the loop: OK becomes Cancel so the read stops;
                    // any other answer runs eventhandler, and only Retry causes another pass.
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

        public DataSet GetDataSaleRegister(int Fyear, int MonthId, double Assesseeid, double PremiseId, double PartyMasterId, int FormType, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool result = this.OpenConnection(remoteClient, ClientDBName);
                    // FormType is forwarded unchanged; the R2 class's version of this read has no
                    // such argument.
                    ds = GST_AdvanceAdjustment_DALC.GetDataSaleRegister(remoteClient, Fyear, MonthId, Assesseeid, PremiseId, PartyMasterId, FormType , out webexception);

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
                    Check = Execption(Eobj, "GST_AdvanceAdjustment_BLL--GetDataSaleRegister"); continue;
                }
            }
            while (Check == DialogResult.Retry);
            return ds;
        }

        public DataSet GetDataSaleRegisterByPartyList(int Fyear, int MonthId, double Assesseeid, double PremiseId, string PartyList, int FormType, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool result = this.OpenConnection(remoteClient, ClientDBName);
                    // Takes a PartyList string in place of a single PartyMasterId and forwards it
                    // with FormType unchanged.
                    ds = GST_AdvanceAdjustment_DALC.GetDataSaleRegisterByPartyList(remoteClient, Fyear, MonthId, Assesseeid, PremiseId, PartyList, FormType , out webexception);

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
                    Check = Execption(Eobj, "GST_AdvanceAdjustment_BLL--GetDataSaleRegisterByPartyList"); continue;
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
                    // The list is serialized inside the try, so each Retry pass sends lstEPC as it
                    // stands then, including records queued while the error was shown.
                    byte[] EntityByteObjectOCPChild = CollectionOfEntityPChild.GetAllEntityPChildByte(lstEPC);
                    bool result = this.OpenConnection(remoteClient, ClientDBName);
                    // The error detail is returned through the out parameter.
                    response = GST_AdvanceAdjustment_DALC.InsertAdvanceTaxAdjustment(remoteClient, EntityByteObjectOCPChild, out webexception);
                    // Only a true result clears the list; after a false result or an exception the
                    // records remain and are sent again by the next insert or register update.
                    if (response)
                    {
                        lstEPC.Clear();
                    }
                    this.CloseConnection(remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    // On a socket failure, an OK answer leaves the loop immediately with response
                    // still false.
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
                    // The answer of the OK-only error box is stored in Check, so the save is not
                    // repeated.
                    Check = Execption(Eobj, "GST_AdvanceAdjustment_BLL--InsertAdvanceTaxAdjustment"); continue;
                }
            }
            while (Check == DialogResult.Retry);
            // The last value the data layer returned, or false if no data call completed.
            return response;
        }

        public DataSet GetDataAdvanceTaxAdjustment(int Fyear, int MonthId, double Assesseeid, double PremiseId, double PartyMasterId, int FormType , out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool result = this.OpenConnection(remoteClient, ClientDBName);
                    // Filters by party and FormType on top of period and premise.
                    ds = GST_AdvanceAdjustment_DALC.GetDataAdvanceTaxAdjustment(remoteClient, Fyear, MonthId, Assesseeid, PremiseId, PartyMasterId, FormType , out webexception);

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
                    // The id comes first, followed by the period and premise keys shared with the
                    // other reads.
                    ds = GST_AdvanceAdjustment_DALC.GetDataAdvanceTaxAdjustmentbyId(remoteClient, id, Fyear, MonthId, Assesseeid, PremiseId, out webexception);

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
                    // Uses the same label as GetDataAdvanceTaxAdjustment, so errors from both
                    // appear under one name.
                    Check = Execption(Eobj, "GST_AdvanceAdjustment_BLL--GetDataAdvanceTaxAdjustment"); continue;
                }
            }
            while (Check == DialogResult.Retry);
            return ds;
        }

        public bool DeleteAdjustmentById(long AdjustId, out BrasatiaException.BrasatiaException webexception)
        {
            Boolean response = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    // Deletes by AdjustId alone, with no period or premise keys, and does not
                    // touch lstEPC, so records queued for a save survive a delete.
                    bool result = this.OpenConnection(remoteClient, ClientDBName);
                    response = GST_AdvanceAdjustment_DALC.DeleteAdjustmentsById(remoteClient, AdjustId, out webexception);
                    this.CloseConnection(remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    Check = errorhandler();
                    // OK ends the delete with response false.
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
                    Check = Execption(Eobj, "GST_AdvanceAdjustment_BLL--DeleteAdjustmentById"); continue;
                }
            }
            while (Check == DialogResult.Retry);
            return response;
        }

        public bool UpdateAdvanceAdjustmentRegister(out BrasatiaException.BrasatiaException webexception)
        {
            Boolean response = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    // Same pending-list flow as InsertAdvanceTaxAdjustment, sent to
                    // UpdateAdvanceAdjustmentRegister instead.
                    byte[] EntityByteObjectOCPChild = CollectionOfEntityPChild.GetAllEntityPChildByte(lstEPC);
                    bool result = this.OpenConnection(remoteClient, ClientDBName);
                    response = GST_AdvanceAdjustment_DALC.UpdateAdvanceAdjustmentRegister(remoteClient, EntityByteObjectOCPChild, out webexception);
                    // A failed register update leaves every queued record in lstEPC.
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
                    Check = Execption(Eobj, "GST_AdvanceAdjustment_BLL--UpdateAdvanceAdjustmentRegister"); continue;
                }
            }
            while (Check == DialogResult.Retry);
            return response;
        }

        public DataSet GetDataAdjustmentbyAdvanceId(int Fyear, int MonthId, double Assesseeid, double PremiseId, int FormType, long AdvanceId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool result = this.OpenConnection(remoteClient, ClientDBName);
                    // FormType and AdvanceId follow the premise here, in the same order the data
                    // call takes them.
                    ds = GST_AdvanceAdjustment_DALC.GetDataAdjustmentbyAdvanceId(remoteClient, Fyear, MonthId, Assesseeid, PremiseId, FormType, AdvanceId, out webexception);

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
                    Check = Execption(Eobj, "GST_AdvanceAdjustment_BLL--GetDataAdjustmentbyAdvanceId"); continue;
                }
            }
            while (Check == DialogResult.Retry);
            return ds;
        }

        public bool IsDocumentAdjusted(string DocumentNo, double Assesseeid, double PremiseId, out BrasatiaException.BrasatiaException webexception)
        {
            Boolean response = false;
            DataSet return_value = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    byte[] EntityByteObjectOCPChild = CollectionOfEntityPChild.GetAllEntityPChildByte(lstEPC);
                    bool result = this.OpenConnection(remoteClient, ClientDBName);

                    // DocumentNo comes last in the data call although it is first in this method's
                    // signature.
                    return_value = GST_AdvanceAdjustment_DALC.IsDocumentAdjusted(remoteClient, Assesseeid, PremiseId, DocumentNo , out webexception);
                  
                    // The connection is closed before the rows are examined, so an error while
                    // reading the result happens after the close.
                    this.CloseConnection(remoteClient);
                    if (return_value != null)
                    {
                        // If the set has no tables, Tables[0] throws IndexOutOfRangeException,
                        // which the general catch below handles with response false.
                        if (return_value.Tables[0].Rows.Count > 0)
                        {
                            // True needs both the first column and ReturnValue2 of the first row
                            // to be above zero: (2, 1) gives true, while (2, 0) or (0, 1) give
                            // false. Convert.ToInt64 throws on DBNull, which also ends in the
                            // general catch.
                            if (Convert.ToInt64(return_value.Tables[0].Rows[0][0]) > 0)
                            {
                                if (Convert.ToInt64(return_value.Tables[0].Rows[0]["ReturnValue2"]) > 0)
                                {
                                    response = true;
                                }
                            }
                        }
                    }
                    break;
                }
                catch (SocketException)
                {
                    Check = errorhandler();
                    if (Check == DialogResult.OK)
                    {
                        // OK ends the check with the answer false.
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
                    // An exception from the data call or the row checks always yields false.
                    response = false;
                    Check = Execption(Eobj, "GST_AdvanceAdjustment_BLL--IsDocumentAdjusted"); continue;
                }
            }
            while (Check == DialogResult.Retry);
            return response;
        }

        /// <summary>
        /// Has no SocketException branch, so connection errors go to the general handler, which
        /// ends the loop.
        /// </summary>
        public DataSet GetAdvanceTaxSaleProcBLL(Int64 Assesseeid, Int64 PremiseId, Int32 Fyear, Int32 MonthId, Int32 masterType,
            out BrasatiaException.BrasatiaException webexception)
        {
            DataSet dataset = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool issucceeded = this.OpenConnection(remoteClient, ClientDBName);

                    // Assesseeid and PremiseId come before Fyear and MonthId here, unlike the
                    // other reads, and masterType is forwarded unchanged.
                    dataset = GST_AdvanceAdjustment_DALC.GetAdvanceTaxSale(remoteClient, Assesseeid, PremiseId, Fyear, MonthId, masterType, out webexception);

                    this.CloseConnection(remoteClient);
                    break;
                }
                catch (Exception ecs)
                {
                    Check = Execption(ecs, "GST_AdvanceAdjustment_BLL--GetAdvanceTaxSaleProcBLL"); continue;
                }
            }
            while (Check == DialogResult.Retry);
            // An empty DataSet unless the data call returned.
            return dataset;
        }
        #endregion
    }
}
