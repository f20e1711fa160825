/*
 * Collects purchase-register records in memory and sends them to the client database, either in
 * slices of 600 or as one serialized block. Callers fill the public item and master objects. After
 * each item they call an item Add method, which attaches it to its master. They then call a record
 * Add method, which wraps the master in the shared EntityChild and appends it to the list. Each
 * Add swaps in fresh objects. Insert pushes the whole list, and GetDumpInvoiceList reads a month's
 * dump invoices back. Both retry on socket errors while the logger answers Retry.
 */
using GSTDALC;
using GSTEntity;
using System;
using System.Collections.Generic;
using System.Data;
using System.Net.Sockets;
using System.Windows.Forms;
using BrasatiaException;

namespace GSTBLL
{
    public partial class GST_PurchaseMonthlyComparisonDumpNew_BLL : bll_UtilFunction
    {
        BrasatiaException.BrasatiaException _webexception;
        /// <summary>
        /// Holds the error logger's answer. The do-while loops in Insert and GetDumpInvoiceList
        /// repeat only while it is Retry, and the field keeps its value between calls.
        /// </summary>
        DialogResult diagResult;
        /// <summary>
        /// Records queued for Insert. The list can mix the three master kinds, since every record
        /// Add method appends to it in call order.
        /// </summary>
        List<EntityPChild> PurchageRegisterRecord;
        /// <summary>
        /// Wrapper for the next record. All three record Add methods share it, and each replaces it
        /// after appending.
        /// </summary>
        EntityPChild EntityChild;
        public GST_2purchaseregistermaster DataGST_2PurchageRegisterMaster;
        public GST_2itemwisepurchaseregister DataGST_2ItemwisepurchaseRegister;
        public GST_2purchaseregistermasterDump DataGST_2purchaseregistermasterDump;
        public GST_2itemwisepurchaseregisterDump DataGST_2itemwisepurchaseregisterDump;
        public GST_PurchageRegisterMaster DataGST_PurchageRegisterMaster;
        public GST_ItemwisePurchageRegister DataGST_ItemwisePurchageRegister;
        public GST_PurchaseMonthlyComparisonDumpNew_BLL()
        {
            PurchageRegisterRecord = new List<EntityPChild>();
            EntityChild = new EntityPChild();
            DataGST_2PurchageRegisterMaster = new GST_2purchaseregistermaster();
            DataGST_2ItemwisepurchaseRegister = new GST_2itemwisepurchaseregister();
            DataGST_2purchaseregistermasterDump = new GST_2purchaseregistermasterDump();
            DataGST_2itemwisepurchaseregisterDump = new GST_2itemwisepurchaseregisterDump();
            DataGST_PurchageRegisterMaster = new GST_PurchageRegisterMaster();
            DataGST_ItemwisePurchageRegister = new GST_ItemwisePurchageRegister();
        }
        /// <summary>
        /// Returns the list itself rather than a copy, so changes the caller makes show up in the
        /// next Insert.
        /// </summary>
        public List<EntityPChild> getPurchaseRegisterRecordR2()
        {
            return PurchageRegisterRecord;
        }

        public void AddGST_ItemwisePurchageRegisterDump()
        {
            // Attaches the item filled so far to the current dump master. The fresh object on the
            // next line keeps later edits from altering the item already added.
            DataGST_2purchaseregistermasterDump.Child.Add(DataGST_2itemwisepurchaseregisterDump);
            DataGST_2itemwisepurchaseregisterDump = new GST_2itemwisepurchaseregisterDump();
        }

        public void AddPurchageRegisterRecordDump()
        {
            // Call this after all item Add calls for this master, because the master is closed
            // here and replaced. Items added afterwards go to the next record.
            EntityChild.ParentData = DataGST_2purchaseregistermasterDump;
            PurchageRegisterRecord.Add(EntityChild);
            DataGST_2purchaseregistermasterDump = new GST_2purchaseregistermasterDump();
            EntityChild = new EntityPChild();
        }
        public void AddGST_ItemwisePurchageRegister()
        {
            DataGST_2PurchageRegisterMaster.Child.Add(DataGST_2ItemwisepurchaseRegister);
            DataGST_2ItemwisepurchaseRegister = new GST_2itemwisepurchaseregister();
        }

        /// <summary>
        /// Non-dump counterpart of AddPurchageRegisterRecordDump, using the same shared EntityChild
        /// and list.
        /// </summary>
        public void AddPurchageRegisterRecord()
        {
            EntityChild.ParentData = DataGST_2PurchageRegisterMaster;
            PurchageRegisterRecord.Add(EntityChild);
            DataGST_2PurchageRegisterMaster = new GST_2purchaseregistermaster();
            EntityChild = new EntityPChild();
        }

        public void AddGST_ItemwisePurchageRegister2A()
        {
            DataGST_PurchageRegisterMaster.Child.Add(DataGST_ItemwisePurchageRegister);
            DataGST_ItemwisePurchageRegister = new GST_ItemwisePurchageRegister();
        }

        /// <summary>
        /// Third variant. Records from every variant land in the one list.
        /// </summary>
        public void AddPurchageRegisterRecord2A()
        {
            EntityChild.ParentData = DataGST_PurchageRegisterMaster;
            PurchageRegisterRecord.Add(EntityChild);
            DataGST_PurchageRegisterMaster = new GST_PurchageRegisterMaster();
            EntityChild = new EntityPChild();
        }

