/*
 * Collects purchase register master records, each with its item-wise child rows, into one shared
 * list. It then either saves that list to the client database or reads back the dump invoice list
 * for a month. Callers fill the public master and item objects. They call an item Add method to
 * attach the current item to its master, then a record Add method to wrap the master in an
 * EntityPChild and append it. Each Add replaces the used object with a new one. Insert sends the
 * list over remoteClient in chunks and retries on socket errors for as long as the user asks.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using GSTEntity;
using GSTDALC;
using BrasatiaException;
using GSTUtility;


namespace GSTBLL
{
    public partial class GST_PurchaseMonthlyComparisonDump_BLL : bll_UtilFunction
    {
        private BrasatiaException.BrasatiaException objBrasatiaException;

        /// <summary>
        /// Holds the last dialog answer; both retry loops repeat only while it equals Retry.
        /// </summary>
        DialogResult dResult;

        /// <summary>
        /// Shared by all three record Add methods, so one Insert call saves every kind of master
        /// queued so far.
        /// </summary>
        List<EntityPChild> lstpchild = new List<EntityPChild>();
        /// <summary>
        /// Wrapper for the next record; it is replaced after each append so no two list entries
        /// share an instance.
        /// </summary>
        EntityPChild objpchild = new EntityPChild();

        public GST_2purchaseregistermaster DataGST_2PurchageRegisterMaster;
        public GST_2itemwisepurchaseregister DataGST_2ItemwisepurchaseRegister;

        // Added for Saving Records in Dump Table..........

        public GST_2purchaseregistermasterDump DataGST_2purchaseregistermasterDump;
        public GST_2itemwisepurchaseregisterDump DataGST_2itemwisepurchaseregisterDump;

        // For inserting 2A data from Excel to Invoice Tables
        public GST_PurchageRegisterMaster DataGST_PurchageRegisterMaster;
        public GST_ItemwisePurchageRegister DataGST_ItemwisePurchageRegister;

        /// <summary>
        /// Creates an empty object for every master and item slot so callers can set fields and
        /// call the Add methods right away.
        /// </summary>
        public GST_PurchaseMonthlyComparisonDump_BLL()
        {
            DataGST_2PurchageRegisterMaster = new GST_2purchaseregistermaster();
            DataGST_2ItemwisepurchaseRegister = new GST_2itemwisepurchaseregister();
            DataGST_2purchaseregistermasterDump = new GST_2purchaseregistermasterDump();
            DataGST_2itemwisepurchaseregisterDump = new GST_2itemwisepurchaseregisterDump();
            DataGST_PurchageRegisterMaster = new GST_PurchageRegisterMaster();
            DataGST_ItemwisePurchageRegister = new GST_ItemwisePurchageRegister();
        }

        /// <summary>
        /// Returns the live list, not a copy, so changes made by the caller affect what Insert
        /// saves.
        /// </summary>
        public List<EntityPChild> getPurchaseRegisterRecordR2()
        {
            return lstpchild;
        }

        /// <summary>
        /// Moves the current dump item into the current dump master's Child collection and starts a
        /// new item; call it once per item before AddPurchageRegisterRecordDump closes the master.
        /// </summary>
        public void AddGST_ItemwisePurchageRegisterDump()
        {
            DataGST_2purchaseregistermasterDump.Child.Add(DataGST_2itemwisepurchaseregisterDump);
            DataGST_2itemwisepurchaseregisterDump = new GST_2itemwisepurchaseregisterDump(); 
        }

        /// <summary>
        /// Closes the current dump master: wraps it, appends it to the shared list, then starts a
        /// new master and wrapper, so items added after this go to the next record.
        /// </summary>
        public void AddPurchageRegisterRecordDump()
        {
            objpchild.oData = DataGST_2purchaseregistermasterDump;
            lstpchild.Add(objpchild);

            DataGST_2purchaseregistermasterDump = new GST_2purchaseregistermasterDump();
            objpchild = new EntityPChild();
        }

        /// <summary>
        /// Same pattern as the dump item method, for the register master and item pair.
        /// </summary>
        public void AddGST_ItemwisePurchageRegister()
        {
            DataGST_2PurchageRegisterMaster.Child.Add(DataGST_2ItemwisepurchaseRegister);
            DataGST_2ItemwisepurchaseRegister = new GST_2itemwisepurchaseregister();
        }

        /// <summary>
        /// Closes the current register master into the shared list and starts a new master and
        /// wrapper.
        /// </summary>
        public void AddPurchageRegisterRecord()
        {
            objpchild.oData = DataGST_2PurchageRegisterMaster;
            lstpchild.Add(objpchild);

            DataGST_2PurchageRegisterMaster = new GST_2purchaseregistermaster();
            objpchild = new EntityPChild();
        }

        // For inserting 2A data from Excel to Invoice Tables
        public void AddGST_ItemwisePurchageRegister2A()
        {
            // Attaches the current 2A item to the current 2A master and starts a new item.
            DataGST_PurchageRegisterMaster.Child.Add(DataGST_ItemwisePurchageRegister);
            DataGST_ItemwisePurchageRegister = new GST_ItemwisePurchageRegister();
        }

        public void AddPurchageRegisterRecord2A()
        {
            // Closes the current 2A master into the same shared list used by the other record
            // kinds.
            objpchild.oData = DataGST_PurchageRegisterMaster;
            lstpchild.Add(objpchild);

            DataGST_PurchageRegisterMaster = new GST_PurchageRegisterMaster();
            objpchild = new EntityPChild();
        }

        /// <summary>
        /// Returns the result of the save call that ran last, or false when none completed.
        /// webexception is always reset before the first attempt.
        /// </summary>
        public bool Insert(out BrasatiaException.BrasatiaException webexception)
        {
            // Stays false if the first attempt throws before any save returns.
            Boolean booSaved = false;

            webexception = new BrasatiaException.BrasatiaException();
            // skip is kept outside the retry loop so a retry resumes after the chunks already saved.
            int skip = 0;
            do
            {
                try
                {
                    // When the check is false, records go to the database through CheckDataTable;
                    // otherwise the whole list is serialized and stored through AddLogComplaint.
                    if (ClientBLL.CheckConstant(Constant.ExceptionLoggingForSend, ClientDBName) == false)
                    {
                        // Chunk size; lists of 400 or fewer are saved in one call.
                        int intSplitCnt = 400;

                        if (lstpchild.Count > intSplitCnt)
                        {
                            remoteClient.SelectDatabase(ClientDBName);

                            int take = 0;

                            // Starts at the chunk after those already saved: on the first pass
                            // skip is 0, giving idx 0; after a retry with skip 800, (800+399)/400
                            // gives idx 2. The bound of 500 limits one pass to 200,000 records.
                            for (int idx = (skip + intSplitCnt - 1) / intSplitCnt; (idx < 500); idx++)
                            {
                                // With 1000 records, idx 0 and 1 take 400 each, idx 2 takes the
                                // remaining 200, and idx 3 finds 1000-1200 <= 0 and stops.
                                if ((lstpchild.Count - (idx * intSplitCnt)) > intSplitCnt)
                                {
                                    take = intSplitCnt;
                                }
                                else
                                {
                                    if ((lstpchild.Count - (idx * intSplitCnt)) > intSplitCnt)
                                    {
                                        break;
                                    }
                                    else if ((lstpchild.Count - (idx * intSplitCnt)) <= 0)
                                    {
                                        break;
                                    }
                                    take = (lstpchild.Count - (idx * intSplitCnt));
                                }
                                // Passes skip and take to GetLimitRecords to pick the chunk for
                                // this save.
                                booSaved = Global.CheckDataTable(remoteClient, Global.GetLimitRecords(lstpchild, skip, take), ref webexception);
                                // A chunk that fails ends the loop, so its result and error are returned.
                                if (!booSaved)
                                    break;
                                // Advanced only after a successful save, so a retry begins again
                                // at the chunk that failed.
                                skip += take;
                            }
                        }
                        else
                        {
                            remoteClient.SelectDatabase(ClientDBName);
                            // Small lists are sent whole in a single save.
                            booSaved = Global.CheckDataTable(remoteClient, lstpchild, ref webexception);
                        }
                        // Commit runs once, after the chunks, and only when every save succeeded.
                        if (booSaved)
                            remoteClient.Commit();
                    }
                    else
                    {
                        byte[] bydata = SerializeData.Data(lstpchild);
                        remoteClient.SelectDatabase(ClientDBName);
                        booSaved = Global.AddLogComplaint(remoteClient, bydata, ref webexception);
                        // Here Commit runs whatever AddLogComplaint returned.
                        remoteClient.Commit();
                    }

                }
                catch (System.Net.Sockets.SocketException)
                {
                    // Retry keeps the loop running; any other answer shows the socket error entry
                    // message and lets the loop end with booSaved unchanged.
                    dResult = ShowSocketErrorMsg(this);
                    if (dResult == System.Windows.Forms.DialogResult.Retry)
                    {
                        dResult = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        objMessage.MsgEntrySocketError(this);
                    }
                    continue;
                }
                catch (System.Exception ex)
                {
                    DialogResult exceptionResult = ShowCallError(this, ex, Constant.DBName);
                    // Setting None ends the loop, so a general error is shown once and is not
                    // retried.
                    dResult = System.Windows.Forms.DialogResult.None;
                    continue;
                }
                // Reached only when no exception occurred; it leaves the loop whatever dResult
                // holds.
                break;
            }
            while (dResult == System.Windows.Forms.DialogResult.Retry);
            return booSaved;
        }

        /// <summary>
        /// Fetches dump invoices for an assessee, premise, financial year and month through the
        /// DAL, using the same retry rules as Insert. If every attempt throws, the empty DataSet
        /// created here is returned.
        /// </summary>
        public DataSet GetDumpInvoiceList(Double AssesseeId, Double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsTopCount = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    remoteClient.SelectDatabase(ClientDBName);
                    dsTopCount = new GST_DumpInvoiceBasedOnMonthAndYearDAL().GetDumpInvoiceList(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
                    // Commit is reached only after the DAL call returns without throwing.
                    remoteClient.Commit();
                }
                catch (System.Net.Sockets.SocketException)
                {
                    dResult = ShowSocketErrorMsg(this);
                    if (dResult == System.Windows.Forms.DialogResult.Retry)
                    {
                        dResult = System.Windows.Forms.DialogResult.Retry;
                    }
                    else
                    {
                        objMessage.MsgEntrySocketError(this);
                    }
                    continue;
                }
                catch (System.Exception ex)
                {
                    DialogResult exceptionResult = ShowCallError(this, ex, Constant.MessageBoxFailedSelecting);
                    dResult = System.Windows.Forms.DialogResult.None;
                    continue;
                }
                break;
            }
            while (dResult == System.Windows.Forms.DialogResult.Retry);
            return dsTopCount;
        }

    }
}
