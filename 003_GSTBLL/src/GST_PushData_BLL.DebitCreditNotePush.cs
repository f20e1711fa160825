/*
 * Validates a batch of debit/credit note register rows for one financial year and month, and
 * pushes them to a remote service. Each row goes through a chain of checks that log errors into
 * the shared list `dom`. A passing row is then compared with transactions already on the server:
 * new rows are built into the main master record and matched rows into a parallel duplicate
 * record. Finished records are moved into a child entity, children are collected into `dpi` or
 * `DebitNoteDupChildren`, and both collections are compressed and sent at the end. The steps share
 * partial-class fields (`CompanyId`, `EndPeriod`, `GstinNumber`, `MasterId`, the counters), so the
 * order of calls in the main loop matters.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using GSTUtility;
using GSTEntity;
using BrasatiaException;
using System.Net.Sockets;
using System.Windows.Forms;
using GSTDALC;
namespace GSTBLL
{
    public partial class GST_PushData_BLL : bll_UtilFunction
    {
        #region Main Function
        /// <summary>
        /// Entry point for one push. `LstErr` receives the per-row errors; `result` is true when
        /// either server insert succeeds. Company and registration settings are loaded first, then
        /// every working record, child and collection is reset, so nothing from an earlier call
        /// carries into this batch.
        /// </summary>
        public void PushDebitCreditNoteRegister(List<GST_PushCreditDebitNoteRegister> LstData, int _Fyear, int _MonthId, out List<Push_ErrorList> LstErr, out bool result)
        {
            getCompanyMasterDetails();
            LoadRegistrationSettings();

            BussinessExceptionMessageBox(string.Concat("200 Validation Started", DateTime.Now.ToString()));
            result = false;
            LstErr = new List<Push_ErrorList>();
            dom = new List<Push_ErrorList>();
            DebitCreditNoteRecord = new GST_DebitCreditNoteMaster();
            DebitCreditNoteDetails = new GST_DebitCreditNoteDetails();
            DebitNoteChild = new EntityPChild();
            dpi = new List<EntityPChild>();

            #region Duplicate
            DebitCreditNoteDupRecord = new GST_DebitCreditNoteMaster_dup();
            DebitCreditNoteDupDetails = new GST_DebitCreditNoteDetails_dup();
            DebitNoteDupChild = new EntityPChild();
            DebitNoteDupChildren = new List<EntityPChild>();
            #endregion

            Push_ErrorList pushErr;
            #region Basic Validation
            // Batch-level checks reject the whole call with a single error that has no invoice
            // number. These errors go into the local `LstErr`, not `dom`, and the method returns
            // before any row is touched.
            if (LstData.Count > 1000)
            {
                pushErr = new Push_ErrorList();
                pushErr.ErrorMessage = "Maximum Transaction Count Allowed Per Push";
                LstErr.Add(pushErr);
                return;
            }

            // Only the digit count is checked: 2023 passes and 999 fails.
            if (_Fyear.ToString().Length != 4)
            {
                pushErr = new Push_ErrorList();
                pushErr.ErrorMessage = "Invalid Financial Year";
                LstErr.Add(pushErr);
                return;
            }

            // Valid month ids are 1 to 12.
            if (_MonthId > 12 || _MonthId == 0)
            {
                pushErr = new Push_ErrorList();
                pushErr.ErrorMessage = "Invalid Month Id";
                LstErr.Add(pushErr);
                return;
            }

            #region Variable Value Assignment
            // `CompanyId` and `EndPeriod` are placeholders here. `ValidateLedgerParty` overwrites
            // them for each row before `SaveRegisterRecord` uses them in its server query.
            CompanyId = 0;
            EndPeriod = 10000;
            FinancialYear = _Fyear;
            monthId = _MonthId;
            #endregion

            // Rows are handled in `fkSPSyste` order. This matters because `GstinNumber` can carry
            // over from an earlier row when a row has neither a CST number nor a system key.
            foreach (var _c in LstData.OrderBy(a => a.fkSPSyste))
            {
                #region Error Variable Declaration
                // The CST, TIN and note-type values are trimmed but the GSTIN is not, so the
                // length check below counts any surrounding spaces.
                string gstinNo = _c.gstin.ToStringNullable();
                string cstNo = _c.cstNo.ToStringNullable().Trim();
                string tinNo = _c.tinNo.ToStringNullable().Trim();
                string noteType = _c.noteType.ToStringNullable().Trim();
                #endregion

                // The checks are an else-if chain, so each row collects at most one error from
                // this block. A row whose legal reference number is blank or longer than 16
                // characters stops here.
                if (_c.legalRefNo.ToStringNullable().Trim().Length == 0 || _c.legalRefNo.Length > 16)
                {
                    pushErr = new Push_ErrorList();
                    pushErr.InvoiceNo = _c.legalRefNo;
                    pushErr.ErrorMessage = "Invalid Legal Ref No -( Length Should be 1 to 16 )";
                    pushErr.InvoiceType = _c.noteType;
                    dom.Add(pushErr);
                    result = false;
                }
                else if (!IsSpecialSupplyCode(noteType.ToLower()))
                {
                    pushErr = new Push_ErrorList();
                    pushErr.InvoiceNo = _c.legalRefNo;
                    pushErr.ErrorMessage = "Invoice Date Should not be future Date";
                    pushErr.InvoiceType = _c.noteType;
                    dom.Add(pushErr);
                    result = false;
                }
                else if (!ValidateLedgerParty(_c))
                {
                    result = false;
                }
                else if ((ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.MasterB ? GetPartyId(gstinNo) == 0 : FindPartyIdByKeys(gstinNo, cstNo, tinNo) == 0) || gstinNo.Length > 15)
                {
                    pushErr = new Push_ErrorList();
                    pushErr.InvoiceNo = _c.legalRefNo;
                    pushErr.ErrorMessage = "Invalid State Code";
                    pushErr.InvoiceType = _c.noteType;
                    dom.Add(pushErr);
                    result = false;
                }
                else if (!ValidateDateInPeriod(_c))
                {
                    result = false;
                }
                else
                {
                    // Place of supply is optional. When it is present it must pass
                    // `Check_PartyGST_val`, and `continue` then skips saving this row.
                    if (_c.placeOfSupply.ToStringNullable() != "")
                    {
                        if (!Check_PartyGST_val(_c.placeOfSupply.Trim()))
                        {
                            pushErr = new Push_ErrorList();
                            pushErr.InvoiceNo = _c.legalRefNo;
                            pushErr.ErrorMessage = "Invalid PartyGst No";
                            pushErr.InvoiceType = _c.noteType;
                            dom.Add(pushErr);
                            result = false;
                            continue;
                        }
                    }

                    // `SaveRegisterRecord` returns false when the server already holds a matching
                    // transaction. In that case it has already routed the row into the duplicate
                    // record, so no master record is built. `result` is set to false, but the
                    // final push can still set it back to true.
                    if (!SaveRegisterRecord(_c))
                    {
                        result = false;
                    }
                    else
                    {
                        // For a new row, `SaveMasterRecord` sets `MasterId` to 0 unless the key
                        // was already processed. The record is then stamped with that value, so
                        // new rows carry client code 0 and duplicates carry 2.
                        SaveMasterRecord(_c);
                        DebitCreditNoteRecord.ClientCode = MasterId;
                    }
                }
            }
            #region Parent List Assignment
            // Each record is only moved into the collection when the next one starts, so after the
            // loop any pending child entries for the main and duplicate sides are flushed here.
            if (DebitNoteChild.GSTDebitCreditNoteRegisterMaster.Count > 0)
            {
                AddGST_DebitCreditNoteRegisterMaster();
                AddDebitCreditNoteRegisterRecord();
            }
            if (DebitNoteDupChild.GSTDebitCreditNoteRegisterMaster.Count > 0)
            {
                AddGST_DebitCreditNoteRegisterMaster_Rep();
                AddDebitCreditNoteRegisterRecord_Rep();
            }
            // Both inserts are always attempted, even when their collections are empty. A failure
            // only shows the message held in `dns`. `FirstPushDone` marks a successful main push
            // and `IsSaveRequired` a successful duplicate push.
            if (InsertDebitCreaditNoteRegister(out dns))
            {
                FirstPushDone = true;
            }
            else
            {
                BussinessExceptionMessageBox(dns.Message);
            }
            if (InsertDebitCreaditNoteRegister_Rep(out dns))
            {
                IsSaveRequired = true;
            }
            else
            {
                BussinessExceptionMessageBox(dns.Message);
            }

            // Overall success means at least one push went through, whatever per-row errors were
            // logged. Callers must still inspect `LstErr` for rejected rows.
            if (FirstPushDone || IsSaveRequired)
            {
                result = true;
            }

            #endregion

            // This replaces the list created at the top, so callers receive the rows logged in
            // `dom` during this call.
            LstErr = dom;
            runningTotal = 0;
            BussinessExceptionMessageBox("200 Validation Completed");
            #endregion
        }
        #endregion

        #region Methods

        /// <summary>
        /// Exact, case-sensitive match against two lower-case codes; the caller lowers the note
        /// type before calling.
        /// </summary>
        private bool IsSpecialSupplyCode(string p)
        {
            if (p == "invoicebacktoinvoiceother" || p == "invoicebacktobillofsupplyother")
            {
                return true;
            }
            else
            {
                return false;
            }
        }

        #region Debit Credit Validation
        /// <summary>
        /// Debit Credit Validation
        /// </summary>      
        private bool SaveRegisterRecord(GST_PushCreditDebitNoteRegister c)
        {
            // Opens the client connection, pulls all existing debit/credit transactions for the
            // current company, period, year and month, and closes it again. This happens once per
            // row, so a batch of N passing rows makes N round trips.
            remoteClient.TestAvailability(ClientDBName);
            DataSet dSet = remoteClient.CheckDebitCreditTransaction(CompanyId, EndPeriod, FinancialYear, monthId, out dns);
            remoteClient.Close();
            BussinessExceptionMessageBox(string.Concat(dns.Code, "Channel - CheckDebitCreditTransaction", dns.Message));
            if (dSet != null)
            {
                // The filter string is built from the row's legal reference number and trimmed
                // note type. A quote inside either value would break the `DataTable.Select`
                // expression.
                DataTable dTable = dSet.Tables["DebitCreditTransaction"];
                string[] str = { "fkcode='", c.legalRefNo, "' AND legalRefNo='", c.noteType.Trim(), "'" };
                DataRow[] rows = dTable.Select(string.Concat(str));

                // A match means this note already exists on the server. The row is built as a
                // duplicate instead, stamped with `MasterId` (2 after `SaveRepeatRecord`) and with
                // the server row's `updateflag`, and false is returned so the caller skips the
                // main record.
                if (rows.Length != 0)
                {
                    SaveRepeatRecord(c);
                    DebitCreditNoteDupRecord.ClientCode = MasterId;

                    DebitCreditNoteDupRecord.UpdateFlag = Convert.ToInt64(rows[0]["updateflag"]);
                    return false;
                }
            }
            return true;
        }

        private void SaveMasterRecord(GST_PushCreditDebitNoteRegister c)
        {
            // The key joins legal reference number and note type in lower case, for example
            // "dn001!invoice". A key already in `processedKeys` only goes through `DocKeyCheck`
            // and leaves `MasterId` and the current record unchanged.
            string key = string.Concat(c.legalRefNo.ToLower(), "!", c.noteType.ToLower());

            if (processedKeys.Contains(key))
            {
                DocKeyCheck(c);
                return;
            }

            MasterId = 0;

            // A record is built in place across calls, so before starting a new one the previous
            // record (if any) is pushed into the child and the child into `dpi`. The first row of
            // a batch skips this because `MasterCount` is still 0.
            if (MasterCount != 0)
            {
                AddGST_DebitCreditNoteRegisterMaster();
                AddDebitCreditNoteRegisterRecord();
            }
            MasterCount += 1;

            // The state code is the first two characters of the trimmed CST number, for example
            // "27" from "27ABCDE1234F1Z5". When there is no CST number it falls back to the system
            // key, but only if no state code is set yet. Either source needs at least two
            // characters.
            if (c.cstNo.Trim().Length > 0)
            {
                GstinNumber = c.cstNo.Trim().Substring(0, 2);
            }
            else if (GstinNumber == "" && c.fkSPSyste.Trim().Length > 0)
            {
                GstinNumber = c.fkSPSyste.Trim().Substring(0, 2);
            }

            DebitCreditNoteRecord.fkcompanydetails = CompanyId;
            DebitCreditNoteRecord.endperiod = EndPeriod;
            DebitCreditNoteRecord.fyear = FinancialYear;
            DebitCreditNoteRecord.monthid = Convert.ToByte(monthId);
            DebitCreditNoteRecord.fkpartymaster = ExistingPartyId;
            DebitCreditNoteRecord.itemcategory = ItemCategory;
            DebitCreditNoteRecord.documentseries = documentSeries;
            DebitCreditNoteRecord.statecode = GstinNumber;
            DebitCreditNoteRecord.pendingflag = PendingText;
            DebitCreditNoteRecord.docseriescode = DocumentSeries;

            // Reverse charge is normalised to "Y" for "Y" or "YES" in any case, and "N" for
            // anything else.
            DebitCreditNoteRecord.reversecharge = (c.reverseCharge.ToUpper() == "YES" || c.reverseCharge.ToUpper() == "Y") ? "Y" : "N";

            DebitCreditNoteRecord.ecomgstin = c.ecomGstin;
            DebitCreditNoteRecord.debitcreditno = c.legalRefNo;
            DebitCreditNoteRecord.refDocumentDate = c.refDocDate.ToInt32();
            DebitCreditNoteRecord.refdocno = c.refDocNo;
            DebitCreditNoteRecord.debitcreditnodate = c.debitcreditnodate.ToInt32();
            DebitCreditNoteRecord.remarks = c.remark;
            DebitCreditNoteRecord.notetype = c.noteType;
            DebitCreditNoteRecord.enterbyempcode = c.createdBy;

            //flags
            DebitCreditNoteRecord.dataEntryFlag = 2;

            // A blank place of supply falls back to the two-character state code worked out above.
            DebitCreditNoteRecord.placeofsupply = c.placeOfSupply.Trim() == "" ? GstinNumber : c.placeOfSupply.Trim();

            DebitCreditNoteRecord.provisionalassessmentorder = (c.provisionalAssessment.Trim() == "Y" || c.provisionalAssessment.Trim().ToUpper() == "YES") ? "Y" : "N";

            DebitCreditNoteRecord.spreason = c.spReason;
            DebitCreditNoteRecord.typeOfInvoice = c.invType;
            // The contact ids come from shared text fields through `Convert.ToInt64`, so those
            // fields must hold numeric text or the conversion throws.
            DebitCreditNoteRecord.promotorContactId = Convert.ToInt64(PartyEmailText);
            DebitCreditNoteRecord.contactId = Convert.ToInt64(PartyPhoneText);

            DebitCreditNoteRecord.custgstin = c.gstin;
            DebitCreditNoteRecord.cust_tin = c.tinNo;
            DebitCreditNoteRecord.cust_cst_tin = c.cstNo;
            DebitCreditNoteRecord.fk_dr_cr_sys_doc_type = c.docType;
            DebitCreditNoteRecord.invoicedate = c.invDate.ToInt32();

            // Runs the document-key check on every new record, as the early-return path above
            // does.
            DocKeyCheck(c);
        }
        #endregion

        #region Duplication Check
        /// <summary>
        /// Mirrors `SaveMasterRecord` for notes already on the server. It fills the duplicate
        /// record, uses `LevelCode` as its counter and sets `MasterId` to 2. Unlike the main record
        /// it does not copy the special-supply reason or the invoice type.
        /// </summary>
        private void SaveRepeatRecord(GST_PushCreditDebitNoteRegister c)
        {
            string key = string.Concat(c.legalRefNo.ToLower(), "!", c.noteType.ToLower());

            if (processedKeys.Contains(key))
            {
                DocKeyCheck_Rep(c);
                return;
            }

            MasterId = 2;

            // Same deferred flush as the main side: the previous duplicate record is moved into
            // `DebitNoteDupChildren` before this one starts.
            if (LevelCode != 0)
            {
                AddGST_DebitCreditNoteRegisterMaster_Rep();
                AddDebitCreditNoteRegisterRecord_Rep();
            }
            LevelCode += 1;

            if (c.cstNo.Trim().Length > 0)
            {
                GstinNumber = c.cstNo.Trim().Substring(0, 2);
            }
            else if (GstinNumber == "" && c.fkSPSyste.Trim().Length > 0)
            {
                GstinNumber = c.fkSPSyste.Trim().Substring(0, 2);
            }

            DebitCreditNoteDupRecord.fkcompanydetails = CompanyId;
            DebitCreditNoteDupRecord.endperiod = EndPeriod;
            DebitCreditNoteDupRecord.fyear = FinancialYear;
            DebitCreditNoteDupRecord.monthid = Convert.ToByte(monthId);
            DebitCreditNoteDupRecord.fkpartymaster = ExistingPartyId;
            DebitCreditNoteDupRecord.itemcategory = ItemCategory;
            DebitCreditNoteDupRecord.documentseries = documentSeries;
            DebitCreditNoteDupRecord.statecode = GstinNumber;
            DebitCreditNoteDupRecord.pendingflag = PendingText;
            DebitCreditNoteDupRecord.docseriescode = DocumentSeries;

            DebitCreditNoteDupRecord.reversecharge = (c.reverseCharge.ToUpper() == "YES" || c.reverseCharge.ToUpper() == "Y") ? "Y" : "N";

            DebitCreditNoteDupRecord.ecomgstin = c.ecomGstin;
            DebitCreditNoteDupRecord.debitcreditno = c.legalRefNo;
            DebitCreditNoteDupRecord.refDocumentDate = c.refDocDate.ToInt32();
            DebitCreditNoteDupRecord.refdocno = c.refDocNo;
            DebitCreditNoteDupRecord.debitcreditnodate = c.debitcreditnodate.ToInt32();
            DebitCreditNoteDupRecord.remarks = c.remark;
            DebitCreditNoteDupRecord.notetype = c.noteType;
            DebitCreditNoteDupRecord.enterbyempcode = c.createdBy;

            //flags
            DebitCreditNoteDupRecord.dataEntryFlag = 2;

            DebitCreditNoteDupRecord.placeofsupply = c.placeOfSupply.Trim() == "" ? GstinNumber : c.placeOfSupply.Trim();

            DebitCreditNoteDupRecord.provisionalassessmentorder = (c.provisionalAssessment.Trim() == "Y" || c.provisionalAssessment.Trim().ToUpper() == "YES") ? "Y" : "N";

            DebitCreditNoteDupRecord.promotorContactId = Convert.ToInt64(PartyEmailText);
            DebitCreditNoteDupRecord.contactId = Convert.ToInt64(PartyPhoneText);

            DebitCreditNoteDupRecord.custgstin = c.gstin;
            DebitCreditNoteDupRecord.cust_tin = c.tinNo;
            DebitCreditNoteDupRecord.cust_cst_tin = c.cstNo;
            DebitCreditNoteDupRecord.fk_dr_cr_sys_doc_type = c.docType;
            DebitCreditNoteDupRecord.invoicedate = c.invDate.ToInt32();

            DocKeyCheck_Rep(c);
        }
        #endregion

        #region MasterTable Data Assignment
        /// <summary>
        /// Checks the row's system key against the master data. On a hit, the first returned row
        /// supplies `CompanyId` (column A), `EndPeriod` (updateflag) and `FallbackName` (column B),
        /// which later steps of the same row use.
        /// </summary>
        private bool ValidateLedgerParty(GST_PushCreditDebitNoteRegister c)
        {
            DataSet dSet;
            Push_ErrorList push_;

            if (c.fkSPSyste.ToStringNullable().Trim() != string.Empty)
            {
                dSet = channel.CheckDebitCreditMasterExistence(c.fkSPSyste, out dns);
                // A missing table or an empty result both fall through to the same logged error.
                if (dSet.Tables["Table"] != null)
                {
                    if (dSet.Tables["Table"].Rows.Count > 0)
                    {
                        CompanyId = Convert.ToInt64(dSet.Tables["Table"].Rows[0]["A"]);
                        EndPeriod = Convert.ToInt64(dSet.Tables["Table"].Rows[0]["updateflag"]);
                        FallbackName = dSet.Tables["Table"].Rows[0]["B"].ToStringNullable();
                        return true;
                    }
                }

                push_ = new Push_ErrorList();
                push_.ErrorMessage = "CheckDebitCreditMasterExistence-Dset Null";
                push_.InvoiceNo = c.legalRefNo;
                push_.InvoiceType = c.noteType;
                dom.Add(push_);
                return false;
            }
            else
            {
                push_ = new Push_ErrorList();
                push_.ErrorMessage = "Invalid Legal Reference Number";
                push_.InvoiceNo = c.legalRefNo;
                push_.InvoiceType = c.noteType;
                dom.Add(push_);
                return false;
            }
        }

        private bool ValidateDateInPeriod(GST_PushCreditDebitNoteRegister _c)
        {
            DateTime _fromdt, _todt;
            // Gets the period bounds for the current month and year, then compares dates as
            // yyyyMMdd integers. Because the digits are ordered year, month, day, a plain integer
            // comparison gives date order.
            BussinessUtilFunction.GetFinancialPeriod(monthId, FinancialYear, out _fromdt, out _todt);
            // A zero or unparsable invoice date also fails, along with dates before the period
            // start or after its end.
            if (_c.invDate.ToInt32() < Convert.ToInt32(_fromdt.ToString("yyyyMMdd")) || (_c.invDate.ToInt32() > Convert.ToInt32(_todt.ToString("yyyyMMdd"))) || _c.invDate.ToInt32() == 0)
            {
                Push_ErrorList pushErr = new Push_ErrorList();
                pushErr.InvoiceNo = _c.legalRefNo;
                pushErr.ErrorMessage = "Invalid Invoice Date";
                pushErr.InvoiceType = _c.noteType;
                dom.Add(pushErr);
                return false;
            }
            else
            {
                return true;
            }
        }

        /// <summary>
        /// Applies field-level rules and returns 1 when all pass. Otherwise it returns the negative
        /// code of the first rule broken, so the order of the checks decides which code a row with
        /// several problems gets.
        /// </summary>
        private int ValidateRecordRules(GST_PushCreditDebitNoteRegister c)
        {
            decimal igstRate = Convert.ToDecimal(c.igstRate);
            decimal cgstRate = Convert.ToDecimal(c.cgstRate);
            decimal sgstRate = Convert.ToDecimal(c.sgstRate);
            decimal cessRate = Convert.ToDecimal(c.cessRate);

            // Only INVOICE or VOUCHERPAYMENT note types, compared case-insensitively, pass;
            // anything else returns -1.
            if (c.noteType.ToStringNullable().Trim().ToUpper() != "INVOICE")
            {
                if (c.noteType.ToStringNullable().Trim().ToUpper() != "VOUCHERPAYMENT")
                {
                    return -1;
                }
            }

            // An e-commerce GSTIN is optional, but if present it must be exactly 15 characters.
            if (c.ecomGstin.Length > 0)
            {
                if (c.ecomGstin.Length != 15)
                {
                    return -30;
                }
            }

            // When the shared state code is "02", any CGST or SGST rate is rejected.
            if (GstinNumber == "02")
            {
                if (cgstRate > decimal.Zero || sgstRate > decimal.Zero)
                {
                    return -10;
                }
            }

            // If the note date cannot be parsed, the exception is swallowed and the month check is
            // skipped instead of failing the row.
            try
            {
                DateTime date = Convert.ToString(Convert.ToInt64(c.debitcreditnodate)).ToDatetime();
                if (date.Month > monthId)
                {
                    return -12;
                }
            }
            catch (Exception) { }

            if (c.taxableValue == decimal.Zero)
            {
                return -28;
            }

            if (igstRate > 100 || igstRate < decimal.Zero || cgstRate > 100 || cgstRate < decimal.Zero || sgstRate > 100 || sgstRate < decimal.Zero || cessRate > 100 || cessRate < decimal.Zero)
            {
                return -13;
            }

            // Because && binds tighter than ||, this rejects any tax head (IGST, CGST or SGST)
            // whose rate is zero while its amount is not.
            if (igstRate == decimal.Zero && c.igstAmount != decimal.Zero || (cgstRate == decimal.Zero && c.cgstAmount != decimal.Zero || sgstRate == decimal.Zero && c.sgstAmount != decimal.Zero))
            {
                return -19;
            }

            // IGST cannot be combined with a CGST or SGST rate.
            if (igstRate > decimal.Zero)
            {
                if (cgstRate > decimal.Zero || sgstRate > decimal.Zero)
                {
                    return -14;
                }
            }

            // Under reverse charge every rate and every amount, cess included, must be zero.
            if (c.reverseCharge.ToUpper() == "Y" || c.reverseCharge.ToUpper() == "YES")
            {
                if (igstRate != decimal.Zero || cgstRate != decimal.Zero || sgstRate != decimal.Zero || cessRate != decimal.Zero || c.igstAmount != decimal.Zero || c.cgstAmount != decimal.Zero || c.sgstAmount != decimal.Zero || c.cessAmount != decimal.Zero)
                {
                    return -15;
                }
            }

            // Reverse charge also needs either the shared document series or the item category to
            // be non-empty.
            if (c.reverseCharge.ToUpper() == "Y" || c.reverseCharge.ToUpper() == "YES")
            {
                if (DocumentSeries == "")
                {
                    if (ItemCategory == "")
                    {
                        return -16;
                    }
                }
            }

            // The invoice date may not be earlier than the note date; both are compared as
            // integers.
            if (Convert.ToInt32(c.invDate) < Convert.ToInt32(c.debitcreditnodate))
            {
                return -18;
            }

            if (c.provisionalAssessment != "")
            {
                // The provisional-assessment flag must be Y/YES for note dates before the fixed
                // cut-off in the code and must not be Y/YES for dates after it. A note dated
                // exactly on the cut-off passes either way.
                if (Convert.ToInt32(c.debitcreditnodate) < 20170701 && (c.provisionalAssessment.ToUpper() != "YES" && c.provisionalAssessment.ToUpper() != "Y") || Convert.ToInt32(c.debitcreditnodate) > 20170701 && (c.provisionalAssessment.ToUpper() == "YES" || c.provisionalAssessment.ToUpper() == "Y"))
                {
                    return -20;
                }
            }

            // Each stated tax amount may differ from taxable value × rate / 100 by at most 10. For
            // example, taxable 1000 at 18% expects 180: an amount of 175 passes and 165 returns
            // -21.
            if (igstRate > decimal.Zero)
            {
                if (c.taxableValue * igstRate / 100 - c.igstAmount > 10 || c.taxableValue * igstRate / 100 - c.igstAmount < -10)
                {
                    return -21;
                }
            }
            if (cgstRate > decimal.Zero)
            {
                if (c.taxableValue * cgstRate / 100 - c.cgstAmount > 10 || c.taxableValue * cgstRate / 100 - c.cgstAmount < -10)
                {
                    return -22;
                }
            }
            if (sgstRate > decimal.Zero)
            {
                if (c.taxableValue * sgstRate / 100 - c.sgstAmount > 10 || c.taxableValue * sgstRate / 100 - c.sgstAmount < -10)
                {
                    return -23;
                }
            }
            if (cessRate > decimal.Zero)
            {
                if (c.taxableValue * cessRate / 100 - c.cessAmount > 10 || c.taxableValue * cessRate / 100 - c.cessAmount < -10)
                {
                    return -24;
                }
            }

            return 1;
        }
        #endregion

        #region WebService Method
        /// <summary>
        /// Inserting Data to server
        /// </summary>
        public bool InsertDebitCreaditNoteRegister(out BrasatiaException.BrasatiaException webexception)
        {
            // `result` stays false unless a push call completes. The caught failure paths never
            // assign it.
            bool result = false;
            webexception = new BrasatiaException.BrasatiaException();
            // The loop repeats only while retryResult is Retry. Cancel is turned into Abort so the
            // loop ends. A non-socket failure resets retryResult, so it ends the loop even if an
            // earlier socket failure left retryResult at Retry.
            do
            {
                try
                {
                    // The whole `dpi` collection is compressed and sent in one call; the
                    // connection is tested before the call and closed after it.
                    byte[] compressedXMLBytes = dpi.Compress_Bytes();
                    remoteClient.TestAvailability(ClientDBName);
                    result = remoteClient.PushDebitCreditNote(compressedXMLBytes, out webexception);
                    remoteClient.Close();
                }
                catch (SocketException)
                {
                    retryResult = ConnectionException();
                    if (retryResult == DialogResult.Cancel)
                    {
                        retryResult = DialogResult.Abort;
                    }
                    else
                    {
                        CheckServiceAvailability();
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    ReturnMessage(ex, "Web Service Invoice Failure");
                    retryResult = DialogResult.None;
                    continue;
                }
                break;
            }
            while (retryResult == DialogResult.Retry);
            return result;
        }

        /// <summary>
        /// Inserting Data to server
        /// </summary>
        public bool InsertDebitCreaditNoteRegister_Rep(out BrasatiaException.BrasatiaException webexception)
        {
            // Same retry pattern as the main insert, but it sends the duplicate collection
            // `DebitNoteDupChildren` and uses its own failure message.
            bool result = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    byte[] compressedXMLBytes = DebitNoteDupChildren.Compress_Bytes();
                    remoteClient.TestAvailability(ClientDBName);
                    result = remoteClient.PushDebitCreditNote(compressedXMLBytes, out webexception);
                    remoteClient.Close();
                }
                catch (SocketException)
                {
                    retryResult = ConnectionException();
                    if (retryResult == DialogResult.Cancel)
                    {
                        retryResult = DialogResult.Abort;
                    }
                    else
                    {
                        CheckServiceAvailability();
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    ReturnMessage(ex, "Web Service Invoice Retail Failure");
                    retryResult = DialogResult.None;
                    continue;
                }
                break;
            }
            while (retryResult == DialogResult.Retry);
            return result;
        }
        #endregion

        #region To Add values to Table
        /// <summary>
        /// Appends the finished master record to the current child and starts a fresh record, so
        /// later field assignments cannot change the one already queued.
        /// </summary>
        public void AddGST_DebitCreditNoteRegisterMaster()
        {
            DebitNoteChild.AddIntoGSTDebitCreditNoteRegisterMaster(DebitCreditNoteRecord);
            DebitCreditNoteRecord = new GST_DebitCreditNoteMaster();
        }

        /// <summary>
        /// Details are added to the same list that holds master records on the child, then replaced
        /// with a new instance.
        /// </summary>
        public void AddGST_DebitCreditNoteDetails()
        {
            this.DebitNoteChild.GSTDebitCreditNoteRegisterMaster.Add(DebitCreditNoteDetails);
            DebitCreditNoteDetails = new GST_DebitCreditNoteDetails();
        }

        /// <summary>
        /// Adding the Record to the Record Collection for Transmission 
        /// </summary>
        public void AddDebitCreditNoteRegisterRecord()
        {
            this.dpi.Add(DebitNoteChild);
            DebitNoteChild = new EntityPChild();
        }
        
        #region For Matching Only

        /// <summary>
        /// Duplicate-side twin of `AddGST_DebitCreditNoteRegisterMaster`, working on the duplicate
        /// record and child.
        /// </summary>
        public void AddGST_DebitCreditNoteRegisterMaster_Rep()
        {
            DebitNoteDupChild.AddIntoGSTDebitCreditNoteRegisterMaster(DebitCreditNoteDupRecord);
            DebitCreditNoteDupRecord = new GST_DebitCreditNoteMaster_dup();
        }

        /// <summary>
        /// Duplicate-side twin of `AddGST_DebitCreditNoteDetails`; it likewise resets the details
        /// object after adding it.
        /// </summary>
        public void AddGST_DebitCreditNoteDetails_Rep()
        {
            this.DebitNoteDupChild.GSTDebitCreditNoteRegisterMaster.Add(DebitCreditNoteDupDetails);
            DebitCreditNoteDupDetails = new GST_DebitCreditNoteDetails_dup();
        }

        /// <summary>
        /// Queues the duplicate child for the second push and resets it, in the same way as the
        /// main side.
        /// </summary>
        public void AddDebitCreditNoteRegisterRecord_Rep()
        {
            this.DebitNoteDupChildren.Add(DebitNoteDupChild);
            DebitNoteDupChild = new EntityPChild();
        }
        #endregion
        #endregion
        #endregion
    }
}
