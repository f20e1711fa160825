/*
 * Pushes a batch of sale lines for one month into the GST registers. PushSalesData rejects the
 * whole batch on size, year or month, loads registration settings and the state table, then walks
 * the lines sorted by month, bill-to GSTIN and invoice numbers. Each line goes through a chain of
 * lookups and checks that either adds an entry to dom or feeds SaveItemwiseRegister and
 * SaveSaleRegister. Those two fill shared records and share processedKeys, runningTotal, MasterId
 * and GstinNumber, so lines must arrive grouped by invoice. After the loop the party, vendor and
 * register inserts send what was built, and smaller helpers run party query strings and attach
 * master objects to PurchaseChild.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Net.Sockets;
using System.Text;
using System.Windows.Forms;
using BrasatiaException;
using GSTDALC;
using GSTEntity;
using GSTUtility;
using Services;

namespace GSTBLL
{
    public partial class GST_PushData_BLL : bll_UtilFunction
    {
        /// <summary>
        /// Joins catalog fragments with the party's name (raw and trimmed), address, city and state
        /// code into one string, then appends a clause carrying partyId. Text fields pass through
        /// EscapeFilterValue, so an embedded single quote is doubled, while STATECODE goes in as
        /// is. The return value is ExecuteQuery's success flag, and dns receives its out value.
        /// </summary>
        private bool ValidatePartyMaster(GSTEntity.GST_PushPartyMaster partyData, long partyId)
        {
            bool isValid = false;
            StringBuilder query = new StringBuilder();
            PartyMaster_BLL partyMasterBll = new PartyMaster_BLL();

            query.Append(string.Concat(new object[]
            {
                MessageCatalog.cur(23075), EscapeFilterValue(partyData.PARTYNAME),
                MessageCatalog.cur(23156), EscapeFilterValue(partyData.PARTYNAME.Trim()),
                MessageCatalog.cur(22172), EscapeFilterValue(partyData.ADDRESS),
                MessageCatalog.cur(23191), partyData.STATECODE,
                MessageCatalog.cur(23212), EscapeFilterValue(partyData.CITY),
                MessageCatalog.cur(22665)
            }));
            query.Append(string.Format(MessageCatalog.cur(23227), partyId));

            if (partyMasterBll.ExecuteQuery(query.ToString(), out dns))
            {
                isValid = true;
            }
            return isValid;
        }

        /// <summary>
        /// Builds a string the same way for contact person, party type, credit days and PAN, with a
        /// trailing clause keyed on both partyId and unitId. PARTYTYPE and CREDITDAYS are
        /// concatenated without escaping; the two text fields are escaped.
        /// </summary>
        private bool ValidatePartyAddress(GSTEntity.GST_PushPartyMaster partyData, long partyId, long unitId)
        {
            bool isValid = false;
            StringBuilder query = new StringBuilder();
            PartyMaster_BLL partyMasterBll = new PartyMaster_BLL();

            query.Append(string.Concat(new object[]
            {
                MessageCatalog.cur(23248), EscapeFilterValue(partyData.CONTACTPERSON),
                MessageCatalog.cur(23337), partyData.PARTYTYPE,
                MessageCatalog.cur(23356), partyData.CREDITDAYS,
                MessageCatalog.cur(23371), EscapeFilterValue(partyData.PANNO),
                MessageCatalog.cur(22665)
            }));
            query.Append(string.Concat(new object[]
            {
                MessageCatalog.cur(23388), partyId,
                MessageCatalog.cur(23433), unitId
            }));

            if (partyMasterBll.ExecuteQuery(query.ToString(), out dns))
            {
                isValid = true;
            }
            return isValid;
        }

        private bool ValidateVendorParty(GSTEntity.GST_PushPartyMaster partyData, long partyId, long unitId, long gstinId)
        {
            bool isValid = false;
            StringBuilder query = new StringBuilder();
            PartyMaster_BLL partyMasterBll = new PartyMaster_BLL();

            // A null or blank GSTIN is replaced by a catalog default, so this value is never empty
            // in the string; a non-blank GSTIN is used untrimmed.
            string gstin = (partyData.GSTIN ?? "").Trim() == "" ? MessageCatalog.cur(22182) : partyData.GSTIN;

            // PHONENO has two catalog substrings removed before it is joined in, and PINCODE in
            // the next block is joined as is.
            query.Append(string.Concat(new string[]
            {
                MessageCatalog.cur(23450), gstin,
                MessageCatalog.cur(23535), EscapeFilterValue(partyData.UNITNAME),
                MessageCatalog.cur(23564), partyData.PHONENO.Replace(MessageCatalog.cur(23587), "").Replace(MessageCatalog.cur(22665), ""),
                MessageCatalog.cur(22665)
            }));
            query.Append(string.Concat(new string[]
            {
                MessageCatalog.cur(23590), EscapeFilterValue(partyData.EMAIL),
                MessageCatalog.cur(23609), EscapeFilterValue(partyData.UNITADDRESS),
                MessageCatalog.cur(23638), partyData.PINCODE,
                MessageCatalog.cur(23655), EscapeFilterValue(partyData.REGISTRATIONTYPE),
                MessageCatalog.cur(22665)
            }));
            // The trailing clause keys the string on the party, unit and GSTIN ids together.
            query.Append(string.Concat(new object[]
            {
                MessageCatalog.cur(23388), partyId,
                MessageCatalog.cur(23674), unitId,
                MessageCatalog.cur(23713), gstinId
            }));

            if (partyMasterBll.ExecuteQuery(query.ToString(), out dns))
            {
                isValid = true;
            }
            return isValid;
        }

        #region AddMasterData
        /// <summary>
        /// Each Add method hands its current object to PurchaseChild through Utilities.addProperty
        /// and then replaces the field with a new instance, so filling the next record cannot
        /// change the one already attached.
        /// </summary>
        public void AddGST_PartyMaster()
        {
            Utilities.addProperty(PurchaseChild, PartyMasterRecord);
            PartyMasterRecord = new GSTEntity.GST_PartyMaster();
        }

        public void AddGST_VendorMaster()
        {
            Utilities.addProperty(PurchaseChild, vendorMaster);

            vendorMaster = new GSTEntity.gst_VendorMaster();
        }

        public void AddGST_VendorGSTINMaster()
        {
            Utilities.addProperty(PurchaseChild, vendorGstinMaster);
            vendorGstinMaster = new GSTEntity.gst_vendorGSTINMaster();
        }

        public void AddGST_VendorUNITMaster()
        {
            Utilities.addProperty(PurchaseChild, vendorUnitMaster);
            vendorUnitMaster = new GSTEntity.gst_VendorUnitMaster();
        }

        /// <summary>
        /// PurchaseChild, with whatever the Add methods attached, goes into partyChildren, the list
        /// InsertPartyMaster serializes; a fresh child then collects the next party.
        /// </summary>
        public void AddPartyMasterRecord()
        {
            partyChildren.Add(PurchaseChild);
            PurchaseChild = new GSTEntity.EntityPChild();
        }
        #endregion

        /// <summary>
        /// Per-line errors collect in dom and come back through LstErr at the end. The three guards
        /// below instead return early with one entry in LstErr and result false. result ends true
        /// when either register insert succeeds, whatever errors single lines produced.
        /// </summary>
        public void PushSalesData(List<GST_PushDataSale> LstData, int _Fyear, int _MonthId, out List<GSTEntity.Push_ErrorList> LstErr, out bool result)
        {
            result = false;

            LstErr = new List<Push_ErrorList>();
            dom = new List<Push_ErrorList>();

            // A batch of 151 or more lines is refused as a whole before anything is loaded or
            // reset.
            if (LstData.Count() > 150)
            {
                GSTEntity.Push_ErrorList ObjErrorData = new GSTEntity.Push_ErrorList();

                ObjErrorData.ErrorDescription = "Not allow to Push more then 150 data at a time.";
                LstErr.Add(ObjErrorData);

                return;
            }

            if (Convert.ToInt32(_Fyear.ToString()) != 2017)
            {
                GSTEntity.Push_ErrorList ObjErrorData = new GSTEntity.Push_ErrorList();
                ObjErrorData.ErrorDescription = "You can not push GST data for Current Financial Year. System Allow to Push GST data only for FY-2017.";
                LstErr.Add(ObjErrorData);

                return;
            }

            if (_MonthId > 12 || _MonthId == 0)
            {
                GSTEntity.Push_ErrorList ObjErrorData = new GSTEntity.Push_ErrorList();
                ObjErrorData.ErrorDescription = "Please select atleast one month.";
                LstErr.Add(ObjErrorData);

                return;
            }

            // Settings must load first, because the GlobalPartyMasterType set there decides which
            // party lookup runs for each line.
            LoadRegistrationSettings();

            LoadStateTable();

            string Message = "*** PROCESS STARTED : " + System.DateTime.Now;
            ExportInLog.exportLogData(Message);

            // Fresh records and lists for this run: item records are attached to currentRecord,
            // and finished masters move into PartyChildren.
            SaleRegisterRecord = new GSTEntity.GST_SaleRegisterMaster();
            ItemwiseSaleRecord = new GSTEntity.GST_ItemwiseSaleRegister();

            SaleRegisterReport = new GSTEntity.GST_SaleRegisterMaster_Rep();
            itemwiseSaleRegisterRep = new GSTEntity.GST_ItemwiseSaleRegister_Rep();

            currentRecord = new GSTEntity.EntityPChild();
            PartyChildren = new List<GSTEntity.EntityPChild>();
            SaleChild = new GSTEntity.EntityPChild();
            SaleChildren = new List<GSTEntity.EntityPChild>();

            // CompanyId and EndPeriod start at zero and are set per line by LookupPartyByGstin.
            // FinancialYear and monthId are the period read by the date check, the register fetch
            // and every item record.
            CompanyId = 0;
            EndPeriod = 0;
            FinancialYear = _Fyear;
            monthId = _MonthId;

            // Sorting keeps all lines of one invoice next to each other. A master starts only on a
            // first-seen key, and each item goes into whichever record is current, so a line
            // separated from its invoice would be attached to another one.
            foreach (GST_PushDataSale pushdata in LstData.OrderBy(r => r.MONTH).ThenBy(r => r.BILLTOGSTIN).ThenBy(r => r.InvoiceNo).ThenBy(r => r.OriginalInvoiceNo))
            {
                string PartyCode = Convert.ToString(pushdata.PARTYCODE).Trim();
                string UnitCode = Convert.ToString(pushdata.UNITCODE).Trim();
                string LocationCode = Convert.ToString(pushdata.LOCATIONCODE).Trim();

                Message = MessageCatalog.cur(23918) + PartyCode + System.DateTime.Now;
                ExportInLog.exportLogData(Message);

                if (Convert.ToInt32(Convert.ToString(pushdata.MONTH).Trim()) == 0 ||
                    Convert.ToInt32(pushdata.MONTH.Trim()) > 12)
                {
                    GSTEntity.Push_ErrorList ObjErrorData = new GSTEntity.Push_ErrorList();
                    ObjErrorData.VoucherNo = pushdata.MONTH;
                    ObjErrorData.DocumentType = pushdata.DOCTYPE;
                    ObjErrorData.ErrorDescription = "Invalide Month Code..";

                    dom.Add(ObjErrorData);
                    result = false;
                }

                else if (!LookupPartyByGstin(pushdata))
                {
                    // LookupPartyByGstin adds its own error entry. It must succeed before the
                    // party lookup below, because it sets CompanyId and EndPeriod, which
                    // LoadPartyDataSet passes to GetPartyMasterDataSet.
                    result = false;
                }

                else if ((ApplicationRegistration_DALC.GlobalPartyMasterType == 0 ? GetPartyId(PartyCode) == 0 : FindPartyIdByKeys(PartyCode, UnitCode, LocationCode) == 0) || Convert.ToInt32(PartyCode) > ConfigValues.cum(11728))
                {
                    // Reached when no party is found or PartyCode parses above a configured limit.
                    // With GlobalPartyMasterType 0 the lookup is GetPartyId on the code alone;
                    // otherwise it is FindPartyIdByKeys with UnitCode as the name and LocationCode
                    // as the code. Either lookup also fills the party fields SaveSaleRegister
                    // copies.
                    GSTEntity.Push_ErrorList ObjErrorData = new GSTEntity.Push_ErrorList();
                    ObjErrorData.VoucherNo = pushdata.MONTH;
                    ObjErrorData.DocumentType = pushdata.DOCTYPE;
                    ObjErrorData.ErrorDescription = "Invalid  Party/Unit Code.";

                    dom.Add(ObjErrorData);
                    result = false;
                }

                else
                {
                    // For a line whose GODOWNID is "ie", a bill-to state code of zero is an error,
                    // and continue skips the remaining steps for this line.
                    if (Convert.ToString(pushdata.GODOWNID) == "ie")
                    {
                        if (Convert.ToInt32(Convert.ToString(pushdata.BILLTOSTATECODE).Trim()) == 0)
                        {
                            GSTEntity.Push_ErrorList ObjErrorData = new GSTEntity.Push_ErrorList();
                            ObjErrorData.VoucherNo = pushdata.MONTH;
                            ObjErrorData.DocumentType = pushdata.DOCTYPE;
                            ObjErrorData.ErrorDescription = "State Code can't be zero for Export Record.";

                            dom.Add(ObjErrorData);
                            result = false;
                            continue;
                        }
                    }

                    // A non-empty party GSTIN must pass CheckVendorGSTIN; an empty one skips the
                    // check.
                    if (Convert.ToString(pushdata.PARTYGSTIN) != "")
                    {
                        if (!CheckVendorGSTIN(pushdata.PARTYGSTIN.Trim()))
                        {
                            GSTEntity.Push_ErrorList ObjErrorData = new GSTEntity.Push_ErrorList();
                            ObjErrorData.VoucherNo = pushdata.MONTH;
                            ObjErrorData.DocumentType = pushdata.DOCTYPE;
                            ObjErrorData.ErrorDescription = "Invalid Party GSTIN.";

                            dom.Add(ObjErrorData);
                            result = false;
                            continue;
                        }
                    }

                    if (!ValidateInvoiceDate(pushdata))
                    {
                        result = false;
                    }

                    else if (!SaveItemwiseRegister(pushdata))
                    {
                        // SaveItemwiseRegister returns false without adding to dom when the
                        // register fetch yields no rows, so that line is skipped with no error
                        // entry.
                        result = false;
                    }

                    else
                    {
                        // Only lines that got this far fill SaleRegisterRecord. The return value
                        // is not read here, and SaveSaleRegister returns true on both of its
                        // paths.
                        SaveSaleRegister(pushdata);

                        // These are the sums PostSaleItem added to through the ref parameters
                        // SaveSaleRegister passes. SaveSaleRegister sets runningTotal back to zero
                        // when a new register key starts.
                        SaleRegisterRecord.InvoiceValue = runningTotal;
                        SaleRegisterRecord.CGSTAmt = cgstAmount;
                        SaleRegisterRecord.SGSTAmt = sgstAmount;
                        SaleRegisterRecord.IGSTAmt = doc;
                        SaleRegisterRecord.VoucherRowId = MasterId;
                    }
                }
            }

            // The party and vendor master uploads run only when currentRecord.List or
            // SaleChild.List has entries.
            if (currentRecord.List.Count > 0)
            {
                PartyMaster_BLL.InsertUpdatePartyMAster(this);
                PartyMaster_BLL.AssignPartyCode(this);

            }
            if (SaleChild.List.Count > 0)
            {
                gstVendormasterBLL.InsertUpdateVendorMAster(this);

                gstVendorGSTINMasterBLL.AssignPartyCode(this);

            }

            Message = "*** START - TWP_GST_SalesRegister_insert : T - " + System.DateTime.Now;
            ExportInLog.exportLogData(Message);

            // The two register inserts are tried independently. A failure logs dns.ErrorMessage
            // and does not stop the other insert.
            if (GstSalesRegisterBLL.InsertSalesRegisterInGST(this, out dns))
            {
                FirstPushDone = true;

            }
            else
            {
                ExportInLog.exportLogData(dns.ErrorMessage);

            }

            if (GST_ItemwiseSaleRegisterBLL.InsertItemwiseSaleRegisterInGST(this, out dns))
            {
                IsSaveRequired = true;
            }
            else
            {
                ExportInLog.exportLogData(dns.ErrorMessage);
            }

            if (FirstPushDone || IsSaveRequired)
            {
                result = true;

            }

            Message = "*** END - TWP_GST_SalesRegister_insert : T - " + System.DateTime.Now;
            ExportInLog.exportLogData(Message);

            // Line errors replace the empty list set at the start. runningTotal is zeroed so a
            // later call does not add to this run's total.
            LstErr = dom;
            runningTotal = 0;

            ExportInLog.exportLogData("-- Exporting Sales Completed -- ");

        }

        #region "Validation"

        bool ValidateInvoiceDate(GST_PushDataSale pushdata)
        {
            try
            {
                DateTime FinYearStart, FinYearEnd;
                // GetFinYearDate gives the bounds of the period for monthId and FinancialYear.
                // Formatting each bound as dd/MMM/yyyy and parsing it back with the current
                // culture keeps only the date, so both bounds fall at midnight.
                MyExtensions.GetFinYearDate(monthId, FinancialYear, out FinYearStart, out FinYearEnd);

                if (Convert.ToDateTime(pushdata.INVOICEDATE) >= Convert.ToDateTime(FinYearStart.ToString("dd/MMM/yyyy")) &&
                      Convert.ToDateTime(pushdata.INVOICEDATE) <= Convert.ToDateTime(FinYearEnd.ToString("dd/MMM/yyyy")) &&
                       Convert.ToDateTime(pushdata.INVOICEDATE) != DateTime.MinValue
                     )
                {
                    return true;
                }
            }

            catch (Exception e)
            {
                ExportInLog.exportLogData("Error in Convert Date.." + e.Message);
            }

            // A date outside the period, or one that can't be read, gets this error entry.
            GSTEntity.Push_ErrorList ObjErrorData = new GSTEntity.Push_ErrorList();
            ObjErrorData.VoucherNo = pushdata.MONTH;
            ObjErrorData.DocumentType = pushdata.DOCTYPE;
            ObjErrorData.ErrorDescription = "Invalide Bill Date/Month of GST Invoice.";

            dom.Add(ObjErrorData);

            return false;
        }

        /// <summary>
        /// Reads the first row of the PartyCode table returned for BILLTOGSTIN into CompanyId,
        /// EndPeriod and FallbackName. The party and register fetches for the same line take
        /// CompanyId and EndPeriod, and ValidateSale compares FallbackName with GstinNumber. A
        /// blank GSTIN, a missing table or an empty table each add an error entry and return false,
        /// and the three fields keep the previous line's values.
        /// </summary>
        bool LookupPartyByGstin(GSTEntity.GST_PushDataSale pushdata)
        {

            if (Convert.ToString(pushdata.BILLTOGSTIN).Trim() != String.Empty)
            {
                DataSet dsPartCode = new VendorMaster().GetVendorGstinNo(pushdata.BILLTOGSTIN, out dns);

                if (dsPartCode.Tables["PartyCode"] != null)
                {
                    if (dsPartCode.Tables["PartyCode"].Rows.Count > 0)
                    {
                        CompanyId = Convert.ToInt64(dsPartCode.Tables["PartyCode"].Rows[0]["ffinyear"]);
                        EndPeriod = Convert.ToInt64(dsPartCode.Tables["PartyCode"].Rows[0]["fmonthid"]);
                        FallbackName = Convert.ToString(dsPartCode.Tables["PartyCode"].Rows[0]["FPCODE"]);

                        return true;
                    }
                }

                GSTEntity.Push_ErrorList ObjErrorData = new GSTEntity.Push_ErrorList();
                ObjErrorData.ErrorDescription = "Bill no. already exist in given year.";
                ObjErrorData.VoucherNo = pushdata.MONTH;
                ObjErrorData.DocumentType = pushdata.DOCTYPE;

                dom.Add(ObjErrorData);
                return false;
            }
            else
            {
                GSTEntity.Push_ErrorList ObjErrorData = new GSTEntity.Push_ErrorList();
                ObjErrorData.ErrorDescription = MessageCatalog.cur(24565);
                ObjErrorData.VoucherNo = pushdata.MONTH;
                ObjErrorData.DocumentType = pushdata.DOCTYPE;

                dom.Add(ObjErrorData);
                return false;
            }
        }
        #endregion

        #region "Register Insert"

        /// <summary>
        /// Fetches the register detail for the company, period, year, month and this line's MONTH,
        /// closing the connection before any processing. Only a non-null dataset whose first table
        /// has rows leads to PushSaleRecord, which starts or extends the invoice record.
        /// UploadGroupId is then taken from that first row's fmonthid.
        /// </summary>
        bool SaveItemwiseRegister(GSTEntity.GST_PushDataSale pushdata)
        {
            remoteClient.SelectDatabase(ClientDBName);
            DataSet dsRegister = remoteClient.GetSaleRegisterDetail(CompanyId, EndPeriod, FinancialYear, monthId, pushdata.MONTH, ref dns);
            remoteClient.CloseConnection();

            if (dsRegister != null)
            {
                if (dsRegister.Tables.Count > 0)
                {
                    if (dsRegister.Tables[0].Rows.Count > 0)
                    {
                        PushSaleRecord(pushdata);
                        SaleRegisterReport.InvoiceValue = runningTotal;
                        SaleRegisterReport.VoucherRowId = MasterId;
                        SaleRegisterReport.UploadGroupId = Convert.ToInt64(dsRegister.Tables[0].Rows[0]["fmonthid"]);
                        return true;
                    }
                }
            }
            return false;
        }

        /// <summary>
        /// Serializes PartyChildren and sends it in one remote call. On a SocketException the user
        /// is asked: Yes becomes Retry and the serialize-and-send repeats. Any other answer closes
        /// the client, and continue re-tests retryResult, so the loop ends unless it already holds
        /// Retry. Any other exception is reported and ends the loop with false.
        /// </summary>
        public bool InsertSaleRegister(out BrasatiaException.BrasatiaException webexception)
        {
            bool Inserted = false;
            webexception = new BrasatiaException.BrasatiaException();

            do
            {
                try
                {
                    byte[] mList = ExtensionMethods.ListToBytes(PartyChildren);

                    remoteClient.SelectDatabase(ClientDBName);

                    Inserted = remoteClient.InsertUpdateGST_SaleRegisterPushData(mList, ref webexception);

                    remoteClient.CloseConnection();

                }
                catch (SocketException)
                {
                    retryResult = Utilities.TimeOutDisConnectionmsg(this);

                    if (retryResult == DialogResult.Yes)
                    {
                        retryResult = DialogResult.Retry;
                    }
                    else
                    {
                        Utilities
                           .ClientClose(this);
                    }

                    continue;
                }
                catch (Exception e)
                {
                    Utilities.ClientError(this, e, "Error");
                    break;
                }

                break;


            } while (retryResult == DialogResult.Retry);

            return Inserted;
        }

        /// <summary>
        /// Fills SaleRegisterRecord once per MONTH plus BILLTOGSTIN key; later lines with the same
        /// key only post their item through PostSaleItem. These keys go into the same processedKeys
        /// set as the invoice keys PushSaleRecord adds.
        /// </summary>
        bool SaveSaleRegister(GSTEntity.GST_PushDataSale pushdata)
        {
            string Message = "*** START : Retrieve Data from Pull Data insert_Gst_Itemwise_RSale ";
            ExportInLog.exportLogData(Message + System.DateTime.Now);

            string registerKey = pushdata.MONTH + "#$#" + pushdata.BILLTOGSTIN;

            if (processedKeys.Contains(registerKey))
            {
                PostSaleItem(pushdata, ref runningTotal, ref cgstAmount, ref sgstAmount, ref doc);
                return true;
            }

            processedKeys.Add(registerKey);

            // From the second key on, the previous master gets its total and the party master
            // insert and code assignment run before the same SaleRegisterRecord object is
            // overwritten with this key's fields.
            if (MasterCount != 0)
            {
                SaleRegisterRecord.InvoiceValue = runningTotal;
                PartyMaster_BLL.InsertUpdatePartyMAster(this);
                PartyMaster_BLL.AssignPartyCode(this);
            }

            MasterCount += 1;
            runningTotal = 0;
            // PostSaleItem runs ValidateSale only while MasterId is zero. This assignment comes
            // after PushSaleRecord's reset for the same line, so it is the value PostSaleItem sees
            // for this key's first line.
            MasterId = ConfigValues.cum(11860);

            string supplyType = Convert.ToString(pushdata.GODOWNID);
            supplyType = supplyType != "" ? supplyType : MessageCatalog.cur(24652);

            // GstinNumber is chosen in the same three ways PushSaleRecord uses, driven here by
            // UNITCODE and BILLTOGSTIN. When UNITCODE parses above a configured threshold, a
            // substring of it is used. Otherwise, when no value is held and BILLTOGSTIN parses
            // above another threshold, a substring of BILLTOGSTIN is used. In any other case the
            // held value stays.
            if (Convert.ToInt32(pushdata.UNITCODE.Trim()) <= ConfigValues.cum(11864))
            {
                if (GstinNumber == "" && Convert.ToInt32(pushdata.BILLTOGSTIN.Trim()) > ConfigValues.cum(11868))
                {
                    GstinNumber = pushdata.BILLTOGSTIN.Trim().Substring(ConfigValues.cum(11872), ConfigValues.cum(11876));
                }
            }
            else
            {
                GstinNumber = pushdata.UNITCODE.Trim().Substring(ConfigValues.cum(11880), ConfigValues.cum(11884));
            }

            SaleRegisterRecord.VoucherNo = pushdata.MONTH;
            SaleRegisterRecord.VoucherDate = Convert.ToDateTime(pushdata.INVOICEDATE);
            SaleRegisterRecord.PartyCode = ExistingPartyId;
            SaleRegisterRecord.Category = ItemCategory;
            SaleRegisterRecord.Series = documentSeries;
            SaleRegisterRecord.PlaceOfSupply = GstinNumber;
            SaleRegisterRecord.Reason = PendingText;
            SaleRegisterRecord.DocumentSeries = DocumentSeries;
            // A blank PARTYGSTIN falls back to the GstinNumber chosen above.
            SaleRegisterRecord.PartyELDABEXNo = pushdata.PARTYGSTIN.Trim() == "" ? GstinNumber : pushdata.PARTYGSTIN.Trim();

            string tranType = Convert.ToString(pushdata.TRANTYPE);
            // For example, "-1" and "R" give "R", while "X" or an empty value gives "I".
            SaleRegisterRecord.TransType = tranType != "-1" && tranType != "R" ? "I" : "R";

            SaleRegisterRecord.PeriodId = EndPeriod;
            SaleRegisterRecord.CompanyId = CompanyId;
            SaleRegisterRecord.MonthId = monthId;
            SaleRegisterRecord.FinYear = FinancialYear;
            SaleRegisterRecord.ReferenceNo = pushdata.REFERENCENO;
            SaleRegisterRecord.ReferenceDate = Convert.ToDateTime(pushdata.REFERENCEDATE);
            SaleRegisterRecord.DecimalPlace = (short)ConfigValues.cum(11888);
            SaleRegisterRecord.BillToStateCode = pushdata.BILLTOSTATECODE;
            SaleRegisterRecord.ShipToStateCode = pushdata.SHIPTOSTATECODE;
            SaleRegisterRecord.EwayBillNo = pushdata.EWAYBILLNO;
            SaleRegisterRecord.EwayBillDate = Convert.ToDateTime(pushdata.EWAYBILLDATE);
            SaleRegisterRecord.TransporterName = pushdata.TRANSPORTERNAME;
            SaleRegisterRecord.VehicleNo = pushdata.VEHICLENO;
            SaleRegisterRecord.ConsigneePartyCode = Convert.ToInt64(PartyEmailText);
            SaleRegisterRecord.GodownId = Convert.ToInt64(PartyPhoneText);
            SaleRegisterRecord.PushPartyCode = pushdata.PARTYCODE;
            SaleRegisterRecord.LocationCode = pushdata.LOCATIONCODE;
            SaleRegisterRecord.UnitCode = pushdata.UNITCODE;
            SaleRegisterRecord.Remarks = pushdata.REMARKS;

            // The test uses supplyType after the blank-to-default step above, so an empty GODOWNID
            // is matched as the catalog default. "ie" or one catalog value gives one configured
            // type, a second catalog value gives another, and everything else gives a third.
            int voucherType;
            if (supplyType == "ie" || supplyType == MessageCatalog.cur(24668))
            {
                voucherType = ConfigValues.cum(11900);
            }
            else if (supplyType == MessageCatalog.cur(24671))
            {
                voucherType = ConfigValues.cum(11896);
            }
            else
            {
                voucherType = ConfigValues.cum(11892);
            }
            SaleRegisterRecord.VoucherType = voucherType;

            // The first line of a key is also posted as an item here, and this call is where
            // ValidateSale may run for the key.
            PostSaleItem(pushdata, ref runningTotal, ref cgstAmount, ref sgstAmount, ref doc);
            return true;
        }

        #endregion
    }
}
