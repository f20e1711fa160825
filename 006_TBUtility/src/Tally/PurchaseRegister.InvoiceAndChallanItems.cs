/*
 * Builds lists of PurchaseItemDetail entries for one company from voucherTable and the BusyDataSet
 * tables, and writes party-level details onto the PurchaseVoucherMasters of the PurchaseRegister
 * passed by ref. Each of the three collectors filters rows with DataTable.Select, keeps an
 * ArrayList of keys already seen so only the first row per invoice, challan or voucher number
 * yields items, and maps columns to amounts, rates, debit/credit and supplier fields.
 * CollectPurchaseItems reads 'REG' invoice rows and then ServiceBills rows,
 * CollectSimplePurchaseItems reads 'CHLN' challan rows, and CollectPurchaseItemsWithVouchers
 * groups lines by VOUCHER_ID. The shared objP master is overwritten as rows go by, so later rows
 * can replace values set by earlier ones, except for fields filled only while empty.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTEntity;
using GSTEntity.Tally;

namespace TBUtility.Tally
{
    public partial class PurchaseRegister : TallyBase
    {
        #region GLOBAL
        #endregion

        #region PurchaseRegister

        /// <summary>
        /// Doubles every single quote so the value can sit inside a quoted Select literal, e.g.
        /// Co's becomes Co''s; null is returned as null.
        /// </summary>
        private static string EscapeFilterValue(string value)
        {
            return value == null ? value : value.Replace("'", "''");
        }

        /// <summary>
        /// Returns one item per distinct REG invoice number, followed by one item per ServiceBills
        /// row whose SER_COMPO_TOT is in range; it also sets IsBillRequired and PartyGSTIN on objP.
        /// </summary>
        private List<PurchaseItemDetail> CollectPurchaseItems(string companyName, ref GSTEntity.Tally.PurchaseRegister objP)
        {
            List<PurchaseItemDetail> lstPIDetail = new List<PurchaseItemDetail>();

            // lstRegNumber holds INV_NO strings already turned into items; Contains compares
            // strings by value, so repeated rows for the same invoice add nothing, not even their
            // amounts.
            System.Collections.ArrayList lstRegNumber = new System.Collections.ArrayList();
            System.Collections.ArrayList lstPRsr = new System.Collections.ArrayList();

            DataRow[] dr = voucherTable.Select("INV_TYPE='REG' AND CO_NAME='" + EscapeFilterValue(companyName) + "'");
            for (int i = 0; i < dr.Length; i++)
            {
                DataRow drv = dr[i];
                if (!lstRegNumber.Contains(drv["INV_NO"].ToString()))
                {
                    lstRegNumber.Add(drv["INV_NO"].ToString());
                    int SrNo_Rim = 0;
                    PurchaseItemDetail objPID = new PurchaseItemDetail();

                    objPID.SupplierName = drv["PARTY_NAME"].ToString();
                    // Only rows whose COMP_CODE is exactly "050" take the supplier name from
                    // PartyMaster by PARTY_CODE; with no match, PARTY_NAME from the voucher row
                    // stays.
                    if (drv["COMP_CODE"].ToString() == "050")
                    {
                        DataRow[] drPartyOld = BusyDataSet.Tables["PartyMaster"].Select("PARTY_CODE='" + Convert.ToString(drv["PARTY_CODE"]) + "'");
                        if (drPartyOld.Length > 0)
                            objPID.SupplierName = drPartyOld[0]["PARTY_NAME"].ToString();
                    }
                    // BILL_AMT is sign-flipped into both amounts, e.g. a stored -1180 becomes 1180
                    // for InwardAmount and PersonAmount alike.
                    objPID.AmountDetail.InwardAmount = Convert.ToDecimal(drv["BILL_AMT"]) * -1;
                    objPID.AmountDetail.PersonAmount = Convert.ToDecimal(drv["BILL_AMT"]) * -1;
                    if (objPID.AmountDetail.PersonAmount == 0) {
                        objPID.AmountDetail.PersonAmount = objPID.AmountDetail.InwardAmount;
                    }

                    // AbsoluteAmount mirrors PersonAmount here, whereas the challan collector
                    // copies InwardAmount instead.
                    objPID.AmountDetail.AbsoluteAmount = objPID.AmountDetail.PersonAmount;
                    objPID.BillReferenceNo = Convert.ToString(drv["BILL_NO"]);

                    // Case-insensitive "p" makes the item Debit; any other value, including an
                    // empty column, makes it Credit.
                    if (Convert.ToString(drv["SALES_PURCHASE"]).ToLower() == "p") {
                        objPID.ExpectionType = "Debit";
                        objPID.DebitOrCredit = "Debit";

                    } else {
                        objPID.ExpectionType = "Credit";
                        objPID.DebitOrCredit = "Credit";
                    }

                    // RegAdd multiplies the passed GST amounts: 1 normally, 0 when REC_REG_STS is
                    // 1, so with GST_AMT 90 the pass amount is 90 or 0 while the rate is kept;
                    // that case also clears IsBillRequired on the shared master.
                    int RegAdd = 1;

                    if (Convert.ToDecimal(drv["REC_REG_STS"]) == 1) {
                        objP.PurchaseVoucherMasters.IsBillRequired = 0;
                        RegAdd = 0;
                    }

                    // Trimmed BILL_TYPE "I" or "C" puts the same GST_RATE and GST_AMT into both
                    // the CGST and SGST fields; any other type puts them into IGST.
                    if (drv["BILL_TYPE"].ToString().Trim() == "I" || drv["BILL_TYPE"].ToString().Trim() == "C")
                    {
                        objPID.RateDetail.CGSTRate = Convert.ToDecimal(drv["GST_RATE"]);
                        objPID.AmountDetail.PassCGSTAmount = Convert.ToDecimal(drv["GST_AMT"]) * RegAdd;
                        objPID.RateDetail.SGSTRate = Convert.ToDecimal(drv["GST_RATE"]);
                        objPID.AmountDetail.PassSGSTAmount = Convert.ToDecimal(drv["GST_AMT"]) * RegAdd;
                    }
                    else {
                        objPID.RateDetail.IGSTRate = Convert.ToDecimal(drv["GST_RATE"]);
                        objPID.AmountDetail.PassIGSTAmount = Convert.ToDecimal(drv["GST_AMT"]) * RegAdd;
                    }

                    objPID.SRNo = 1;
                    objPID.PNarration = Convert.ToString(drv["NARRATION"]);

                    if (SrNo_Rim == 0) {
                        // A non-empty GSTIN column selects the trimmed GST_NO, with "NA" mapped to
                        // "Unregistered"; an empty GSTIN gives "Unregistered" directly. Each new
                        // invoice overwrites the master value.
                        objP.PurchaseVoucherMasters.PartyGSTIN = drv["GSTIN"].ToString().Length > 0
                            ? (drv["GST_NO"].ToString().Trim() == "NA" ? "Unregistered" : drv["GST_NO"].ToString().Trim())
                            : "Unregistered";
                    }
                    lstPIDetail.Add(objPID);
                }
            }

            // Service bills are appended to the same list after the invoice items, with their own
            // company filter.
            dr = BusyDataSet.Tables["ServiceBills"].Select("INV_TYPE='REG' AND CO_NAME='" + EscapeFilterValue(companyName) + "'");
            for (int i = 0; i < dr.Length; i++) {
                DataRow drv = dr[i];
                // SER_COMPO_TOT is read as a decimal and also serves as the PartyMaster key below;
                // Convert.ToDecimal throws for a DBNull or non-numeric value.
                decimal partyCode = Convert.ToDecimal(drv["SER_COMPO_TOT"]);

                // Taken together, these checks skip any row whose value lies outside -100000000 to
                // 100000000, e.g. 150000000 is skipped and 0 is kept.
                if (partyCode < 0 || partyCode > 0) {
                    if (partyCode < -100000000)
                        continue;
                    if (partyCode > 100000000)
                        continue;
                }

                if (!(partyCode >= -100000000) || !(partyCode <= 100000000) || lstPRsr.Contains(drv["SER_COMPO_TOT"].ToString())) {
                    if (partyCode < -100000000)
                        continue;
                    if (partyCode > 100000000)
                        continue;
                }

                if (!(partyCode < -100000000) && !(partyCode > 100000000)) {
                    PurchaseItemDetail objPID = new PurchaseItemDetail();
                    // The lookup uses the column's original text; with no PartyMaster match,
                    // SupplierName keeps whatever PurchaseItemDetail starts with.
                    DataRow[] drPartyOld = BusyDataSet.Tables["PartyMaster"].Select("PARTY_CODE='" + Convert.ToString(drv["SER_COMPO_TOT"]) + "'");
                    if (drPartyOld.Length > 0)
                        objPID.SupplierName = drPartyOld[0]["PARTY_NAME"].ToString();

                    // Service amounts are sign-flipped like BILL_AMT and are always marked Credit,
                    // with SRNo 1 and no tax fields set.
                    objPID.AmountDetail.InwardAmount = Convert.ToDecimal(drv["SER_AMT"]) * -1;
                    objPID.ExpectionType = "Credit";
                    objPID.DebitOrCredit = "Credit";
                    objPID.AmountDetail.PersonAmount = Convert.ToDecimal(drv["SER_AMT"]) * -1;
                    if (objPID.AmountDetail.PersonAmount == 0) {
                        objPID.AmountDetail.PersonAmount = objPID.AmountDetail.InwardAmount;
                    }
                    objPID.AmountDetail.AbsoluteAmount = objPID.AmountDetail.PersonAmount;
                    objPID.SRNo = 1;
                    lstPIDetail.Add(objPID);
                }
            }
            return lstPIDetail;
        }

        /// <summary>
        /// Returns one item per distinct CHLN challan number, setting tax fields by reverse-charge
        /// status and filling supplier address, state and GSTIN on objP from the first row that
        /// supplies an address.
        /// </summary>
        private List<PurchaseItemDetail> CollectSimplePurchaseItems(string companyName, ref GSTEntity.Tally.PurchaseRegister objP)
        {
            List<PurchaseItemDetail> lstPIDetail = new List<PurchaseItemDetail>();

            ArrayList lstChallanNumber = new System.Collections.ArrayList();

            // Challan rows use the same escaped company filter as the invoice collector.
            DataRow[] drs = voucherTable.Select("INV_TYPE='CHLN'  AND CO_NAME='" + EscapeFilterValue(companyName) + "'");
            for (int i = 0; i < drs.Length; i++) {
                DataRow dr = drs[i];
                if (!lstChallanNumber.Contains(dr["INV_NO"].ToString())) {
                    lstChallanNumber.Add(dr["INV_NO"].ToString());
                    int SrNo = 0;
                    PurchaseItemDetail objPID = new PurchaseItemDetail();
                    objPID.SupplierName = Convert.ToString(dr["SUPPLIER_NAME"]);

                    // InwardAmount is the negated gross, e.g. PERSON_AMOUNT 1000 with CGST 90,
                    // SGST 90 and IGST 0 gives -1180, while PersonAmount becomes -1000.
                    objPID.AmountDetail.InwardAmount = (Convert.ToDecimal(dr["PERSON_AMOUNT"])
                        + Convert.ToDecimal(dr["PASS_CGST_AMT"])
                        + Convert.ToDecimal(dr["PASS_SGST_AMT"])
                        + Convert.ToDecimal(dr["PASS_IGST_AMT"])) * -1;
                    objPID.AmountDetail.PersonAmount = Convert.ToDecimal(dr["PERSON_AMOUNT"]) * -1;
                    // With PERSON_AMOUNT 0, PersonAmount takes the positive tax total instead,
                    // e.g. 0+9+9 gives InwardAmount -18 and PersonAmount 18.
                    if (objPID.AmountDetail.PersonAmount == 0) {
                        objPID.AmountDetail.PersonAmount = objPID.AmountDetail.InwardAmount * -1;
                    }
                    objPID.AmountDetail.AbsoluteAmount = objPID.AmountDetail.InwardAmount;
                    objPID.BillReferenceNo = Convert.ToString(dr["BILL_NO"]);
                    // ExpectionType keeps VOUCHER_NATURE as stored, while DebitOrCredit is "Debit"
                    // only for an exact "Debit" and "Credit" for anything else.
                    objPID.ExpectionType = Convert.ToString(dr["VOUCHER_NATURE"]);

                    if (objPID.ExpectionType == "Debit") {
                        objPID.DebitOrCredit = "Debit";
                    } else {
                        objPID.DebitOrCredit = "Credit";
                    }

                    // Case-insensitive IS_RCM "YES" keeps the tax amounts as stored, sets
                    // IsBillRequired to 1 and builds ReferenceNo; otherwise the amounts are
                    // negated and IsBillRequired is 0. The master flag reflects the last challan
                    // processed.
                    if (Convert.ToString(dr["IS_RCM"]).ToUpper() == "YES") {
                        objP.PurchaseVoucherMasters.IsBillRequired = 1;
                        objPID.RateDetail.CGSTRate = Convert.ToDecimal(dr["PASS_CGST_PER"]);
                        objPID.AmountDetail.PassCGSTAmount = Convert.ToDecimal(dr["PASS_CGST_AMT"]);
                        objPID.RateDetail.SGSTRate = Convert.ToDecimal(dr["PASS_SGST_PER"]);
                        objPID.AmountDetail.PassSGSTAmount = Convert.ToDecimal(dr["PASS_SGST_AMT"]);
                        objPID.RateDetail.IGSTRate = Convert.ToDecimal(dr["PASS_IGST_PER"]);
                        objPID.AmountDetail.PassIGSTAmount = Convert.ToDecimal(dr["PASS_IGST_AMT"]);
                        // string.Concat joins REF_NO and REF_DATE with a slash using each value's
                        // ToString, so REF_NO "R1" gives "R1/" followed by the date text.
                        objP.PurchaseVoucherMasters.ReferenceNo = Convert.ToString(string.Concat(dr["REF_NO"], "/", dr["REF_DATE"]));
                    } else {
                        objP.PurchaseVoucherMasters.IsBillRequired = 0;
                        objPID.RateDetail.CGSTRate = Convert.ToDecimal(dr["PASS_CGST_PER"]);
                        objPID.AmountDetail.PassCGSTAmount = Convert.ToDecimal(dr["PASS_CGST_AMT"]) * -1;
                        objPID.RateDetail.SGSTRate = Convert.ToDecimal(dr["PASS_SGST_PER"]);
                        objPID.AmountDetail.PassSGSTAmount = Convert.ToDecimal(dr["PASS_SGST_AMT"]) * -1;
                        objPID.RateDetail.IGSTRate = Convert.ToDecimal(dr["PASS_IGST_PER"]);
                        objPID.AmountDetail.PassIGSTAmount = Convert.ToDecimal(dr["PASS_IGST_AMT"]) * -1;
                    }

                    objPID.SRNo = 1;
                    objPID.PNarration = Convert.ToString(dr["NARRATION"]);

                    if (SrNo == 0) {
                        objP.PurchaseVoucherMasters.PartyGSTIN = Convert.ToString(dr["GST_NO"]);
                    }

                    // Address, state, GSTIN and bill reference are filled while SupplierAddress is
                    // null or empty; if the row's ADDRESS is empty, the next challan tries again.
                    if (string.IsNullOrEmpty(objP.PurchaseVoucherMasters.SupplierAddress)) {
                        objP.PurchaseVoucherMasters.SupplierAddress = Convert.ToString(dr["ADDRESS"]);
                        objP.PurchaseVoucherMasters.SupplierState = Convert.ToString(dr["STATE"]);
                        // A GSTIN_NO of "URD", in any case, is stored as "Unregistered".
                        if (dr["GSTIN_NO"].ToString().ToUpper() == "URD") {
                            objP.PurchaseVoucherMasters.SupplierGSTIN = "Unregistered";
                        } else {
                            objP.PurchaseVoucherMasters.SupplierGSTIN = Convert.ToString(dr["GSTIN_NO"]);
                        }
                        objP.PurchaseVoucherMasters.BillReferenceNoP = Convert.ToString(dr["BILL_REF_NO"]);
                        // BILL_DATE is parsed with the current culture, and Convert.ToDateTime
                        // throws on unparsable or empty text; the date is stored as the
                        // eight-digit number yyyyMMdd.
                        DateTime billDate = Convert.ToDateTime(dr["BILL_DATE"].ToString());
                        objP.PurchaseVoucherMasters.BillReferenceDateP = Convert.ToDecimal(billDate.ToString("yyyyMMdd"));
                        objP.PurchaseVoucherMasters.BillReferenceNoP = Convert.ToString(string.Concat(dr["REF_NO"], "/", dr["REF_DATE"]));
                    }

                    // RCM is compared case-sensitively to "YES", unlike IS_RCM above;
                    // reverse-charge items take Debit or Credit from VOUCHER_NATURE, and all
                    // others are "Taxable".
                    if (Convert.ToString(dr["RCM"]) == "YES") {
                        if (Convert.ToString(dr["VOUCHER_NATURE"]) == "Debit") {
                            objPID.TaxNature = "Reverse Charge Debit";
                        } else {
                            objPID.TaxNature = "Reverse Charge Credit";
                        }
                    } else {
                        objPID.TaxNature = "Taxable";
                    }
                    lstPIDetail.Add(objPID);
                }
            }
            return lstPIDetail;
        }

        /// <summary>
        /// Returns one item per line of each distinct VOUCHER_ID for a numeric company id. When
        /// GenerateAll is true, lines come from PurchaseVoucher if any exist there, and otherwise
        /// from voucherTable.
        /// </summary>
        private List<PurchaseItemDetail> CollectPurchaseItemsWithVouchers(string companyName, ref GSTEntity.Tally.PurchaseRegister objP, bool GenerateAll = true)
        {
            ArrayList lstInvNumber = new ArrayList();
            List<PurchaseItemDetail> lstPIDetail = new List<PurchaseItemDetail>();
            try
            {
                // companyName is inserted unquoted, so it must be a numeric id; rows are sorted by
                // VOUCHER_ID.
                DataRow[] drs = voucherTable.Select(string.Concat("COMPANY_ID=", companyName), "VOUCHER_ID");
                for (int i = 0; i < drs.Length; i++)
                {
                    DataRow drv = drs[i];
                    // Each voucher id is handled once; all its lines are then fetched by the
                    // second Select, not taken from drs.
                    if (!lstInvNumber.Contains(drv["VOUCHER_ID"].ToString()))
                    {
                        lstInvNumber.Add(drv["VOUCHER_ID"].ToString());
                        int SrNo = 1;
                        DataRow[] drNew;

                        // A PurchaseVoucher match gives SrNo 1 and sets the bill reference from
                        // the first line, lowercased; no match falls back to voucherTable with
                        // SrNo 2.
                        if (GenerateAll)
                        {
                            drNew = BusyDataSet.Tables["PurchaseVoucher"].Select(string.Concat("COMPANY_ID=", companyName, " AND VOUCHER_ID=", drv["VOUCHER_ID"].ToString()));
                            if (drNew.Length == 0)
                            {
                                SrNo = 2;
                                drNew = voucherTable.Select(string.Concat("COMPANY_ID=", companyName, " AND VOUCHER_ID=", drv["VOUCHER_ID"].ToString()));
                            }
                            else
                            {
                                objP.PurchaseVoucherMasters.BillReferenceNoP = Convert.ToString(drNew[0]["BILL_NO"]).ToLower();
                                DateTime billDate = Convert.ToDateTime(Convert.ToString(drNew[0]["BILL_DATE"]));
                                objP.PurchaseVoucherMasters.BillReferenceDateP = Convert.ToDecimal(billDate.ToString("yyyyMMdd"));
                            }
                        }
                        else
                        {
                            // With GenerateAll false, only voucherTable lines are used, always
                            // with SrNo 2.
                            SrNo = 2;
                            drNew = voucherTable.Select(string.Concat("COMPANY_ID=", companyName, " AND VOUCHER_ID=", drv["VOUCHER_ID"].ToString()));
                        }

                        foreach (DataRow drItem in drNew)
                        {
                            // Lines whose type, lowercased, is not purchase, debit note or journal
                            // are kept only when their voucher id is in ExpenseList.
                            string voucherType = drItem["VOUCHER_TYPE"].ToString().ToLower();
                            if (voucherType != "purchase" && voucherType != "debit note" && voucherType != "journal"
                                && !ExpenseList.Contains(drItem["VOUCHER_ID"].ToString()))
                                continue;

                            // The negation is written back into the DataRow itself, so the table
                            // keeps the flipped signs after this method returns.
                            if (drItem.Table.TableName.Trim() == "DEBITNOTE")
                            {
                                drItem["CGST_AMT"] = Convert.ToDecimal(drItem["CGST_AMT"]) * -1;
                                drItem["SGST_AMT"] = Convert.ToDecimal(drItem["SGST_AMT"]) * -1;
                                drItem["AMOUNT"] = Convert.ToDecimal(drItem["AMOUNT"]) * -1;
                            }

                            PurchaseItemDetail objPID = new PurchaseItemDetail();
                            // IS_CASH is unboxed to bool, which throws for DBNull; cash vouchers
                            // take the supplier name from CASH_PARTY_NAME.
                            if (!(bool)drItem["IS_CASH"])
                                objPID.SupplierName = Convert.ToString(drItem["SUPPLIER_NAME"]);
                            else
                                objPID.SupplierName = Convert.ToString(drItem["CASH_PARTY_NAME"]);

                            // AMOUNT is used with its stored sign here, unlike the negations in
                            // the other two collectors.
                            objPID.AmountDetail.InwardAmount = Convert.ToDecimal(drItem["AMOUNT"]);
                            objPID.AmountDetail.PersonAmount = Convert.ToDecimal(drItem["AMOUNT"]);
                            if (objPID.AmountDetail.PersonAmount == 0)
                                objPID.AmountDetail.PersonAmount = objPID.AmountDetail.InwardAmount;
                            objPID.AmountDetail.AbsoluteAmount = objPID.AmountDetail.PersonAmount;

                            if (Convert.ToString(drItem["SALES_PURCHASE"]).ToLower() == "p")
                            {
                                objPID.ExpectionType = "Debit";
                                objPID.DebitOrCredit = "Debit";
                            }
                            else
                            {
                                objPID.ExpectionType = "Credit";
                                objPID.DebitOrCredit = "Credit";
                            }

                            // Cess is read only when the table has a CESS_RATE column, and both
                            // the rate and the amount are negated.
                            if (drItem.Table.Columns.Contains("CESS_RATE"))
                            {
                                objPID.RateDetail.CessRate = Convert.ToDecimal(drItem["CESS_RATE"]) * -1;
                                objPID.AmountDetail.CessAmount = Convert.ToDecimal(drItem["CESS_AMT"]) * -1;
                            }

                            // A non-zero SGST_RATE means a split: GST_RATE 9 with SGST_RATE 9
                            // gives CGST 9 and SGST 9. A zero SGST_RATE sends GST_RATE to IGST,
                            // with the amount taken from CGST_AMT.
                            if (Convert.ToDecimal(drItem["SGST_RATE"]) != 0)
                            {
                                objPID.RateDetail.CGSTRate = Convert.ToDecimal(drItem["GST_RATE"]);
                                objPID.AmountDetail.PassCGSTAmount = Convert.ToDecimal(drItem["CGST_AMT"]);
                                objPID.RateDetail.SGSTRate = Convert.ToDecimal(drItem["SGST_RATE"]);
                                objPID.AmountDetail.PassSGSTAmount = Convert.ToDecimal(drItem["SGST_AMT"]);
                            }
                            else
                            {
                                objPID.RateDetail.IGSTRate = Convert.ToDecimal(drItem["GST_RATE"]);
                                objPID.AmountDetail.PassIGSTAmount = Convert.ToDecimal(drItem["CGST_AMT"]);
                            }

                            objPID.SRNo = SrNo;
                            objPID.PNarration = Convert.ToString(drItem["NARRATION"]);

                            // PurchaseVoucher lines overwrite the master on every line. ADDRESS is
                            // used only when it is non-empty and PARTY_ADDRESS is "na"; STATE and
                            // GSTIN are used only when their PARTY_ fields are blank.
                            if (drItem.Table.TableName == "PurchaseVoucher")
                            {
                                if (Convert.ToString(drItem["ADDRESS"]) != "" && Convert.ToString(drItem["PARTY_ADDRESS"]).Trim().ToLower() == "na")
                                    objP.PurchaseVoucherMasters.SupplierAddress = Convert.ToString(drItem["ADDRESS"]);
                                else
                                    objP.PurchaseVoucherMasters.SupplierAddress = Convert.ToString(drItem["PARTY_ADDRESS"]);

                                if (Convert.ToString(drItem["STATE"]) != "" && Convert.ToString(drItem["PARTY_STATE"]).Trim().ToLower() == "")
                                    objP.PurchaseVoucherMasters.SupplierState = Convert.ToString(drItem["STATE"]);
                                else
                                    objP.PurchaseVoucherMasters.SupplierState = Convert.ToString(drItem["PARTY_STATE"]);

                                if (Convert.ToString(drItem["GSTIN"]) != "" && Convert.ToString(drItem["PARTY_GSTIN"]).Trim().ToLower() == "")
                                    objP.PurchaseVoucherMasters.SupplierGSTIN = Convert.ToString(drItem["GSTIN"]);
                                else
                                    objP.PurchaseVoucherMasters.SupplierGSTIN = Convert.ToString(drItem["PARTY_GSTIN"]);
                            }
                            else
                            {
                                // Other sources only fill blank master fields; ToLower throws if a
                                // field is null, so these fields must already hold strings.
                                if (objP.PurchaseVoucherMasters.SupplierAddress.ToLower() == "")
                                    objP.PurchaseVoucherMasters.SupplierAddress = Convert.ToString(drItem["ADDRESS"]);
                                if (objP.PurchaseVoucherMasters.SupplierState.ToLower() == "")
                                    objP.PurchaseVoucherMasters.SupplierState = Convert.ToString(drItem["STATE"]);
                                if (objP.PurchaseVoucherMasters.SupplierGSTIN.ToLower() == "")
                                    objP.PurchaseVoucherMasters.SupplierGSTIN = Convert.ToString(drItem["GSTIN"]);
                            }

                            // ITC_TYPE 2 means Ineligible and 1 means Eligible; any other value
                            // leaves ItcEligibility at its default.
                            if (Convert.ToDecimal(drItem["ITC_TYPE"]) == 2)
                                objPID.ItcEligibility = "Ineligible";
                            else if (Convert.ToDecimal(drItem["ITC_TYPE"]) == 1)
                                objPID.ItcEligibility = "Eligible";

                            lstPIDetail.Add(objPID);
                        }
                    }
                }
            }
            catch (Exception)
            {
                // Rethrows with the original stack trace, so callers see the exception from the
                // failing Select or conversion.
                throw;
            }
            return lstPIDetail;
        }

        #endregion

    }
}
