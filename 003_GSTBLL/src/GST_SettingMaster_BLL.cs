/*
 * Stages setting-master, setting-log and general-setting entities in EntityPChild wrappers and
 * sends them to the data layer as one serialized list. It also wraps several reads and query
 * executions against the remote client. Callers fill the public entity fields and then call the
 * Add methods, which move the filled entity into ObjEPC and ObjEPC into lstEPC, replacing each
 * with a fresh instance. Every database method runs the same loop: check the connection, call a
 * static DALC method, evaluate the transaction context, then break. A socket failure prompts
 * through ConnectionErrFound and repeats while the shared result is Retry, while any other
 * exception is reported with a method-specific code and ends the loop. If the data-layer call
 * throws, the method returns its starting value: false, null or an empty DataSet.
 */
using System;
using System.Data;
using System.Collections;
using System.Collections.Generic;
using System.Windows.Forms;
using GSTUtility;
using WebtelException;
using GSTEntity;
using GSTDALC;

namespace GSTBLL
{
    public partial class GST_SettingMaster_BLL : bll_UtilFunction
    {
        WebtelException.WebtelException webexception = null;
        /// <summary>
        /// Shared by every method below. Both exception handlers of a loop set it, and the do/while
        /// loops keep repeating only while it equals DialogResult.Retry.
        /// </summary>
        DialogResult result = new DialogResult();

        /// <summary>
        /// The wrapper being built. One of the Add methods sets its EntParent, and it is replaced
        /// by a new EntityPChild each time it is moved into lstEPC.
        /// </summary>
        public GSTEntity.EntityPChild ObjEPC;
        /// <summary>
        /// Entries are removed only by a successful insert, so each insert sends everything staged
        /// since the last successful one.
        /// </summary>
        List<EntityPChild> lstEPC;
        
        /// <summary>
        /// Public entities that callers fill before calling the matching Add method. Each Add
        /// method swaps in a fresh instance, so values set afterwards belong to the next staged
        /// entry.
        /// </summary>
        public GST_SettingMaster DataEntGST_SettingMaster;
        public GST_SettingLog Data_GST_SettingLog;
        public GST_SettingMasterGeneral Data_SettingGeneral;

        /// <summary>
        /// Starts with an empty staging list, an empty wrapper and one blank entity of each type,
        /// so any Add method can be called without further setup.
        /// </summary>
        public GST_SettingMaster_BLL()
        {
            lstEPC = new List<EntityPChild>();
            ObjEPC = new EntityPChild();

            DataEntGST_SettingMaster = new GST_SettingMaster();
            Data_GST_SettingLog = new GST_SettingLog();
            Data_SettingGeneral =  new GST_SettingMasterGeneral();
        }

        /*Setting Master*/
        #region Setting Master

        public void AddDataEntGST_SettingMaster_ToObjEPC_Parent()
        {
            // Unlike AddLog and AddSettingGeneral, this only attaches the entity and does not
            // queue the wrapper. AddObjEPC_TolstEPC must follow, or a second call here replaces
            // the parent on the same wrapper.
            ObjEPC.EntParent = DataEntGST_SettingMaster;
            // A fresh instance, so later edits to the field do not change the entity already held
            // by ObjEPC.
            DataEntGST_SettingMaster = new GST_SettingMaster();
        }

        public void AddObjEPC_TolstEPC()
        {
            // Queues the wrapper with whatever EntParent it has at that moment, then starts a new
            // one.
            lstEPC.Add(ObjEPC);
            ObjEPC = new EntityPChild();
        }

        public void AddLog()
        {
            // Attaches and queues in one step. If a setting master was attached to ObjEPC but not
            // yet queued, this overwrites it on the same wrapper.
            ObjEPC.EntParent = Data_GST_SettingLog;
            lstEPC.Add(ObjEPC);
            Data_GST_SettingLog = new GST_SettingLog();
            ObjEPC = new EntityPChild();
        }

