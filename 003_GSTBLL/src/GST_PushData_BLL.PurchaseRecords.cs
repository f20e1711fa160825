/*
 * Checks, groups and stages purchase records for GST push data, in two parallel forms: a main
 * register and a "Rep" register. ValidatePurchaseData runs a fixed series of checks on one record
 * and returns the code of the first check that fails. HasInvalidTaxAmounts supplies the final
 * tax-amount checks. The two Build methods group records by a party-plus-document key, so the
 * first record of a key opens a master and later records only add lines. The class fields carry
 * the open master, its running totals, the state code (GstinNumber) and the processed-key set
 * between calls. TryLoadPartyDetails fills CompanyId, EndPeriod and FallbackName, which the later
 * steps read.
 */
using qa = GSTEntity;
using System;
using System.Data;
using GSTUtility;
using Services;

namespace GSTBLL
{
    public partial class GST_PushData_BLL : bll_UtilFunction
    {
        /// <summary>
        /// Runs the checks in a fixed order and returns the code of the first failed check, or
        /// ConfigValues.cum(12972) when none fails. Some returns are literal numbers (9, 10, 12–16,
        /// 19, 20) and the rest are configured values. The field GstinNumber and monthId are read
        /// here, so their values depend on what earlier Build or load calls left in them.
        /// </summary>
        public int ValidatePurchaseData(qa.GST_PushDataPurchase objGST_PushData)
        {
            string strCategory = Convert.ToString(objGST_PushData.Party_TaxPayerType);
            // An empty tax payer type is replaced by a catalog default before the integer parse,
            // so Convert.ToInt32 is not given an empty string.
            strCategory = (strCategory != "") ? strCategory : MessageCatalog.cur(24652);
            int nCategory = Convert.ToInt32(strCategory);

            // Voucher numbers up to 12 characters pass, and longer ones pass only at exactly 13.
            // For example, 14 characters returns 15.
            if (objGST_PushData.VoucherNo.Length > 12)
            {
                if (objGST_PushData.VoucherNo.Length != 13)
                {
                    return 15;
                }
            }

            // Only the trimmed length is checked here, so any 8-character value passes this step
            // whatever its content.
            int nDateValid = (Convert.ToString(objGST_PushData.InvoiceDate).Trim().Length != 8) ? 0 : 1;
            if (nDateValid == 0)
            {
                return 9;
            }

            int nSerialValid;
            // The serial is rejected when it is empty, or when it is no longer than the configured
            // limit and parses to a nonzero number. A longer serial, or a short one equal to zero,
            // passes.
            if (objGST_PushData.SerialNo.Length <= 0
                || (objGST_PushData.SerialNo.Length <= ConfigValues.cum(12780) && Convert.ToInt64(objGST_PushData.SerialNo) != 0L))
            {
                nSerialValid = 0;
            }
            else
            {
                nSerialValid = 1;
            }
            if (nSerialValid == 0)
            {
                return 10;
            }

            try
            {
                // Any exception from formatting or parsing the date is swallowed, so an
                // unparseable date skips the month check instead of returning a code.
                DateTime dtInvoice = Convert.ToDateTime(Format_Date(Convert.ToInt64(objGST_PushData.InvoiceDate)));
                // Only the month is compared with monthId. The year plays no part here.
                if (dtInvoice.Month > monthId)
                {
                    return 12;
                }
            }
            catch (Exception) { }

            if (objGST_PushData.TaxableValue > objGST_PushData.TotalInvoiceValue)
            {
                return 13;
            }
            // With no place of supply, any nonzero IGST rate or IGST amount returns 14.
            if (objGST_PushData.PlaceOfSupply == "")
            {
                if ((objGST_PushData.IGST_Rate > 0) || (objGST_PushData.IGST > 0))
                {
                    return 14;
                }
            }

            // Each of the four rates must be non-negative and no greater than its own configured
            // ceiling.
            if (objGST_PushData.IGST_Rate < 0
                || (objGST_PushData.IGST_Rate > ConfigValues.cum(12808)) ||
                          objGST_PushData.CGST_Rate < 0 ||
                          (objGST_PushData.CGST_Rate > ConfigValues.cum(12812)) ||
                          objGST_PushData.SGST_Rate < 0 ||
                          (objGST_PushData.SGST_Rate > ConfigValues.cum(12816))
                          ||
                          objGST_PushData.Cess_Rate < 0 ||
                          (objGST_PushData.Cess_Rate > ConfigValues.cum(12820))
                )
            {
                return 16;
            }

            // Trimmed and upper-cased here, so "urp-reg " matches. Some later checks compare
            // PartyGSTIN raw and are case-sensitive.
            string strRegistration = Convert.ToString(objGST_PushData.PartyGSTIN).Trim().ToUpper();
            int nValue;
            if ((strRegistration == "URP-REG") || (strRegistration == "URO-REG"))
            {
                nValue = ConfigValues.cum(12828);
            }
            else
            {
                nValue = ConfigValues.cum(12832);
            }
            // Which configured value is tested depends only on whether the GSTIN is one of the two
            // unregistered markers. The outcome therefore rests on configuration.
            if (nValue == 0)
            {
                return 19;
            }

            // Tax payer categories 6 and 7 must carry a PartyGSTIN.
            if (nCategory == 6 || nCategory == 7)
            {
                if (objGST_PushData.PartyGSTIN == "")
                {
                    return 20;
                }
            }
            // GstinNumber holds the two-character state prefix set by the Build methods.
            if (GstinNumber == MessageCatalog.cur(24680) && nCategory != ConfigValues.cum(12852))
            {
                return ConfigValues.cum(12856);
            }
            if (nCategory == ConfigValues.cum(12860))
            {
                if (objGST_PushData.TaxableValue != 0)
                {
                    return ConfigValues.cum(12864);
                }
            }
            if (nCategory == ConfigValues.cum(12868)
                || (nCategory == ConfigValues.cum(12872)
                    && (objGST_PushData.CGST_Rate != 0 || objGST_PushData.SGST_Rate != 0
                        || objGST_PushData.Central_IGST != 0 || objGST_PushData.State_UTGST != 0)))
            {
                return ConfigValues.cum(12876);
            }

            decimal dTotalTax = Convert.ToDecimal(objGST_PushData.IGST) + Convert.ToDecimal(objGST_PushData.Central_IGST) + Convert.ToDecimal(objGST_PushData.State_UTGST);
            // A nonzero tax total with a nonzero category selects one configured flag, and
            // anything else selects the other. The method returns only if the selected flag is
            // zero.
            int nTaxFlag = (dTotalTax != 0 && nCategory != 0) ? ConfigValues.cum(12884) : ConfigValues.cum(12880);
            if (nTaxFlag == 0)
            {
                return ConfigValues.cum(12888);
            }

            // Only the two unregistered markers get past this point; any other registration value
            // returns here, so the checks below see only those two.
            if (strRegistration != "URP-REG")
            {
                if (strRegistration != "URO-REG")
                {
                    return ConfigValues.cum(12892);
                }
            }

            // Upper-cased but not trimmed, unlike strRegistration, so trailing spaces make these
            // comparisons fail.
            string strPartyRegistration = objGST_PushData.PartyGSTIN.ToUpper();
            if (strPartyRegistration == "URO-REG" || strPartyRegistration == "URC-NP")
            {
                if (objGST_PushData.Total_ITC > 0)
                {
                    return ConfigValues.cum(12896);
                }
            }

            // For these party values the upper-cased supply type must be one of three catalog
            // values. PartyGSTIN itself is compared case-sensitively.
            if (objGST_PushData.SupplyType != "")
            {
                if (objGST_PushData.PartyGSTIN == "URP-REG" || objGST_PushData.PartyGSTIN == MessageCatalog.cur(25730))
                {
                    string strSupplyType = objGST_PushData.SupplyType.ToUpper();
                    if (strSupplyType != MessageCatalog.cur(25741)
                        && strSupplyType != MessageCatalog.cur(25750)
                        && strSupplyType != MessageCatalog.cur(25763))
                    {
                        return ConfigValues.cum(12900);
                    }
                }
            }
            // For URO-REG or URC-NP the supply type is limited to two catalog values. One of them
            // is shared with the check above.
            if (objGST_PushData.SupplyType != "")
            {
                if (objGST_PushData.PartyGSTIN == "URO-REG" || objGST_PushData.PartyGSTIN == "URC-NP")
                {
                    string strSupplyType = objGST_PushData.SupplyType.ToUpper();
                    if (strSupplyType != MessageCatalog.cur(25741) && strSupplyType != MessageCatalog.cur(25790))
                    {
                        return ConfigValues.cum(12904);
                    }
                }
            }

            // Rejects categories strictly between two configured bounds. It also rejects one
            // configured category whose supply type differs from the first allowed catalog value.
            if ((strCategory != "" && nCategory > ConfigValues.cum(12908) && nCategory < ConfigValues.cum(12912))
                || (nCategory == ConfigValues.cum(12916) && objGST_PushData.SupplyType.ToUpper() != MessageCatalog.cur(25741)))
            {
                return ConfigValues.cum(12920);
            }
            // Categories in this range must carry no tax at all: every rate and amount is zero.
            if (nCategory > ConfigValues.cum(12924) && nCategory <= ConfigValues.cum(12928))
            {
                if (objGST_PushData.IGST_Rate != 0 || objGST_PushData.CGST_Rate != 0
                    || objGST_PushData.SGST_Rate != 0 || objGST_PushData.Cess_Rate != 0
                    || objGST_PushData.IGST != 0 || objGST_PushData.Central_IGST != 0
                    || objGST_PushData.State_UTGST != 0 || objGST_PushData.Cess != 0)
                {
                    return ConfigValues.cum(12932);
                }
            }
            if (nCategory == ConfigValues.cum(12936))
            {
                if (objGST_PushData.TaxableValue != 0)
                {
                    return ConfigValues.cum(12940);
                }
            }
            if (nCategory == ConfigValues.cum(12944)
                || (nCategory == ConfigValues.cum(12948)
                    && (objGST_PushData.CGST_Rate != 0 || objGST_PushData.SGST_Rate != 0
                        || objGST_PushData.Central_IGST != 0 || objGST_PushData.State_UTGST != 0)))
            {
                return ConfigValues.cum(12952);
            }
            if (nCategory == ConfigValues.cum(12956))
            {
                if (GstinNumber != MessageCatalog.cur(24680))
                {
                    return ConfigValues.cum(12960);
                }
            }
            // Receives the sum of the four rates. For example, 9 + 9 + 0 + 0 is checked as the
            // single value 18.
            if (!IsValidTaxRate(objGST_PushData.IGST_Rate + objGST_PushData.CGST_Rate + objGST_PushData.SGST_Rate + objGST_PushData.Cess_Rate))
            {
                return ConfigValues.cum(12964);
            }
            // HasInvalidTaxAmounts returns false when one of its checks fails, so the negation
            // turns a failure into this return code.
            if (!HasInvalidTaxAmounts(objGST_PushData))
            {
                return ConfigValues.cum(12968);
            }
            return ConfigValues.cum(12972);
        }

