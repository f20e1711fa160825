/*
 * Validates a batch of purchase debit/credit note rows for one month and groups them into note
 * headers with line items. New notes go to the main purchase register tables; notes already on the
 * remote server go to a parallel set of duplicate tables. PushDebitCreditNoteRegisterPurchase
 * checks the batch, sorts the rows and runs the per-row checks (sequence number, supply code,
 * party, period, bill series). ValidateAgainstSource then routes each row to AddRegisterRow or
 * AddRegisterRowCopy, which open one header per SeqNo/TchName/PartyCode key and flush the previous
 * header when a new key starts. Progress lives in shared instance fields (CompanyId, EndPeriod,
 * MasterId, GstinNumber, processedKeys, MasterCount, LevelCode), so these methods rely on running
 * inside one push in loop order. AddChildDebitCreditNote and its _Rep variant copy a
 * GST_PushCreditDebitNoteRegister entry into a detail object and save it.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using GSTEntity;
using WebtelException;
using GSTDALC;
using GSTUtility;
using Sys = System;
using System.Data.SqlClient;

namespace GSTBLL
{
    public partial class GST_PushData_BLL : bll_UtilFunction
    {
        #region Debit/Credit Note Account Push

        /// <summary>
        /// Add Child DebitCreditNote Details To BillCreditNote Register Table
        /// </summary>
        public void AddChildDebitCreditNote(GST_PushCreditDebitNoteRegister DebitCreditNote)
        {
            //FooterInfo Properties Value Assign
            DebitCreditNoteDetails.ClientId_FK = CompanyId;
            // FirmId_FK takes EndPeriod and UserId takes ExistingPartyId. Both come from instance
            // state set earlier in the push, and LookupPartyDetails can overwrite EndPeriod per
            // row, not from the argument.
            DebitCreditNoteDetails.FirmId_FK = EndPeriod;
            DebitCreditNoteDetails.FinYear = FinancialYear;
            DebitCreditNoteDetails.MonthID = Convert.ToInt16(monthId);
            DebitCreditNoteDetails.UserId = ExistingPartyId;
            DebitCreditNoteDetails.InvoiceNo = DebitCreditNote.SysInvoiceNo;
            // Convert.ToInt64 returns 0 for a null value and throws FormatException for
            // non-numeric text, so PartyCode and UnitStateCode must be numeric or absent.
            DebitCreditNoteDetails.PartyCode = Convert.ToInt64(DebitCreditNote.PartyCode);
            DebitCreditNoteDetails.PartyName = DebitCreditNote.PartyName;
            DebitCreditNoteDetails.PartyGSTINNo = DebitCreditNote.TraderGSTIN;
            DebitCreditNoteDetails.UnitGSTNo = DebitCreditNote.UnitGSTNo;
            DebitCreditNoteDetails.StateCode = Convert.ToInt64(DebitCreditNote.UnitStateCode);
            // Amounts go through Convert.ToDecimal, so a null amount is stored as 0 rather than
            // failing.
            DebitCreditNoteDetails.GoodsValue = Convert.ToDecimal(DebitCreditNote.BillGoodsValue);
            DebitCreditNoteDetails.CessAmount = Convert.ToDecimal(DebitCreditNote.CESSAmount);
            DebitCreditNoteDetails.TaxableAmount = Convert.ToDecimal(DebitCreditNote.TaxableAmount);
            DebitCreditNoteDetails.AddCess = Convert.ToDecimal(DebitCreditNote.AddCessAmount);
            DebitCreditNoteDetails.CGST = Convert.ToDecimal(DebitCreditNote.CGSTAmount);
            DebitCreditNoteDetails.StateCess = Convert.ToDecimal(DebitCreditNote.StateCessAmount);
            DebitCreditNoteDetails.SGST = Convert.ToDecimal(DebitCreditNote.SGSTAmount);
            DebitCreditNoteDetails.IGST = Convert.ToDecimal(DebitCreditNote.IGSTAmount);
            DebitCreditNoteDetails.TotalInvoiceAmount = Convert.ToDecimal(DebitCreditNote.TotalInvAmount);
            // Cess is the sum of the three cess components, e.g. CESSAmount 10, AddCessAmount 2
            // and StateCessAmount 3 give Cess 15; CessAmount keeps the base component alone.
            DebitCreditNoteDetails.Cess = Convert.ToDecimal(DebitCreditNote.CESSAmount) + Convert.ToDecimal(DebitCreditNote.AddCessAmount) + Convert.ToDecimal(DebitCreditNote.StateCessAmount);
            // Trim needs non-null UnitCode and TransportName; a null value throws
            // NullReferenceException before anything is saved.
            DebitCreditNoteDetails.UnitCode = DebitCreditNote.UnitCode.Trim();
            DebitCreditNoteDetails.TransporterName = DebitCreditNote.TransportName.Trim();

            // AddRegisterRow and AddRegisterRowCopy reset MasterId to 0 when a new key starts, so
            // a master id is obtained here once per note and reused for the note's later lines.
            if (MasterId == 0)
            {
                MasterId = ValidateRecordRules(DebitCreditNote);
            }
            //InsertBillCreditNote_Details table
            bobdlc_common.bl_HomeBLL.SavedGST_DebitCreditNoteDetails(this);
        }
        /// <summary>
        /// Same mapping as AddChildDebitCreditNote, but into DebitCreditNoteDupDetails and saved
        /// through the report BLL; UnitCode and TransporterName are not assigned on this path.
        /// </summary>
        public void AddChildDebitCreditNote_Rep(GST_PushCreditDebitNoteRegister DebitCreditNote)
        {
            //FooterInfo Properties Value Assign
            DebitCreditNoteDupDetails.ClientId_FK = CompanyId;
            DebitCreditNoteDupDetails.FirmId_FK = EndPeriod;
            DebitCreditNoteDupDetails.FinYear = FinancialYear;
            DebitCreditNoteDupDetails.MonthID = Convert.ToInt16(monthId);
            DebitCreditNoteDupDetails.UserId = ExistingPartyId;
            DebitCreditNoteDupDetails.InvoiceNo = DebitCreditNote.SysInvoiceNo;
            DebitCreditNoteDupDetails.PartyCode = Convert.ToInt64(DebitCreditNote.PartyCode);
            DebitCreditNoteDupDetails.PartyName = DebitCreditNote.PartyName;
            DebitCreditNoteDupDetails.PartyGSTINNo = DebitCreditNote.TraderGSTIN;
            DebitCreditNoteDupDetails.UnitGSTNo = DebitCreditNote.UnitGSTNo;
            DebitCreditNoteDupDetails.StateCode = Convert.ToInt64(DebitCreditNote.UnitStateCode);
            DebitCreditNoteDupDetails.GoodsValue = Convert.ToDecimal(DebitCreditNote.BillGoodsValue);
            DebitCreditNoteDupDetails.CessAmount = Convert.ToDecimal(DebitCreditNote.CESSAmount);
            DebitCreditNoteDupDetails.TaxableAmount = Convert.ToDecimal(DebitCreditNote.TaxableAmount);
            DebitCreditNoteDupDetails.AddCess = Convert.ToDecimal(DebitCreditNote.AddCessAmount);
            DebitCreditNoteDupDetails.CGST = Convert.ToDecimal(DebitCreditNote.CGSTAmount);
            DebitCreditNoteDupDetails.StateCess = Convert.ToDecimal(DebitCreditNote.StateCessAmount);
            DebitCreditNoteDupDetails.SGST = Convert.ToDecimal(DebitCreditNote.SGSTAmount);
            DebitCreditNoteDupDetails.IGST = Convert.ToDecimal(DebitCreditNote.IGSTAmount);
            DebitCreditNoteDupDetails.TotalInvoiceAmount = Convert.ToDecimal(DebitCreditNote.TotalInvAmount);
            // Same three-part cess sum as the main detail path.
            DebitCreditNoteDupDetails.Cess = Convert.ToDecimal(DebitCreditNote.CESSAmount) + Convert.ToDecimal(DebitCreditNote.AddCessAmount) + Convert.ToDecimal(DebitCreditNote.StateCessAmount);

            if (MasterId == 0)
            {
                MasterId = ValidateRecordRules(DebitCreditNote);
            }
            //InsertBillCreditNote_Details table
            bobdlc_common.bl_ReportBLL.SavedGST_DebitCreditNoteDetails(this);
        }
        /// <summary>
        /// Push DebitCreditNote Register Details
        /// </summary>
        public void PushDebitCreditNoteRegisterPurchase(List<GST_PushCreditDebitNoteRegisterPurchase> LstData, int _Fyear, int _MonthId, out List<Push_ErrorList> LstErr, out bool result)
        {
            //FileLog Write
            DataSet dsgstin = bol_FormLoad.GetMasterSettingsGSTTIN();
            // Registration settings are loaded before any validation, then the start time is
            // written to the application log.
            LoadRegistrationSettings();
            string strmsgBodies = "Time : ";
            System.DateTime dtNow = System.DateTime.Now;
            bol_ApplicationLog.WriteAppLog(strmsgBodies + dtNow.ToString());

            // Both outputs are set up front, so every early return below leaves result false and
            // LstErr non-null.
            result = false;
            LstErr = new List<Push_ErrorList>();
            // objerr collects per-row errors and replaces LstErr only at the end, so an early
            // batch-level return reports just its single error.
            objerr = new List<Push_ErrorList>();
            // Fresh header, detail and child holders for the main and duplicate paths discard
            // whatever a previous call left in them.
            DbCrPurchaseRecord = new GST2_DbCrPurchaseRegister();
            DbCrPurchaseDetails = new GST2_DbCrPurchaseDetails();
            DebitNoteRegister = new EntityPChild();
            DebitNoteChildren = new List<EntityPChild>();
            DbCrPurchaseDupRecord = new GST2_DbCrPurchaseRegister_dup();
            DbCrPurchaseDupDetails = new GST2_DbCrPurchaseDetails_dup();
            DbCrPurchaseChild = new EntityPChild();
            DbCrPurchaseChildren = new List<EntityPChild>();

            Push_ErrorList objList;
            // A batch above the row limit is rejected whole; no row is examined.
            if (LstData.Count > PushCommonValiables.Rec_Count)
            {
                objList = new Push_ErrorList();
                objList.errortype = ErrorMessages.ExcelRowCntHanlde;
                LstErr.Add(objList);
                return;
            }

            // The year must have four digits: a two-digit value such as 23 has length 2 and is
            // rejected.
            if (_Fyear.ToString().Length != 4)
            {
                objList = new Push_ErrorList();
                objList.errortype = ErrorMessages.MasterSettings;
                LstErr.Add(objList);
                return;
            }
            // Months above 12 and month 0 are rejected before any row is read.
            if ((_MonthId > 12) || (_MonthId == 0))
            {
                objList = new Push_ErrorList();
                objList.errortype = ErrorMessages.monthName;
                LstErr.Add(objList);
                return;
            }
            //ready values for Error_List settings
            CompanyId = PushCommonValiables.ClientId;
            EndPeriod = PushCommonValiables.FirmId;
            FinancialYear = _Fyear;
            monthId = _MonthId;
            // Rows are processed in InvDate order. A repeated key adds to the master that is open,
            // so within a date the rows are ordered by the key's parts, SeqNo, TchName and
            // PartyCode, which keeps the lines of one note together.
            foreach (GST_PushCreditDebitNoteRegisterPurchase rec in LstData.OrderBy(e => e.InvDate).ThenBy(e => e.SeqNo, StringComparer.OrdinalIgnoreCase).ThenBy(e => e.TchName, StringComparer.OrdinalIgnoreCase).ThenBy(e => e.PartyCode).ToList())
            {
                // Convert.ToString turns null into an empty string, so the Trim calls here never
                // see null.
                string _PartyCode = Convert.ToString(rec.PartyCode);
                string _TchName = Convert.ToString(rec.TchName).Trim();
                string _PartyState = Convert.ToString(rec.PartyStateCode).Trim();
                string _AccountName = Convert.ToString(rec.AccountName).Trim();

                // A null SeqNo becomes an empty string and is caught by the first test before
                // rec.SeqNo.Length is read; longer than two characters is also rejected.
                if (Convert.ToString(rec.SeqNo).Trim().Length == 0 || rec.SeqNo.Length > 2)
                {
                    objList = new Push_ErrorList();
                    objList.Seqno = rec.SeqNo;
                    objList.errortype = ErrorMessages.SeqNo;
                    objList.SeqName = rec.TchName;
                    objerr.Add(objList);
                    result = false;
                    continue;
                }
                // The supply code is checked on the trimmed, lower-cased TchName.
                if (!IsSpecialSupplyCode(_TchName.ToLower()))
                {
                    objList = new Push_ErrorList();
                    objList.Seqno = rec.SeqNo;
                    objList.errortype = ErrorMessages.SupplyCode;
                    objList.SeqName = rec.TchName;
                    objerr.Add(objList);
                    result = false;
                    continue;
                }
                if (LookupPartyDetails(rec) == false)
                {
                    result = false;
                    continue;
                }
                // Firm-wise party masters resolve the party by code alone; otherwise code, state
                // and account name together must match.
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.FirmWise)
                {
                    // A party code longer than ten characters is rejected even when a party id is
                    // found.
                    if ((GetPartyId(_PartyCode) == 0) || _PartyCode.Length > 10)
                    {
                        objList = new Push_ErrorList();
                        objList.Seqno = rec.SeqNo;
                        objList.errortype = ErrorMessages.Partycode;
                        objList.SeqName = rec.TchName;
                        objerr.Add(objList);
                        result = false;
                        continue;
                    }
                }
                else
                {
                    if ((FindPartyIdByKeys(_PartyCode, _PartyState, _AccountName) == 0) || _PartyCode.Length > 10)
                    {
                        objList = new Push_ErrorList();
                        objList.Seqno = rec.SeqNo;
                        objList.errortype = ErrorMessages.Partycode;
                        objList.SeqName = rec.TchName;
                        objerr.Add(objList);
                        result = false;
                        continue;
                    }
                }
                // IsWithinPeriod records its own error entry, so only the skip happens here.
                if (IsWithinPeriod(rec) == false)
                {
                    result = false;
                    continue;
                }
                else
                {
                    // A blank bill series skips the existence check; AddRegisterRow later
                    // substitutes FallbackName for it.
                    if (Convert.ToString(rec.BillSeriesId) != "")
                    {
                        if (!PushCommonValiables.IsBillSeriesExist(this, rec.BillSeriesId.Trim()))
                        {
                            objList = new Push_ErrorList();
                            objList.Seqno = rec.SeqNo;
                            objList.errortype = ErrorMessages.BillSeriesNotFound;
                            objList.SeqName = rec.TchName;
                            objerr.Add(objList);
                            result = false;
                            continue;
                        }
                    }
                    //DebitCreditNote Entry
                    if (ValidateAgainstSource(rec) == false)
                    {
                        result = false;
                        continue;
                    }
                    else
                    {
                        AddRegisterRow(rec);
                        // Copies the current MasterId onto the header after AddRegisterRow, which
                        // resets it to 0 whenever the row starts a new note.
                        DbCrPurchaseRecord.MasterId = MasterId;
                    }
                }
            }
            // AddRegisterRow flushes a header only when the next key starts, so the last open note
            // of each register is written here after the loop.
            if (DebitNoteRegister.ChildDetails.Count() > PushCommonValiables.Zero_Rec)
            {
                PushCommonValiables.Push_PurchasedatatoTables(this);
                PushCommonValiables.DbCr_Push_PurchasedatatoTables(this);
            }
            if (DbCrPurchaseChild.ChildDetails.Count() > PushCommonValiables.Zero_Rec)
            {
                PushCommonValiables._Push_PurchasedatatoTables(this);
                PushCommonValiables.DbCr_Push_PurchasedatatoTables_dup(this);
            }
            // Each pending check sets its flag on success; on failure the exception text is logged
            // and the flag stays as it was.
            if (bol_PushPending.GetPendingPurchase(this, out objWebtelException))
            {
                FirstPushDone = true;
            }
            else
            {
                bol_ApplicationLog.WriteAppLog(ExceptionHandlerBLL.GetException(objWebtelException));
            }
            if (bol_PushPending.GetPendingPurchaseDup(this, out objWebtelException))
            {
                IsSaveRequired = true;
            }
            else
            {
                bol_ApplicationLog.WriteAppLog(ExceptionHandlerBLL.GetException(objWebtelException));
            }
            // If either register was saved, the push reports success.
            if (FirstPushDone || IsSaveRequired)
            {
                result = true;
            }
            // Row errors are returned even when result ends up true, so callers should read LstErr
            // in both cases.
            LstErr = objerr;
            // runningTotal is cleared so the next push starts from zero.
            runningTotal = 0;
            //FileLog Write
            bol_ApplicationLog.WriteAppLog("Completed");
        }
        /// <summary>
        /// Check the record against the already pushed data and move it to the duplicate tables
        /// </summary>
        private bool ValidateAgainstSource(GST_PushCreditDebitNoteRegisterPurchase rec)
        {
            // The remote month register is fetched again for every row, and the connection is
            // closed before the result is inspected.
            bool isSelected = remoteClient.SelectDatabase(bll_UtilFunction.ClientDBName);
            DataSet dsPushed = remoteClient.GetDbCrPurchaseRegister(CompanyId, EndPeriod, FinancialYear, monthId, ref objWebtelException);
            remoteClient.CloseConnection();
            bol_ApplicationLog.WriteAppLog(Convert.ToString(objWebtelException) + PushCommonPurSalVouValiables.LogSeparator + ExceptionHandlerBLL.GetException(objWebtelException));
            if (dsPushed != null)
            {
                DataTable dtPushed = dsPushed.Tables[PushCommonPurSalVouValiables.DbCrPurchaseTable];
                // The seven parts alternate fixed filter text and values, forming a
                // DataTable.Select expression on SeqNo, TchName and UserId.
                object[] filterParts = new object[7];
                filterParts[0] = PushCommonPurSalVouValiables.SeqNoFilter;
                filterParts[1] = rec.SeqNo;
                filterParts[2] = PushCommonPurSalVouValiables.TchNameFilter;
                filterParts[3] = rec.TchName;
                filterParts[4] = PushCommonPurSalVouValiables.UserIdFilter;
                filterParts[5] = ExistingPartyId;
                filterParts[6] = PushCommonPurSalVouValiables.FilterEnd;
                // Any matching row counts as already pushed; only the first match supplies the
                // firm id.
                DataRow[] drExist = dtPushed.Select(string.Concat(filterParts));
                if (drExist.Length != 0)
                {
                    // The row is added to the duplicate register instead of the main one.
                    AddRegisterRowCopy(rec);
                    DbCrPurchaseDupRecord.MasterId = MasterId;
                    // This runs after AddRegisterRowCopy, so the firm of the matched remote row
                    // replaces the EndPeriod value that the copy just wrote.
                    DbCrPurchaseDupRecord.FirmId_FK = Convert.ToInt64(drExist[0][PushCommonPurSalVouValiables.FirmIdColumn]);
                    return false;
                }
            }
            // A null dataset is treated as nothing pushed, so the row goes to the main register.
            return true;
        }
        /// <summary>
        /// Fill the DebitCreditNote purchase register from the record
        /// </summary>
        private void AddRegisterRow(GST_PushCreditDebitNoteRegisterPurchase rec)
        {
            // The key is the lower-cased SeqNo, TchName and PartyCode joined by KeySeparator, e.g.
            // "AB", "Xy", 105 give "ab", "xy", "105" with separators, matching the
            // case-insensitive sort in the caller.
            string[] keyParts = new string[5];
            keyParts[0] = rec.SeqNo.ToLower();
            keyParts[1] = PushCommonPurSalVouValiables.KeySeparator;
            keyParts[2] = rec.TchName.ToLower();
            keyParts[3] = PushCommonPurSalVouValiables.KeySeparator;
            keyParts[4] = Convert.ToString(rec.PartyCode).ToLower();
            string strKey = string.Concat(keyParts);
            // A key already seen adds only a line item to the open header; the same processedKeys
            // set is consulted by AddRegisterRowCopy.
            if (processedKeys.Contains(strKey))
            {
                PushCommonValiables.Insert_Purchase_Data_Assign_purchase(this, rec);
                return;
            }
            // MasterId is cleared so the next detail save obtains a fresh master id for this note.
            MasterId = 0;
            processedKeys.Add(strKey);
            // A non-zero MasterCount means the previous note's header is still held and must be
            // flushed before its fields are overwritten. Example: keys K1, K1, K2 create K1 with
            // no flush, append to K1, then flush K1 and start K2; the caller flushes K2 after the
            // loop.
            if (MasterCount != 0)
            {
                PushCommonValiables.Push_PurchasedatatoTables(this);
                PushCommonValiables.DbCr_Push_PurchasedatatoTables(this);
            }
            MasterCount += 1;
            // Place of supply is the first two characters of PartyStateCode when given; otherwise
            // the first two characters of the GSTIN, but only while GstinNumber is still empty.
            // Either value needs at least two characters, or Substring throws.
            if (rec.PartyStateCode.Trim().Length <= 0)
            {
                if (GstinNumber == "" && rec.TraderGSTIN.Trim().Length > 0)
                {
                    GstinNumber = rec.TraderGSTIN.Trim().Substring(0, 2);
                }
            }
            else
            {
                GstinNumber = rec.PartyStateCode.Trim().Substring(0, 2);
            }
            DbCrPurchaseRecord.ClientId_FK = CompanyId;
            DbCrPurchaseRecord.FirmId_FK = EndPeriod;
            DbCrPurchaseRecord.FinYear = FinancialYear;
            DbCrPurchaseRecord.MonthID = Convert.ToInt16(monthId);
            DbCrPurchaseRecord.UserId = ExistingPartyId;
            DbCrPurchaseRecord.Category = ItemCategory;
            DbCrPurchaseRecord.SeriesPrefix = documentSeries;
            DbCrPurchaseRecord.PlaceOfSupply = GstinNumber;
            // Remarks is assigned PendingText here and replaced by rec.AccountName further down,
            // so the account name is the stored value.
            DbCrPurchaseRecord.Remarks = PendingText;
            DbCrPurchaseRecord.DocumentSeries = DocumentSeries;
            DbCrPurchaseRecord.EntryType = (short)PushCommonValiables.DbCrNoteType;
            // An upper-cased value equal to FlagYes or FlagY maps to FlagY; anything else,
            // including an empty string, maps to FlagN.
            if (rec.ReverseCharge.ToUpper() != PushCommonPurSalVouValiables.FlagYes && rec.ReverseCharge.ToUpper() != PushCommonPurSalVouValiables.FlagY)
            {
                DbCrPurchaseRecord.ReverseCharge = PushCommonPurSalVouValiables.FlagN;
            }
            else
            {
                DbCrPurchaseRecord.ReverseCharge = PushCommonPurSalVouValiables.FlagY;
            }
            DbCrPurchaseRecord.SeqNo = rec.SeqNo;
            DbCrPurchaseRecord.OrgInvNo = Convert.ToInt64(rec.OrgInvNo);
            DbCrPurchaseRecord.OrgInvDate = rec.OrgInvDate;
            DbCrPurchaseRecord.InvDate = Convert.ToInt64(rec.InvDate);
            DbCrPurchaseRecord.InvoiceNo = rec.SysInvoiceNo;
            DbCrPurchaseRecord.FinalInvDate = Convert.ToInt64(rec.FinalInvDate);
            DbCrPurchaseRecord.TchName = rec.TchName;
            DbCrPurchaseRecord.ReasonCode = rec.ReasonCode;
            // FlagY is compared against the trimmed value without upper-casing, while FlagYes is
            // compared against the upper-cased value.
            if (rec.ITCFlag.Trim() != PushCommonPurSalVouValiables.FlagY && rec.ITCFlag.Trim().ToUpper() != PushCommonPurSalVouValiables.FlagYes)
            {
                DbCrPurchaseRecord.ITCFlag = PushCommonPurSalVouValiables.FlagN;
            }
            else
            {
                DbCrPurchaseRecord.ITCFlag = PushCommonPurSalVouValiables.FlagY;
            }
            DbCrPurchaseRecord.PortCode = rec.PortCode;
            DbCrPurchaseRecord.Narration = rec.Narration;
            // A blank bill series falls back to the account name found by LookupPartyDetails.
            DbCrPurchaseRecord.BillSeriesId = rec.BillSeriesId.Trim() == "" ? FallbackName : rec.BillSeriesId.Trim();
            DbCrPurchaseRecord.Remarks = rec.AccountName;
            DbCrPurchaseRecord.DocType = rec.DocType;
            DbCrPurchaseRecord.PartyCode = rec.PartyCode;
            // Convert.ToInt64 gives 0 for a null string and throws FormatException for text that
            // is not a number.
            DbCrPurchaseRecord.PhoneNo = Convert.ToInt64(PartyPhoneText);
            DbCrPurchaseRecord.AltPhoneNo = Convert.ToInt64(PartyEmailText);
            DbCrPurchaseRecord.AccountName = rec.AccountName;
            DbCrPurchaseRecord.PartyStateCode = rec.PartyStateCode;
            // The header is filled first, then this row is added as the note's first line item.
            PushCommonValiables.Insert_Purchase_Data_Assign_purchase(this, rec);
        }
        /// <summary>
        /// Fill the DebitCreditNote purchase duplicate register from the record
        /// </summary>
        private void AddRegisterRowCopy(GST_PushCreditDebitNoteRegisterPurchase rec)
        {
            // Mirrors AddRegisterRow for the duplicate register, with LevelCode counting duplicate
            // headers and the _dup insert adding line items.
            string[] keyParts = new string[5];
            keyParts[0] = rec.SeqNo.ToLower();
            keyParts[1] = PushCommonPurSalVouValiables.KeySeparator;
            keyParts[2] = rec.TchName.ToLower();
            keyParts[3] = PushCommonPurSalVouValiables.KeySeparator;
            keyParts[4] = Convert.ToString(rec.PartyCode).ToLower();
            string strKey = string.Concat(keyParts);
            if (processedKeys.Contains(strKey))
            {
                PushCommonValiables.Insert_Purchase_Data_Assign_purchase_dup(this, rec);
                return;
            }
            MasterId = 0;
            processedKeys.Add(strKey);
            // A non-zero LevelCode means a duplicate header is still open and is flushed before
            // being overwritten.
            if (LevelCode != 0)
            {
                PushCommonValiables._Push_PurchasedatatoTables(this);
                PushCommonValiables.DbCr_Push_PurchasedatatoTables_dup(this);
            }
            LevelCode += 1;
            if (rec.PartyStateCode.Trim().Length <= 0)
            {
                if (GstinNumber == "" && rec.TraderGSTIN.Trim().Length > 0)
                {
                    GstinNumber = rec.TraderGSTIN.Trim().Substring(0, 2);
                }
            }
            else
            {
                GstinNumber = rec.PartyStateCode.Trim().Substring(0, 2);
            }
            DbCrPurchaseDupRecord.ClientId_FK = CompanyId;
            DbCrPurchaseDupRecord.FirmId_FK = EndPeriod;
            DbCrPurchaseDupRecord.FinYear = FinancialYear;
            DbCrPurchaseDupRecord.MonthID = Convert.ToInt16(monthId);
            DbCrPurchaseDupRecord.UserId = ExistingPartyId;
            DbCrPurchaseDupRecord.Category = ItemCategory;
            DbCrPurchaseDupRecord.SeriesPrefix = documentSeries;
            DbCrPurchaseDupRecord.PlaceOfSupply = GstinNumber;
            DbCrPurchaseDupRecord.Remarks = PendingText;
            DbCrPurchaseDupRecord.DocumentSeries = DocumentSeries;
            DbCrPurchaseDupRecord.EntryType = (short)PushCommonValiables.DbCrNoteType;
            if (rec.ReverseCharge.ToUpper() != PushCommonPurSalVouValiables.FlagYes && rec.ReverseCharge.ToUpper() != PushCommonPurSalVouValiables.FlagY)
            {
                DbCrPurchaseDupRecord.ReverseCharge = PushCommonPurSalVouValiables.FlagN;
            }
            else
            {
                DbCrPurchaseDupRecord.ReverseCharge = PushCommonPurSalVouValiables.FlagY;
            }
            // The duplicate header's place of supply ends as FallbackName, replacing the
            // GstinNumber value assigned above.
            DbCrPurchaseDupRecord.PlaceOfSupply = FallbackName;
            DbCrPurchaseDupRecord.SeqNo = rec.SeqNo;
            DbCrPurchaseDupRecord.OrgInvNo = Convert.ToInt64(rec.OrgInvNo);
            DbCrPurchaseDupRecord.OrgInvDate = rec.OrgInvDate;
            DbCrPurchaseDupRecord.InvDate = Convert.ToInt64(rec.InvDate);
            DbCrPurchaseDupRecord.InvoiceNo = rec.SysInvoiceNo;
            DbCrPurchaseDupRecord.FinalInvDate = Convert.ToInt64(rec.FinalInvDate);
            DbCrPurchaseDupRecord.TchName = rec.TchName;
            DbCrPurchaseDupRecord.ReasonCode = rec.ReasonCode;
            if (rec.ITCFlag.Trim() != PushCommonPurSalVouValiables.FlagY && rec.ITCFlag.Trim().ToUpper() != PushCommonPurSalVouValiables.FlagYes)
            {
                DbCrPurchaseDupRecord.ITCFlag = PushCommonPurSalVouValiables.FlagN;
            }
            else
            {
                DbCrPurchaseDupRecord.ITCFlag = PushCommonPurSalVouValiables.FlagY;
            }
            DbCrPurchaseDupRecord.DocType = rec.DocType;
            DbCrPurchaseDupRecord.PartyCode = rec.PartyCode;
            DbCrPurchaseDupRecord.PhoneNo = Convert.ToInt64(PartyPhoneText);
            DbCrPurchaseDupRecord.AltPhoneNo = Convert.ToInt64(PartyEmailText);
            DbCrPurchaseDupRecord.AccountName = rec.AccountName;
            DbCrPurchaseDupRecord.PartyStateCode = rec.PartyStateCode;
            PushCommonValiables.Insert_Purchase_Data_Assign_purchase_dup(this, rec);
        }
        /// <summary>
        /// Get the party's client, firm and account name from the account head
        /// </summary>
        private bool LookupPartyDetails(GST_PushCreditDebitNoteRegisterPurchase rec)
        {
            // Without a trader GSTIN no account-head lookup is made, and the row is logged as
            // account not found.
            if (Convert.ToString(rec.TraderGSTIN).Trim() != string.Empty)
            {
                // The account head is looked up by GSTIN; only the first returned row is used.
                DataSet ds = bol_BusinessLogicLayer.GETINSTANCE().GetAccountHeadstate(rec.TraderGSTIN, out objWebtelException);
                if (ds.Tables[PushCommonPurSalVouValiables._PartyCode] != null)
                {
                    if (ds.Tables[PushCommonPurSalVouValiables._PartyCode].Rows.Count > PushCommonValiables.Zero_Rec)
                    {
                        // These overwrite the push-wide CompanyId and EndPeriod, so later rows
                        // without a match keep the values of the last matched row.
                        CompanyId = Convert.ToInt64(ds.Tables[PushCommonPurSalVouValiables._PartyCode].Rows[0][PushCommonPurSalVouValiables.ClientIdColumn]);
                        EndPeriod = Convert.ToInt64(ds.Tables[PushCommonPurSalVouValiables._PartyCode].Rows[0][PushCommonPurSalVouValiables.FirmIdColumn]);
                        // FallbackName later serves as the default bill series and as the
                        // duplicate header's place of supply.
                        FallbackName = Convert.ToString(ds.Tables[PushCommonPurSalVouValiables._PartyCode].Rows[0][PushCommonPurSalVouValiables.AccountName]);
                        return true;
                    }
                }
                // A GSTIN with no matching account head adds a party-account-not-found entry to
                // objerr.
                Push_ErrorList objList = new Push_ErrorList();
                objList.errortype = ErrorMessages.Already_PartyAccountnotFound;
                objList.Seqno = rec.SeqNo;
                objList.InvNo = rec.PartyCode;
                objList.SeqName = rec.TchName;
                objerr.Add(objList);
                return true;
            }
            else
            {
                Push_ErrorList objList = new Push_ErrorList();
                objList.errortype = ErrorMessages.Already_ExitAccountNotFound;
                objList.Seqno = rec.SeqNo;
                objList.InvNo = rec.PartyCode;
                objList.SeqName = rec.TchName;
                objerr.Add(objList);
                return true;
            }
        }
        /// <summary>
        /// TRDATE Check
        /// </summary>
        private bool IsWithinPeriod(GST_PushCreditDebitNoteRegisterPurchase rec)
        {
            DateTime _TrFrom = default(DateTime);
            DateTime _TrTo = default(DateTime);
            // GetMonthDateRange fills the first and last day of monthId within FinancialYear.
            GetMonthDateRange(monthId, FinancialYear, ref _TrFrom, ref _TrTo);
            // Both bounds are rendered as yyyyMMdd numbers, so integer comparison follows calendar
            // order; a zero FinalInvDate is rejected explicitly.
            if ((Convert.ToInt64(rec.FinalInvDate) < Convert.ToInt64(_TrFrom.ToString("yyyyMMdd"))) || (Convert.ToInt64(rec.FinalInvDate) > Convert.ToInt64(_TrTo.ToString("yyyyMMdd"))) || (Convert.ToInt64(rec.FinalInvDate) == 0))
            {
                Push_ErrorList objList = new Push_ErrorList();
                objList.Seqno = rec.SeqNo;
                objList.errortype = ErrorMessages.purdate;
                objList.InvNo = rec.PartyCode;
                objList.SeqName = rec.TchName;
                objerr.Add(objList);
                return false;
            }
            {
                return true;
            }
        }
        /// <summary>
        /// Validation - Expression 1, Expression 2, Calculate Taxable Expression
        /// </summary>
        private int ValidateDebitNote(GST_PushCreditDebitNoteRegisterPurchase rec)
        {
            // The four rates are read once as decimals for the range and tolerance checks below;
            // each failed check returns its numeric code and 0 means the row passed.
            decimal ldecIGST = Convert.ToDecimal(rec.IGSTPer), ldecCGST = Convert.ToDecimal(rec.CGSTper), ldecSGST = Convert.ToDecimal(rec.SGSTper), ldecCESS = Convert.ToDecimal(rec.CESSper);
            if (rec.SeqNo.Length > 21)
            {
                return 14;
            }
            if (rec.SysInvoiceNo.Length > 16)
            {
                return 15;
            }
            // Code 16 is returned unless the trimmed, upper-cased TchName equals
            // ErrorMessages.Deleted or ErrorMessages.Disabled.
            if (Convert.ToString(rec.TchName).Trim().ToUpper() != ErrorMessages.Deleted)
            {
                if (Convert.ToString(rec.TchName).Trim().ToUpper() != ErrorMessages.Disabled)
                {
                    return 16;
                }
            }
            if (rec.SupplyType.ToUpper() == ErrorMessages.Already_Stock)
            {
                if (rec.CessNonAdvol != 0 || rec.StateCessAmount != 0 || rec.AddCessAmount != 0 || rec.OtherCharges != 0)
                {
                    return 17;
                }
            }
            try
            {
                // If InvDate cannot be parsed, the exception is swallowed and the month check is
                // skipped.
                DateTime invdate = Ordinary.StringtoDateTime(Convert.ToString(Convert.ToInt64(rec.InvDate)));
                // Only the month number is compared, not the year: with monthId 4, an invoice in
                // month 5 returns 19.
                if (invdate.Month > monthId)
                {
                    return 19;
                }
            }
            catch (Sys.Exception)
            {

            }
            // RevDestination of length 0, 1 or 2 passes; three or more characters returns 20.
            if (rec.RevDestination.Length > 1)
            {
                if (rec.RevDestination.Length != 2)
                {
                    return 20;
                }
            }
            if (rec.TaxableAmount == 0)
            {
                return 21;
            }
            // Code 22 is returned when the IGST, CGST and SGST rates are all zero.
            if (rec.IGSTPer == 0)
            {
                if (rec.CGSTper == 0)
                {
                    if (rec.SGSTper == 0)
                    {
                        return 22;
                    }
                }
            }
            // A tax amount without its rate returns 18, e.g. CGSTper 0 with CGSTAmount 5.
            if ((rec.IGSTPer == 0 && rec.IGSTAmount != 0) || (rec.CGSTper == 0 && rec.CGSTAmount != 0) || (rec.SGSTper == 0 && rec.SGSTAmount != 0))
            {
                return 18;
            }
            if (ldecIGST > 100 || ldecIGST < 0 || ldecCGST > 100 || ldecCGST < 0 || ldecSGST > 100 || ldecSGST < 0 || ldecCESS > 100 || ldecCESS < 0)
            {
                return 42;
            }
            // When the place-of-supply code equals ErrorMessages.Strtarprice, any CGST or SGST
            // rate returns 27.
            if (GstinNumber == ErrorMessages.Strtarprice)
            {
                if (ldecCGST > 0 || ldecSGST > 0)
                {
                    return 27;
                }
            }
            if (Convert.ToInt64(rec.FinalInvDate) < Convert.ToInt64(rec.InvDate))
            {
                return 25;
            }
            if (ldecIGST > 0)
            {
                // The stated amount may be at most 1 below the computed one: taxable 1000 at 18%
                // computes 180, so 179.50 passes, 181 gives -1 and 178 gives 2, both returning 23.
                if ((rec.TaxableAmount * ldecIGST / 100) - rec.IGSTAmount > 1 || (rec.TaxableAmount * ldecIGST / 100) - rec.IGSTAmount < 0)
                {
                    return 23;
                }
            }
            if (ldecCGST > 0)
            {
                if ((rec.TaxableAmount * ldecCGST / 100) - rec.CGSTAmount > 1 || (rec.TaxableAmount * ldecCGST / 100) - rec.CGSTAmount < 0)
                {
                    return 23;
                }
            }
            if (ldecSGST > 0)
            {
                if ((rec.TaxableAmount * ldecSGST / 100) - rec.SGSTAmount > 1 || (rec.TaxableAmount * ldecSGST / 100) - rec.SGSTAmount < 0)
                {
                    return 23;
                }
            }
            if (ldecCESS > 0)
            {
                if ((rec.TaxableAmount * ldecCESS / 100) - rec.CESSAmount > 1 || (rec.TaxableAmount * ldecCESS / 100) - rec.CESSAmount < 0)
                {
                    return 23;
                }
            }
            // Convert.ToBoolean on a decimal is false only for zero, so this returns 26 when the
            // four rates sum to zero.
            if (!Convert.ToBoolean(ldecIGST + ldecCGST + ldecSGST + ldecCESS))
            {
                return 26;
            }
            return 0;
        }
        #endregion
    }
}
