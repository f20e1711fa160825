/*
 * Validates a batch of purchase push records, builds party and purchase register entities from
 * them, and uploads the collected batches, gathering per-record failures into an error list.
 * PushPurchaseData checks the batch size, year and month first, loads settings and the state
 * table, and resets the shared holders. It then walks the records in party-code order; each record
 * either adds a Push_ErrorList entry to the shared dom list or goes on to party saving and
 * BuildPurchaseRegisterMaster. The Fill methods copy one source row into a shared register entity,
 * add its amounts into four ref totals and hand the entity on. The Add methods attach a filled
 * entity to its parent or list and then replace the field with a fresh object.
 */
using System;
using System.Linq;
using System.Collections.Generic;
using System.Windows.Forms;
using GSTDALC;
using GSTUtility;
using GSTEntity;
using Services;

namespace GSTBLL
{
    public partial class GST_PushData_BLL : bll_UtilFunction
    {
        #region private Function 
        /// <summary>
        /// Copies one sale row's HSN code, rates, amounts, description, quantity and item name into
        /// the shared itemwiseSaleRegisterRep, stamps it with the period fields, adds the row's
        /// amounts into the four caller-owned totals, and hands the entity on. The caller keeps the
        /// totals across rows, so each call only adds to them.
        /// </summary>
        private void FillSaleItemwiseRegister(GST_PushDataSale objData, ref decimal modTaxableValue, ref decimal modCGST, ref decimal modSGST, ref decimal modIGST)
        {
            ItemwiseSaleRepHSNCodeWriter.Set(itemwiseSaleRegisterRep, SaleHSNCodeReader.Get(objData));
            ItemwiseSaleRepCGSTRateWriter.Set(itemwiseSaleRegisterRep, SaleCGSTRateReader.Get(objData));
            ItemwiseSaleRepCGSTAmountWriter.Set(itemwiseSaleRegisterRep, SaleCGSTAmountReader.Get(objData));
            ItemwiseSaleRepSGSTRateWriter.Set(itemwiseSaleRegisterRep, SaleSGSTRateReader.Get(objData));
            ItemwiseSaleRepSGSTAmountWriter.Set(itemwiseSaleRegisterRep, SaleSGSTAmountReader.Get(objData));
            ItemwiseSaleRepIGSTRateWriter.Set(itemwiseSaleRegisterRep, SaleIGSTRateReader.Get(objData));
            ItemwiseSaleRepIGSTAmountWriter.Set(itemwiseSaleRegisterRep, SaleIGSTAmountReader.Get(objData));
            ItemwiseSaleRepCESSRateWriter.Set(itemwiseSaleRegisterRep, SaleCESSRateReader.Get(objData));
            ItemwiseSaleRepCessAmountWriter.Set(itemwiseSaleRegisterRep, SaleCESSAmountReader.Get(objData));
            // CompanyId, EndPeriod, monthId and FinancialYear are class fields that
            // PushPurchaseData assigns before it processes any record. A row filled before those
            // assignments would carry whatever values the fields held at that point.
            ItemwiseSaleRepCompanyIdWriter.Set(itemwiseSaleRegisterRep, CompanyId);
            ItemwiseSaleRepFinancialPeriodWriter.Set(itemwiseSaleRegisterRep, EndPeriod);
            ItemwiseSaleRepMonthIdWriter.Set(itemwiseSaleRegisterRep, monthId);
            ItemwiseSaleRepFinancialYearWriter.Set(itemwiseSaleRegisterRep, FinancialYear);
            // The configured invoice count is cast to short because the writer stores it as a
            // short.
            ItemwiseSaleRepNoOfInvoicesWriter.Set(itemwiseSaleRegisterRep, (short)ConfigValues.cum(12532));
            ItemwiseSaleRepGoodsorServiceWriter.Set(itemwiseSaleRegisterRep, UpperCaseConverter.ToUpper(SaleGoodsOrServiceReader.Get(objData)));
            ItemwiseSaleRepDescriptionWriter.Set(itemwiseSaleRegisterRep, SaleDescriptionReader.Get(objData));
            ItemwiseSaleRepQuantityWriter.Set(itemwiseSaleRegisterRep, SaleQuantityReader.Get(objData));
            ItemwiseSaleRepItemNameWriter.Set(itemwiseSaleRegisterRep, SaleItemNameReader.Get(objData));
            // modTaxableValue receives the taxable value plus all four tax amounts, so it builds a
            // tax-inclusive figure. For example, taxable 1000 with CGST 90, SGST 90, IGST 0 and
            // cess 0 adds 1180.
            modTaxableValue = modTaxableValue + SaleTaxableValueReader.Get(objData) + DecimalConverter.ToDecimal(SaleCGSTAmountReader.Get(objData)) + DecimalConverter.ToDecimal(SaleSGSTAmountReader.Get(objData)) + DecimalConverter.ToDecimal(SaleIGSTAmountReader.Get(objData)) + DecimalConverter.ToDecimal(SaleCESSAmountReader.Get(objData));
            // The supply type is read as text. If it is empty, a catalog default is used instead,
            // so the integer conversion on the next line never receives an empty string.
            string sGSTStateCode = TextConverter.ToText(SaleSupplyTypeReader.Get(objData));
            sGSTStateCode = sGSTStateCode != "" ? sGSTStateCode : MessageCatalog.cur(24652);
            ItemwiseSaleRepSupplyTypeWriter.Set(itemwiseSaleRegisterRep, IntegerConverter.ToInt(sGSTStateCode));
            // The tax category depends only on the sum of the CGST, SGST and IGST rates; the cess
            // rate is not included. For example, rates 9 + 9 + 0 = 18 are greater than zero and
            // select the first catalog text. A row with only a cess rate selects the second text.
            ItemwiseSaleRepTaxCategoryWriter.Set(itemwiseSaleRegisterRep, DecimalComparer.IsGreater(SaleCGSTRateReader.Get(objData) + SaleSGSTRateReader.Get(objData) + SaleIGSTRateReader.Get(objData), decimal.Zero) ? MessageCatalog.cur(24713) : MessageCatalog.cur(24702));
            // The three other totals are filled from different source fields than their names
            // suggest. modCGST adds the net amount, modSGST adds the taxable value, and modIGST
            // adds all four tax amounts. For example, for a row with net 1180, taxable 1000 and
            // taxes 90 + 90, the totals grow by 1180, 1000 and 180.
            modCGST = modCGST + DecimalConverter.ToDecimal(SaleNetAmountReader.Get(objData));
            modSGST = modSGST + DecimalConverter.ToDecimal(SaleTaxableValueReader.Get(objData));
            modIGST = modIGST + DecimalConverter.ToDecimal(SaleCGSTAmountReader.Get(objData)) + DecimalConverter.ToDecimal(SaleSGSTAmountReader.Get(objData)) + DecimalConverter.ToDecimal(SaleIGSTAmountReader.Get(objData)) + DecimalConverter.ToDecimal(SaleCESSAmountReader.Get(objData));
            // MasterId is looked up only while it is zero, so every later row reuses the first id
            // until something resets the field to zero. The transaction type passed to
            // ValidateSale is a configured integer cast to the enum.
            if (MasterId == 0)
            {
                MasterId = ValidateSale((TransactionType)ConfigValues.cum(12536), objData);
            }
            // Every field of itemwiseSaleRegisterRep has to be written before this hand-off,
            // because the adder receives the whole instance and works from its current state.
            ItemwiseSaleRepAdder.AddGST_ItemwiseSaleRegister_Rep(this);
        }