        public Boolean Insert(out BrasatiaException.BrasatiaException webexception)
        {

            Boolean result = false;

            webexception = new BrasatiaException.BrasatiaException();
            // InvNo is kept outside the retry loop so a retry resumes after the slices already sent.
            int InvNo = 0;
            do
            {
                try
                {
                    // Amendments go to AddPurchaseData3 as a single serialized block. Other data
                    // goes to AddPurchaseData2 as a list.
                    if (bll_UtilFunction.IsAmendment == false)
                    {

                        int MAX_RECORD_INSERT = 600;

                        // A list of exactly 600 records or fewer takes the single-call branch.
                        if (PurchageRegisterRecord.Count > MAX_RECORD_INSERT)
                        {

                            Boolean Con = dMasterDal.OpenConnection(ctk, bll_UtilFunction.ClientDBName);

                            int InvCount = 0;

                            // The starting slice is InvNo / 600, rounded up. On the first pass
                            // InvNo is 0, so it starts at slice 0. After a retry with InvNo 1200,
                            // it starts at (1200 + 599) / 600 = 2.
                            for (int RecordStart = (InvNo + MAX_RECORD_INSERT - 1) / MAX_RECORD_INSERT; RecordStart < 10000; RecordStart = RecordStart + 1)
                            {

                                // With 1500 records the slices are 600, 600 and 300, starting at
                                // indexes 0, 600 and 1200. At slice 3 the remainder is 1500 - 1800
                                // = -300, so the loop breaks.
                                if ((PurchageRegisterRecord.Count - RecordStart * MAX_RECORD_INSERT) > MAX_RECORD_INSERT)
                                {
                                    InvCount = MAX_RECORD_INSERT;
                                }
                                else if ((PurchageRegisterRecord.Count - RecordStart * MAX_RECORD_INSERT) <= MAX_RECORD_INSERT)
                                {
                                    if ((PurchageRegisterRecord.Count - RecordStart * MAX_RECORD_INSERT) <= 0)
                                    {
                                        break;
                                    }
                                    else
                                        InvCount = PurchageRegisterRecord.Count - RecordStart * MAX_RECORD_INSERT;
                                }

                                // The result is overwritten by each slice, and a failed slice ends
                                // the loop, so it holds the outcome of the last slice sent.
                                result = pcDal.AddPurchaseData2(ctk, PurchageRegisterRecord.GetRange(InvNo, InvCount), ref webexception);
                                if (!result)
                                    break;

                                // InvNo advances only after a slice succeeds. It is both the next
                                // GetRange start and the resume point after a retry.
                                InvNo = InvNo + InvCount;
                            }
                            comDAl.CloseConnection(ctk);
                        }
                        else
                        {
                            Boolean Con = dMasterDal.OpenConnection(ctk, bll_UtilFunction.ClientDBName);
                            result = pcDal.AddPurchaseData2(ctk, PurchageRegisterRecord, ref webexception);
                        }
                    }
                    else
                    {
                        // The whole list is serialized, so the amendment path sends every record
                        // in one call, whatever the count.
                        byte[] temp = COMUtilityFunctionality.Serialize(PurchageRegisterRecord);

                        Boolean Con = dMasterDal.OpenConnection(ctk, bll_UtilFunction.ClientDBName);

                        result = pcDal.AddPurchaseData3(ctk, temp, ref webexception);

                        comDAl.CloseConnection(ctk);
                    }
                }
                catch (SocketException socketExp)
                {
                    // On a socket error the logger's answer decides the outcome. Abort becomes OK
                    // and ends the loop. Any other answer calls ExitApplication, then continue
                    // re-tests the loop condition, which repeats only for Retry.
                    diagResult = exceptionLog.LogError(this);
                    if (diagResult == DialogResult.Abort)
                        diagResult = DialogResult.OK;
                    else
                        exceptionLog.ExitApplication(this);
                    continue;
                }
                catch (Exception ex)
                {
                    //Error Logger codes covers Exception class
                    diagResult = cExceptionLog.LogError(ex, this, MessageString.OperationFailed);

                }
                // This is reached after success or after a general exception. Insert therefore
                // never retries non-socket errors, even if the logger returns Retry.
                break;
            } while (diagResult == DialogResult.Retry);

            // This is false if an exception hit before any slice succeeded. If a later slice
            // throws, it still holds the earlier slice's true.
            return result;

        }

        /// <summary>
        /// Opens the client database, reads the dump invoices for one assessee, premise, financial
        /// year and month, then closes the connection. IsFrom2B is passed to the reader unchanged
        /// and defaults to 0.
        /// </summary>
        public DataSet GetDumpInvoiceList(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception, int IsFrom2B = 0)
        {
            // Starts as an empty DataSet, so a failed read returns an empty set rather than null.
            DataSet result = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    Boolean Con = dMasterDal.OpenConnection(ctk, bll_UtilFunction.ClientDBName);
                    result = DumpInvoiceListReader.GetDumpInvoiceList(ctk, AssesseeId, PremiseId, Fyear, MonthId, ref webexception, IsFrom2B);
                    comDAl.CloseConnection(ctk);

                }
                catch (SocketException socketExp)
                {
                    // Same socket handling as Insert: only a Retry answer repeats the read.
                    diagResult = exceptionLog.LogError(this);
                    if (diagResult == DialogResult.Abort)
                        diagResult = DialogResult.OK;
                    else
                        exceptionLog.ExitApplication(this);
                    continue;
                }
                catch (Exception ex)
                {
                    //Error Logger codes covers Exception class
                    diagResult = cExceptionLog.LogError(ex, this, MessageString.ViewFailed);
                    // The box's only answer, OK, replaces diagResult, so the loop ends and an
                    // empty DataSet is returned.
                    continue;
                }
                break;
            } while (diagResult == DialogResult.Retry);

            return result;
        }

    }
}