        public void AddSettingGeneral()
        {
            // Same one-step attach-and-queue as AddLog, applied to the general settings entity.
            ObjEPC.EntParent = Data_SettingGeneral;
            lstEPC.Add(ObjEPC);
            Data_SettingGeneral = new GST_SettingMasterGeneral();
            ObjEPC = new EntityPChild();
        }

        /// <summary>
        /// Sends every staged wrapper in one call. lstEPC is serialized to bytes with
        /// BinarySerializer and passed to GST_SettingMaster_DALC.Insert. The returned flag becomes
        /// the result, and error details come back through webexception.
        /// </summary>
        public bool InsertSettingMaster(out WebtelException.WebtelException webexception)
        {
            bool bResult = false;
            // Created once before the loop. The DALC call assigns it again through its own out
            // parameter.
            webexception = new WebtelException.WebtelException();

            do
            {
                try
                {
                    // Serialized inside the loop, so a retry after a socket failure resends the
                    // same list unchanged.
                    byte[] bSettingMaster = BinarySerializer.Serialize(lstEPC);
                    bool bConnection = DBConnection.CheckConnection(remoteClient, ClientDBName);
                    bResult = GST_SettingMaster_DALC.Insert(remoteClient, bSettingMaster, out webexception);
                    if (bResult)
                    {
                        lstEPC.Clear();
                    }
                    // Runs after the clear. If this evaluation throws, the list is already empty
                    // and bResult keeps the value that Insert returned.
                    TransactionContext.Evaluate(remoteClient);

                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    // ConnectionErrFound's answer decides the next step. Abort leaves the loop;
                    // any other answer calls StopPrg, and the loop repeats only if that answer was
                    // Retry.
                    result = this.ConnectionErrFound();
                    if (result == DialogResult.Abort)
                    {
                        result = DialogResult.Ignore;
                        break;
                    }
                    else
                    {
                        this.StopPrg();
                    }

                }
                catch (Exception dbexception)
                {
                    // The error is reported and the shared result is reset, so the loop ends even
                    // if an earlier connection prompt left it at Retry.
                    DialogResult errResult = this.ReportErr(dbexception, "E002");
                    result = DialogResult.None;
                }

            } while (result == DialogResult.Retry);

            return bResult;
        }

        /// <summary>
        /// Fetches setting-master data for an assessee and premise pair. The DataSet starts as
        /// null, so null is returned if the DALC call throws.
        /// </summary>
        public DataSet GetSingleOrAllSettingMasterList(long pmb_AssessId, long pmb_PremiseId, out WebtelException.WebtelException webexception)
        {
            DataSet dsSettingMasterListExists = null;
            do
            {
                // Reset on every pass of the loop, unlike InsertSettingMaster, which creates it
                // once before the loop.
                webexception = new WebtelException.WebtelException();

                try
                {

                    bool bConnection = DBConnection.CheckConnection(remoteClient, ClientDBName);
                    dsSettingMasterListExists = GST_SettingMaster_DALC.GetSingleOrAllSettingMasterList(remoteClient,
                                                                                pmb_AssessId,
                                                                                pmb_PremiseId, out webexception);
                    TransactionContext.Evaluate(this.remoteClient);

                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    result = this.ConnectionErrFound();
                    if (result == DialogResult.Abort)
                    {
                        result = DialogResult.Ignore;
                        break;
                    }
                    else
                    {
                        this.StopPrg();
                    }

                }
                catch (Exception dbexception)
                {
                    // Reported under E014, the same code used by both purchase-action reads.
                    DialogResult errResult = this.ReportErr(dbexception, "E014");
                    result = DialogResult.None;
                }

            } while (result == DialogResult.Retry);

            return dsSettingMasterListExists;
        }

