/*
 * Validates and stages purchase-side advance tax import rows and debit/credit note purchase rows,
 * then sends them to a remote service. Each incoming row fills a details object held in a class
 * field. A chain of Add calls then attaches the details to the current master-and-children bundle,
 * attaches that bundle to a list, and replaces each attached object with a fresh one. Rows whose
 * invoice is already stored for the month go to a parallel _Rep set instead. The insert methods
 * serialize a list to XML bytes, call the service on an opened client connection, and retry socket
 * failures when the user chooses to.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using GSTUtility;
using GSTDALC;
using System.Windows.Forms;
using System.Data;
using GSTBLL;

namespace GSTBLL
{
    public partial class GST_PushData_BLL : bll_UtilFunction
    {
        /// <summary>
        /// Insert into GST2_DbCrPurchaseRegister
        /// </summary>
        public bool InsertDebitCreaditNotePurchaseRegister(out WebtelException.WebtelException webexception)
        {
            // Starts false, so any path that leaves the loop without a completed service call
            // returns false.
            bool isSuccess = false;
            // Assigned before the loop because the out parameter must be set even when an
            // exception is thrown before the service call fills it.
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    // DebitNoteChildren must already hold the bundles staged by
                    // AddDebitCreditNotePurchaseRegisterRecord, and the whole list is serialized
                    // into one XML byte payload.
                    Byte[] strdebCreditPurReg = XmlSerializeHelper.Serialize(DebitNoteChildren);
                    // Each attempt opens the connection for ClientDBName afresh and closes it
                    // after the insert.
                    bool IsClientDbAskForOldSp = remoteClient.OpenDatabaseConnection(ClientDBName);
                    // The service reports its error detail through webexception, and its boolean
                    // becomes the method result.
                    isSuccess = gService.InsertDebitCreaditNotePurchaseRegister(remoteClient, strdebCreditPurReg, out webexception);
                    remoteClient.closeConnection();
                }
                catch (System.Net.Sockets.SocketException sockex)
                {
                    // CheckInternet yields the user's choice, and Retry keeps the do-while running
                    // so that the whole serialize, open, insert and close sequence is repeated.
                    retryResult = CheckInternet();
                    if (retryResult == System.Windows.Forms.DialogResult.Retry)
                        retryResult = System.Windows.Forms.DialogResult.Retry;
                    else
                        Application.Exit();
                    // continue jumps to the while test, so the loop repeats only for Retry; for
                    // any other choice Application.Exit is requested and the method falls out
                    // returning false.
                    continue;
                }
                catch (Exception ex)
                {
                    // Other errors are shown to the user, and the loop ends.
                    DialogResult rs = ShowExceptionMessageBox(ex, AppMessages.Msg_InsActionFailureMsg);
                    // Setting None makes the while test fail, so a Retry value still left in the
                    // shared retryResult field cannot repeat this insert.
                    retryResult = DialogResult.None;
                    continue;
                }
                // Success leaves through break rather than through the while test. retryResult is
                // a field and may still read Retry from an earlier socket failure, which would
                // otherwise send the same payload again.
                break;
            }
            while (retryResult == DialogResult.Retry);
            return isSuccess;
        }
        /// <summary>
        /// Insert into GST2_DbCrPurchaseRegister_dup
        /// </summary>
        public bool InsertDebitCreaditNotePurchaseRegister_Rep(out WebtelException.WebtelException webexception)
        {
            bool isSuccess = false;
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    // Same retry pattern as InsertDebitCreaditNotePurchaseRegister, but it
                    // serializes DbCrPurchaseChildren, the list filled by the _Rep staging
                    // methods, and calls the service's _Rep insert.
                    Byte[] strdebCreditPurReg_Rep = XmlSerializeHelper.Serialize(DbCrPurchaseChildren);
                    bool IsClientDbAskForOldSp = remoteClient.OpenDatabaseConnection(ClientDBName);
                    isSuccess = gService.InsertDebitCreaditNotePurchaseRegister_Rep(remoteClient, strdebCreditPurReg_Rep, out webexception);
                    remoteClient.closeConnection();
                }
                catch (System.Net.Sockets.SocketException sockex)
                {
                    retryResult = CheckInternet();
                    if (retryResult == System.Windows.Forms.DialogResult.Retry)
                        retryResult = System.Windows.Forms.DialogResult.Retry;
                    else
                        Application.Exit();
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult rs = ShowExceptionMessageBox(ex, AppMessages.Msg_InsActionFailureMsg);
                    retryResult = DialogResult.None;
                    continue;
                }
                break;
            }
            while (retryResult == DialogResult.Retry);
            return isSuccess;
        }

        /// <summary>
        /// For Debit Credit Note Master Object
        /// </summary>
        public void AddGST_DebitCreditNotePurchaseRegisterMaster()
        {
            // Attaches the master the caller has filled to the current bundle. The next line swaps
            // in a new master, so later field writes cannot change the one already attached.
            DebitNoteRegister.MasterEntity = DbCrPurchaseRecord;

            #region Declaration
            DbCrPurchaseRecord = new GSTEntity.GST2_DbCrPurchaseRegister();
            #endregion
        }
        /// <summary>
        /// For Debit Credit Note Dettails Object
        /// </summary>
        public void AddGST_DebitCreditNotePurchaseDetails()
        {
            // Called once per detail row after AddChildDebitCreditNotePurchase has filled
            // DbCrPurchaseDetails. Replacing the field afterwards gives each row its own object;
            // otherwise every list entry would be the same instance holding the last row's values.
            DebitNoteRegister.ChildEntities.Add(DbCrPurchaseDetails);

            #region Declaration
            DbCrPurchaseDetails = new GSTEntity.GST2_DbCrPurchaseDetails();
            #endregion
        }
        /// <summary>
        /// for Debit Credit
        /// </summary>
        public void AddDebitCreditNotePurchaseRegisterRecord()
        {
            // Closes the current bundle, so it must run after its details and master were
            // attached, because the bundle is replaced with an empty EntityPChild right after
            // being added to DebitNoteChildren.
            DebitNoteChildren.Add(DebitNoteRegister);

            #region Declaration
            DebitNoteRegister = new GSTEntity.EntityPChild();
            #endregion
        }

        /// <summary>
        /// For Debit Credit Note Master Object
        /// </summary>
        public void AddGST_DebitCreditNotePurchaseRegisterMaster_Rep()
        {
            // _Rep counterpart of AddGST_DebitCreditNotePurchaseRegisterMaster: attach to
            // DbCrPurchaseChild first, then replace the _dup master.
            DbCrPurchaseChild.MasterEntity = DbCrPurchaseDupRecord;

            #region Declaration
            DbCrPurchaseDupRecord = new GSTEntity.GST2_DbCrPurchaseRegister_dup();
            #endregion
        }
        /// <summary>
        /// For Debit Credit Note Dettails Object
        /// </summary>
        public void AddGST_DebitCreditNotePurchaseDetails_Rep()
        {
            // _Rep counterpart of the details attach, with the same need for a fresh object per
            // row.
            DbCrPurchaseChild.ChildEntities.Add(DbCrPurchaseDupDetails);

            #region Declaration
            DbCrPurchaseDupDetails = new GSTEntity.GST2_DbCrPurchaseDetails_dup();
            #endregion
        }
        /// <summary>
        /// for Debit Credit
        /// </summary>
        public void AddDebitCreditNotePurchaseRegisterRecord_Rep()
        {
            // Adds the finished _Rep bundle to DbCrPurchaseChildren, the list that
            // InsertDebitCreaditNotePurchaseRegister_Rep serializes.
            DbCrPurchaseChildren.Add(DbCrPurchaseChild);

            #region Declaration
            DbCrPurchaseChild = new GSTEntity.EntityPChild();
            #endregion
        }

        /// <summary>
        /// Add GST_DebitCreditNotePurchaseDetails Childs from GST_DebitCreditNotePurchaseRegister form
        /// </summary>
        /// <param name="DebitCreditNote"></param>
        public void AddChildDebitCreditNotePurchase(GSTEntity.GST_PushCreditDebitNoteRegisterPurchase DebitCreditNote)
        {
            // Amounts pass through CheckDecimal once here because the tax amounts are used twice:
            // as the stored tax amount and as the ITC fallback below.
            decimal itcIgst = CheckDecimal(DebitCreditNote.ITC_IGST_Amount);
            decimal itcCgst = CheckDecimal(DebitCreditNote.ITC_CGST_Amount);
            decimal itcSgst = CheckDecimal(DebitCreditNote.ITC_SGST_Amount);
            decimal itcCess = CheckDecimal(DebitCreditNote.ITC_Cess_Amount);
            decimal igstAmount = CheckDecimal(DebitCreditNote.IGST_Amount);
            decimal cgstAmount = CheckDecimal(DebitCreditNote.CGST_Amount);
            decimal sgstAmount = CheckDecimal(DebitCreditNote.SGST_Amount);
            decimal cessAmount = CheckDecimal(DebitCreditNote.CESS_Amount);

            // Header values come from class fields set before this call, not from the note, and
            // the branch id is taken from EndPeriod and the supplier id from CompanyId.
            DbCrPurchaseDetails.Supplierid = CompanyId;
            DbCrPurchaseDetails.CompanyBranchid = EndPeriod;
            DbCrPurchaseDetails.FinYear = FinancialYear;
            DbCrPurchaseDetails.MONTH = Convert.ToInt16(monthId);
            DbCrPurchaseDetails.PartyId = ExistingPartyId;
            DbCrPurchaseDetails.DbrNoteCreditNo = DebitCreditNote.Note_Number;
            // Note and original bill dates are stored as integers, so Convert.ToInt32 must succeed
            // on them; a non-numeric value throws FormatException and the row is not staged.
            DbCrPurchaseDetails.DbrNoteCreditDt = Convert.ToInt32(DebitCreditNote.Note_Date);
            DbCrPurchaseDetails.NoteType = DebitCreditNote.Note_Type;
            DbCrPurchaseDetails.OrgBillNo = DebitCreditNote.OrgBillNO;
            DbCrPurchaseDetails.Reason = DebitCreditNote.Note_Reason;
            DbCrPurchaseDetails.OrgBillDate = Convert.ToInt32(DebitCreditNote.OrgBillDate);
            DbCrPurchaseDetails.Taxable_Val = CheckDecimal(DebitCreditNote.Taxable_Value);
            DbCrPurchaseDetails.GstI_rt = CheckDecimal(DebitCreditNote.IGST_Rate);
            DbCrPurchaseDetails.GstI_Amt = igstAmount;
            DbCrPurchaseDetails.GstC_rt = CheckDecimal(DebitCreditNote.CGST_Rate);
            DbCrPurchaseDetails.GstC_Amt = cgstAmount;
            DbCrPurchaseDetails.GstS_rt = CheckDecimal(DebitCreditNote.SGST_Rate);
            DbCrPurchaseDetails.GstS_Amt = sgstAmount;
            DbCrPurchaseDetails.CessS_rt = CheckDecimal(DebitCreditNote.CESS_Rate);
            DbCrPurchaseDetails.CessS_Amt = cessAmount;
            DbCrPurchaseDetails.State = DebitCreditNote.StateName;
            // Tax_rt adds only the IGST, CGST and SGST rates. The cess rate is stored separately
            // and left out, so rates 0, 9 and 9 give 18.
            DbCrPurchaseDetails.Tax_rt = CheckDecimal(DebitCreditNote.IGST_Rate) + CheckDecimal(DebitCreditNote.CGST_Rate) + CheckDecimal(DebitCreditNote.SGST_Rate);
            // ToUpper requires both GSTIN values to be non-null; a null raises
            // NullReferenceException before the row is staged.
            DbCrPurchaseDetails.GStinNo = DebitCreditNote.GStinNumber.ToUpper();
            DbCrPurchaseDetails.CGStinNo = DebitCreditNote.Company_GSTIN_Number.ToUpper();

            // An ITC amount of zero makes the full tax amount the ITC instead: IGST 180 with ITC 0
            // stores 180, while ITC 90 stores 90. The same rule holds for CGST, SGST and cess
            // below.
            if (itcIgst == 0)
                DbCrPurchaseDetails.ItcI_Amt = igstAmount;
            else
                DbCrPurchaseDetails.ItcI_Amt = itcIgst;

            if (itcCgst == 0)
                DbCrPurchaseDetails.ItcC_Amt = cgstAmount;
            else
                DbCrPurchaseDetails.ItcC_Amt = itcCgst;

            if (itcSgst == 0)
                DbCrPurchaseDetails.ItcS_Amt = sgstAmount;
            else
                DbCrPurchaseDetails.ItcS_Amt = itcSgst;

            if (itcCess == 0)
                DbCrPurchaseDetails.ItcCess_Amt = cessAmount;
            else
                DbCrPurchaseDetails.ItcCess_Amt = itcCess;

            // MasterId is computed only while it is zero, so the first note validated decides it
            // and later rows reuse it until something sets it back to zero, as
            // QueueAdvanceTaxMaster does for each new invoice.
            if (MasterId == 0)
                MasterId = ValidateDebitNote(DebitCreditNote);

            // Attaching the details last means they are complete when added to the bundle, and the
            // fresh object created there is what the next note fills.
            AddGST_DebitCreditNotePurchaseDetails();
        }


        /// <summary>
        /// Add DebitCreditNotePurchaseDetails Childs from DebitCreditNotePurchaseRegister form
        /// </summary>
        /// <param name="DebitCreditNote"></param>
        public void AddChildDebitCreditNotePurchase_Rep(GSTEntity.GST_PushCreditDebitNoteRegisterPurchase DebitCreditNote)
        {
            decimal itcIgst = CheckDecimal(DebitCreditNote.ITC_IGST_Amount);
            decimal itcCgst = CheckDecimal(DebitCreditNote.ITC_CGST_Amount);
            decimal itcSgst = CheckDecimal(DebitCreditNote.ITC_SGST_Amount);
            decimal itcCess = CheckDecimal(DebitCreditNote.ITC_Cess_Amount);
            decimal igstAmount = CheckDecimal(DebitCreditNote.IGST_Amount);
            decimal cgstAmount = CheckDecimal(DebitCreditNote.CGST_Amount);
            decimal sgstAmount = CheckDecimal(DebitCreditNote.SGST_Amount);
            decimal cessAmount = CheckDecimal(DebitCreditNote.CESS_Amount);

            // Mirrors AddChildDebitCreditNotePurchase but fills the _dup details, and it does not
            // set GStinNo or CGStinNo.
            DbCrPurchaseDupDetails.Supplierid = CompanyId;
            DbCrPurchaseDupDetails.CompanyBranchid = EndPeriod;
            DbCrPurchaseDupDetails.FinYear = FinancialYear;
            DbCrPurchaseDupDetails.MONTH = Convert.ToInt16(monthId);
            DbCrPurchaseDupDetails.PartyId = ExistingPartyId;
            DbCrPurchaseDupDetails.DbrNoteCreditNo = DebitCreditNote.Note_Number;
            DbCrPurchaseDupDetails.DbrNoteCreditDt = Convert.ToInt32(DebitCreditNote.Note_Date);
            DbCrPurchaseDupDetails.NoteType = DebitCreditNote.Note_Type;
            DbCrPurchaseDupDetails.OrgBillNo = DebitCreditNote.OrgBillNO;
            DbCrPurchaseDupDetails.Reason = DebitCreditNote.Note_Reason;
            DbCrPurchaseDupDetails.OrgBillDate = Convert.ToInt32(DebitCreditNote.OrgBillDate);
            DbCrPurchaseDupDetails.Taxable_Val = CheckDecimal(DebitCreditNote.Taxable_Value);
            DbCrPurchaseDupDetails.GstI_rt = CheckDecimal(DebitCreditNote.IGST_Rate);
            DbCrPurchaseDupDetails.GstI_Amt = igstAmount;
            DbCrPurchaseDupDetails.GstC_rt = CheckDecimal(DebitCreditNote.CGST_Rate);
            DbCrPurchaseDupDetails.GstC_Amt = cgstAmount;
            DbCrPurchaseDupDetails.GstS_rt = CheckDecimal(DebitCreditNote.SGST_Rate);
            DbCrPurchaseDupDetails.GstS_Amt = sgstAmount;
            DbCrPurchaseDupDetails.CessS_rt = CheckDecimal(DebitCreditNote.CESS_Rate);
            DbCrPurchaseDupDetails.CessS_Amt = cessAmount;
            DbCrPurchaseDupDetails.State = DebitCreditNote.StateName;
            DbCrPurchaseDupDetails.Tax_rt = CheckDecimal(DebitCreditNote.IGST_Rate) + CheckDecimal(DebitCreditNote.CGST_Rate) + CheckDecimal(DebitCreditNote.SGST_Rate);

            // Same ITC fallback as the main version, written as conditional expressions: a zero
            // ITC amount takes the tax amount.
            DbCrPurchaseDupDetails.ItcI_Amt = itcIgst == 0 ? igstAmount : itcIgst;
            DbCrPurchaseDupDetails.ItcC_Amt = itcCgst == 0 ? cgstAmount : itcCgst;
            DbCrPurchaseDupDetails.ItcS_Amt = itcSgst == 0 ? sgstAmount : itcSgst;
            DbCrPurchaseDupDetails.ItcCess_Amt = itcCess == 0 ? cessAmount : itcCess;

            // Shares the MasterId field with the main version, so whichever runs first while it is
            // zero sets it.
            if (MasterId == 0)
                MasterId = ValidateDebitNote(DebitCreditNote);

            // Attaches the filled _dup details to DbCrPurchaseChild and replaces them for the next
            // row.
            AddGST_DebitCreditNotePurchaseDetails_Rep();
        }



        /// <summary>
        /// For Push AdvanceTaxRegister
        /// </summary>
        public void PushAdvanceTaxRegister(List<GSTEntity.GST_PushAdvanceTaxRegister> LstData, int _Fyear, int _MonthId, out List<GSTEntity.Push_ErrorList> LstErr, out bool result)
        {
            // Settings are loaded and the start is logged before any validation, so this also
            // happens for calls rejected by the checks below.
            LoadRegistrationSettings();
            string strProcStart = "Purchase-AdvanceTax(Import)_Start_Time";
            GetProcessingLog(strProcStart + DateTime.Now.ToString());


            // result stays false for the batch-level rejections below. It turns true when any row
            // is rejected or when either insert succeeds.
            result = false;            
            LstErr = new List<GSTEntity.Push_ErrorList>();
            // dom collects row errors during the run and becomes LstErr at the end, while the
            // batch-level checks return their single error through LstErr directly.
            dom = new List<GSTEntity.Push_ErrorList>();
            GSTEntity.Push_ErrorList ErrorListMasterObj;

            // At most 20 rows are accepted: 20 passes, while 21 returns with one error and nothing
            // staged.
            if (LstData.Count > 20)
            {
                ErrorListMasterObj = new GSTEntity.Push_ErrorList();
                ErrorListMasterObj.AddErrorList(XmlTag.Err_MsgTag, "No of Records must be less than 20");
                LstErr.Add(ErrorListMasterObj);
                return;
            }
            // The year must have exactly four decimal digits, so 2 or 20245 is rejected.
            if (_Fyear.ToString().Length != 4)
            {
                ErrorListMasterObj = new GSTEntity.Push_ErrorList();
                ErrorListMasterObj.AddErrorList(XmlTag.Err_MsgTag, "Enter Correct Year");
                LstErr.Add(ErrorListMasterObj);
                return;
            }
            // Month 0 and months above 12 are rejected; 1 through 12 pass.
            if (_MonthId > 12 || _MonthId == 0)
            {
                ErrorListMasterObj = new GSTEntity.Push_ErrorList();
                ErrorListMasterObj.AddErrorList(XmlTag.Err_MsgTag, "Enter Correct MonthId");
                LstErr.Add(ErrorListMasterObj);
                return;
            }


            // Fresh staging objects for both the main and the _Rep set, so no staged master,
            // details or bundle from an earlier call is carried into this batch.
            AdvanceTaxImportRecord = new GSTEntity.GST_AdvanceTaxImpMaster();
            AdvanceTaxDetails = new GSTEntity.GST_AdvanceTaxImpDetails();
            AdvanceTaxChild = new GSTEntity.EntityPChild();
            AdvanceTaxChildren = new List<GSTEntity.EntityPChild>();

            AdvanceTaxImportReport = new GSTEntity.GST_AdvanceTaxImpMaster_Rep();
            AdvanceTaxDetailsRep = new GSTEntity.GST_AdvanceTaxImpDetails_Rep();
            AdvanceTaxImportChild = new GSTEntity.EntityPChild();
            AdvanceTaxImportChildren = new List<GSTEntity.EntityPChild>();

            // Cleared here and set per row by CheckPartyCode from the registration lookup. Later
            // steps stamp them into masters and details.
            CompanyId = 0;
            EndPeriod = 0;

            // Kept in fields because ValidateInvoiceDate, ProcessAdvanceTaxRecord and the Fill
            // methods read the period from there rather than from parameters.
            FinancialYear = _Fyear;
            monthId = _MonthId;

            // Sorting on Invoice_Number groups rows of the same invoice. OrderBy is stable, so
            // rows with equal keys keep their input order, and the lines of one invoice stay next
            // to each other.
            foreach (GSTEntity.GST_PushAdvanceTaxRegister PushAdvanceTaxRegister in LstData.OrderBy(x => x.Invoice_Number))
            {
                // Only the PAN and branch GSTIN are uppercased; the company GSTIN goes to the
                // party lookup as given.
                string CompanyGSTINNo = CheckString(PushAdvanceTaxRegister.Company_GSTIN_Number);
                string CompanyPANNo = CheckString(PushAdvanceTaxRegister.Company_PAN_Number).ToUpper();
                string BranchGSTINNo = CheckString(PushAdvanceTaxRegister.Branch_GSTIN_Number).ToUpper();
               
                // An empty invoice number fails, and so does one of 17 or more characters, while
                // 16 passes. The Length test runs only when the emptiness test is false.
                if (CheckString(PushAdvanceTaxRegister.Invoice_Number).ToUpper() == "" || PushAdvanceTaxRegister.Invoice_Number.Length>16)
                {
                    ErrorListMasterObj = new GSTEntity.Push_ErrorList();
                    ErrorListMasterObj.AddErrorList(XmlTag.Err_BillNoTag, PushAdvanceTaxRegister.Invoice_Number);
                    ErrorListMasterObj.AddErrorList(XmlTag.Err_MsgTag, "Bill number cant be empty or Length more than 16");
                    ErrorListMasterObj.AddErrorList(XmlTag.Err_RowObjTag, PushAdvanceTaxRegister.ToString() );
                    dom.Add(ErrorListMasterObj);
                    result = true;
                    continue;
                }
                // CheckPartyCode records its own error entry. It also sets the CompanyId and
                // EndPeriod that every later step uses for this row, so it must run before the
                // duplicate lookup.
                if (!CheckPartyCode(PushAdvanceTaxRegister))
                {
                    result = true;
                    continue;
                }
                // ERP party masters are looked up by the company GSTIN alone, and other master
                // types by GSTIN, PAN and branch GSTIN together. A result of 0 means not found,
                // and a GSTIN longer than 15 characters is rejected either way.
                if ((ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.ERP ? GetPartyId(CompanyGSTINNo) == 0 : FindPartyIdByKeys(CompanyGSTINNo, CompanyPANNo, BranchGSTINNo) == 0) || CompanyGSTINNo.Length > 15)
                {
                    ErrorListMasterObj = new GSTEntity.Push_ErrorList();
                    ErrorListMasterObj.AddErrorList(XmlTag.Err_BillNoTag, PushAdvanceTaxRegister.Invoice_Number);
                    ErrorListMasterObj.AddErrorList(XmlTag.Err_MsgTag, "Company GSTIN Number Given Mismatch");
                    ErrorListMasterObj.AddErrorList(XmlTag.Err_RowObjTag, PushAdvanceTaxRegister.ToString());
                    dom.Add(ErrorListMasterObj);
                    result = true;
                    continue;
                }
                // ValidateInvoiceDate writes its own error entry, so only result is set here.
                if (!ValidateInvoiceDate(PushAdvanceTaxRegister))
                {
                    result = true; continue;
                }
                // A rate that converts to integer 0 counts as missing.
                if (Convert.ToInt32(PushAdvanceTaxRegister.RateOfTax) == 0)
                {
                    ErrorListMasterObj = new GSTEntity.Push_ErrorList();
                    ErrorListMasterObj.AddErrorList(XmlTag.Err_BillNoTag, PushAdvanceTaxRegister.Invoice_Number);
                    ErrorListMasterObj.AddErrorList(XmlTag.Err_MsgTag, "Enter Rate of Tax");
                    ErrorListMasterObj.AddErrorList(XmlTag.Err_RowObjTag, PushAdvanceTaxRegister.ToString());
                    dom.Add(ErrorListMasterObj);
                    result = true;
                    continue;
                }
                // A party GSTIN is optional and is checked for registration only when one is
                // given.
                if (CheckString(PushAdvanceTaxRegister.Party_GSTIN_Number).ToUpper() != "")
                {
                    if (!ChkIfPartyIsRegisteredOrNot(PushAdvanceTaxRegister.Party_GSTIN_Number))
                    {
                        ErrorListMasterObj = new GSTEntity.Push_ErrorList();
                        ErrorListMasterObj.AddErrorList(XmlTag.Err_BillNoTag, PushAdvanceTaxRegister.Invoice_Number);
                        ErrorListMasterObj.AddErrorList(XmlTag.Err_MsgTag, "Party GSTIN Number is not registered");
                        ErrorListMasterObj.AddErrorList(XmlTag.Err_RowObjTag, PushAdvanceTaxRegister.ToString());
                        dom.Add(ErrorListMasterObj);
                        result = true;
                        continue;
                    }
                }
                // A false return means the invoice already exists for the period and the row was
                // queued to the _Rep set. It is marked through result and kept out of the main
                // set.
                if (!ProcessAdvanceTaxRecord(PushAdvanceTaxRegister))
                {
                    result = true; continue;
                }

                // Rows reaching here are invoices not yet stored, and each one either opens or
                // extends the main master for its invoice number.
                QueueAdvanceTaxMaster(PushAdvanceTaxRegister);
                // ErrorStatus takes the MasterId computed from the invoice's first row, because
                // QueueAdvanceTaxMaster zeros MasterId only when a new invoice starts.
                AdvanceTaxImportRecord.ErrorStatus = MasterId;
            }

            // QueueAdvanceTaxMaster attaches a master only when the next invoice begins, so the
            // last invoice is still pending after the loop. With rows A, A, B, the start of B
            // attaches A, and B is attached here.
            if (AdvanceTaxChild.ChildEntities.Count > 0)
            {
                AddGST_AdvanceTaxImpMaster();
                AddGSTAdvanceTaxImpRecord();
            }

            //Duplicate
            if (AdvanceTaxImportChild.ChildEntities.Count > 0)
            {
                // Same final attach for the _Rep set, whose masters are otherwise attached in
                // QueueAdvanceTaxRepMaster only when the next duplicate invoice begins.
                AddGST_AdvanceTaxImpMaster_Rep();
                AddGSTAdvanceTaxImpRecord_Rep();
            }

            // Both inserts run even when nothing was staged, and a failure is logged from dns
            // rather than added to LstErr.
            if (InsertAdvanceTaxRegister(out dns))
                FirstPushDone = true;
            else
                GetProcessingLog(dns.ErrorMessage);

            if (InsertAdvanceTaxRegister_Rep(out dns))
                IsSaveRequired = true;
            else
                GetProcessingLog(dns.ErrorMessage);


            // Either insert succeeding makes result true. A false result therefore means that no
            // row was rejected and that neither insert succeeded.
            if (FirstPushDone || IsSaveRequired)
            {
                result = true;
            }
           
            // Row errors gathered in dom are returned alongside result, so a true result can still
            // come with rejected rows.
            LstErr = dom;
            runningTotal = 0;
            GetProcessingLog("Purchase-AdvanceTax(Import)_Stop_Time");
        }

        /// <summary>
        /// Sends an invoice already stored for the month to the duplicate register
        /// </summary>
        private bool ProcessAdvanceTaxRecord(GSTEntity.GST_PushAdvanceTaxRegister PushAdvanceTaxRegister)
        {
            //check Record is Already Present in Database
            bool RetBool = remoteClient.OpenDatabaseConnection(ClientDBName);
            // Fetches the stored masters for the current CompanyId, EndPeriod, year and month.
            // This runs once per row, each time with its own connection open and close.
            DataSet DSGST_AdvanceTaxImpMaster = remoteClient.GetGST_AdvanceTaxImpMaster(CompanyId, EndPeriod, FinancialYear, monthId, ref dns);
            remoteClient.closeConnection();
            // The lookup outcome is logged from dns whether or not it succeeded.
            GetProcessingLog(dns.ErrorCode + AppMessages.Msg_SelRecMsg + dns.ErrorMessage);

            // A null DataSet counts as no stored invoice, so the row goes on to the main set.
            if (DSGST_AdvanceTaxImpMaster != null)
            {
                // Single quotes are doubled for the DataTable filter syntax, so invoice AB'1
                // becomes the filter [BillNo]='AB''1'.
                DataRow[] RowGST_AdvanceTaxImpMaster = DSGST_AdvanceTaxImpMaster.Tables["GST_AdvanceTaxImpMaster"].Select("[BillNo]='" + PushAdvanceTaxRegister.Invoice_Number.Replace("'", "''") + "'");

                if (RowGST_AdvanceTaxImpMaster.Length != 0)
                {
                    // A stored match sends the row to the _Rep set, linked back to the stored
                    // master through the id taken from the first matching row.
                    QueueAdvanceTaxRepMaster(PushAdvanceTaxRegister);
                    AdvanceTaxImportReport.ErrorStatus = MasterId;
                    AdvanceTaxImportReport.GST_AdvanceTaxImpMasterId = Convert.ToInt64(RowGST_AdvanceTaxImpMaster[0]["GST_AdvanceTaxImpMasterId"]);
                    // Returning false tells PushAdvanceTaxRegister to skip the main queue for this
                    // row.
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// Stages one row of a not-yet-stored invoice in the main set. processedKeys decides
        /// whether the row opens a new master or only adds details to the one already open.
        /// </summary>
        private void QueueAdvanceTaxMaster(GSTEntity.GST_PushAdvanceTaxRegister PushAdvanceTaxRegister)
        {
            decimal amount = 0;
            // Later rows of an invoice already seen only add details. The input is sorted by
            // invoice number, so they follow the row that opened the master.
            if (processedKeys.Contains(PushAdvanceTaxRegister.Invoice_Number))
            {
                FillAdvanceTaxDetails(PushAdvanceTaxRegister, ref amount);
                return;
            }
            processedKeys.Add(PushAdvanceTaxRegister.Invoice_Number);
            // MasterCount is 0 only for the first invoice, which has nothing open to attach, so
            // every later new invoice first attaches the previous master and bundle.
            if (MasterCount != 0)
            {
                AddGST_AdvanceTaxImpMaster();
                AddGSTAdvanceTaxImpRecord();
            }
            MasterCount += 1;
            // Zeroing MasterId makes FillAdvanceTaxDetails compute it again for this invoice's
            // opening row.
            MasterId = 0;

            // CMPAN takes the first 10 characters of a PAN of 10 or more characters. Failing that,
            // and only while GstinNumber is still empty, it takes the 10 characters after the
            // first two of a client GSTIN of 12 or more characters; otherwise GstinNumber keeps
            // its earlier value.
            if (PushAdvanceTaxRegister.Company_PAN_Number.ToUpper().Length > 9)
                GstinNumber = PushAdvanceTaxRegister.Company_PAN_Number.ToUpper().Substring(0, 10);
            else if (GstinNumber == "" && PushAdvanceTaxRegister.Client_GSTIN_Number.ToUpper().Length > 11)
                GstinNumber = PushAdvanceTaxRegister.Client_GSTIN_Number.ToUpper().Substring(2, 10);

            AdvanceTaxImportRecord.ClientCode = EndPeriod;
            AdvanceTaxImportRecord.MonthId = Convert.ToInt16(monthId);
            AdvanceTaxImportRecord.Yearname = FinancialYear;
            AdvanceTaxImportRecord.ClientSupCode = CompanyId;
            AdvanceTaxImportRecord.RefId = ExistingPartyId;
            AdvanceTaxImportRecord.ItemCategory = ItemCategory;
            AdvanceTaxImportRecord.SeriesName = documentSeries;
            AdvanceTaxImportRecord.DocumentSeries = DocumentSeries;
            AdvanceTaxImportRecord.CMPAN = GstinNumber;
            AdvanceTaxImportRecord.Status = PendingText;
            AdvanceTaxImportRecord.BillNo = PushAdvanceTaxRegister.Invoice_Number;
            AdvanceTaxImportRecord.BillDate = Convert.ToInt32(PushAdvanceTaxRegister.Invoice_Date);
            // The taxable value sums the gross advance received and the nil, non-taxable,
            // inter-state and adjusted advance amounts of the opening row only, so 1000, 0, 0, 0
            // and 200 give 1200. Later rows of the same invoice do not add to it.
            AdvanceTaxImportRecord.TaxablValue = PushAdvanceTaxRegister.GrossAdvRecd + PushAdvanceTaxRegister.NilAmt + PushAdvanceTaxRegister.Non_TaxableAmt + PushAdvanceTaxRegister.Inter_State_SuppliestoRegPerson + PushAdvanceTaxRegister.AdjAdv;
            AdvanceTaxImportRecord.ConfigMasterId = 1;
            // With no party GSTIN, the derived GstinNumber is used instead.
            AdvanceTaxImportRecord.GSTinNo = CheckString(PushAdvanceTaxRegister.Party_GSTIN_Number).ToUpper() == "" ? GstinNumber : PushAdvanceTaxRegister.Party_GSTIN_Number.ToUpper();
            AdvanceTaxImportRecord.GstIGSTPer = PushAdvanceTaxRegister.RateOfTax;
            // Email and phone are read from text fields with Convert.ToInt64, so both must hold
            // whole numbers; any other text throws FormatException.
            AdvanceTaxImportRecord.EmailId = Convert.ToInt64(PartyEmailText);
            AdvanceTaxImportRecord.PhoneNo = Convert.ToInt64(PartyPhoneText);
            AdvanceTaxImportRecord.CGSTinNo = PushAdvanceTaxRegister.Company_GSTIN_Number;
            AdvanceTaxImportRecord.BranchGSTinNo = PushAdvanceTaxRegister.Branch_GSTIN_Number;
            AdvanceTaxImportRecord.CompanyPAN = PushAdvanceTaxRegister.Company_PAN_Number;
            AdvanceTaxImportRecord.PartyGroup = PushAdvanceTaxRegister.Party_Group;
            // The opening row's details are filled after the header, and with MasterId zero this
            // computes the invoice's MasterId.
            FillAdvanceTaxDetails(PushAdvanceTaxRegister, ref amount);
        }

        /// <summary>
        /// Same flow as QueueAdvanceTaxMaster, but for the _Rep set and counting with LevelCode
        /// instead of MasterCount. processedKeys is the same set, so an invoice number seen by
        /// either queue counts as seen by both.
        /// </summary>
        private void QueueAdvanceTaxRepMaster(GSTEntity.GST_PushAdvanceTaxRegister PushAdvanceTaxRegister)
        {
            decimal amount = 0;
            if (processedKeys.Contains(PushAdvanceTaxRegister.Invoice_Number))
            {
                FillAdvanceTaxRepDetails(PushAdvanceTaxRegister, ref amount);
                return;
            }
            processedKeys.Add(PushAdvanceTaxRegister.Invoice_Number);
            if (LevelCode != 0)
            {
                AddGST_AdvanceTaxImpMaster_Rep();
                AddGSTAdvanceTaxImpRecord_Rep();
            }
            LevelCode += 1;
            MasterId = 0;

            if (PushAdvanceTaxRegister.Company_PAN_Number.ToUpper().Length > 9)
                GstinNumber = PushAdvanceTaxRegister.Company_PAN_Number.ToUpper().Substring(0, 10);
            else if (GstinNumber == "" && PushAdvanceTaxRegister.Client_GSTIN_Number.ToUpper().Length > 11)
                GstinNumber = PushAdvanceTaxRegister.Client_GSTIN_Number.ToUpper().Substring(2, 10);

            AdvanceTaxImportReport.ClientCode = EndPeriod;
            AdvanceTaxImportReport.MonthId = Convert.ToInt16(monthId);
            AdvanceTaxImportReport.Yearname = FinancialYear;
            AdvanceTaxImportReport.ClientSupCode = CompanyId;
            AdvanceTaxImportReport.RefId = ExistingPartyId;
            AdvanceTaxImportReport.ItemCategory = ItemCategory;
            AdvanceTaxImportReport.SeriesName = documentSeries;
            AdvanceTaxImportReport.DocumentSeries = DocumentSeries;
            AdvanceTaxImportReport.CMPAN = GstinNumber;
            AdvanceTaxImportReport.Status = PendingText;
            AdvanceTaxImportReport.BillNo = PushAdvanceTaxRegister.Invoice_Number;
            AdvanceTaxImportReport.BillDate = Convert.ToInt32(PushAdvanceTaxRegister.Invoice_Date);
            // Unlike the main master, no taxable value is set here.
            AdvanceTaxImportReport.ConfigMasterId = 1;
            AdvanceTaxImportReport.GSTinNo = CheckString(PushAdvanceTaxRegister.Party_GSTIN_Number).ToUpper() == "" ? GstinNumber : PushAdvanceTaxRegister.Party_GSTIN_Number.ToUpper();
            AdvanceTaxImportReport.GstIGSTPer = PushAdvanceTaxRegister.RateOfTax;
            AdvanceTaxImportReport.EmailId = Convert.ToInt64(PartyEmailText);
            AdvanceTaxImportReport.PhoneNo = Convert.ToInt64(PartyPhoneText);
            AdvanceTaxImportReport.CGSTinNo = PushAdvanceTaxRegister.Company_GSTIN_Number;
            AdvanceTaxImportReport.BranchGSTinNo = PushAdvanceTaxRegister.Branch_GSTIN_Number;
            AdvanceTaxImportReport.CompanyPAN = PushAdvanceTaxRegister.Company_PAN_Number;
            AdvanceTaxImportReport.PartyGroup = PushAdvanceTaxRegister.Party_Group;
            FillAdvanceTaxRepDetails(PushAdvanceTaxRegister, ref amount);
        }

        /// <summary>
        /// Resolves the company from the client GSTIN and stores its ids in CompanyId, EndPeriod
        /// and FallbackName for the rest of this row's processing.
        /// </summary>
        private bool CheckPartyCode(GSTEntity.GST_PushAdvanceTaxRegister PushAdvanceTaxRegister)
        {
            GSTEntity.Push_ErrorList ErrorListMasterObj;
            if (CheckString(PushAdvanceTaxRegister.Client_GSTIN_Number).ToUpper() != string.Empty)
            {
                DataSet DSRegistration = RegistrationLookup.GetRegistrationDetails(PushAdvanceTaxRegister.Client_GSTIN_Number, out dns);
                // Only a Registration table with at least one row succeeds, and the first row is
                // used when there are several.
                if (DSRegistration.Tables["Registration"] != null)
                {
                    if (DSRegistration.Tables["Registration"].Rows.Count > 0)
                    {
                        CompanyId = Convert.ToInt64(DSRegistration.Tables["Registration"].Rows[0]["CompanyId"]);
                        // EndPeriod is read from the GST_AdvanceTaxImpMasterId column and is later
                        // stored as ClientCode in masters and details.
                        EndPeriod = Convert.ToInt64(DSRegistration.Tables["Registration"].Rows[0]["GST_AdvanceTaxImpMasterId"]);
                        FallbackName = CheckString(DSRegistration.Tables["Registration"].Rows[0]["CompanyName"]);
                        return true;
                    }
                }
                // A missing table or an empty result falls through to the not-registered error.
                ErrorListMasterObj = new GSTEntity.Push_ErrorList();
                ErrorListMasterObj.AddErrorList(XmlTag.Err_MsgTag, "Company GSTIN Number is not registered");
                ErrorListMasterObj.AddErrorList(XmlTag.Err_BillNoTag, PushAdvanceTaxRegister.Invoice_Number);
                ErrorListMasterObj.AddErrorList(XmlTag.Err_RowObjTag, PushAdvanceTaxRegister.ToString());
                dom.Add(ErrorListMasterObj);
                return false;
            }
            // An empty client GSTIN is reported without the row object tag.
            ErrorListMasterObj = new GSTEntity.Push_ErrorList();
            ErrorListMasterObj.AddErrorList(XmlTag.Err_MsgTag, "Company GSTIN Number cant be empty");
            ErrorListMasterObj.AddErrorList(XmlTag.Err_BillNoTag, PushAdvanceTaxRegister.Invoice_Number);
            dom.Add(ErrorListMasterObj);
            return false;
        }

        /// <summary>
        /// Accepts a row only when its date falls within the selected month, comparing both as
        /// yyyyMMdd integers.
        /// </summary>
        private bool ValidateInvoiceDate(GSTEntity.GST_PushAdvanceTaxRegister PushAdvanceTaxRegister)
        {
            DateTime startDate = default(DateTime), endDate = default(DateTime);
            // GetMonthDateRange fills both bounds from the month and year fields. The comparison
            // is inclusive, so the first and last day of the month pass.
            GetMonthDateRange(monthId, FinancialYear, ref startDate, ref endDate);
            // Invoice_Date must be numeric in yyyyMMdd form for the integer comparison to act as a
            // date comparison, and a value of 0 is rejected outright.
            if (Convert.ToInt32(PushAdvanceTaxRegister.Invoice_Date) < Convert.ToInt32(startDate.ToString("yyyyMMdd")) || Convert.ToInt32(PushAdvanceTaxRegister.Invoice_Date) > Convert.ToInt32(endDate.ToString("yyyyMMdd")) || Convert.ToInt32(PushAdvanceTaxRegister.Invoice_Date) == 0)
            {
                GSTEntity.Push_ErrorList ErrorListMasterObj = new GSTEntity.Push_ErrorList();
                ErrorListMasterObj.AddErrorList(XmlTag.Err_BillNoTag, PushAdvanceTaxRegister.Invoice_Number);
                ErrorListMasterObj.AddErrorList(XmlTag.Err_RowObjTag, PushAdvanceTaxRegister.ToString());
                ErrorListMasterObj.AddErrorList(XmlTag.Err_MsgTag, "Invoice date is not in the selected month");
                dom.Add(ErrorListMasterObj);
                return false;
            }
            return true;
        }

        private void FillAdvanceTaxDetails(GSTEntity.GST_PushAdvanceTaxRegister PushAdvanceTaxRegister, ref decimal amount)
        {
            // RowData keeps the full row text with each detail entry.
            AdvanceTaxDetails.RowData = PushAdvanceTaxRegister.ToString();
            AdvanceTaxDetails.PlaceOfSupply = PushAdvanceTaxRegister.Place_Of_Supply;
            AdvanceTaxDetails.CompanyState = PushAdvanceTaxRegister.Company_State;
            AdvanceTaxDetails.IGSTAmt = PushAdvanceTaxRegister.IGST_Amount;
            AdvanceTaxDetails.NilAmt = PushAdvanceTaxRegister.NilAmt;
            AdvanceTaxDetails.CGSTAmt = PushAdvanceTaxRegister.CGST_Amount;
            AdvanceTaxDetails.NonTaxAmt = PushAdvanceTaxRegister.Non_TaxableAmt;
            AdvanceTaxDetails.SGSTAmt = PushAdvanceTaxRegister.SGST_Amount;
            AdvanceTaxDetails.InterStateAmt = PushAdvanceTaxRegister.Inter_State_SuppliestoRegPerson;
            AdvanceTaxDetails.CessAmt = PushAdvanceTaxRegister.Cess_Amount;
            AdvanceTaxDetails.AdjAdvAmt = PushAdvanceTaxRegister.AdjAdv;
            AdvanceTaxDetails.ClientSupCode = CompanyId;
            AdvanceTaxDetails.ClientCode = EndPeriod;
            AdvanceTaxDetails.MonthId = Convert.ToInt16(monthId);
            AdvanceTaxDetails.Yearname = FinancialYear;
            // TotalTax adds IGST, CGST and SGST but not cess, whereas the _Rep version adds cess
            // too, so IGST 90, CGST 90, SGST 0 and cess 10 give 180 here and 190 there.
            AdvanceTaxDetails.TotalTax = CheckDecimal(PushAdvanceTaxRegister.IGST_Amount) + CheckDecimal(PushAdvanceTaxRegister.CGST_Amount) + CheckDecimal(PushAdvanceTaxRegister.SGST_Amount);
            AdvanceTaxDetails.RefundType = PushAdvanceTaxRegister.Tax_RefundType;
            AdvanceTaxDetails.FiscalAdj = PushAdvanceTaxRegister.FiscalAadj;
            // Validated once per invoice: QueueAdvanceTaxMaster zeros MasterId for each new
            // invoice, so only its opening row calls ValidateAdvanceTaxRegister.
            if (MasterId == 0)
                MasterId = ValidateAdvanceTaxRegister(PushAdvanceTaxRegister);
            // Called after every field is set, so the staged details are complete for this row.
            AddGST_AdvanceTaxImpDetails();
        }

        private void FillAdvanceTaxRepDetails(GSTEntity.GST_PushAdvanceTaxRegister PushAdvanceTaxRegister, ref decimal amount)
        {
            AdvanceTaxDetailsRep.RowData = PushAdvanceTaxRegister.ToString();
            AdvanceTaxDetailsRep.PlaceOfSupply = PushAdvanceTaxRegister.Place_Of_Supply;
            AdvanceTaxDetailsRep.CompanyState = PushAdvanceTaxRegister.Company_State;
            AdvanceTaxDetailsRep.IGSTAmt = PushAdvanceTaxRegister.IGST_Amount;
            AdvanceTaxDetailsRep.NilAmt = PushAdvanceTaxRegister.NilAmt;
            AdvanceTaxDetailsRep.CGSTAmt = PushAdvanceTaxRegister.CGST_Amount;
            AdvanceTaxDetailsRep.NonTaxAmt = PushAdvanceTaxRegister.Non_TaxableAmt;
            AdvanceTaxDetailsRep.SGSTAmt = PushAdvanceTaxRegister.SGST_Amount;
            AdvanceTaxDetailsRep.InterStateAmt = PushAdvanceTaxRegister.Inter_State_SuppliestoRegPerson;
            AdvanceTaxDetailsRep.CessAmt = PushAdvanceTaxRegister.Cess_Amount;
            AdvanceTaxDetailsRep.AdjAdvAmt = PushAdvanceTaxRegister.AdjAdv;
            AdvanceTaxDetailsRep.ClientSupCode = CompanyId;
            AdvanceTaxDetailsRep.ClientCode = EndPeriod;
            AdvanceTaxDetailsRep.MonthId = Convert.ToInt16(monthId);
            AdvanceTaxDetailsRep.Yearname = FinancialYear;
            // Includes cess, unlike the main TotalTax.
            AdvanceTaxDetailsRep.TotalTax = CheckDecimal(PushAdvanceTaxRegister.IGST_Amount) + CheckDecimal(PushAdvanceTaxRegister.CGST_Amount) + CheckDecimal(PushAdvanceTaxRegister.SGST_Amount) + CheckDecimal(PushAdvanceTaxRegister.Cess_Amount);
            AdvanceTaxDetailsRep.RefundType = PushAdvanceTaxRegister.Tax_RefundType;
            AdvanceTaxDetailsRep.FiscalAdj = PushAdvanceTaxRegister.FiscalAadj;
            // Shares MasterId with the main set, and QueueAdvanceTaxRepMaster zeros it when a new
            // duplicate invoice starts.
            if (MasterId == 0)
                MasterId = ValidateAdvanceTaxRegister(PushAdvanceTaxRegister);
            AddGST_AdvanceTaxImpDetails_Rep();
        }
    }
}
