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
        private void FillSaleItemwiseRegister(GST_PushDataSale objData, ref decimal modTaxableValue, ref decimal modCGST, ref decimal modSGST, ref decimal modIGST)
        {
            // Copies the sale fields onto the single pending itemwise row. The same instance is
            // reused until AddGST_ItemwiseSaleRegister_Rep swaps in a new one, so any field not
            // set here keeps its value from the previous record.
            Holder266.jfg(itemwiseSaleRegisterRep, SaleFieldReader1.esf(objData));
            Holder263.jfa(itemwiseSaleRegisterRep, Marker365.ien(objData));
            Holder260.jeu(itemwiseSaleRegisterRep, SingletonHolder187.kgw(objData));
            Holder257.jeo(itemwiseSaleRegisterRep, Marker303.hzt(objData));
            Holder254.jei(itemwiseSaleRegisterRep, SingletonHolder031.juw(objData));
            Holder251.jec(itemwiseSaleRegisterRep, Marker241.huz(objData));
            Holder248.jdw(itemwiseSaleRegisterRep, SaleFieldReader2.fgz(objData));
            Holder245.jdq(itemwiseSaleRegisterRep, Marker179.hqf(objData));
            SingletonHolder1122.lir(itemwiseSaleRegisterRep, SaleFieldReader3.flr(objData));
            SingletonHolder392.kwq(itemwiseSaleRegisterRep, CompanyId);
            SingletonHolder236.kkq(itemwiseSaleRegisterRep, EndPeriod);
            SingletonHolder080.jyq(itemwiseSaleRegisterRep, monthId);
            Holder362.jmq(itemwiseSaleRegisterRep, FinancialYear);
            Holder242.jdk(itemwiseSaleRegisterRep, (short)ConfigValues.cum(12532));
            Holder239.jde(itemwiseSaleRegisterRep, Marker238.hut(SaleFieldReader4.gnx(objData)));
            Holder236.jcy(itemwiseSaleRegisterRep, SaleFieldReader5.gjf(objData));
            Holder233.jcs(itemwiseSaleRegisterRep, SaleFieldReader6.fcl(objData));
            Holder230.jcm(itemwiseSaleRegisterRep, SaleFieldReader7.esx(objData));
            // The taxable running total takes the value that is also added to modSGST below, plus
            // the four values that are also summed into modIGST. Example: 100 plus 5, 0, 0 and 0
            // adds 105.
            modTaxableValue = modTaxableValue + SaleFieldReader8.fzu(objData) + DecimalConverter.gem(SingletonHolder187.kgw(objData)) + DecimalConverter.gem(SingletonHolder031.juw(objData)) + DecimalConverter.gem(SaleFieldReader2.fgz(objData)) + DecimalConverter.gem(SaleFieldReader3.flr(objData));
            string sGSTStateCode = TextConverter.edr(SingletonHolder025.juk(objData));
            // An empty state code falls back to a catalog default, so the state field is always
            // set, even for records that carry no code.
            sGSTStateCode = sGSTStateCode != "" ? sGSTStateCode : MessageCatalog.cur(24652);
            Holder227.jcg(itemwiseSaleRegisterRep, Marker427.ijh(sGSTStateCode));
            // Which catalog text is stored depends on comparing the sum of three record values
            // with zero.
            Holder224.jca(itemwiseSaleRegisterRep, Holder313.jiw(Marker365.ien(objData) + Marker303.hzt(objData) + Marker241.huz(objData), decimal.Zero) ? MessageCatalog.cur(24713) : MessageCatalog.cur(24702));
            modCGST = modCGST + DecimalConverter.gem(Marker117.hll(objData));
            modSGST = modSGST + DecimalConverter.gem(SaleFieldReader8.fzu(objData));
            modIGST = modIGST + DecimalConverter.gem(SingletonHolder187.kgw(objData)) + DecimalConverter.gem(SingletonHolder031.juw(objData)) + DecimalConverter.gem(SaleFieldReader2.fgz(objData)) + DecimalConverter.gem(SaleFieldReader3.flr(objData));
            // Only the first record of a batch sets MasterId. Later rows reuse it until something
            // resets it to zero.
            if (MasterId == 0)
            {
                MasterId = ValidateSale((TransactionType)ConfigValues.cum(12536), objData);
            }
            Holder221.jbu(this);
        }

        /// <summary>
        /// The mapped report is held by SaleChild, so a new instance is created to keep the next
        /// fill from writing into it.
        /// </summary>
        public void AddGST_SaleRegisterMaster_Rep()
        {
            EntityMapper.AddObjToParent(SaleChild, SaleRegisterReport);
            SaleRegisterReport = new GST_SaleRegisterMaster_Rep();
        }

        /// <summary>
        /// The itemwise row is attached under the id SaleChild currently resolves to, so SaleChild
        /// must already hold the matching master.
        /// </summary>
        public void AddGST_ItemwiseSaleRegister_Rep()
        {
            ChildEntityAdder.AddObjToChild(EntityIdResolver.Resolve(SaleChild), itemwiseSaleRegisterRep);
            itemwiseSaleRegisterRep = new GST_ItemwiseSaleRegister_Rep();
        }

        /// <summary>
        /// Moves the finished child into the batch that InsertSaleRegister_Rep serializes, then
        /// starts an empty one.
        /// </summary>
        public void AddSaleRegisterRecord_Rep()
        {
            SaleChildren.Add(SaleChild);
            SaleChild = new EntityPChild();
        }

        /// <summary>
        /// Serializes all queued sale children and sends them in one call. The loop runs again only
        /// while retryResult equals the configured retry value.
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
                    // Serialized on every attempt, so a retry sends whatever SaleChildren holds at
                    // that moment.
                    byte[] buffer = EntityListSerializer.Serialize(SaleChildren);
                    bool isCheckGST_SaleReg_Duplicate = DatabaseSelector.SelectDatabase(remoteClient, bll_UtilFunction.ClientDBName);
                    isOk = Marker122.hlv(remoteClient, buffer, ref webexception);
                    // Reached only if the send call returns without throwing. On an exception the
                    // connection is not closed here.
                    ConnectionCloser.CloseConnection(remoteClient);
                }
                catch (System.Net.Sockets.SocketException)
                {
                    // The user's answer decides whether the loop runs again. One answer is mapped
                    // to a configured value. Any other answer goes to the network error handler.
                    retryResult = RetryPromptService.ShowRetryPrompt(this);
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
                    DialogResult msgrlt4 = ExceptionDialog.ShowException(this, exs, MessageCatalog.cur(7902));
                    break;
                }
                // Success leaves the loop at once, whatever retryResult holds.
                break;

            } while ((int)retryResult == ConfigValues.cum(12552));

            return isOk;
        }

        #endregion

        #region Public_Member 
        /// <summary>
        /// Errors from the batch checks return at once, with LstErrOut holding a single entry and
        /// nothing loaded. Per-record errors are gathered in dom and handed back only at the end.
        /// </summary>
        public void PushPurchaseData(List<GST_PushDataPurchase> LstData, int _Fyear, int _MonthId, out List<Push_ErrorList> LstErrOut, out bool result)
        {
            LstErrOut = new List<Push_ErrorList>();
            dom = new List<Push_ErrorList>();
            // result starts from a configured value. Each failed record overwrites it with another
            // configured value, and the final push step can set it again.
            result = ConfigValues.cum(12556) != 0;

            // Batch size, financial year and month are checked in order, and only the first
            // failure is reported.
            if (LstData.Count > ConfigValues.cum(12560))
            {
                Push_ErrorList objErrInner = new Push_ErrorList();
                SingletonHolder389.kwk(objErrInner, MessageCatalog.cur(23732));
                LstErrOut.Add(objErrInner);
                return;
            }
            else if (IntConverter.eil(_Fyear.ToString()) != ConfigValues.cum(12564))
            {
                Push_ErrorList objErrInner = new Push_ErrorList();
                SingletonHolder389.kwk(objErrInner, MessageCatalog.cur(23809));
                LstErrOut.Add(objErrInner);
                return;
            }
            else if ((_MonthId > ConfigValues.cum(12568)) || (_MonthId == 0))
            {
                Push_ErrorList objErrInner = new Push_ErrorList();
                SingletonHolder389.kwk(objErrInner, MessageCatalog.cur(23834));
                LstErrOut.Add(objErrInner);
                return;
            }

            LoadRegistrationSettings();
            LoadStateTable();
            string pActionPointMsg1 = MessageCatalog.cur(25408);
            DateTime date = Holder201.jag();
            Holder025.imr(string.Concat(pActionPointMsg1, Holder087.irm(ref date)));
            // These become the company, period, year and month that every register row filled in
            // this call is stamped with.
            CompanyId = ConfigValues.cum(12572);
            EndPeriod = ConfigValues.cum(12576);
            FinancialYear = _Fyear;
            monthId = _MonthId;

            // All pending children and register entities are recreated, so nothing from an earlier
            // call is carried into this batch.
            currentRecord = new EntityPChild();
            PartyChildren = new List<EntityPChild>();

            SaleChild = new EntityPChild();
            SaleChildren = new List<EntityPChild>();

            purchaseRegisterMaster = new GST_2purchaseregistermaster();
            itemwisePurchaseRegister = new GST_2itemwisepurchaseregister();
            purchaseRegisterMasterRep = new GST_2PurchaseRegisterMaster_Rep();
            itemwisePurchaseRegisterRep = new GST_2ItemwisePurchaseRegister_Rep();

            // Ordering by party code keeps each party's records next to each other while rows are
            // accumulated into shared pending entities.
            var itmPopLstData = (from itmPopLstResult in LstData
                                 orderby itmPopLstResult.PartyCode
                                 select itmPopLstResult).AsEnumerable<GST_PushDataPurchase>().ToList();

            foreach (var objData in itmPopLstData)
            {
                string m_sParty_Code = TextTrimmer.Trim(TextConverter.edr(Holder296.jho(objData)));
                string m_sParty_GSTNo = TextTrimmer.Trim(TextConverter.edr(Holder389.jos(objData)));
                string m_sParty_PinCode = TextTrimmer.Trim(TextConverter.edr(Holder395.jpe(objData)));
                string m_sParty_Type = TextConverter.edr(Holder416.jqu(objData)) == string.Empty ? MessageCatalog.cur(24662) : TextConverter.edr(Holder416.jqu(objData));

                // The record reference must parse to a nonzero number no larger than the
                // configured limit. Otherwise the record is logged and skipped.
                if (IntConverter.eil(TextTrimmer.Trim(TextConverter.edr(Holder206.jaq(objData)))) == 0 || IntConverter.eil(TextTrimmer.Trim(Holder206.jaq(objData))) > ConfigValues.cum(12580))
                {
                    Push_ErrorList objErrInner = new Push_ErrorList();
                    ErrorReferenceSetter.ewz(objErrInner, Holder206.jaq(objData));
                    Holder301.jhy(objErrInner, Holder296.jho(objData));
                    SingletonHolder389.kwk(objErrInner, MessageCatalog.cur(23995));
                    dom.Add(objErrInner);
                    result = ConfigValues.cum(12584) != 0;
                }
                else if (!(TryLoadPartyDetails(objData)))
                {
                    result = ConfigValues.cum(12588) != 0;
                }
                else
                {
                    // Records whose state text matches this catalog value must also carry a
                    // nonzero number in a second field. If they do not, the record is skipped with
                    // continue.
                    if (TextConverter.edr(Holder413.jqo(objData)) == MessageCatalog.cur(24085))
                    {
                        if (IntConverter.eil(TextTrimmer.Trim(TextConverter.edr(Holder410.jqi(objData)))) == 0)
                        {
                            Push_ErrorList objErrInner = new Push_ErrorList();
                            ErrorReferenceSetter.ewz(objErrInner, Holder206.jaq(objData));
                            Holder301.jhy(objErrInner, Holder296.jho(objData));
                            SingletonHolder389.kwk(objErrInner, MessageCatalog.cur(25473));
                            dom.Add(objErrInner);
                            result = ConfigValues.cum(12592) != 0;
                            continue;
                        }
                    }

                    // A false result from the period check marks the batch as failed, and that
                    // record is not processed further.
                    if (!(IsDateOutOfPeriod(objData)))
                    {
                        result = ConfigValues.cum(12596) != 0;
                    }
                    else if (Marker238.hut(m_sParty_Type) == MessageCatalog.cur(25512) || Marker238.hut(m_sParty_Type) == MessageCatalog.cur(24665))
                    {
                        string sVendorCode = TextTrimmer.Trim(TextConverter.edr(Holder404.jpw(objData)));
                        // A vendor code that parses to zero or above the limit cannot be used to
                        // create a party master, so the record is rejected.
                        if (IntConverter.eil(sVendorCode) == 0 || IntConverter.eil(sVendorCode) > ConfigValues.cum(12600))
                        {
                            Push_ErrorList objErrInner = new Push_ErrorList();
                            ErrorReferenceSetter.ewz(objErrInner, Holder206.jaq(objData));
                            Holder301.jhy(objErrInner, Holder296.jho(objData));
                            SingletonHolder389.kwk(objErrInner, MessageCatalog.cur(25517));
                            dom.Add(objErrInner);
                            result = ConfigValues.cum(12604) != 0;
                        }
                        else
                        {
                            // A GSTIN value that parses above one bound but below another is
                            // rejected as malformed.
                            if (IntConverter.eil(TextTrimmer.Trim(TextConverter.edr(Holder389.jos(objData)))) > ConfigValues.cum(12608))
                            {
                                if (IntConverter.eil(TextTrimmer.Trim(TextConverter.edr(Holder389.jos(objData)))) < ConfigValues.cum(12612))
                                {
                                    Push_ErrorList objErrInner = new Push_ErrorList();
                                    ErrorReferenceSetter.ewz(objErrInner, Holder206.jaq(objData));
                                    Holder301.jhy(objErrInner, Holder296.jho(objData));
                                    SingletonHolder389.kwk(objErrInner, MessageCatalog.cur(22456));
                                    dom.Add(objErrInner);
                                    result = ConfigValues.cum(12616) != 0;
                                    continue;
                                }
                            }

                            // When the GSTIN value parses to exactly the configured value, it must
                            // also pass the numeric check.
                            if (IntConverter.eil(TextTrimmer.Trim(TextConverter.edr(Holder389.jos(objData)))) == ConfigValues.cum(12620))
                            {
                                if (!(NumericChecker.dyx(this, TextTrimmer.Trim(TextConverter.edr(Holder389.jos(objData))), "", "")))
                                {
                                    Push_ErrorList objErrInner = new Push_ErrorList();
                                    ErrorReferenceSetter.ewz(objErrInner, Holder206.jaq(objData));
                                    Holder301.jhy(objErrInner, Holder296.jho(objData));
                                    SingletonHolder389.kwk(objErrInner, MessageCatalog.cur(22456));
                                    dom.Add(objErrInner);
                                    result = ConfigValues.cum(12624) != 0;
                                    continue;
                                }
                            }

                            // A required field must be non-empty and pass the code check before a
                            // party master is built.
                            if (TextConverter.edr(SingletonHolder083.jyw(objData)) == string.Empty)
                            {
                                Push_ErrorList objErrInner = new Push_ErrorList();
                                ErrorReferenceSetter.ewz(objErrInner, Holder206.jaq(objData));
                                Holder301.jhy(objErrInner, Holder296.jho(objData));
                                SingletonHolder389.kwk(objErrInner, MessageCatalog.cur(25562));
                                dom.Add(objErrInner);
                                result = ConfigValues.cum(12628) != 0;
                            }
                            else if (!(CodeValidator.enf(this, SingletonHolder083.jyw(objData))))
                            {
                                Push_ErrorList objErrInner = new Push_ErrorList();
                                ErrorReferenceSetter.ewz(objErrInner, Holder206.jaq(objData));
                                Holder301.jhy(objErrInner, Holder296.jho(objData));
                                SingletonHolder389.kwk(objErrInner, MessageCatalog.cur(25603));
                                dom.Add(objErrInner);
                                result = ConfigValues.cum(12632) != 0;
                            }
                            else
                            {
                                // This optional field is checked only when present. A failure logs
                                // the record and skips it without changing result.
                                if (TextConverter.edr(Holder377.jnu(objData)) != "")
                                {
                                    if (!(CodeValidator.enf(this, TextTrimmer.Trim(Holder377.jnu(objData)))))
                                    {
                                        Push_ErrorList objErrInner = new Push_ErrorList();
                                        ErrorReferenceSetter.ewz(objErrInner, Holder206.jaq(objData));
                                        Holder301.jhy(objErrInner, Holder296.jho(objData));
                                        SingletonHolder389.kwk(objErrInner, MessageCatalog.cur(25648));
                                        dom.Add(objErrInner);
                                        continue;
                                    }
                                }

                                GST_PushPartyMaster objPushPartyMaster = new GST_PushPartyMaster();
                                Holder398.jpq(objPushPartyMaster, Holder404.jpw(objData));
                                SingletonHolder1152.lix(objPushPartyMaster, Holder389.jos(objData));
                                SingletonHolder239.kkw(objPushPartyMaster, SingletonHolder395.kww(objData));
                                Holder365.jmw(objPushPartyMaster, SingletonHolder083.jyw(objData));
                                Holder401.jpk(objPushPartyMaster, Holder386.jom(objData));
                                Holder392.joy(objPushPartyMaster, Holder395.jpe(objData));
                                // The flag is set only when at least one of the two identity
                                // fields is non-empty.
                                if (TextTrimmer.Trim(Holder389.jos(objData)) != "" || TextTrimmer.Trim(Holder386.jom(objData)) != "")
                                {
                                    Holder383.jog(objPushPartyMaster, ConfigValues.cum(12636));
                                }

                                // The creation routine depends on the global party master type.
                                // The register is filled only if creation succeeded and dot, set
                                // during creation, exceeds the configured floor.
                                if ((ApplicationRegistration_DALC.GlobalPartyMasterType == default(PartyMasterType)
                                        ? Holder093.iry(this, objPushPartyMaster, ConfigValues.cum(12652), ConfigValues.cum(12656) != 0)
                                        : Holder091.iru(this, objPushPartyMaster, ConfigValues.cum(12640), ConfigValues.cum(12644), ConfigValues.cum(12648) != 0))
                                    && dot > ConfigValues.lju(12660))
                                {
                                    BuildPurchaseRegisterMaster(objData);

                                    // Totals and MasterId are copied after the register is built,
                                    // so they reflect this record.
                                    Holder293.jhi(purchaseRegisterMaster, runningTotal);
                                    Holder290.jhc(purchaseRegisterMaster, cgstAmount);
                                    Holder287.jgw(purchaseRegisterMaster, sgstAmount);
                                    Holder284.jgq(purchaseRegisterMaster, doc);
                                    Holder281.jgk(purchaseRegisterMaster, MasterId);
                                }
                            }
                        }
                    }
                    else if (Marker238.hut(m_sParty_Type) == MessageCatalog.cur(24655) || Marker238.hut(m_sParty_Type) == MessageCatalog.cur(24662))
                    {
                        // An unknown party, or a party code above the limit, rejects the record.
                        // Lookup uses only the code or the code, GSTIN and pin code, depending on
                        // the master type.
                        if ((ApplicationRegistration_DALC.GlobalPartyMasterType == default(PartyMasterType)
                                ? GetPartyId(m_sParty_Code) == ConfigValues.cum(12672)
                                : FindPartyIdByKeys(m_sParty_Code, m_sParty_GSTNo, m_sParty_PinCode) == ConfigValues.cum(12668))
                            || IntConverter.eil(m_sParty_Code) > ConfigValues.cum(12676))
                        {
                            Push_ErrorList objErrInner = new Push_ErrorList();
                            ErrorReferenceSetter.ewz(objErrInner, Holder206.jaq(objData));
                            ErrorDetailSetter.enl(objErrInner, Holder380.joa(objData));
                            SingletonHolder389.kwk(objErrInner, MessageCatalog.cur(24038));
                            dom.Add(objErrInner);
                            result = ConfigValues.cum(12680) != 0;
                        }
                        else
                        {
                            // Same optional check as for new vendors. A failure skips the record
                            // without touching result.
                            if (TextConverter.edr(Holder377.jnu(objData)) != "")
                            {
                                if (!(CodeValidator.enf(this, TextTrimmer.Trim(Holder377.jnu(objData)))))
                                {
                                    Push_ErrorList objErrInner = new Push_ErrorList();
                                    ErrorReferenceSetter.ewz(objErrInner, Holder206.jaq(objData));
                                    Holder301.jhy(objErrInner, Holder296.jho(objData));
                                    SingletonHolder389.kwk(objErrInner, MessageCatalog.cur(25648));
                                    dom.Add(objErrInner);
                                    continue;
                                }
                            }

                            if (!(ProcessRepPurchase(objData)))
                            {
                                result = ConfigValues.cum(12684) != 0;
                            }
                            else
                            {
                                BuildPurchaseRegisterMaster(objData);

                                Holder293.jhi(purchaseRegisterMaster, runningTotal);
                                Holder290.jhc(purchaseRegisterMaster, cgstAmount);
                                Holder287.jgw(purchaseRegisterMaster, sgstAmount);
                                Holder284.jgq(purchaseRegisterMaster, doc);
                                Holder281.jgk(purchaseRegisterMaster, MasterId);
                            }
                        }
                    }
                }
            }

            // Pending purchase and sale rows are flushed only if their resolved id exceeds the
            // configured value. Empty batches therefore skip these steps.
            if (Marker232.huh(EntityIdResolver.Resolve(currentRecord)) > ConfigValues.cum(12688))
            {
                Holder278.jge(this);
                Holder275.jfy(this);
            }

            if (Marker232.huh(EntityIdResolver.Resolve(SaleChild)) > ConfigValues.cum(12692))
            {
                Holder272.jfs(this);
                Holder269.jfm(this);
            }

            // Either of the two upload steps succeeding counts as success. When both fail, the
            // message from dns is logged.
            if (Marker046.hfz(this, out dns))
            {
                FirstPushDone = ConfigValues.cum(12696) != 0;
            }
            if (SecondaryUploadStep.hbh(this, out dns))
            {
                IsSaveRequired = ConfigValues.cum(12700) != 0;
            }
            if (FirstPushDone || IsSaveRequired)
            {
                result = ConfigValues.cum(12704) != 0;
            }
            else
            {
                Holder025.imr(Holder111.iti(dns));
            }
            LstErrOut = dom;
            // runningTotal is shared state, so it is cleared here to keep the next call from
            // starting with this batch's sum.
            runningTotal = default(decimal);
            Holder025.imr(MessageCatalog.cur(25677));
        }

        /// <summary>
        /// Creates the vendor, the GSTIN and the unit masters in that order. Each step runs only if
        /// the one before it succeeded, and result is changed only after all three succeed.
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

            string gstinPrefix = MessageCatalog.cur(22163);
            // The upper bound of Random.Next is exclusive, so the suffix is always below the
            // second configured value.
            int randomNumber = RandomGenerator.Next(ConfigValues.cum(12716), ConfigValues.cum(12720));
            AutoGeneratedGstin = string.Concat(gstinPrefix, randomNumber.ToString());
            VendorFieldWriter.emz(vendorMaster, TextTrimmer.Trim(Holder404.jpw(objPartyMaster)));
            Marker226.htv(vendorMaster, string.Concat(TextTrimmer.Trim(Holder404.jpw(objPartyMaster)), MessageCatalog.cur(22172), AutoGeneratedGstin, MessageCatalog.cur(22177)));
            Marker164.hpb(vendorMaster, AutoGeneratedGstin);
            Marker102.hkh(vendorMaster, ConfigValues.cum(12724));

            // Same rule as the push party master. The flag is one when either identity field is
            // non-empty, and zero otherwise.
            if (TextTrimmer.Trim(Holder389.jos(objPartyMaster)) != "" || TextTrimmer.Trim(Holder386.jom(objPartyMaster)) != "")
            {
                Marker350.idj(vendorMaster, decimal.One);
            }
            else
            {
                Marker350.idj(vendorMaster, decimal.Zero);
            }

            Marker040.hfn(this);
            Holder115.itq(this);

            if (Holder113.itm(this, out dns))
            {
                PurchaseChild = new EntityPChild();
                partyChildren = new List<EntityPChild>();
                PartyMasterBll = new PartyMaster_BLL();
                partyChildren = new List<EntityPChild>();

                // The id from the vendor save becomes the foreign key of both the GSTIN master and
                // the unit master.
                VendorGSTIN_No = Holder133.iva(Holder135.ive(dns));
                GstinFieldWriter1.gwd(vendorGstinMaster, Holder428.jrs(objPartyMaster));
                GstinFieldWriter2.fyq(vendorGstinMaster, VendorGSTIN_No);
                GstinFieldWriter3.fty(vendorGstinMaster, ConfigValues.cum(12728));
                GstinFieldWriter4.fpg(vendorGstinMaster, ConfigValues.cum(12732));
                SingletonHolder0482.lds(vendorGstinMaster, Holder389.jos(objPartyMaster));
                SingletonHolder172.kfs(vendorGstinMaster, Holder386.jom(objPartyMaster));

                SingletonHolder016.jts(this);
                Holder115.itq(this);

                if (Holder113.itm(this, out dns))
                {
                    PurchaseChild = new EntityPChild();
                    partyChildren = new List<EntityPChild>();
                    PartyMasterBll = new PartyMaster_BLL();
                    partyChildren = new List<EntityPChild>();

                    // dot takes the id from the GSTIN save. PushPurchaseData compares it against a
                    // floor before filling a register.
                    dot = Holder133.iva(Holder135.ive(dns));
                    UnitFieldWriter.dyl(vendorUnitMaster, MessageCatalog.cur(22182));
                    Holder203.jak(vendorUnitMaster, VendorGSTIN_No);
                    Holder131.iuw(vendorUnitMaster, Holder133.iva(Holder135.ive(dns)));

                    Holder117.itu(this);
                    Holder115.itq(this);

                    if (Holder113.itm(this, out dns))
                    {
                        result = ConfigValues.cum(12736) != 0;
                    }
                }
                else
                {
                    Holder025.imr(Holder111.iti(dns));
                }
            }
            return result;
        }

        #endregion

        /// <summary>
        /// A primary tax value of zero falls back to the matching item value. Example: primary 0
        /// and item 18 store 18, while primary 5 and item 18 store 5.
        /// </summary>
        private void FillPurchaseRegister(GST_PushDataPurchase objData, ref decimal modTaxableValue, ref decimal modCGST, ref decimal modSGST, ref decimal modIGST)
        {
            decimal primaryTax1 = DecimalConverter.gem(SingletonHolder401.kxi(objData));
            decimal primaryTax2 = DecimalConverter.gem(SingletonHolder245.kli(objData));
            decimal primaryTax3 = DecimalConverter.gem(SingletonHolder089.jzi(objData));
            decimal primaryTax4 = DecimalConverter.gem(Holder371.jni(objData));
            decimal itemTax1 = DecimalConverter.gem(SingletonHolder005.jsw(objData));
            decimal itemTax2 = DecimalConverter.gem(SingletonHolder002.jsq(objData));
            decimal itemTax3 = DecimalConverter.gem(Holder437.jsk(objData));
            decimal itemTax4 = DecimalConverter.gem(Holder434.jse(objData));

            SingletonHolder272.knk(itemwisePurchaseRegister, Holder380.joa(objData));
            SingletonHolder269.kne(itemwisePurchaseRegister, SingletonHolder011.jti(objData));
            SingletonHolder266.kmy(itemwisePurchaseRegister, SingletonHolder008.jtc(objData));
            SingletonHolder263.kms(itemwisePurchaseRegister, SingletonHolder095.jzu(objData));
            SingletonHolder260.kmm(itemwisePurchaseRegister, itemTax1);
            SingletonHolder257.kmg(itemwisePurchaseRegister, SingletonHolder098.kaa(objData));
            SingletonHolder254.kma(itemwisePurchaseRegister, itemTax2);
            SingletonHolder251.klu(itemwisePurchaseRegister, Holder209.jaw(objData));
            Holder212.jbc(itemwisePurchaseRegister, itemTax3);
            SingletonHolder167.kfi(itemwisePurchaseRegister, SingletonHolder170.kfo(objData));
            SingletonHolder164.kfc(itemwisePurchaseRegister, itemTax4);
            SingletonHolder161.kew(itemwisePurchaseRegister, CompanyId);
            SingletonHolder158.keq(itemwisePurchaseRegister, EndPeriod);
            SingletonHolder155.kek(itemwisePurchaseRegister, monthId);
            SingletonHolder152.kee(itemwisePurchaseRegister, FinancialYear);
            string sGSTStateCode = TextConverter.edr(Holder413.jqo(objData));
            sGSTStateCode = sGSTStateCode != "" ? sGSTStateCode : MessageCatalog.cur(24652);
            SingletonHolder149.kdy(itemwisePurchaseRegister, Marker427.ijh(sGSTStateCode));
            SingletonHolder143.kdm(itemwisePurchaseRegister, Marker238.hut(SingletonHolder146.kds(objData)));
            SingletonHolder137.kda(itemwisePurchaseRegister, SingletonHolder140.kdg(objData));
            SingletonHolder131.kco(itemwisePurchaseRegister, TextConverter.edr(SingletonHolder134.kcu(objData)));
            SingletonHolder128.kci(itemwisePurchaseRegister, ConfigValues.cum(12740));
            SingletonHolder122.kbw(itemwisePurchaseRegister, SingletonHolder125.kcc(objData));
            SingletonHolder1182.ljd(itemwisePurchaseRegister, TextTrimmer.Trim(SingletonHolder119.kbq(objData)));
            SingletonHolder242.klc(itemwisePurchaseRegister, SingletonHolder398.kxc(objData));
            Holder368.jnc(itemwisePurchaseRegister, SingletonHolder086.jzc(objData));
            SingletonHolder116.kbk(itemwisePurchaseRegister, primaryTax1 == decimal.Zero ? itemTax1 : primaryTax1);
            SingletonHolder113.kbe(itemwisePurchaseRegister, primaryTax2 == decimal.Zero ? itemTax2 : primaryTax2);
            SingletonHolder110.kay(itemwisePurchaseRegister, primaryTax3 == decimal.Zero ? itemTax3 : primaryTax3);
            SingletonHolder104.kam(itemwisePurchaseRegister, primaryTax4 == decimal.Zero ? itemTax4 : primaryTax4);
            // MasterId is resolved once per batch, from the first record that reaches this point.
            if (MasterId == 0)
            {
                MasterId = SingletonHolder101.kag(this, objData);
            }
            SingletonHolder014.jto(itemwisePurchaseRegister, DecimalConverter.gem(SingletonHolder098.kaa(objData)) + DecimalConverter.gem(SingletonHolder095.jzu(objData)) + DecimalConverter.gem(Holder209.jaw(objData)));
            // Adds the value that also goes to modSGST and the four values that also go to
            // modIGST. Example: 50 plus 9, 0, 0 and 0 adds 59.
            modTaxableValue = modTaxableValue + SingletonHolder008.jtc(objData) + DecimalConverter.gem(SingletonHolder005.jsw(objData)) + DecimalConverter.gem(SingletonHolder002.jsq(objData)) + DecimalConverter.gem(Holder437.jsk(objData)) + DecimalConverter.gem(Holder434.jse(objData));
            modCGST = modCGST + DecimalConverter.gem(SingletonHolder011.jti(objData));
            modSGST = modSGST + DecimalConverter.gem(SingletonHolder008.jtc(objData));
            modIGST = modIGST + DecimalConverter.gem(SingletonHolder005.jsw(objData)) + DecimalConverter.gem(SingletonHolder002.jsq(objData)) + DecimalConverter.gem(Holder437.jsk(objData)) + DecimalConverter.gem(Holder434.jse(objData));
            Holder431.jry(this);
        }

        /// <summary>
        /// Mirrors FillPurchaseRegister for the report entity, with the same fallback from primary
        /// to item tax values.
        /// </summary>
        private void FillPurchaseItemwiseRegister(GST_PushDataPurchase objData, ref decimal modTaxableValue, ref decimal modCGST, ref decimal modSGST, ref decimal modIGST)
        {
            decimal primaryTax1 = DecimalConverter.gem(SingletonHolder401.kxi(objData));
            decimal primaryTax2 = DecimalConverter.gem(SingletonHolder245.kli(objData));
            decimal primaryTax3 = DecimalConverter.gem(SingletonHolder089.jzi(objData));
            decimal primaryTax4 = DecimalConverter.gem(Holder371.jni(objData));
            decimal itemTax1 = DecimalConverter.gem(SingletonHolder005.jsw(objData));
            decimal itemTax2 = DecimalConverter.gem(SingletonHolder002.jsq(objData));
            decimal itemTax3 = DecimalConverter.gem(Holder437.jsk(objData));
            decimal itemTax4 = DecimalConverter.gem(Holder434.jse(objData));

            SingletonHolder428.kzk(itemwisePurchaseRegisterRep, Holder380.joa(objData));
            SingletonHolder425.kze(itemwisePurchaseRegisterRep, SingletonHolder011.jti(objData));
            SingletonHolder422.kyy(itemwisePurchaseRegisterRep, SingletonHolder008.jtc(objData));
            SingletonHolder419.kys(itemwisePurchaseRegisterRep, SingletonHolder095.jzu(objData));
            SingletonHolder416.kym(itemwisePurchaseRegisterRep, itemTax1);
            SingletonHolder413.kyg(itemwisePurchaseRegisterRep, SingletonHolder098.kaa(objData));
            SingletonHolder410.kya(itemwisePurchaseRegisterRep, itemTax2);
            SingletonHolder407.kxu(itemwisePurchaseRegisterRep, Holder209.jaw(objData));
            Holder215.jbi(itemwisePurchaseRegisterRep, itemTax3);
            SingletonHolder326.kro(itemwisePurchaseRegisterRep, SingletonHolder170.kfo(objData));
            SingletonHolder323.kri(itemwisePurchaseRegisterRep, itemTax4);
            SingletonHolder320.krc(itemwisePurchaseRegisterRep, CompanyId);
            SingletonHolder317.kqw(itemwisePurchaseRegisterRep, EndPeriod);
            SingletonHolder314.kqq(itemwisePurchaseRegisterRep, monthId);
            SingletonHolder311.kqk(itemwisePurchaseRegisterRep, FinancialYear);
            string sGSTStateCode = TextConverter.edr(Holder413.jqo(objData));
            sGSTStateCode = sGSTStateCode != "" ? sGSTStateCode : MessageCatalog.cur(24652);
            SingletonHolder308.kqe(itemwisePurchaseRegisterRep, Marker427.ijh(sGSTStateCode));
            SingletonHolder305.kpy(itemwisePurchaseRegisterRep, Marker238.hut(SingletonHolder146.kds(objData)));
            SingletonHolder302.kps(itemwisePurchaseRegisterRep, TextConverter.edr(SingletonHolder134.kcu(objData)));
            SingletonHolder299.kpm(itemwisePurchaseRegisterRep, ConfigValues.cum(12744));
            SingletonHolder296.kpg(itemwisePurchaseRegisterRep, SingletonHolder125.kcc(objData));
            SingletonHolder293.kpa(itemwisePurchaseRegisterRep, SingletonHolder398.kxc(objData));
            SingletonHolder290.kou(itemwisePurchaseRegisterRep, SingletonHolder086.jzc(objData));
            SingletonHolder287.koo(itemwisePurchaseRegisterRep, primaryTax1 == decimal.Zero ? itemTax1 : primaryTax1);
            SingletonHolder284.koi(itemwisePurchaseRegisterRep, primaryTax2 == decimal.Zero ? itemTax2 : primaryTax2);
            SingletonHolder281.koc(itemwisePurchaseRegisterRep, primaryTax3 == decimal.Zero ? itemTax3 : primaryTax3);
            SingletonHolder278.knw(itemwisePurchaseRegisterRep, primaryTax4 == decimal.Zero ? itemTax4 : primaryTax4);
            if (MasterId == 0)
            {
                MasterId = SingletonHolder101.kag(this, objData);
            }
            SingletonHolder275.knq(itemwisePurchaseRegisterRep, DecimalConverter.gem(SingletonHolder098.kaa(objData)) + DecimalConverter.gem(SingletonHolder095.jzu(objData)) + DecimalConverter.gem(Holder209.jaw(objData)));
            // Same sum as the non-report fill, using the already converted item values.
            modTaxableValue = modTaxableValue + SingletonHolder008.jtc(objData) + itemTax1 + itemTax2 + itemTax3 + itemTax4;
            modCGST = modCGST + DecimalConverter.gem(SingletonHolder011.jti(objData));
            modSGST = modSGST + DecimalConverter.gem(SingletonHolder008.jtc(objData));
            modIGST = modIGST + DecimalConverter.gem(SingletonHolder005.jsw(objData)) + DecimalConverter.gem(SingletonHolder002.jsq(objData)) + DecimalConverter.gem(Holder437.jsk(objData)) + DecimalConverter.gem(Holder434.jse(objData));
            SingletonHolder1212.ljj(this);
        }
    }
}