        /// <summary>
        /// Reads setting-log data through GST_SettingMaster_DALC.SelectWhere, filtered by the
        /// FromDate to ToDate range, Fyear, MonthId, AssesseeId and PremiseId, all passed
        /// unchanged.
        /// </summary>
        public DataSet LoadSettingsLogData(long FromDate, long ToDate, int Fyear, int MonthId,
                                            long AssesseeId, long PremiseId,
                                            out WebtelException.WebtelException webexception)
        {
            // Starts as an empty DataSet rather than null, so callers get an empty set if the
            // select throws.
            DataSet ds_SettingsLogData = new DataSet();

            webexception = new WebtelException.WebtelException();

            do
            {
                try
                {

                    bool bConnection = DBConnection.CheckConnection(remoteClient, ClientDBName);

                    ds_SettingsLogData = GST_SettingMaster_DALC.SelectWhere(remoteClient, FromDate, ToDate, Fyear, MonthId,
                                                                              AssesseeId,
                                                                              PremiseId, out webexception);
                    TransactionContext.Evaluate(remoteClient);

                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    result = this.ConnectionErrFound();
                    if (result == DialogResult.Abort)
                    {
                        result = DialogResult.Ignore;
                        break;
                    }
                    else
                    {
                        this.StopPrg();
                    }

                }
                catch (Exception dbexception)
                {
                    DialogResult errResult = this.ReportErr(dbexception, "E024");
                    result = DialogResult.None;
                }

            } while (result == DialogResult.Retry);

            return ds_SettingsLogData;

        }

        /// <summary>
        /// Reads through GST_reports_DALC rather than the setting-master DALC, passing RetPrd and
        /// IsForm2A2B unchanged. An empty DataSet is returned if that call throws.
        /// </summary>
        public DataSet GetPurchseActionStatus(long pmb_AssessId, long pmb_PremiseId, int RetPrd, int IsForm2A2B, out WebtelException.WebtelException webexception)
        {
            DataSet ds_PSActionStatus = new DataSet();
            do
            {
                webexception = new WebtelException.WebtelException();
                try
                {

                    bool bConnection = DBConnection.CheckConnection(remoteClient, ClientDBName);

                    ds_PSActionStatus = GST_reports_DALC.Get_PSActionStatus(remoteClient, pmb_AssessId,
                                                                            pmb_PremiseId, RetPrd, IsForm2A2B, out webexception);
                    TransactionContext.Evaluate(remoteClient);

                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    result = this.ConnectionErrFound();
                    if (result == DialogResult.Abort)
                    {
                        result = DialogResult.Ignore;
                        break;
                    }
                    else
                    {
                        this.StopPrg();
                    }

                }
                catch (Exception dbexception)
                {
                    DialogResult errResult = this.ReportErr(dbexception, "E014");
                    result = DialogResult.None;
                }

            } while (result == DialogResult.Retry);

            return ds_PSActionStatus;

        }

        /// <summary>
        /// Same loop as GetPurchseActionStatus, but it calls Get_PSActionType without the
        /// IsForm2A2B argument. Its local variable keeps the status method's name.
        /// </summary>
        public DataSet GetPurchseActionType(long pmb_AssessId, long pmb_PremiseId, int RetPrd, out WebtelException.WebtelException webexception)
        {
            DataSet ds_PSActionStatus = new DataSet();
            do
            {
                webexception = new WebtelException.WebtelException();
                try
                {

                    bool bConnection = DBConnection.CheckConnection(remoteClient, ClientDBName);

                    ds_PSActionStatus = GST_reports_DALC.Get_PSActionType(remoteClient, pmb_AssessId,
                                                                            pmb_PremiseId, RetPrd, out webexception);
                    TransactionContext.Evaluate(remoteClient);

                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    result = this.ConnectionErrFound();
                    if (result == DialogResult.Abort)
                    {
                        result = DialogResult.Ignore;
                        break;
                    }
                    else
                    {
                        this.StopPrg();
                    }

                }
                catch (Exception dbexception)
                {
                    DialogResult errResult = this.ReportErr(dbexception, "E014");
                    result = DialogResult.None;
                }

            } while (result == DialogResult.Retry);

            return ds_PSActionStatus;

        }

        #endregion