        /// <summary>
        /// Attaches SaleRegisterReport to SaleChild as its parent object. The field then gets a new
        /// instance, so writes for the next record go to a fresh object and not to the one just
        /// attached.
        /// </summary>
        public void AddGST_SaleRegisterMaster_Rep()
        {
            EntityMapper.AddObjToParent(SaleChild, SaleRegisterReport);
            SaleRegisterReport = new GST_SaleRegisterMaster_Rep();
        }

        /// <summary>
        /// Resolves the entity id of the current SaleChild and adds itemwiseSaleRegisterRep under
        /// it, so SaleChild must already be the record being built. Replacing the field afterwards
        /// keeps the next item's writes off the attached object.
        /// </summary>
        public void AddGST_ItemwiseSaleRegister_Rep()
        {
            ChildEntityAdder.AddObjToChild(EntityIdResolver.Resolve(SaleChild), itemwiseSaleRegisterRep);
            itemwiseSaleRegisterRep = new GST_ItemwiseSaleRegister_Rep();
        }

        /// <summary>
        /// Appends the finished SaleChild to SaleChildren, the list that InsertSaleRegister_Rep
        /// serializes, and starts a new record. The master and itemwise entities therefore have to
        /// be attached to SaleChild before this call.
        /// </summary>
        public void AddSaleRegisterRecord_Rep()
        {
            SaleChildren.Add(SaleChild);
            SaleChild = new EntityPChild();
        }

        /// <summary>
        /// isOk starts from a configured default and is overwritten only when
        /// InsertSaleRegisterMaster returns. If an exception stops the attempt first, the default
        /// is returned. webexception starts as a new object and is passed by reference so the saver
        /// can fill it.
        /// </summary>
        public bool InsertSaleRegister_Rep(out BrasatiaException.BrasatiaException webexception)
        {
            bool isOk = ConfigValues.cum(12540) != 0;
            webexception = new BrasatiaException.BrasatiaException();

            // In a do-while, continue jumps to the while condition, not to the top. A socket
            // failure therefore retries only when the user's answer set the retry value.
            do
            {
                try
                {
                    // The whole SaleChildren list is serialized into one buffer, so a single
                    // insert call sends every collected record.
                    byte[] buffer = EntityListSerializer.Serialize(SaleChildren);
                    // The client database is selected on remoteClient before the insert, and the
                    // insert uses the same client.
                    bool isCheckGST_SaleReg_Duplicate = DatabaseSelector.SelectDatabase(remoteClient, bll_UtilFunction.ClientDBName);
                    isOk = SaleRegisterCopySaver.InsertSaleRegisterMaster(remoteClient, buffer, ref webexception);
                    ConnectionCloser.CloseConnection(remoteClient);
                }
                catch (System.Net.Sockets.SocketException)
                {
                    // The prompt's answer is stored in the retryResult field, which the loop
                    // condition reads after continue.
                    retryResult = RetryPromptService.ShowRetryPrompt(this);
                    // If the answer matches the configured value, retryResult is replaced by a
                    // second configured DialogResult, and that value decides whether the loop runs
                    // again. Any other answer calls CallApplicationClose, and the loop still
                    // evaluates its condition.
                    if ((int)retryResult == ConfigValues.cum(12544))
                    {
                        retryResult = (DialogResult)ConfigValues.cum(12548);
                    }
                    else
                    {
                        NetworkErrorHandler.CallApplicationClose(this);
                    }
                    continue;
                }
                catch (Exception exs)
                {
                    // Errors other than socket errors are shown with a dialog, and the loop ends.
                    ExceptionDialog.ShowException(this, exs, MessageCatalog.cur(7902));
                    break;
                }
                // After a successful attempt the loop ends, so a call with no exceptions makes
                // exactly one insert.
                break;

            } while ((int)retryResult == ConfigValues.cum(12552));

            // The value returned is either the saver's own result or the configured starting
            // value.
            return isOk;
        }

        #endregion

