/*
 * Turns a list of pushed advance tax register entries into purchase and reversal value objects and
 * saves them to the database. PushAdvanceTaxRegisterPurchase checks the year and month and resets
 * the shared value objects and period fields. It then sorts the entries and runs each one through
 * a chain of checks. Rejected entries go into the shared error list dom; accepted ones are copied
 * into master and detail objects. The Add methods move the current detail, master or child into
 * its parent and put a fresh object in its place, so they run detail first, then master, then
 * record. The Insert methods serialise a children list, save it, and offer a retry on socket
 * errors.
 */
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows.Forms;

using GSTDALC;
using GSTEntity;
using GSTUtility;

using WebtelException;
using System;

namespace GSTBLL
{
    public partial class GST_PushData_BLL : bll_UtilFunction
    {
        #region   ------- Validate Advance Tax Register ------

        /// <summary>
        /// Runs its checks in a fixed order and returns the number of the first one that fails, or
        /// 0 when all pass, so codes range from 0 to 14.
        /// </summary>
        private int ValidateAdvanceTaxRegister(GST_PushAdvanceTaxRegister I)
        {
            decimal igstRate = Misc.getdecimal(I.igst_rate);
            decimal cgstRate = Misc.getdecimal(I.cgst_rate);
            decimal sgstRate = Misc.getdecimal(I.sgst_rate);
            decimal cessRate = Misc.getdecimal(I.cess_rate);

            // Place of supply is only checked when it converts to a positive number; any such
            // value above 37 returns 1.
            if (Misc.getint(I.place_of_supply) > 0)
            {
                if (Misc.getint(I.place_of_supply) > 37 || Misc.getlong(I.place_of_supply) == 0)
                    return 1;
            }

            // A date whose integer value is 0 returns 2.
            if (Misc.getint(Misc.getmyType(Misc.getmyType(I.date))) == 0)
                return 2;

            // The IGST, CGST and SGST rates must each lie between 0 and 100 inclusive; the cess
            // rate is not range-checked here.
            if (igstRate > 100 || igstRate < 0 || cgstRate > 100 || cgstRate < 0 || sgstRate > 100 || sgstRate < 0)
                return 3;

            // The date is parsed from its numeric form and only its month is compared with
            // monthId, so with monthId 5 a sixth-month date returns 4. A parse failure is
            // swallowed, so a date that cannot be converted passes this check.
            try
            {
                DateTime invoiceDate = Misc.getDateTimeAsDB(Misc.getlong(I.date).ToString());
                if (invoiceDate.Month > monthId)
                    return 4;
            }
            catch (Exception)
            {
            }

            // Negative rates have already returned 3, so only a negative IGST amount can reach
            // code 5, and likewise the amounts for code 6.
            if (igstRate < 0 || Misc.getdecimal(I.igst_amt) < 0)
                return 5;

            if (cgstRate < 0 || Misc.getdecimal(I.cgst_amt) < 0 || sgstRate < 0 || Misc.getdecimal(I.sgst_amt) < 0)
                return 6;

            // An empty category skips this check; otherwise the category is upper-cased and must
            // equal one of the four resource values.
            if (I.supply_category != "")
            {
                string category = I.supply_category.ToUpper();
                if (category != Resources.GST_SupplyCategory_1 && category != Resources.GST_SupplyCategory_2
                    && category != Resources.GST_SupplyCategory_3 && category != Resources.GST_SupplyCategory_4)
                    return 7;
            }

            // A row may not carry all three rates above zero at once; any two of them together
            // still pass.
            if (I.igst_rate > 0 && I.cgst_rate > 0 && I.sgst_rate > 0)
                return 8;

            if ((igstRate == 0 && I.igst_amt < 0) || (cgstRate == 0 && I.cgst_amt < 0) || (I.sgst_rate == 0 && I.sgst_amt < 0))
                return 9;

            // CGST and SGST amounts go together: CGST 9 with SGST 0, or SGST 9 with CGST 0,
            // returns 10.
            if ((I.cgst_amt > 0 && I.sgst_amt == 0) || (I.cgst_amt == 0 && I.sgst_amt > 0))
                return 10;

            // Each positive rate is checked against its amount with a tolerance of one unit. For
            // example, taxable value 1000 at 18% gives 180; a stated IGST of 179.5 leaves a
            // difference of 0.5 and passes, while 178 leaves 2 and returns 11.
            if (igstRate > 0)
            {
                decimal difference = I.taxable_value * igstRate / 100 - I.igst_amt;
                if (difference > 1 || difference < -1)
                    return 11;
            }

            if (cgstRate > 0)
            {
                decimal difference = I.taxable_value * cgstRate / 100 - I.cgst_amt;
                if (difference > 1 || difference < -1)
                    return 12;
            }

            if (sgstRate > 0)
            {
                decimal difference = I.taxable_value * sgstRate / 100 - I.sgst_amt;
                if (difference > 1 || difference < -1)
                    return 13;
            }

            if (cessRate > 0)
            {
                decimal difference = I.taxable_value * cessRate / 100 - I.cess_amt;
                if (difference > 1 || difference < -1)
                    return 14;
            }

            return 0;
        }