        /*Execute Query*/
        #region Execute Query
        public bool ExecuteQuery(ArrayList AL, out WebtelException.WebtelException webexception)
        {
            // Passes AL unchanged to GST_SettingMaster_DALC.ExecuteQuery and returns its success
            // flag. What AL must contain is decided by the DALC.
            bool bResult = false;
            webexception = new WebtelException.WebtelException();

            do
            {
                try
                {

                    bool bConnection = DBConnection.CheckConnection(remoteClient, ClientDBName);
                    bResult = GST_SettingMaster_DALC.ExecuteQuery(this.remoteClient, AL, out webexception);
                    TransactionContext.Evaluate(this.remoteClient);

                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    result = this.ConnectionErrFound();
                    if (result == DialogResult.Abort)
                    {
                        result = DialogResult.Ignore;
                        break;
                    }
                    else
                    {
                        this.StopPrg();
                    }

                }
                catch (Exception dbexception)
                {
                    DialogResult errResult = this.ReportErr(dbexception, "E021");
                    result = DialogResult.None;
                }

            } while (result == DialogResult.Retry);

            return bResult;
        }

        /// <summary>
        /// Calls the same GST_SettingMaster_DALC.ExecuteQuery with the same E021 code as
        /// ExecuteQuery, so the two behave alike for the same AL.
        /// </summary>
        public bool ExecuteGenricQuery(ArrayList AL, out WebtelException.WebtelException webexception)
        {
            bool bResult = false;
            webexception = new WebtelException.WebtelException();

            do
            {
                try
                {
                    bool bConnection = DBConnection.CheckConnection(remoteClient, ClientDBName);
                    bResult = GST_SettingMaster_DALC.ExecuteQuery(remoteClient, AL, out webexception);
                    TransactionContext.Evaluate(remoteClient);

                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    result = ConnectionErrFound();
                    if (result == DialogResult.Abort)
                    {
                        result = DialogResult.Ignore;
                        break;
                    }
                    else
                    {
                        this.StopPrg();
                    }

                }
                catch (Exception dbexception)
                {
                    DialogResult errResult = ReportErr(dbexception, "E021");
                    result = DialogResult.None;
                }

            } while (result == DialogResult.Retry);

            return bResult;
        }

        /// <summary>
        /// Differs from ExecuteQuery only in calling ExecuteDuplicateQuery. Errors are reported
        /// under the same E021 code.
        /// </summary>
        public bool ExecuteDupicateQuery(ArrayList AL, out WebtelException.WebtelException webexception)
        {
            bool bResult = false;
            webexception = new WebtelException.WebtelException();

            do
            {
                try
                {
                    bool bConnection = DBConnection.CheckConnection(remoteClient, ClientDBName);
                    bResult = GST_SettingMaster_DALC.ExecuteDuplicateQuery(remoteClient, AL, out webexception);
                    TransactionContext.Evaluate(remoteClient);

                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    result = ConnectionErrFound();
                    if (result == DialogResult.Abort)
                    {
                        result = DialogResult.Ignore;
                        break;
                    }
                    else
                    {
                        this.StopPrg();
                    }

                }
                catch (Exception dbexception)
                {
                    DialogResult errResult = ReportErr(dbexception, "E021");
                    result = DialogResult.None;
                }

            } while (result == DialogResult.Retry);

            return bResult;
        }

        public DataSet GetDataSet(ArrayList AL, out WebtelException.WebtelException webexception)
        {
            // Starts as null, so a failed read returns null. LoadSettingsLogData and the
            // purchase-action reads return an empty DataSet instead.
            DataSet ds_Q_Data = null;
            do
            {
                webexception = new WebtelException.WebtelException();

                try
                {

                    bool bConnection = DBConnection.CheckConnection(remoteClient, ClientDBName);
                    ds_Q_Data = GST_SettingMaster_DALC.GetDataSet(remoteClient, AL, out webexception);
                    TransactionContext.Evaluate(remoteClient);

                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    result = ConnectionErrFound();
                    if (result == DialogResult.Abort)
                    {
                        result = DialogResult.Ignore;
                        break;
                    }
                    else
                    {
                        this.StopPrg();
                    }

                }
                catch (Exception dbexception)
                {
                    // Reported as E012, the only method in this class using that code.
                    DialogResult errResult = ReportErr(dbexception, "E012");
                    result = DialogResult.None;
                }

            } while (result == DialogResult.Retry);

            return ds_Q_Data;
        }
        #endregion

    }
}