        #region Public_Member 
        /// <summary>
        /// Validates and pushes a batch of purchase records for the given year and month. Failed
        /// records are reported through LstErrOut and result. When a header check fails, LstErrOut
        /// holds a single entry and nothing is loaded or uploaded. Otherwise LstErrOut ends up as
        /// the shared dom list holding every per-record error. result is set to configured values
        /// on each failure and once more after the uploads.
        /// </summary>
        public void PushPurchaseData(List<GST_PushDataPurchase> LstData, int _Fyear, int _MonthId, out List<Push_ErrorList> LstErrOut, out bool result)
        {
            // Both error lists are recreated on every call, so errors never carry over from an
            // earlier push.
            LstErrOut = new List<Push_ErrorList>();
            dom = new List<Push_ErrorList>();
            result = ConfigValues.cum(12556) != 0;

            // These three header checks each return after adding one error. A batch larger than
            // the configured count is rejected before any record is examined.
            if (LstData.Count > ConfigValues.cum(12560))
            {
                Push_ErrorList objErrInner = new Push_ErrorList();
                ErrorDescriptionWriter.Set(objErrInner, MessageCatalog.cur(23732));
                LstErrOut.Add(objErrInner);
                return;
            }
            else if (TextLengthReader.GetLength(_Fyear.ToString()) != ConfigValues.cum(12564))
            {
                Push_ErrorList objErrInner = new Push_ErrorList();
                ErrorDescriptionWriter.Set(objErrInner, MessageCatalog.cur(23809));
                LstErrOut.Add(objErrInner);
                return;
            }
            else if ((_MonthId > ConfigValues.cum(12568)) || (_MonthId == 0))
            {
                Push_ErrorList objErrInner = new Push_ErrorList();
                ErrorDescriptionWriter.Set(objErrInner, MessageCatalog.cur(23834));
                LstErrOut.Add(objErrInner);
                return;
            }

            // Registration settings and the state table are loaded once per call, before any
            // record is validated.
            LoadRegistrationSettings();
            LoadStateTable();
            string pActionPointMsg1 = MessageCatalog.cur(25408);
            DateTime date = ClockReader.Now();
            // Logs a catalog message with the current time appended, marking the start of the
            // push.
            LoginLogWriter.Write(string.Concat(pActionPointMsg1, DateTextConverter.ToText(ref date)));
            // These fields stamp every register entity filled during this call. CompanyId and
            // EndPeriod come from configuration, and the year and month come from the arguments.
            CompanyId = ConfigValues.cum(12572);
            EndPeriod = ConfigValues.cum(12576);
            FinancialYear = _Fyear;
            monthId = _MonthId;

            // All holders and lists are recreated so that entities from an earlier call cannot be
            // uploaded again.
            currentRecord = new EntityPChild();
            PartyChildren = new List<EntityPChild>();

            SaleChild = new EntityPChild();
            SaleChildren = new List<EntityPChild>();

            purchaseRegisterMaster = new GST_2purchaseregistermaster();
            itemwisePurchaseRegister = new GST_2itemwisepurchaseregister();
            purchaseRegisterMasterRep = new GST_2PurchaseRegisterMaster_Rep();
            itemwisePurchaseRegisterRep = new GST_2ItemwisePurchaseRegister_Rep();

            // Records are sorted by PartyCode so that rows for the same party are processed next
            // to each other. ToList fixes the order before the loop starts.
            var itmPopLstData = (from itmPopLstResult in LstData
                                 orderby itmPopLstResult.PartyCode
                                 select itmPopLstResult).AsEnumerable<GST_PushDataPurchase>().ToList();

            foreach (var objData in itmPopLstData)
            {
                // The trimmed code, GSTIN and pin code are the keys FindPartyIdByKeys uses to look
                // up an existing party.
                string m_sParty_Code = TextTrimmer.Trim(TextConverter.ToText(PurchasePartyCodeReader.Get(objData)));
                string m_sParty_GSTNo = TextTrimmer.Trim(TextConverter.ToText(PurchasePartyGSTINReader.Get(objData)));
                string m_sParty_PinCode = TextTrimmer.Trim(TextConverter.ToText(PurchasePinCodeReader.Get(objData)));
                // An empty party type is replaced by the catalog value cur(24662). That value is
                // one of the two that route a record to the existing-party branch further down.
                string m_sParty_Type = TextConverter.ToText(PurchasePartyTypeReader.Get(objData)) == string.Empty ? MessageCatalog.cur(24662) : TextConverter.ToText(PurchasePartyTypeReader.Get(objData));

                // The document number must be non-empty after trimming and no longer than the
                // configured maximum. A failing record gets an error entry but the loop keeps
                // going with the next record.
                if (TextLengthReader.GetLength(TextTrimmer.Trim(TextConverter.ToText(PurchaseEntryDocNumberReader.Get(objData)))) == 0 || TextLengthReader.GetLength(TextTrimmer.Trim(PurchaseEntryDocNumberReader.Get(objData))) > ConfigValues.cum(12580))
                {
                    Push_ErrorList objErrInner = new Push_ErrorList();
                    ErrorDocNumberWriter.Set(objErrInner, PurchaseEntryDocNumberReader.Get(objData));
                    ErrorVendorCodeWriter.Set(objErrInner, PurchasePartyCodeReader.Get(objData));
                    ErrorDescriptionWriter.Set(objErrInner, MessageCatalog.cur(23995));
                    dom.Add(objErrInner);
                    result = ConfigValues.cum(12584) != 0;
                }
                else if (!(TryLoadPartyDetails(objData)))
                {
                    result = ConfigValues.cum(12588) != 0;
                }
                else
                {
                    // For the taxpayer type matching this catalog value, a supplier GSTIN is
                    // required. A record without one is skipped through continue.
                    if (TextConverter.ToText(PurchasePartyTaxPayerTypeReader.Get(objData)) == MessageCatalog.cur(24085))
                    {
                        if (TextLengthReader.GetLength(TextTrimmer.Trim(TextConverter.ToText(PurchaseSupplierGSTINReader.Get(objData)))) == 0)
                        {
                            Push_ErrorList objErrInner = new Push_ErrorList();
                            ErrorDocNumberWriter.Set(objErrInner, PurchaseEntryDocNumberReader.Get(objData));
                            ErrorVendorCodeWriter.Set(objErrInner, PurchasePartyCodeReader.Get(objData));
                            ErrorDescriptionWriter.Set(objErrInner, MessageCatalog.cur(25473));
                            dom.Add(objErrInner);
                            result = ConfigValues.cum(12592) != 0;
                            continue;
                        }
                    }

                    // The record is processed further only when IsDateOutOfPeriod returns true. A
                    // false return marks result and the record stops here.
                    if (!(IsDateOutOfPeriod(objData)))
                    {
                        result = ConfigValues.cum(12596) != 0;
                    }
                    else if (UpperCaseConverter.ToUpper(m_sParty_Type) == MessageCatalog.cur(25512) || UpperCaseConverter.ToUpper(m_sParty_Type) == MessageCatalog.cur(24665))
                    {
                        // The vendor code is required and its trimmed length is limited to a
                        // configured maximum.
                        string sVendorCode = TextTrimmer.Trim(TextConverter.ToText(PurchaseVendorCodeReader.Get(objData)));
                        if (TextLengthReader.GetLength(sVendorCode) == 0 || TextLengthReader.GetLength(sVendorCode) > ConfigValues.cum(12600))
                        {
                            Push_ErrorList objErrInner = new Push_ErrorList();
                            ErrorDocNumberWriter.Set(objErrInner, PurchaseEntryDocNumberReader.Get(objData));
                            ErrorVendorCodeWriter.Set(objErrInner, PurchasePartyCodeReader.Get(objData));
                            ErrorDescriptionWriter.Set(objErrInner, MessageCatalog.cur(25517));
                            dom.Add(objErrInner);
                            result = ConfigValues.cum(12604) != 0;
                        }
                        else
                        {
                            // A GSTIN longer than one configured bound but shorter than another is
                            // rejected with the same message as an invalid GSTIN, and the record
                            // is skipped.
                            if (TextLengthReader.GetLength(TextTrimmer.Trim(TextConverter.ToText(PurchasePartyGSTINReader.Get(objData)))) > ConfigValues.cum(12608))
                            {
                                if (TextLengthReader.GetLength(TextTrimmer.Trim(TextConverter.ToText(PurchasePartyGSTINReader.Get(objData)))) < ConfigValues.cum(12612))
                                {
                                    Push_ErrorList objErrInner = new Push_ErrorList();
                                    ErrorDocNumberWriter.Set(objErrInner, PurchaseEntryDocNumberReader.Get(objData));
                                    ErrorVendorCodeWriter.Set(objErrInner, PurchasePartyCodeReader.Get(objData));
                                    ErrorDescriptionWriter.Set(objErrInner, MessageCatalog.cur(22456));
                                    dom.Add(objErrInner);
                                    result = ConfigValues.cum(12616) != 0;
                                    continue;
                                }
                            }

                            // Only a GSTIN whose trimmed length equals the configured value is
                            // passed to CheckValidGSTIN, called with two empty extra arguments.
                            if (TextLengthReader.GetLength(TextTrimmer.Trim(TextConverter.ToText(PurchasePartyGSTINReader.Get(objData)))) == ConfigValues.cum(12620))
                            {
                                if (!(GstinValidator.CheckValidGSTIN(this, TextTrimmer.Trim(TextConverter.ToText(PurchasePartyGSTINReader.Get(objData))), "", "")))
                                {
                                    Push_ErrorList objErrInner = new Push_ErrorList();
                                    ErrorDocNumberWriter.Set(objErrInner, PurchaseEntryDocNumberReader.Get(objData));
                                    ErrorVendorCodeWriter.Set(objErrInner, PurchasePartyCodeReader.Get(objData));
                                    ErrorDescriptionWriter.Set(objErrInner, MessageCatalog.cur(22456));
                                    dom.Add(objErrInner);
                                    result = ConfigValues.cum(12624) != 0;
                                    continue;
                                }
                            }

                            // The state code must be present and must pass CheckStateCode. Either
                            // failure adds its own error message.
                            if (TextConverter.ToText(PurchaseStateCodeReader.Get(objData)) == string.Empty)
                            {
                                Push_ErrorList objErrInner = new Push_ErrorList();
                                ErrorDocNumberWriter.Set(objErrInner, PurchaseEntryDocNumberReader.Get(objData));
                                ErrorVendorCodeWriter.Set(objErrInner, PurchasePartyCodeReader.Get(objData));
                                ErrorDescriptionWriter.Set(objErrInner, MessageCatalog.cur(25562));
                                dom.Add(objErrInner);
                                result = ConfigValues.cum(12628) != 0;
                            }
                            else if (!(StateCodeValidator.CheckStateCode(this, PurchaseStateCodeReader.Get(objData))))
                            {
                                Push_ErrorList objErrInner = new Push_ErrorList();
                                ErrorDocNumberWriter.Set(objErrInner, PurchaseEntryDocNumberReader.Get(objData));
                                ErrorVendorCodeWriter.Set(objErrInner, PurchasePartyCodeReader.Get(objData));
                                ErrorDescriptionWriter.Set(objErrInner, MessageCatalog.cur(25603));
                                dom.Add(objErrInner);
                                result = ConfigValues.cum(12632) != 0;
                            }
                            else
                            {
                                // Place of supply is optional. When present, it must be a valid
                                // state code; otherwise an error is added and the record is
                                // skipped. This particular failure leaves result unchanged.
                                if (TextConverter.ToText(PurchasePlaceOfSupplyReader.Get(objData)) != "")
                                {
                                    if (!(StateCodeValidator.CheckStateCode(this, TextTrimmer.Trim(PurchasePlaceOfSupplyReader.Get(objData)))))
                                    {
                                        Push_ErrorList objErrInner = new Push_ErrorList();
                                        ErrorDocNumberWriter.Set(objErrInner, PurchaseEntryDocNumberReader.Get(objData));
                                        ErrorVendorCodeWriter.Set(objErrInner, PurchasePartyCodeReader.Get(objData));
                                        ErrorDescriptionWriter.Set(objErrInner, MessageCatalog.cur(25648));
                                        dom.Add(objErrInner);
                                        continue;
                                    }
                                }

                                // Builds the party master from the record. GSTRegTypeId is set
                                // only when a GSTIN or IEC number is present, the same condition
                                // InsertpartyMaster uses for the vendor type.
                                GST_PushPartyMaster objPushPartyMaster = new GST_PushPartyMaster();
                                PartyMasterVendorCodeWriter.Set(objPushPartyMaster, PurchaseVendorCodeReader.Get(objData));
                                PartyMasterGSTINWriter.Set(objPushPartyMaster, PurchasePartyGSTINReader.Get(objData));
                                PartyMasterLedgerNameWriter.Set(objPushPartyMaster, PurchasePartyNameReader.Get(objData));
                                PartyMasterStateCodeWriter.Set(objPushPartyMaster, PurchaseStateCodeReader.Get(objData));
                                PartyMasterIECNoWriter.Set(objPushPartyMaster, PurchaseIECNoReader.Get(objData));
                                PartyMasterPINCODEWriter.Set(objPushPartyMaster, PurchasePinCodeReader.Get(objData));
                                if (TextTrimmer.Trim(PurchasePartyGSTINReader.Get(objData)) != "" || TextTrimmer.Trim(PurchaseIECNoReader.Get(objData)) != "")
                                {
                                    PartyMasterGSTRegTypeIdWriter.Set(objPushPartyMaster, ConfigValues.cum(12636));
                                }

                                // The save routine depends on GlobalPartyMasterType: the default
                                // type uses SavePartyStandard and any other type uses
                                // SavePartyLevelUnit. The register is built only when the save
                                // succeeds and the dot field exceeds a configured threshold. dot
                                // is compared only after a successful save. InsertpartyMaster sets
                                // dot to the id returned by its second insert.
                                if ((ApplicationRegistration_DALC.GlobalPartyMasterType == default(PartyMasterType)
                                        ? PartyStandardSaver.SavePartyStandard(this, objPushPartyMaster, ConfigValues.cum(12652), ConfigValues.cum(12656) != 0)
                                        : PartyLevelUnitSaver.SavePartyLevelUnit(this, objPushPartyMaster, ConfigValues.cum(12640), ConfigValues.cum(12644), ConfigValues.cum(12648) != 0))
                                    && dot > ConfigValues.lju(12660))
                                {
                                    // The five values written after BuildPurchaseRegisterMaster
                                    // replace anything that step stored in those properties. Total
                                    // tax amount comes from runningTotal, invoice value from
                                    // cgstAmount, taxable value from sgstAmount, tax amount from
                                    // doc, and the id from MasterId.
                                    BuildPurchaseRegisterMaster(objData);

                                    PurchaseRegisterTotalTaxAmountWriter.Set(purchaseRegisterMaster, runningTotal);
                                    PurchaseRegisterInvoiceValueWriter.Set(purchaseRegisterMaster, cgstAmount);
                                    PurchaseRegisterTaxableValueWriter.Set(purchaseRegisterMaster, sgstAmount);
                                    PurchaseRegisterTaxAmountWriter.Set(purchaseRegisterMaster, doc);
                                    PurchaseRegisterMasterIdWriter.Set(purchaseRegisterMaster, MasterId);
                                }
                            }
                        }
                    }
                    else if (UpperCaseConverter.ToUpper(m_sParty_Type) == MessageCatalog.cur(24655) || UpperCaseConverter.ToUpper(m_sParty_Type) == MessageCatalog.cur(24662))
                    {
                        if ((ApplicationRegistration_DALC.GlobalPartyMasterType == default(PartyMasterType)
                                ? GetPartyId(m_sParty_Code) == ConfigValues.cum(12672)
                                : FindPartyIdByKeys(m_sParty_Code, m_sParty_GSTNo, m_sParty_PinCode) == ConfigValues.cum(12668))
                            || TextLengthReader.GetLength(m_sParty_Code) > ConfigValues.cum(12676))
                        {
                            Push_ErrorList objErrInner = new Push_ErrorList();
                            ErrorDocNumberWriter.Set(objErrInner, PurchaseEntryDocNumberReader.Get(objData));
                            // This error entry stores the HSN code in the message field, where the
                            // other entries store the vendor code.
                            ErrorMsgWriter.Set(objErrInner, PurchaseHSNCodeReader.Get(objData));
                            ErrorDescriptionWriter.Set(objErrInner, MessageCatalog.cur(24038));
                            dom.Add(objErrInner);
                            result = ConfigValues.cum(12680) != 0;
                        }
                        else
                        {
                            if (TextConverter.ToText(PurchasePlaceOfSupplyReader.Get(objData)) != "")
                            {
                                if (!(StateCodeValidator.CheckStateCode(this, TextTrimmer.Trim(PurchasePlaceOfSupplyReader.Get(objData)))))
                                {
                                    Push_ErrorList objErrInner = new Push_ErrorList();
                                    ErrorDocNumberWriter.Set(objErrInner, PurchaseEntryDocNumberReader.Get(objData));
                                    ErrorVendorCodeWriter.Set(objErrInner, PurchasePartyCodeReader.Get(objData));
                                    ErrorDescriptionWriter.Set(objErrInner, MessageCatalog.cur(25648));
                                    dom.Add(objErrInner);
                                    continue;
                                }
                            }

                            // When ProcessRepPurchase fails, only result is changed. On success,
                            // the register master is built and its totals written in the same
                            // order as in the new-party branch.
                            if (!(ProcessRepPurchase(objData)))
                            {
                                result = ConfigValues.cum(12684) != 0;
                            }
                            else
                            {
                                BuildPurchaseRegisterMaster(objData);

                                PurchaseRegisterTotalTaxAmountWriter.Set(purchaseRegisterMaster, runningTotal);
                                PurchaseRegisterInvoiceValueWriter.Set(purchaseRegisterMaster, cgstAmount);
                                PurchaseRegisterTaxableValueWriter.Set(purchaseRegisterMaster, sgstAmount);
                                PurchaseRegisterTaxAmountWriter.Set(purchaseRegisterMaster, doc);
                                PurchaseRegisterMasterIdWriter.Set(purchaseRegisterMaster, MasterId);
                            }
                        }
                    }
                }
            }

            // After the loop, currentRecord still holds the last open record. It is added to the
            // register only when its child row count exceeds the configured minimum, so an empty
            // record is not sent.
            if (ChildRowCounter.Count(EntityIdResolver.Resolve(currentRecord)) > ConfigValues.cum(12688))
            {
                PurchaseRegisterMasterAdder.AddGST_PurchaseRegisterMaster(this);
                PurchaseRegisterRecordAdder.AddPurchaseRegisterRecord(this);
            }

            // The same flush is applied to SaleChild, which holds the purchase register report
            // entities.
            if (ChildRowCounter.Count(EntityIdResolver.Resolve(SaleChild)) > ConfigValues.cum(12692))
            {
                PurchaseRegisterMasterRepAdder.AddGST_PurchaseRegisterMaster_Rep(this);
                PurchaseRegisterRecordRepAdder.AddPurchaseRegisterRecord_Rep(this);
            }

            // Both uploads are always attempted, and each overwrites dns. The message logged
            // further down therefore comes from the second upload. FirstPushDone and
            // IsSaveRequired are assigned only on success and are not reset in this method, so
            // values set earlier also count in the check that follows.
            if (PartyChildrenUpload.Send(this, out dns))
            {
                FirstPushDone = ConfigValues.cum(12696) != 0;
            }
            if (SaleChildrenUpload.Send(this, out dns))
            {
                IsSaveRequired = ConfigValues.cum(12700) != 0;
            }
            if (FirstPushDone || IsSaveRequired)
            {
                result = ConfigValues.cum(12704) != 0;
            }
            else
            {
                LoginLogWriter.Write(ErrorMessageReader.GetMessage(dns));
            }
            // The returned list is the dom field itself, with every per-record error added during
            // the loop.
            LstErrOut = dom;
            // runningTotal is cleared at the end, so the next push starts its totals from zero.
            runningTotal = default(decimal);
            LoginLogWriter.Write(MessageCatalog.cur(25677));
        }