        /// <summary>
        /// Returns true only when every check passes. A state code equal to FallbackName forbids
        /// any IGST, and any other state code forbids CGST and SGST, so a record carries only one
        /// kind. Each ITC may not exceed its tax amount. Each positive rate's computed tax must lie
        /// within 1 of the stated amount.
        /// </summary>
        private bool HasInvalidTaxAmounts(qa.GST_PushDataPurchase objGST_PushData)
        {
            if (GstinNumber == FallbackName)
            {
                if (Convert.ToDecimal(objGST_PushData.IGST_Rate) != 0 || Convert.ToDecimal(objGST_PushData.IGST) != 0)
                {
                    return false;
                }
            }
            if (GstinNumber != FallbackName)
            {
                if (Convert.ToDecimal(objGST_PushData.CGST_Rate) != 0 || Convert.ToDecimal(objGST_PushData.Central_IGST) != 0
                    || Convert.ToDecimal(objGST_PushData.SGST_Rate) != 0 || Convert.ToDecimal(objGST_PushData.State_UTGST) != 0)
                {
                    return false;
                }
            }
            // Each ITC total is paired with its own tax amount: IGST, central, state and cess.
            if (objGST_PushData.Total_IGST_ITC > objGST_PushData.IGST)
            {
                return false;
            }
            if (objGST_PushData.Total_CentralGST_ITC > objGST_PushData.Central_IGST)
            {
                return false;
            }
            if (objGST_PushData.Total_StateGST_ITC > objGST_PushData.State_UTGST)
            {
                return false;
            }
            if (objGST_PushData.Total_Cess_ITC > objGST_PushData.Cess)
            {
                return false;
            }
            if (objGST_PushData.IGST_Rate > 0)
            {
                // Example: a taxable value of 1000 at a rate of 18 gives 180. A stated IGST of
                // 179.5 gives a difference of 0.5 and passes, while 178 gives 2 and fails.
                // Differences of exactly ±1 pass.
                decimal dDifference = objGST_PushData.TaxableValue * objGST_PushData.IGST_Rate / 100 - objGST_PushData.IGST;
                if (dDifference > 1 || dDifference < -1)
                {
                    return false;
                }
            }
            if (objGST_PushData.CGST_Rate > 0)
            {
                // CGST_Rate is checked against Central_IGST, and SGST_Rate below against
                // State_UTGST.
                decimal dDifference = objGST_PushData.TaxableValue * objGST_PushData.CGST_Rate / 100 - objGST_PushData.Central_IGST;
                if (dDifference > 1 || dDifference < -1)
                {
                    return false;
                }
            }
            if (objGST_PushData.SGST_Rate > 0)
            {
                decimal dDifference = objGST_PushData.TaxableValue * objGST_PushData.SGST_Rate / 100 - objGST_PushData.State_UTGST;
                if (dDifference > 1 || dDifference < -1)
                {
                    return false;
                }
            }
            if (objGST_PushData.Cess_Rate > 0)
            {
                decimal dDifference = objGST_PushData.TaxableValue * objGST_PushData.Cess_Rate / 100 - objGST_PushData.Cess;
                if (dDifference > 1 || dDifference < -1)
                {
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// Fetches the push data set for this party, logs its error code and row count, and builds
        /// the Rep master only when the first table has rows. Returns false on a null set, no
        /// tables or an empty first table.
        /// </summary>
        private bool ProcessRepPurchase(qa.GST_PushDataPurchase objGST_PushData)
        {
            bool bIsGSTR2MasterTableEmpty = IsTableEmpty(remoteClient, bll_UtilFunction.ClientDBName);
            // PushDataSet fills the dns field by ref. The log line just below reads dns.ErrorCode
            // and dns.RowCount.
            DataSet tempDataSet = GSTDALC.PushData_DALC.PushDataSet(remoteClient, CompanyId, EndPeriod,
                FinancialYear, monthId, objGST_PushData.Party_GSTIN, ExistingPartyId, ref dns);

            IsTableExists(remoteClient);
            TextBoxEntry(dns.ErrorCode + GSTUtility.String_Collection.PushDataSets + dns.RowCount);
            if (tempDataSet != null)
            {
                if (tempDataSet.Tables.Count > 0)
                {
                    if (tempDataSet.Tables[0].Rows.Count > 0)
                    {
                        BuildPurchaseRegisterMasterRep(objGST_PushData);
                        // These run after BuildPurchaseRegisterMasterRep, so the total comes from
                        // TaxRateValue as accumulated by FillPurchaseItemwiseRegister.
                        purchaseRegisterMasterRep.TotalTaxAmount = TaxRateValue;
                        purchaseRegisterMasterRep.MasterId = MasterId;
                        // SaveHandler is read only from the first row, and the method assumes that
                        // column exists.
                        purchaseRegisterMasterRep.SaveHandler = Convert.ToInt64(tempDataSet.Tables[0].Rows[0]["SaveHandler"]);

                        return true;
                    }
                }
            }
            return false;
        }

        /// <summary>
        /// Returns true and records an error when the invoice date falls outside the current
        /// month's range or is zero.
        /// </summary>
        private bool IsDateOutOfPeriod(qa.GST_PushDataPurchase objGST_PushData)
        {
            DateTime tempDT_From = default(DateTime), tempDT_To = default(DateTime);
            GSTUtility.GSTUtilityFunctions.GetCurrentMonthDateRange(monthId, FinancialYear, ref tempDT_From, ref tempDT_To);
            // Both bounds are formatted as yyyyMMdd integers, so numeric order matches calendar
            // order and plain integer comparison works.
            if (Convert.ToInt32(objGST_PushData.InvoiceDate) < Convert.ToInt32(tempDT_From.ToString(String_Collection.DtYYYYMMDD))
                || (Convert.ToInt32(objGST_PushData.InvoiceDate) > Convert.ToInt32(tempDT_To.ToString(String_Collection.DtYYYYMMDD)))
                || Convert.ToInt32(objGST_PushData.InvoiceDate) == 0)
            {
                // The entry goes into the shared dom list. The caller only learns of it through
                // the true return.
                qa.Push_ErrorList tempCls_Push_ErrorList = new qa.Push_ErrorList();
                tempCls_Push_ErrorList.Party_GSTIN = objGST_PushData.Party_GSTIN;
                tempCls_Push_ErrorList.DocNumber = objGST_PushData.Entry_DocNumber;
                tempCls_Push_ErrorList.ErrorDescription = ErrList_errDescription;
                dom.Add(tempCls_Push_ErrorList);
                return true;
            }
            return false;
        }

        /// <summary>
        /// Groups records by a key made of party GSTIN and document number. A repeated key only
        /// adds a line to the open master. A new key first closes the previous master into
        /// PartyChildren and then fills a fresh one.
        /// </summary>
        private void BuildPurchaseRegisterMaster(qa.GST_PushDataPurchase objGst_PushData)
        {
            string sDocNumber = Convert.ToString(objGst_PushData.Entry_DocNumber).Trim();
            string sSupplierGSTIN = Convert.ToString(objGst_PushData.SupplierGSTIN).Trim();
            string tempStr = "";

            if (AutoGeneratedGstin != ""
                && (GSTUtility.GSTUtilityFunctions.GetTrimedValue(objGst_PushData.DocType) == "CRN"
                    || GSTUtility.GSTUtilityFunctions.GetTrimedValue(objGst_PushData.DocType) == "RCR"))
            {
                tempStr = GSTUtility.GSTUtilityFunctions.GetTrimedValue(objGst_PushData.Party_GSTIN) + GSTUtility.String_Collection.CONSTANTSTRING2
                    + GSTUtility.GSTUtilityFunctions.GetTrimedValue(AutoGeneratedGstin);
            }
            else
            {
                tempStr = GSTUtility.GSTUtilityFunctions.GetTrimedValue(objGst_PushData.Party_GSTIN) + GSTUtility.String_Collection.CONSTANTSTRING2
                    + GSTUtility.GSTUtilityFunctions.GetTrimedValue(objGst_PushData.Entry_DocNumber);
            }

            // The key is already open, so the record only adds a line, and its amounts accumulate
            // in runningTotal, cgstAmount and sgstAmount.
            if (processedKeys.Contains(tempStr))
            {
                FillPurchaseRegister(objGst_PushData, ref runningTotal, ref cgstAmount, ref sgstAmount, ref doc);
                return;
            }
            processedKeys.Add(tempStr);
            // MasterCount is zero before the first master, so nothing is closed then. The master
            // for the last key stays in purchaseRegisterMaster until the Add methods are called
            // again.
            if (MasterCount != 0)
            {
                purchaseRegisterMaster.TotalTaxAmount = runningTotal;
                AddGST_PurchaseRegisterMaster();
                AddPurchaseRegisterRecord();
            }
            MasterCount += 1;
            // The totals are reset only after the previous master has taken runningTotal, and the
            // same order is needed for the new one to start at zero.
            runningTotal = 0;
            MasterId = 1;

            purchaseRegisterMaster.Party_GSTIN = objGst_PushData.Party_GSTIN;
            purchaseRegisterMaster.InvoiceDate = Convert.ToInt32(objGst_PushData.InvoiceDate);
            if (dot > 0.0)
            {
                purchaseRegisterMaster.PartyId = (GSTDALC.ApplicationRegistration_DALC.GlobalPartyMasterType == GSTUtility.PartyMasterType.GSTIN)
                    ? GetPartyId(sDocNumber.Trim().Length > 0 ? sDocNumber : AutoGeneratedGstin)
                    : FindPartyIdByKeys(sDocNumber.Trim().Length > 0 ? sDocNumber : AutoGeneratedGstin, sSupplierGSTIN, PendingText);
            }
            else
            {
                purchaseRegisterMaster.PartyId = ExistingPartyId;
            }

            // A supplier GSTIN always sets the state code. Otherwise OwnGSTIN sets it only if no
            // code is held yet. Both paths need at least two characters after trimming.
            if (objGst_PushData.SupplierGSTIN.Trim().Length <= 0)
            {
                if (GstinNumber == "" && objGst_PushData.OwnGSTIN.Trim().Length > 0)
                {
                    GstinNumber = objGst_PushData.OwnGSTIN.Trim().Substring(0, 2);
                }
            }
            else
            {
                GstinNumber = objGst_PushData.SupplierGSTIN.Trim().Substring(0, 2);
            }

            purchaseRegisterMaster.SupplierGSTIN = sSupplierGSTIN;
            purchaseRegisterMaster.SeriesCode = documentSeries;
            purchaseRegisterMaster.StateCode = GstinNumber;
            purchaseRegisterMaster.FilingStatus = PendingText;
            purchaseRegisterMaster.DocumentSeries = DocumentSeries;
            // An empty place of supply falls back to FallbackName, which TryLoadPartyDetails loads
            // from company details.
            purchaseRegisterMaster.PlaceOfSupply = (objGst_PushData.PlaceOfSupply.Trim() == "" ? FallbackName : objGst_PushData.PlaceOfSupply.Trim());
            string tempStrActionType = objGst_PushData.ActionType.ToUpper();
            // Either action constant maps to A, and every other value maps to NumberOne.
            purchaseRegisterMaster.ActionType = ((tempStrActionType == GSTUtility.String_Collection.EscapeCharacterA || tempStrActionType == GSTUtility.String_Collection.A) ? GSTUtility.String_Collection.A : GSTUtility.String_Collection.NumberOne);
            purchaseRegisterMaster.PeriodTo = EndPeriod;
            purchaseRegisterMaster.CompanyId = CompanyId;
            purchaseRegisterMaster.MonthId = monthId;
            purchaseRegisterMaster.FinancialYear = FinancialYear;
            purchaseRegisterMaster.ErrorCode = "";
            purchaseRegisterMaster.ErrorDescription = "";
            purchaseRegisterMaster.EntryFlag = 1;
            purchaseRegisterMaster.DocType = objGst_PushData.Entry_DocType;
            purchaseRegisterMaster.CurrencyCode = objGst_PushData.CurrencyCode;
            purchaseRegisterMaster.StateType = Convert.ToInt32(objGst_PushData.StateType);
            purchaseRegisterMaster.ExchangeRate = objGst_PushData.ExchangeRate;
            purchaseRegisterMaster.Status = objGst_PushData.Status;
            purchaseRegisterMaster.EmailId = Convert.ToInt64(PartyEmailText);
            purchaseRegisterMaster.PhoneNo = Convert.ToInt64(PartyPhoneText);
            purchaseRegisterMaster.Remarks = objGst_PushData.Remarks;
            string strCategory = Convert.ToString(objGst_PushData.Party_TaxPayerType);
            strCategory = (strCategory != "") ? strCategory : MessageCatalog.cur(24652);
            // Maps the category string to one of three configured type ids. The third id covers
            // every unmatched value, including the empty-string default.
            purchaseRegisterMaster.TaxPayerTypeId = (strCategory == MessageCatalog.cur(24085)) ? ConfigValues.cum(13180)
                : ((strCategory == MessageCatalog.cur(24671)) ? ConfigValues.cum(13176) : ConfigValues.cum(13172));
            if (AutoGeneratedGstin != ""
                && (GSTUtility.GSTUtilityFunctions.GetTrimedValue(objGst_PushData.DocType) == "CRN"
                    || GSTUtility.GSTUtilityFunctions.GetTrimedValue(objGst_PushData.DocType) == "RCR"))
            {
                purchaseRegisterMaster.DocNumber = AutoGeneratedGstin;
            }
            else
            {
                purchaseRegisterMaster.DocNumber = objGst_PushData.Entry_DocNumber;
            }
            purchaseRegisterMaster.PartyName = objGst_PushData.PartyName;
            purchaseRegisterMaster.PartyGSTIN = objGst_PushData.SupplierGSTIN;
            // The line for the first record of a new key is added here, after the master fields
            // are set.
            FillPurchaseRegister(objGst_PushData, ref runningTotal, ref cgstAmount, ref sgstAmount, ref doc);
        }

        /// <summary>
        /// Mirrors BuildPurchaseRegisterMaster for the Rep register. It counts masters in
        /// LevelCode, sets EntryFlag to 100 instead of 1, skips ExchangeRate and Status, and adds
        /// lines through FillPurchaseItemwiseRegister.
        /// </summary>
        private void BuildPurchaseRegisterMasterRep(qa.GST_PushDataPurchase objGst_PushData)
        {
            string sDocNumber = Convert.ToString(objGst_PushData.Entry_DocNumber).Trim();
            string sSupplierGSTIN = Convert.ToString(objGst_PushData.SupplierGSTIN).Trim();
            string tempStr = "";

            if (AutoGeneratedGstin != ""
                && (GSTUtility.GSTUtilityFunctions.GetTrimedValue(objGst_PushData.DocType) == "CRN"
                    || GSTUtility.GSTUtilityFunctions.GetTrimedValue(objGst_PushData.DocType) == "RCR"))
            {
                tempStr = GSTUtility.GSTUtilityFunctions.GetTrimedValue(objGst_PushData.Party_GSTIN) + GSTUtility.String_Collection.CONSTANTSTRING2
                    + GSTUtility.GSTUtilityFunctions.GetTrimedValue(AutoGeneratedGstin);
            }
            else
            {
                tempStr = GSTUtility.GSTUtilityFunctions.GetTrimedValue(objGst_PushData.Party_GSTIN) + GSTUtility.String_Collection.CONSTANTSTRING2
                    + GSTUtility.GSTUtilityFunctions.GetTrimedValue(objGst_PushData.Entry_DocNumber);
            }

            if (processedKeys.Contains(tempStr))
            {
                FillPurchaseItemwiseRegister(objGst_PushData, ref TaxRateValue, ref CessAmount, ref IgstAmount, ref SgstAmount);
                return;
            }
            processedKeys.Add(tempStr);
            // The closed master takes runningTotal as its total. Lines here accumulate into
            // TaxRateValue, which ProcessRepPurchase then writes over TotalTaxAmount of the open
            // master.
            if (LevelCode != 0)
            {
                purchaseRegisterMasterRep.TotalTaxAmount = runningTotal;
                AddGST_PurchaseRegisterMaster_Rep();
                AddPurchaseRegisterRecord_Rep();
            }
            LevelCode += 1;
            runningTotal = 0;
            MasterId = 1;

            purchaseRegisterMasterRep.Party_GSTIN = objGst_PushData.Party_GSTIN;
            purchaseRegisterMasterRep.InvoiceDate = Convert.ToInt32(objGst_PushData.InvoiceDate);
            if (dot > 0.0)
            {
                purchaseRegisterMasterRep.PartyId = (GSTDALC.ApplicationRegistration_DALC.GlobalPartyMasterType == GSTUtility.PartyMasterType.GSTIN)
                    ? GetPartyId(sDocNumber.Trim().Length > 0 ? sDocNumber : AutoGeneratedGstin)
                    : FindPartyIdByKeys(sDocNumber.Trim().Length > 0 ? sDocNumber : AutoGeneratedGstin, sSupplierGSTIN, PendingText);
            }
            else
            {
                purchaseRegisterMasterRep.PartyId = ExistingPartyId;
            }

            if (objGst_PushData.SupplierGSTIN.Trim().Length <= 0)
            {
                if (GstinNumber == "" && objGst_PushData.OwnGSTIN.Trim().Length > 0)
                {
                    GstinNumber = objGst_PushData.OwnGSTIN.Trim().Substring(0, 2);
                }
            }
            else
            {
                GstinNumber = objGst_PushData.SupplierGSTIN.Trim().Substring(0, 2);
            }

            purchaseRegisterMasterRep.SupplierGSTIN = sSupplierGSTIN;
            purchaseRegisterMasterRep.SeriesCode = documentSeries;
            purchaseRegisterMasterRep.StateCode = GstinNumber;
            purchaseRegisterMasterRep.FilingStatus = PendingText;
            purchaseRegisterMasterRep.DocumentSeries = DocumentSeries;
            purchaseRegisterMasterRep.PlaceOfSupply = (objGst_PushData.PlaceOfSupply.Trim() == "" ? FallbackName : objGst_PushData.PlaceOfSupply.Trim());
            string tempStrActionType = objGst_PushData.ActionType.ToUpper();
            purchaseRegisterMasterRep.ActionType = ((tempStrActionType == GSTUtility.String_Collection.EscapeCharacterA || tempStrActionType == GSTUtility.String_Collection.A) ? GSTUtility.String_Collection.A : GSTUtility.String_Collection.NumberOne);
            purchaseRegisterMasterRep.PeriodTo = EndPeriod;
            purchaseRegisterMasterRep.CompanyId = CompanyId;
            purchaseRegisterMasterRep.MonthId = monthId;
            purchaseRegisterMasterRep.FinancialYear = FinancialYear;
            purchaseRegisterMasterRep.ErrorCode = "";
            purchaseRegisterMasterRep.ErrorDescription = "";
            purchaseRegisterMasterRep.EntryFlag = 100;
            purchaseRegisterMasterRep.DocType = objGst_PushData.Entry_DocType;
            purchaseRegisterMasterRep.CurrencyCode = objGst_PushData.CurrencyCode;
            purchaseRegisterMasterRep.StateType = Convert.ToInt32(objGst_PushData.StateType);
            purchaseRegisterMasterRep.EmailId = Convert.ToInt64(PartyEmailText);
            purchaseRegisterMasterRep.PhoneNo = Convert.ToInt64(PartyPhoneText);
            purchaseRegisterMasterRep.Remarks = objGst_PushData.Remarks;
            purchaseRegisterMasterRep.PartyName = objGst_PushData.PartyName;
            purchaseRegisterMasterRep.PartyGSTIN = objGst_PushData.SupplierGSTIN;
            if (AutoGeneratedGstin != ""
                && (GSTUtility.GSTUtilityFunctions.GetTrimedValue(objGst_PushData.DocType) == "CRN"
                    || GSTUtility.GSTUtilityFunctions.GetTrimedValue(objGst_PushData.DocType) == "RCR"))
            {
                purchaseRegisterMasterRep.DocNumber = AutoGeneratedGstin;
            }
            else
            {
                purchaseRegisterMasterRep.DocNumber = objGst_PushData.Entry_DocNumber;
            }
            FillPurchaseItemwiseRegister(objGst_PushData, ref TaxRateValue, ref CessAmount, ref IgstAmount, ref SgstAmount);
        }

        /// <summary>
        /// Loads company details for OwnGSTIN and sets CompanyId, EndPeriod and FallbackName from
        /// the first row. A blank OwnGSTIN or a missing or empty table adds an error entry to dom
        /// and returns false, with a different catalog message for each case.
        /// </summary>
        private bool TryLoadPartyDetails(qa.GST_PushDataPurchase objGST_PushData)
        {
            if (Convert.ToString(objGST_PushData.OwnGSTIN).Trim() != string.Empty)
            {
                DataSet tempDataSet = GSTDALC.ApplicationRegistration_DALC.GetCompanyDetails(GetConnection(), objGST_PushData.OwnGSTIN, out dns);
                // Looking up a table by a name the DataSet lacks gives null, so that case also
                // falls through to the error entry.
                DataTable tempTable = tempDataSet.Tables[MessageCatalog.cur(23000)];
                if (tempTable != null && tempTable.Rows.Count > 0)
                {
                    CompanyId = Convert.ToInt64(tempTable.Rows[0][MessageCatalog.cur(23035)]);
                    EndPeriod = Convert.ToInt64(tempTable.Rows[0][MessageCatalog.cur(22863)]);
                    FallbackName = Convert.ToString(tempTable.Rows[0][MessageCatalog.cur(23056)]);
                    return true;
                }
                qa.Push_ErrorList tempCls_Push_ErrorList = new qa.Push_ErrorList();
                tempCls_Push_ErrorList.ErrorDescription = MessageCatalog.cur(24538);
                tempCls_Push_ErrorList.Party_GSTIN = objGST_PushData.Party_GSTIN;
                tempCls_Push_ErrorList.DocNumber = objGST_PushData.Entry_DocNumber;
                dom.Add(tempCls_Push_ErrorList);
                return false;
            }
            else
            {
                qa.Push_ErrorList tempCls_Push_ErrorList = new qa.Push_ErrorList();
                tempCls_Push_ErrorList.ErrorDescription = MessageCatalog.cur(24565);
                tempCls_Push_ErrorList.Party_GSTIN = objGST_PushData.Party_GSTIN;
                tempCls_Push_ErrorList.DocNumber = objGST_PushData.Entry_DocNumber;
                dom.Add(tempCls_Push_ErrorList);
                return false;
            }
        }

        #region Save
        public void AddGST_PurchaseRegisterMaster()
        {
            // The filled master is attached to currentRecord, and then the field gets a fresh
            // instance, so later writes do not change the attached one.
            currentRecord.Parent = purchaseRegisterMaster;
            purchaseRegisterMaster = new qa.GST_2purchaseregistermaster();
        }
        public void AddGST_ItemwisePurchaseRegister()
        {
            // Attaches the current item line and starts a new one for the next line.
            currentRecord.Children.Add(itemwisePurchaseRegister);
            itemwisePurchaseRegister = new qa.GST_2itemwisepurchaseregister();
        }
        public void AddPurchaseRegisterRecord()
        {
            // Pushes the finished record, with its parent and children, into PartyChildren. The
            // master and its items must be attached first.
            PartyChildren.Add(currentRecord);
            currentRecord = new qa.EntityPChild();
        }
        #endregion

        #region Save_Rep
        public void AddGST_PurchaseRegisterMaster_Rep()
        {
            // Rep counterpart of AddGST_PurchaseRegisterMaster. It attaches to SaleChild and later
            // pushes into SaleChildren.
            SaleChild.Parent = purchaseRegisterMasterRep;
            purchaseRegisterMasterRep = new qa.GST_2PurchaseRegisterMaster_Rep();
        }
        public void AddGST_ItemwisePurchaseRegister_Rep()
        {
            SaleChild.Children.Add(itemwisePurchaseRegisterRep);
            itemwisePurchaseRegisterRep = new qa.GST_2ItemwisePurchaseRegister_Rep();
        }
        public void AddPurchaseRegisterRecord_Rep()
        {
            SaleChildren.Add(SaleChild);
            SaleChild = new qa.EntityPChild();
        }
        #endregion
    }
}