        #endregion

        #region   ------- ADD GST_Purchase_AdvanceTaxImport Details ------

        /// <summary>
        /// Appends the current detail to the purchase child and then starts a new detail object, so
        /// that the next row fills a new object.
        /// </summary>
        public void AddGST_AdvanceTaxImpDetails()
        {
            AdvanceTaxChild.ChildList.Add(AdvanceTaxDetails);
            AdvanceTaxDetails = new GST_AdvanceTaxImpDetails();
        }

        #endregion

        #region   ------- ADD GST_Purchase_AdvanceTaxImport Master ------

        /// <summary>
        /// Sets the current master on the purchase child and starts a new master object; run this
        /// after the master's details have been added.
        /// </summary>
        public void AddGST_AdvanceTaxImpMaster()
        {
            AdvanceTaxChild.Master = AdvanceTaxImportRecord;
            AdvanceTaxImportRecord = new GST_AdvanceTaxImpMaster();
        }

        #endregion

        #region   ------ ADD GST_Purchase_AdvanceTaxImport record in Value Class ------

        /// <summary>
        /// Moves the finished child into AdvanceTaxChildren and starts a new child; this is the
        /// last of the three add steps.
        /// </summary>
        public void AddGSTAdvanceTaxImpRecord()
        {
            AdvanceTaxChildren.Add(AdvanceTaxChild);
            AdvanceTaxChild = new EntityPChild();
        }

        #endregion

        #region   ------- ADD GST_Sales_AdvanceTaxImport Details ------

        /// <summary>
        /// Reversal counterpart of AddGST_AdvanceTaxImpDetails, working on AdvanceTaxImportChild.
        /// </summary>
        public void AddGST_AdvanceTaxImpDetails_Rep()
        {
            AdvanceTaxImportChild.ChildList.Add(AdvanceTaxDetailsRep);
            AdvanceTaxDetailsRep = new GST_AdvanceTaxImpDetails_Rep();
        }

        #endregion

        #region   ------- ADD GST_Sales_AdvanceTaxImport Master ------

        public void AddGST_AdvanceTaxImpMaster_Rep()
        {
            AdvanceTaxImportChild.Master = AdvanceTaxImportReport;
            AdvanceTaxImportReport = new GST_AdvanceTaxImpMaster_Rep();
        }

        #endregion

        #region   ------ ADD GST_Sales_AdvanceTaxImport record in Value Class ------

        public void AddGSTAdvanceTaxImpRecord_Rep()
        {
            AdvanceTaxChildren.Add(AdvanceTaxImportChild);
            AdvanceTaxImportChild = new EntityPChild();
        }

        #endregion

        #region   ----------- Insert Advance Tax Register -----------

        /// <summary>
        /// Serialises AdvanceTaxChildren, saves it and commits on remoteClient, and returns the
        /// save result. On a socket error the user is asked to retry. Answering OK sets retryResult
        /// to Retry, so the loop runs the whole save again. Any other answer calls
        /// CommonAbortProcess and leaves retryResult at a value that ends the loop, so the method
        /// returns false.
        /// </summary>
        public bool InsertAdvanceTaxRegister(out BrasatiaException.BrasatiaException webexception)
        {
            bool flag = false;

            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {

                    // Convert the data in DataSet to a Xml Byte array
                    byte[] data = Misc.EntityPurchaseMasterArrayToByteArray(AdvanceTaxChildren);

                    // Runs before every save attempt, including each retry.
                    bll_UtilFunction.IsTableExistIntoDataBase(remoteClient, bll_UtilFunction.ClientDBName);

                    flag = TransactionImport_DALC.GST_PurchaseAdvanceTax_Save(remoteClient, data, ref webexception);
                    // A socket error in either the save or the commit restarts the attempt from
                    // serialisation.
                    BeginTransaction_DALC.CommitTransaction(remoteClient);
                    return flag;
                }
                catch (System.Net.Sockets.SocketException)
                {

                    retryResult = Retry(this);

                    if (retryResult == DialogResult.OK)
                    {
                        retryResult = DialogResult.Retry;
                    }
                    else
                    {
                        CommonAbortProcess(this);
                    }
                    // In a do-while loop, continue jumps straight to the Retry test.
                    continue;
                }
                catch (Exception ex)
                {
                    // Other exceptions are shown, and retryResult is cleared, so the loop ends
                    // even if an earlier socket prompt left it at Retry.
                    DialogResult rs = ShowExceptionMessage(this, ex, CommonMessage.CommonMessageStartUp());
                    retryResult = DialogResult.None;
                    continue;
                }

            } while (retryResult == DialogResult.Retry);
            // Reached only when the loop ends without a successful return, so flag is still false
            // here.
            return flag;
        }