        /// <summary>
        /// Inserts a vendor in three steps: the vendor master, then its GSTIN master using the
        /// returned vendor id, then a unit master using both ids. Each step runs only if the
        /// previous insert succeeded. result reaches its success value only when all three succeed.
        /// The id from the second insert is also stored in dot, which PushPurchaseData checks.
        /// </summary>
        public bool InsertpartyMaster(GST_PushDataPurchase objPartyMaster)
        {
            bool result = ConfigValues.cum(12708) != 0;
            vendorMaster = new gst_VendorMaster();
            vendorGstinMaster = new gst_vendorGSTINMaster();
            vendorUnitMaster = new gst_VendorUnitMaster();
            long VendorGSTIN_No = ConfigValues.cum(12712);
            PurchaseChild = new EntityPChild();
            partyChildren = new List<EntityPChild>();
            PartyMasterBll = new PartyMaster_BLL();

            // The vendor code is a catalog prefix followed by a random number drawn from a
            // configured range.
            string gstinPrefix = MessageCatalog.cur(22163);
            int randomNumber = RandomGenerator.Next(ConfigValues.cum(12716), ConfigValues.cum(12720));
            AutoGeneratedGstin = string.Concat(gstinPrefix, randomNumber.ToString());
            VendorPartyNameWriter.Set(vendorMaster, TextTrimmer.Trim(PurchaseVendorCodeReader.Get(objPartyMaster)));
            // The ledger name is the trimmed vendor code, a catalog text, the generated code and a
            // second catalog text, joined in that order.
            VendorLedgerNameWriter.Set(vendorMaster, string.Concat(TextTrimmer.Trim(PurchaseVendorCodeReader.Get(objPartyMaster)), MessageCatalog.cur(22172), AutoGeneratedGstin, MessageCatalog.cur(22177)));
            VendorVendorCodeWriter.Set(vendorMaster, AutoGeneratedGstin);
            VendorVendorTaxTypeWriter.Set(vendorMaster, ConfigValues.cum(12724));

            // The vendor type is 1 when a GSTIN or IEC number is present and 0 otherwise.
            if (TextTrimmer.Trim(PurchasePartyGSTINReader.Get(objPartyMaster)) != "" || TextTrimmer.Trim(PurchaseIECNoReader.Get(objPartyMaster)) != "")
            {
                VendorVendorTypeWriter.Set(vendorMaster, decimal.One);
            }
            else
            {
                VendorVendorTypeWriter.Set(vendorMaster, decimal.Zero);
            }

            // The entity is added before the record is wrapped, and both must happen before
            // InsertPartyMaster sends the collected children.
            VendorMasterAdder.AddGST_VendorMaster(this);
            PartyMasterRecordAdder.AddPartyMasterRecord(this);

            if (PartyMasterInserter.InsertPartyMaster(this, out dns))
            {
                // The holders are recreated so the next insert sends only the GSTIN master and not
                // the vendor master again.
                PurchaseChild = new EntityPChild();
                partyChildren = new List<EntityPChild>();
                PartyMasterBll = new PartyMaster_BLL();
                partyChildren = new List<EntityPChild>();

                // The first insert's return value, read from dns, is the vendor id. It is used
                // both as VendorMasterID here and as VendorID on the unit master.
                VendorGSTIN_No = LongConverter.ToLong(ErrorReturnValueReader.GetReturnValue(dns));
                VendorGstinPANWriter.Set(vendorGstinMaster, PurchasePANNoReader.Get(objPartyMaster));
                VendorGstinVendorMasterIDWriter.Set(vendorGstinMaster, VendorGSTIN_No);
                VendorGstinGSTINTypeIDWriter.Set(vendorGstinMaster, ConfigValues.cum(12728));
                VendorGstinGSTINRegisteredTypeIDWriter.Set(vendorGstinMaster, ConfigValues.cum(12732));
                VendorGstinGSTINWriter.Set(vendorGstinMaster, PurchasePartyGSTINReader.Get(objPartyMaster));
                VendorGstinExportIdentificationNoWriter.Set(vendorGstinMaster, PurchaseIECNoReader.Get(objPartyMaster));

                VendorGstinMasterAdder.AddGST_VendorGSTINMaster(this);
                PartyMasterRecordAdder.AddPartyMasterRecord(this);

                if (PartyMasterInserter.InsertPartyMaster(this, out dns))
                {
                    PurchaseChild = new EntityPChild();
                    partyChildren = new List<EntityPChild>();
                    PartyMasterBll = new PartyMaster_BLL();
                    partyChildren = new List<EntityPChild>();

                    // The second insert's return value becomes dot and is also written as the unit
                    // master's GSTIN master id.
                    dot = LongConverter.ToLong(ErrorReturnValueReader.GetReturnValue(dns));
                    VendorUnitUnitNameWriter.Set(vendorUnitMaster, MessageCatalog.cur(22182));
                    VendorUnitVendorIDWriter.Set(vendorUnitMaster, VendorGSTIN_No);
                    VendorUnitVendorGSTINMasterIDWriter.Set(vendorUnitMaster, LongConverter.ToLong(ErrorReturnValueReader.GetReturnValue(dns)));

                    VendorUnitMasterAdder.AddGST_VendorUNITMaster(this);
                    PartyMasterRecordAdder.AddPartyMasterRecord(this);

                    if (PartyMasterInserter.InsertPartyMaster(this, out dns))
                    {
                        result = ConfigValues.cum(12736) != 0;
                    }
                }
                else
                {
                    // Only a failure of the second insert is logged. A failure of the first or
                    // third insert returns the starting result without a log entry.
                    LoginLogWriter.Write(ErrorMessageReader.GetMessage(dns));
                }
            }
            return result;
        }

        #endregion

        /// <summary>
        /// Copies one purchase row into the shared itemwisePurchaseRegister, adds its amounts into
        /// the four caller-owned totals, and hands the entity on. Each ITC value falls back to the
        /// matching item tax when the ITC field is zero. For example, ITC IGST 0 with IGST 180
        /// writes 180, while ITC IGST 150 writes 150.
        /// </summary>
        private void FillPurchaseRegister(GST_PushDataPurchase objData, ref decimal modTaxableValue, ref decimal modCGST, ref decimal modSGST, ref decimal modIGST)
        {
            decimal itcIgst = DecimalConverter.ToDecimal(PurchaseTotalIGSTITCReader.Get(objData));
            decimal itcCgst = DecimalConverter.ToDecimal(PurchaseTotalCentralGSTITCReader.Get(objData));
            decimal itcSgst = DecimalConverter.ToDecimal(PurchaseTotalStateGSTITCReader.Get(objData));
            decimal itcCess = DecimalConverter.ToDecimal(PurchaseTotalCessITCReader.Get(objData));
            decimal itemIgst = DecimalConverter.ToDecimal(PurchaseIGSTReader.Get(objData));
            decimal itemCgst = DecimalConverter.ToDecimal(PurchaseCentralIGSTReader.Get(objData));
            decimal itemSgst = DecimalConverter.ToDecimal(PurchaseStateUTGSTReader.Get(objData));
            decimal itemCess = DecimalConverter.ToDecimal(PurchaseCessReader.Get(objData));

            ItemwisePurchaseHSNCodeWriter.Set(itemwisePurchaseRegister, PurchaseHSNCodeReader.Get(objData));
            ItemwisePurchaseInvoiceValueWriter.Set(itemwisePurchaseRegister, PurchaseTotalInvoiceValueReader.Get(objData));
            ItemwisePurchaseTaxableamtWriter.Set(itemwisePurchaseRegister, PurchaseTaxableValueReader.Get(objData));
            ItemwisePurchaseIGSTRateWriter.Set(itemwisePurchaseRegister, PurchaseIGSTRateReader.Get(objData));
            ItemwisePurchaseIGSTAmountWriter.Set(itemwisePurchaseRegister, itemIgst);
            ItemwisePurchaseCGSTRateWriter.Set(itemwisePurchaseRegister, PurchaseCGSTRateReader.Get(objData));
            ItemwisePurchaseCGSTAmountWriter.Set(itemwisePurchaseRegister, itemCgst);
            ItemwisePurchaseSGSTRateWriter.Set(itemwisePurchaseRegister, PurchaseSGSTRateReader.Get(objData));
            ItemwisePurchaseSGSTAmountWriter.Set(itemwisePurchaseRegister, itemSgst);
            ItemwisePurchaseCESSRateWriter.Set(itemwisePurchaseRegister, PurchaseCessRateReader.Get(objData));
            ItemwisePurchaseCessAmountWriter.Set(itemwisePurchaseRegister, itemCess);
            ItemwisePurchaseCompanyIdWriter.Set(itemwisePurchaseRegister, CompanyId);
            ItemwisePurchaseFinancialPeriodWriter.Set(itemwisePurchaseRegister, EndPeriod);
            ItemwisePurchaseMonthIdWriter.Set(itemwisePurchaseRegister, monthId);
            ItemwisePurchaseFinancialYearWriter.Set(itemwisePurchaseRegister, FinancialYear);
            // The supply type is read from the taxpayer type field and replaced by a catalog
            // default when empty, so the integer conversion never receives an empty string.
            string sGSTStateCode = TextConverter.ToText(PurchasePartyTaxPayerTypeReader.Get(objData));
            sGSTStateCode = sGSTStateCode != "" ? sGSTStateCode : MessageCatalog.cur(24652);
            ItemwisePurchaseSupplyTypeWriter.Set(itemwisePurchaseRegister, IntegerConverter.ToInt(sGSTStateCode));
            ItemwisePurchaseGoodsorServiceWriter.Set(itemwisePurchaseRegister, UpperCaseConverter.ToUpper(PurchaseGoodsOrServiceReader.Get(objData)));
            ItemwisePurchaseUQCWriter.Set(itemwisePurchaseRegister, PurchaseUQCReader.Get(objData));
            ItemwisePurchaseItemCodeWriter.Set(itemwisePurchaseRegister, TextConverter.ToText(PurchaseItemCodeReader.Get(objData)));
            ItemwisePurchaseNoOfInvoicesWriter.Set(itemwisePurchaseRegister, ConfigValues.cum(12740));
            ItemwisePurchaseQuantityWriter.Set(itemwisePurchaseRegister, PurchaseQuantityReader.Get(objData));
            ItemwisePurchaseDescriptionWriter.Set(itemwisePurchaseRegister, TextTrimmer.Trim(PurchaseDescriptionReader.Get(objData)));
            ItemwisePurchaseItemNameWriter.Set(itemwisePurchaseRegister, PurchaseItemNameReader.Get(objData));
            ItemwisePurchaseITCEligibilityWriter.Set(itemwisePurchaseRegister, PurchaseITCEligibilityReader.Get(objData));
            ItemwisePurchaseITCIGSTWriter.Set(itemwisePurchaseRegister, itcIgst == decimal.Zero ? itemIgst : itcIgst);
            ItemwisePurchaseITCCGSTWriter.Set(itemwisePurchaseRegister, itcCgst == decimal.Zero ? itemCgst : itcCgst);
            ItemwisePurchaseITCSGSTWriter.Set(itemwisePurchaseRegister, itcSgst == decimal.Zero ? itemSgst : itcSgst);
            ItemwisePurchaseITCCessWriter.Set(itemwisePurchaseRegister, itcCess == decimal.Zero ? itemCess : itcCess);
            // MasterId is validated only while it is zero, so later rows reuse the first id.
            if (MasterId == 0)
            {
                MasterId = PurchaseDataValidator.ValidatePurchaseData(this, objData);
            }
            // The GST rate is the sum of the CGST, IGST and SGST rates, with cess excluded; for
            // example, 9 + 0 + 9 = 18.
            ItemwisePurchaseGstRateWriter.Set(itemwisePurchaseRegister, DecimalConverter.ToDecimal(PurchaseCGSTRateReader.Get(objData)) + DecimalConverter.ToDecimal(PurchaseIGSTRateReader.Get(objData)) + DecimalConverter.ToDecimal(PurchaseSGSTRateReader.Get(objData)));
            // modTaxableValue adds the taxable value plus the four tax amounts. modCGST adds the
            // total invoice value, modSGST adds the taxable value, and modIGST adds the four
            // taxes. For example, taxable 1000, invoice 1180 and CGST and SGST of 90 each add
            // 1180, 1180, 1000 and 180.
            modTaxableValue = modTaxableValue + PurchaseTaxableValueReader.Get(objData) + DecimalConverter.ToDecimal(PurchaseIGSTReader.Get(objData)) + DecimalConverter.ToDecimal(PurchaseCentralIGSTReader.Get(objData)) + DecimalConverter.ToDecimal(PurchaseStateUTGSTReader.Get(objData)) + DecimalConverter.ToDecimal(PurchaseCessReader.Get(objData));
            modCGST = modCGST + DecimalConverter.ToDecimal(PurchaseTotalInvoiceValueReader.Get(objData));
            modSGST = modSGST + DecimalConverter.ToDecimal(PurchaseTaxableValueReader.Get(objData));
            modIGST = modIGST + DecimalConverter.ToDecimal(PurchaseIGSTReader.Get(objData)) + DecimalConverter.ToDecimal(PurchaseCentralIGSTReader.Get(objData)) + DecimalConverter.ToDecimal(PurchaseStateUTGSTReader.Get(objData)) + DecimalConverter.ToDecimal(PurchaseCessReader.Get(objData));
            ItemwisePurchaseAdder.AddGST_ItemwisePurchaseRegister(this);
        }