        #endregion

        #region   ----------- Insert Advance Tax Register Reversal -----------

        /// <summary>
        /// Works the same way as InsertAdvanceTaxRegister but serialises AdvanceTaxImportChildren,
        /// and passes it to the same save call.
        /// </summary>
        public bool InsertAdvanceTaxRegister_Rep(out BrasatiaException.BrasatiaException webexception)
        {
            bool flag = false;

            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {

                    // Convert the data in DataSet to a Xml Byte array
                    byte[] data = Misc.EntityPurchaseMasterArrayToByteArray(AdvanceTaxImportChildren);

                    bll_UtilFunction.IsTableExistIntoDataBase(remoteClient, bll_UtilFunction.ClientDBName);
                    flag = TransactionImport_DALC.GST_PurchaseAdvanceTax_Save(remoteClient, data, ref webexception);
                    BeginTransaction_DALC.CommitTransaction(remoteClient);
                    return flag;
                }
                catch (System.Net.Sockets.SocketException)
                {

                    retryResult = Retry(this);

                    if (retryResult == DialogResult.OK)
                    {
                        retryResult = DialogResult.Retry;
                    }
                    else
                    {
                        CommonAbortProcess(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult rs = ShowExceptionMessage(this, ex, CommonMessage.CommonMessageStartUp());
                    retryResult = DialogResult.None;
                    continue;
                }

            } while (retryResult == DialogResult.Retry);
            return flag;
        }

        #endregion

        #region   --------- Insert Purchase Entity Data INTO Value Object ---------

        /// <summary>
        /// Pushes the PushAdvanceTaxRegisterPurchase Data into Value Object
        /// </summary>
        /// <param name="LstData"></param>
        /// <param name="_Fyear"></param>
        /// <param name="_MonthId"></param>
        /// <param name="LstErr"></param>
        /// <param name="result"></param>

        public void PushAdvanceTaxRegisterPurchase(List<GST_PushAdvanceTaxRegisterPurchase> LstData, int _Fyear, int _MonthId, out List<Push_ErrorList> LstErr, out bool result)
        {
            LoadRegistrationSettings();

            string processLog = "AdvTaxRegPurchaseProcessLog";
            DateTime startTime = DateTime.Now;
            // The message box is modal, so processing waits here until the user closes it.
            MessageBox.Show(string.Concat(processLog, startTime.ToString()));

            result = false;
            LstErr = new List<Push_ErrorList>();
            // dom gathers the errors for each entry during the loop and becomes LstErr at the end.
            // An early return below leaves LstErr holding one error and result false.
            dom = new List<Push_ErrorList>();

            if (LstData.Count > int.MaxValue)
            {
                Push_ErrorList errorEntry = new Push_ErrorList();
                errorEntry.custom_Mesg = Resources.Auto_gstO_gstO_17;
                LstErr.Add(errorEntry);
                return;
            }

            // The year must be greater than zero; for example 0 or -1 ends the push with one
            // error.
            if (_Fyear.CompareTo(0) != 1)
            {
                Push_ErrorList errorEntry = new Push_ErrorList();
                errorEntry.custom_Mesg = Resources.Auto_gstO_gstO_18;
                LstErr.Add(errorEntry);
                return;
            }

            // A month of 0 or one above 12 ends the push with one error.
            if(_MonthId > 12 || _MonthId == 0) 
            {
                Push_ErrorList errorEntry = new Push_ErrorList();
                errorEntry.custom_Mesg = Resources.Auto_gstO_gstO_19;
                LstErr.Add(errorEntry);
                return;
            }

            // Every call starts from new master, detail and children objects, so data staged by an
            // earlier push is not saved again.
            AdvanceTaxRecord = new GST_AdvanceTaxMasterR2();
            AdvanceTaxDetails2 = new GST_AdvanceTaxDetailsR2();

            AdvanceTaxReport = new GST_AdvanceTaxMasterR2_Rep();
            AdvanceTaxDetailsReport = new GST_AdvanceTaxDetailsR2_Rep();

            //Value Obj for Purchase
            AdvanceTaxChild = new EntityPChild();
            AdvanceTaxChildren = new List<EntityPChild>();

            //Value Obj for Reversal
            AdvanceTaxImportChild = new EntityPChild();
            AdvanceTaxImportChildren = new List<EntityPChild>();

            // CompanyId and EndPeriod start with these values and are overwritten by
            // LoadPartyDetails whenever a party's GSTIN is found.
            CompanyId = 0;
            EndPeriod = 44243;
            FinancialYear = _Fyear;
            monthId = _MonthId;

            // Entries are ordered by supply type, the key of their master, so the entries of one
            // master are next to each other; within a type they keep states_code order.
            using (IEnumerator<GST_PushAdvanceTaxRegisterPurchase> enummm_object = LstData.OrderBy(x => x.adv_tax_sup_type).ThenBy(x => x.states_code).GetEnumerator())
            {
                while (enummm_object.MoveNext())
                {
                    GST_PushAdvanceTaxRegisterPurchase push_obj = enummm_object.Current;

                    // The normalised state code, GSTIN and name are used for the party lookup
                    // below.
                    string stateCode = Misc.getmyType(Misc.getmyType(push_obj.states_code));
                    string pGstin = Misc.getmyType(Misc.getmyType(push_obj.party_gstin));
                    string partyName = Misc.getmyType(Misc.getmyType(push_obj.party_name));

                    // The checks form an else-if chain, so an entry stops at its first failed
                    // check and reaches the staging branch only if all pass. The supply type must
                    // convert to 1 or 2.
                    if (Misc.getint(Misc.getmyType(push_obj.adv_tax_sup_type)) == 0 || Misc.getint(push_obj.adv_tax_sup_type) > 2)
                    {
                        Push_ErrorList errorEntry = new Push_ErrorList();
                        errorEntry.id = push_obj.adv_tax_sup_type;
                        errorEntry.custom_Mesg = Resources.Auto_gstO_gstO_20;
                        errorEntry.Party_Name = push_obj.party_name;
                        dom.Add(errorEntry);
                        result = true;
                    }

                    #region Validation GSTIN

                    else if (!LoadPartyDetails(push_obj))
                    {
                        result = true;
                    }

                    #endregion

                    #region Validation of Party

                    else if ((ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.SINGLE_DATABASE ? GetPartyId(partyName) == 0 : FindPartyIdByKeys(partyName, stateCode, pGstin) == 0) || Misc.getint(partyName) > 35)
                    {
                        Push_ErrorList errorEntry = new Push_ErrorList();
                        errorEntry.id = push_obj.adv_tax_sup_type;
                        errorEntry.Party_Name = push_obj.party_name;
                        errorEntry.custom_Mesg = Resources.Auto_gstO_gstO_21;
                        dom.Add(errorEntry);
                        result = true;
                    }

                    #endregion

                    #region Validation of Date For Import
                    else if (!IsWithinFinancialPeriod(push_obj))
                    {
                        result = true;
                    }

                    #endregion

                    else if (Misc.getint(push_obj.ledger_code) == 0)
                    {
                        Push_ErrorList errorEntry = new Push_ErrorList();
                        errorEntry.id = push_obj.adv_tax_sup_type;
                        errorEntry.custom_Mesg = Resources.Auto_gstO_gstO_22;
                        errorEntry.Party_Name = push_obj.party_name;
                        dom.Add(errorEntry);
                        result = true;
                    }

                    else
                    {
                        // A blank ledger name is allowed, and the master then falls back to
                        // FallbackName. A name that is given must exist, and continue moves on to
                        // the next entry.
                        if (Misc.getmyType(Misc.getmyType(push_obj.ledger_name)) != "" && !IsLedgerNameExist(push_obj.ledger_name))
                        {
                            Push_ErrorList errorEntry = new Push_ErrorList();
                            errorEntry.id = push_obj.adv_tax_sup_type;
                            errorEntry.custom_Mesg = Resources.Auto_gstO_gstO_29;
                            errorEntry.BillNo = push_obj.bill_no;
                            dom.Add(errorEntry);
                            result = true;
                            continue;
                        }

                        // LoadRegisterRows returns true only after it has built the reversal
                        // master for this supply type. An entry with no matching register row is
                        // rejected here without adding an error entry.
                        if (!LoadRegisterRows(push_obj))
                        {
                            result = true;
                        }
                        else
                        {
                            SaveRegisterMaster(push_obj);
                            // MasterId was set while the details were staged and is copied onto
                            // the purchase master.
                            AdvanceTaxRecord.MasterId = MasterId;
                        }
                    }
                }
            }


            // SaveRegisterMaster flushes a master only when a new supply type starts, so the last
            // open master on each side is flushed here, before saving.
            if (AdvanceTaxChild.ChildList.Count > 0)
            {
                AddGST_AdvanceTaxImpMasterPurchase();
                AddGSTAdvanceTaxImpPurchaseRecord();

            }

            if (AdvanceTaxImportChild.ChildList.Count > 0)
            {
                AddGST_AdvanceTaxImpMasterPurchase_Rep();
                AddGSTAdvanceTaxImpPurchaseRecord_Rep();
            }

            // Call to save In Advance Tax Register            
            if (InsertAdvanceTaxRegisterPurchase(out dns))
                FirstPushDone = true;
            else
            {
                MessageBox.Show(dns.Message);
            }

            // Save in Advance Register Reversal
            if (InsertAdvanceTaxRegisterPurchase_Rep(out dns))
                IsSaveRequired = true;
            else
            {
                MessageBox.Show(dns.Message);
            }

            // result also becomes true whenever an entry was rejected, so on its own it does not
            // tell a successful save apart from rejections.
            if (FirstPushDone || IsSaveRequired)
                result = true;

            // LstErr takes the same list object that dom refers to.
            LstErr = dom;
            runningTotal = new decimal();
            MessageBox.Show(Resources.CommonLabelsAndMessage_CommonLandM_Completed);
        }

        #endregion

        #region ------ Load existing Advance Tax Register rows ------

        /// <summary>
        /// Reloads the register for the current CompanyId, EndPeriod, FinancialYear and monthId on
        /// every call, which means once for each entry that reaches this step. It then filters the
        /// rows by the entry's supply type using a filter string built from resource values.
        /// </summary>
        private bool LoadRegisterRows(GST_PushAdvanceTaxRegisterPurchase I)
        {
            bll_UtilFunction.IsTableExistIntoDataBase(remoteClient, bll_UtilFunction.ClientDBName);
            DataSet rs = PushAdvanceTaxRegisterPurchase_DALC.LoadAdvanceTaxRegister(remoteClient, CompanyId, EndPeriod, FinancialYear, monthId, ref dns);
            BeginTransaction_DALC.CommitTransaction(remoteClient);
            // The error number and message from dns are shown after every load, including
            // successful ones.
            MessageBox.Show(string.Concat(dns.ErrorNumber, Resources.GST_MessageSeparator, dns.Message));

            if (rs != null)
            {
                DataRow[] rows = rs.Tables[Resources.GST_AdvanceTaxRegisterTable].Select(string.Concat(Resources.GST_AdvanceTaxSupplyTypeFilter, I.adv_tax_sup_type, Resources.GST_FilterClose));
                if (rows.Length != 0)
                {
                    // When matching rows exist, the reversal master is built first, and its
                    // SourceId comes from the Date column of the first matching row.
                    SaveRepMaster(I);
                    AdvanceTaxReport.MasterId = MasterId;
                    AdvanceTaxReport.SourceId = Misc.getlong(rows[0]["Date"]);
                    return true;
                }
            }
            return false;
        }

        #endregion

        #region  ----------- Insert Values for HQ Advance Tax Register INTO Value Object ------------

        /// <summary>
        /// Insert Value for HQ Advance Tax Register Purchase
        /// </summary>
        /// <param name="I"></param>
        private void SaveRegisterMaster(GST_PushAdvanceTaxRegisterPurchase I)
        {
            decimal total = default(decimal);

            // processedKeys is shared with SaveRepMaster, so a supply type recorded by either
            // method makes both of them add only a detail.
            if (processedKeys.Contains(I.adv_tax_sup_type))
            {
                SaveRegisterDetail(I, ref total);
                return;
            }

            processedKeys.Add(I.adv_tax_sup_type);

            // A nonzero MasterCount means an earlier master is still open. It is flushed (master,
            // then record) before this one is filled; on the first call there is nothing to flush.
            if (MasterCount != 0)
            {
                AddGST_AdvanceTaxImpMasterPurchase();
                AddGSTAdvanceTaxImpPurchaseRecord();
            }

            MasterCount += 1;
            // Resetting MasterId lets the first detail of this master compute a fresh one.
            MasterId = 0;

            // The state code comes from the first two characters of states_code when that code
            // converts to a positive number. Otherwise the previous GstinNumber is kept, or, if it
            // is empty, the first two characters of gstin_uin are used. Either source needs at
            // least two characters, or Substring throws.
            if (Misc.getint(Misc.getmyType(I.states_code)) > 0)
            {
                GstinNumber = Misc.getmyType(I.states_code).Substring(0, 2);
            }
            else if (GstinNumber == "" && Misc.getint(Misc.getmyType(I.gstin_uin)) > 0)
            {
                GstinNumber = I.gstin_uin.Substring(0, 2);
            }

            AdvanceTaxRecord.EndPeriod = EndPeriod;
            AdvanceTaxRecord.Period = Convert.ToString(monthId);
            AdvanceTaxRecord.FinYear = FinancialYear;
            AdvanceTaxRecord.CompanyId = CompanyId;
            AdvanceTaxRecord.PartyId = ExistingPartyId;
            AdvanceTaxRecord.ItemCategory = ItemCategory;
            AdvanceTaxRecord.DocumentPrefix = documentSeries;
            AdvanceTaxRecord.StateCode = GstinNumber;
            AdvanceTaxRecord.Pending = PendingText;
            AdvanceTaxRecord.SupplyType = I.adv_tax_sup_type;
            AdvanceTaxRecord.BillDate = Misc.getint(I.date);
            // The purchase master's amount is the taxable value plus every tax: 1000 + 180 IGST +
            // 10 cess gives 1190. The reversal master uses the taxable value alone.
            AdvanceTaxRecord.InvoiceAmount = I.taxable_value + I.igst_amt + I.cgst_amt + I.sgst_amt + I.cess_amt;
            // The purchase master uses entry type 1 and the reversal master uses 2.
            AdvanceTaxRecord.EntryType = (short)1;
            AdvanceTaxRecord.LedgerName = Misc.getmyType(I.ledger_name) == "" ? FallbackName : Misc.getmyType(I.ledger_name);
            AdvanceTaxRecord.LedgerCode = I.ledger_code;
            AdvanceTaxRecord.DocumentSeries = DocumentSeries;
            AdvanceTaxRecord.PartyName = I.party_name;
            AdvanceTaxRecord.Pending = PendingText;
            AdvanceTaxRecord.VoucherCode = I.voucher_code;
            AdvanceTaxRecord.EmailId = Misc.getlong(PartyEmailText);
            AdvanceTaxRecord.PhoneNo = Misc.getlong(PartyPhoneText);
            AdvanceTaxRecord.PartyGstin = I.party_gstin;
            AdvanceTaxRecord.PlaceOfSupply = I.states_code;

            SaveRegisterDetail(I, ref total);
        }

        /// <summary>
        /// Insert Value for HQ Advance Tax Register Reversal
        /// </summary>
        /// <param name="I"></param>
        private void SaveRepMaster(GST_PushAdvanceTaxRegisterPurchase I)
        {
            decimal total = default(decimal);

            if (processedKeys.Contains(I.adv_tax_sup_type))
            {
                SaveRepDetail(I, ref total);
                return;
            }

            processedKeys.Add(I.adv_tax_sup_type);

            // A nonzero LevelCode means an earlier reversal master is still open and is flushed
            // before this one is filled.
            if (LevelCode != 0)
            {
                AddGST_AdvanceTaxImpMasterPurchase_Rep();
                AddGSTAdvanceTaxImpPurchaseRecord_Rep();
            }

            LevelCode += 1;
            MasterId = 0;

            if (Misc.getint(Misc.getmyType(I.states_code)) > 0)
            {
                GstinNumber = I.states_code.Substring(0, 2);
            }
            else if (GstinNumber == "" && Misc.getint(Misc.getmyType(I.gstin_uin)) > 0)
            {
                GstinNumber = I.gstin_uin.Substring(0, 2);
            }

            AdvanceTaxReport.EndPeriod = EndPeriod;
            AdvanceTaxReport.Period = Convert.ToString(monthId);
            AdvanceTaxReport.FinYear = FinancialYear;
            AdvanceTaxReport.CompanyId = CompanyId;
            AdvanceTaxReport.PartyId = ExistingPartyId;
            AdvanceTaxReport.ItemCategory = ItemCategory;
            AdvanceTaxReport.Pending = PendingText;
            AdvanceTaxReport.DocumentPrefix = documentSeries;
            AdvanceTaxReport.StateCode = GstinNumber;
            AdvanceTaxReport.SupplyType = I.adv_tax_sup_type;
            AdvanceTaxReport.BillDate = Misc.getint(I.date);
            AdvanceTaxReport.InvoiceAmount = I.taxable_value;
            AdvanceTaxReport.EntryType = (short)2;
            AdvanceTaxReport.LedgerName = Misc.getmyType(I.ledger_name) == "" ? FallbackName : Misc.getmyType(I.ledger_name);
            AdvanceTaxReport.LedgerCode = I.ledger_code;
            AdvanceTaxReport.DocumentSeries = DocumentSeries;
            AdvanceTaxReport.PartyName = I.party_name;
            AdvanceTaxReport.PartyGstin = I.party_gstin;
            AdvanceTaxReport.PlaceOfSupply = I.states_code;
            AdvanceTaxReport.VoucherCode = I.voucher_code;
            AdvanceTaxReport.EmailId = Misc.getlong(PartyEmailText);
            AdvanceTaxReport.PhoneNo = Misc.getlong(PartyPhoneText);

            SaveRepDetail(I, ref total);
        }

        #endregion

        #region Check GSTIN in Import Push From HQ

        /// <summary>
        /// Looks up a nonblank GSTIN in the head office data. The first row found sets CompanyId,
        /// EndPeriod and FallbackName, and these shared fields feed the masters, details and
        /// register loads of this entry and of later entries that do not overwrite them.
        /// </summary>
        private bool LoadPartyDetails(GST_PushAdvanceTaxRegisterPurchase I)
        {
            if (Misc.getmyType(Misc.getmyType(I.gstin_uin)) != string.Empty)
            {
                DataSet rs = EntityMaster_DALC.LoadDetail(BeginTransaction_DALC.ClientsHeadOfficeConnection(), I.gstin_uin, out dns);
                DataTable partyTable = rs.Tables["Customer_Supplier_Data"];
                // The table indexer returns null for a missing table name, so a missing table and
                // an empty table both fall through to the error below.
                if (partyTable != null && partyTable.Rows.Count > 0)
                {
                    CompanyId = Misc.getlong(partyTable.Rows[0]["FYear"]);
                    EndPeriod = Misc.getlong(partyTable.Rows[0]["Date"]);
                    FallbackName = Misc.getmyType(partyTable.Rows[0]["Name"]);
                    return true;
                }

                // The not-found error carries the bill number; the blank-GSTIN error below does
                // not.
                Push_ErrorList errorEntry = new Push_ErrorList();
                errorEntry.custom_Mesg = Resources.Auto_gstO_gstO_30;
                errorEntry.id = I.adv_tax_sup_type;
                errorEntry.Party_Name = I.party_name;
                errorEntry.BillNo = I.bill_no;
                dom.Add(errorEntry);

                return false;
            }
            else
            {
                Push_ErrorList errorEntry = new Push_ErrorList();
                errorEntry.custom_Mesg = Resources.Auto_gstO_gstO_31;
                errorEntry.id = I.adv_tax_sup_type;
                errorEntry.Party_Name = I.party_name;
                dom.Add(errorEntry);
                return false;
            }
        }


        #endregion

        #region Validation of Date For Import

        private bool IsWithinFinancialPeriod(GST_PushAdvanceTaxRegisterPurchase I)
        {
            DateTime fromDate = default(DateTime), toDate = default(DateTime);

            // Fills fromDate and toDate with the bounds of the financial period for monthId and
            // FinancialYear.
            GSTUtility.Utility.Acc_FinancialPeriod(monthId, FinancialYear, ref fromDate, ref toDate);

            // Both bounds are turned into yyyyMMdd integers, so comparing the numbers orders the
            // days correctly. A date that converts to 0 is also rejected.
            if (Misc.getint(I.date) < Misc.getint(fromDate.ToString("yyyyMMdd"))
                ||
                Misc.getint(I.date) > Misc.getint(toDate.ToString("yyyyMMdd"))
                || Misc.getint(I.date) == 0)
            {
                Push_ErrorList errorEntry = new Push_ErrorList();
                errorEntry.id = I.adv_tax_sup_type;
                errorEntry.Party_Name = I.party_name;
                errorEntry.custom_Mesg = Resources.Auto_gstO_gstO_32;
                dom.Add(errorEntry);
                return false;
            }
            else
            {
                return true;
            }
        }

        #endregion

        #region ------ Insert Advance Tax Register Details ------

        /// <summary>
        /// Copies the entry's fields into the shared purchase detail and appends it to the current
        /// child. TaxRate adds IGST, CGST and SGST without cess, so 9 + 9 gives 18.
        /// </summary>
        private void SaveRegisterDetail(GST_PushAdvanceTaxRegisterPurchase I, ref decimal total)
        {
            AdvanceTaxDetails2.BillNo = I.bill_no;
            AdvanceTaxDetails2.HsnCode = I.hsn_code;
            AdvanceTaxDetails2.Description = I.description;
            AdvanceTaxDetails2.IgstRate = I.igst_rate;
            AdvanceTaxDetails2.IgstAmount = I.igst_amt;
            AdvanceTaxDetails2.CgstRate = I.cgst_rate;
            AdvanceTaxDetails2.CgstAmount = I.cgst_amt;
            AdvanceTaxDetails2.SgstRate = I.sgst_rate;
            AdvanceTaxDetails2.SgstAmount = I.sgst_amt;
            AdvanceTaxDetails2.CessRate = I.cess_rate;
            AdvanceTaxDetails2.CessAmount = I.cess_amt;
            AdvanceTaxDetails2.CompanyId = CompanyId;
            AdvanceTaxDetails2.EndPeriod = EndPeriod;
            AdvanceTaxDetails2.Period = Convert.ToString(monthId);
            AdvanceTaxDetails2.FinYear = FinancialYear;
            AdvanceTaxDetails2.TaxRate = Misc.getdecimal(I.igst_rate) + Misc.getdecimal(I.cgst_rate) + Misc.getdecimal(I.sgst_rate);
            AdvanceTaxDetails2.Uom = I.uom_name;
            AdvanceTaxDetails2.Remarks = I.remarks;

            // MasterId is computed only once per master, on its first detail after
            // SaveRegisterMaster resets it to 0.
            if (MasterId == 0)
            {
                MasterId = ValidateAdvanceTaxRegisterPurchase(I);
            }

            AddGST_AdvanceTaxImpDetailsPurchase();
        }

        /// <summary>
        /// Reversal counterpart of SaveRegisterDetail. Here TaxRate also includes cess, so 9 + 9 +
        /// 1 gives 19. It shares MasterId with the purchase side.
        /// </summary>
        private void SaveRepDetail(GST_PushAdvanceTaxRegisterPurchase I, ref decimal total)
        {
            AdvanceTaxDetailsReport.BillNo = I.bill_no;
            AdvanceTaxDetailsReport.HsnCode = I.hsn_code;
            AdvanceTaxDetailsReport.Description = I.description;
            AdvanceTaxDetailsReport.IgstRate = I.igst_rate;
            AdvanceTaxDetailsReport.IgstAmount = I.igst_amt;
            AdvanceTaxDetailsReport.CgstRate = I.cgst_rate;
            AdvanceTaxDetailsReport.CgstAmount = I.cgst_amt;
            AdvanceTaxDetailsReport.SgstRate = I.sgst_rate;
            AdvanceTaxDetailsReport.SgstAmount = I.sgst_amt;
            AdvanceTaxDetailsReport.CessRate = I.cess_rate;
            AdvanceTaxDetailsReport.CessAmount = I.cess_amt;
            AdvanceTaxDetailsReport.CompanyId = CompanyId;
            AdvanceTaxDetailsReport.EndPeriod = EndPeriod;
            AdvanceTaxDetailsReport.Period = Convert.ToString(monthId);
            AdvanceTaxDetailsReport.FinYear = FinancialYear;
            AdvanceTaxDetailsReport.TaxRate = Misc.getdecimal(I.igst_rate) + Misc.getdecimal(I.cgst_rate) + Misc.getdecimal(I.sgst_rate) + Misc.getdecimal(I.cess_rate);
            AdvanceTaxDetailsReport.Uom = I.uom_name;
            AdvanceTaxDetailsReport.Remarks = I.remarks;

            // Uses the same MasterId field as SaveRegisterDetail, so whichever side stages a
            // detail first after a reset fixes the value for both.
            if (MasterId == 0)
            {
                MasterId = ValidateAdvanceTaxRegisterPurchase(I);
            }

            AddGST_AdvanceTaxImpDetailsPurchase_Rep();
        }

        #endregion

    }
}