        /// <summary>
        /// Performs the same copy as FillPurchaseRegister but into itemwisePurchaseRegisterRep, and
        /// it writes no UQC or description. The ITC fallback, the one-time MasterId lookup and the
        /// running totals follow the same rules.
        /// </summary>
        private void FillPurchaseItemwiseRegister(GST_PushDataPurchase objData, ref decimal modTaxableValue, ref decimal modCGST, ref decimal modSGST, ref decimal modIGST)
        {
            decimal itcIgst = DecimalConverter.ToDecimal(PurchaseTotalIGSTITCReader.Get(objData));
            decimal itcCgst = DecimalConverter.ToDecimal(PurchaseTotalCentralGSTITCReader.Get(objData));
            decimal itcSgst = DecimalConverter.ToDecimal(PurchaseTotalStateGSTITCReader.Get(objData));
            decimal itcCess = DecimalConverter.ToDecimal(PurchaseTotalCessITCReader.Get(objData));
            decimal itemIgst = DecimalConverter.ToDecimal(PurchaseIGSTReader.Get(objData));
            decimal itemCgst = DecimalConverter.ToDecimal(PurchaseCentralIGSTReader.Get(objData));
            decimal itemSgst = DecimalConverter.ToDecimal(PurchaseStateUTGSTReader.Get(objData));
            decimal itemCess = DecimalConverter.ToDecimal(PurchaseCessReader.Get(objData));

            ItemwisePurchaseRepHSNCodeWriter.Set(itemwisePurchaseRegisterRep, PurchaseHSNCodeReader.Get(objData));
            ItemwisePurchaseRepInvoiceValueWriter.Set(itemwisePurchaseRegisterRep, PurchaseTotalInvoiceValueReader.Get(objData));
            ItemwisePurchaseRepTaxableamtWriter.Set(itemwisePurchaseRegisterRep, PurchaseTaxableValueReader.Get(objData));
            ItemwisePurchaseRepIGSTRateWriter.Set(itemwisePurchaseRegisterRep, PurchaseIGSTRateReader.Get(objData));
            ItemwisePurchaseRepIGSTAmountWriter.Set(itemwisePurchaseRegisterRep, itemIgst);
            ItemwisePurchaseRepCGSTRateWriter.Set(itemwisePurchaseRegisterRep, PurchaseCGSTRateReader.Get(objData));
            ItemwisePurchaseRepCGSTAmountWriter.Set(itemwisePurchaseRegisterRep, itemCgst);
            ItemwisePurchaseRepSGSTRateWriter.Set(itemwisePurchaseRegisterRep, PurchaseSGSTRateReader.Get(objData));
            ItemwisePurchaseRepSGSTAmountWriter.Set(itemwisePurchaseRegisterRep, itemSgst);
            ItemwisePurchaseRepCESSRateWriter.Set(itemwisePurchaseRegisterRep, PurchaseCessRateReader.Get(objData));
            ItemwisePurchaseRepCessAmountWriter.Set(itemwisePurchaseRegisterRep, itemCess);
            ItemwisePurchaseRepCompanyIdWriter.Set(itemwisePurchaseRegisterRep, CompanyId);
            ItemwisePurchaseRepFinancialPeriodWriter.Set(itemwisePurchaseRegisterRep, EndPeriod);
            ItemwisePurchaseRepMonthIdWriter.Set(itemwisePurchaseRegisterRep, monthId);
            ItemwisePurchaseRepFinancialYearWriter.Set(itemwisePurchaseRegisterRep, FinancialYear);
            string sGSTStateCode = TextConverter.ToText(PurchasePartyTaxPayerTypeReader.Get(objData));
            sGSTStateCode = sGSTStateCode != "" ? sGSTStateCode : MessageCatalog.cur(24652);
            ItemwisePurchaseRepSupplyTypeWriter.Set(itemwisePurchaseRegisterRep, IntegerConverter.ToInt(sGSTStateCode));
            ItemwisePurchaseRepGoodsorServiceWriter.Set(itemwisePurchaseRegisterRep, UpperCaseConverter.ToUpper(PurchaseGoodsOrServiceReader.Get(objData)));
            ItemwisePurchaseRepItemCodeWriter.Set(itemwisePurchaseRegisterRep, TextConverter.ToText(PurchaseItemCodeReader.Get(objData)));
            ItemwisePurchaseRepNoOfInvoicesWriter.Set(itemwisePurchaseRegisterRep, ConfigValues.cum(12744));
            ItemwisePurchaseRepQuantityWriter.Set(itemwisePurchaseRegisterRep, PurchaseQuantityReader.Get(objData));
            ItemwisePurchaseRepItemNameWriter.Set(itemwisePurchaseRegisterRep, PurchaseItemNameReader.Get(objData));
            ItemwisePurchaseRepITCEligibilityWriter.Set(itemwisePurchaseRegisterRep, PurchaseITCEligibilityReader.Get(objData));
            ItemwisePurchaseRepITCIGSTWriter.Set(itemwisePurchaseRegisterRep, itcIgst == decimal.Zero ? itemIgst : itcIgst);
            ItemwisePurchaseRepITCCGSTWriter.Set(itemwisePurchaseRegisterRep, itcCgst == decimal.Zero ? itemCgst : itcCgst);
            ItemwisePurchaseRepITCSGSTWriter.Set(itemwisePurchaseRegisterRep, itcSgst == decimal.Zero ? itemSgst : itcSgst);
            ItemwisePurchaseRepITCCessWriter.Set(itemwisePurchaseRegisterRep, itcCess == decimal.Zero ? itemCess : itcCess);
            if (MasterId == 0)
            {
                MasterId = PurchaseDataValidator.ValidatePurchaseData(this, objData);
            }
            ItemwisePurchaseRepGstRateWriter.Set(itemwisePurchaseRegisterRep, DecimalConverter.ToDecimal(PurchaseCGSTRateReader.Get(objData)) + DecimalConverter.ToDecimal(PurchaseIGSTRateReader.Get(objData)) + DecimalConverter.ToDecimal(PurchaseSGSTRateReader.Get(objData)));
            // This sum uses the already converted item amounts, which equal the values
            // FillPurchaseRegister reads directly, so both methods add the same figure per row.
            modTaxableValue = modTaxableValue + PurchaseTaxableValueReader.Get(objData) + itemIgst + itemCgst + itemSgst + itemCess;
            modCGST = modCGST + DecimalConverter.ToDecimal(PurchaseTotalInvoiceValueReader.Get(objData));
            modSGST = modSGST + DecimalConverter.ToDecimal(PurchaseTaxableValueReader.Get(objData));
            modIGST = modIGST + DecimalConverter.ToDecimal(PurchaseIGSTReader.Get(objData)) + DecimalConverter.ToDecimal(PurchaseCentralIGSTReader.Get(objData)) + DecimalConverter.ToDecimal(PurchaseStateUTGSTReader.Get(objData)) + DecimalConverter.ToDecimal(PurchaseCessReader.Get(objData));
            ItemwisePurchaseRepAdder.AddGST_ItemwisePurchaseRegister_Rep(this);
        }
    }
}
