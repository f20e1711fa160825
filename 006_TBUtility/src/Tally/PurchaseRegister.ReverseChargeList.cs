/*
 * Builds purchase voucher entries, each with its party details, reverse-charge flag and line
 * items, from Tally XML files or from rows of in-memory data tables. GetPurchaseUnderRCMList is
 * the entry point. It stores the period and GST number on the instance before loading anything,
 * because the XML walkers test every voucher date against PeriodFrom and PeriodTo. LoadFromFile
 * and LoadFromFileList reset PurchaseEntries, and LoadVouchers or LoadVoucherNodes then append to
 * it, skipping vouchers whose GUID was already seen in the same call. LoadVoucherNodes creates the
 * shared namespaceManager field, which GetInvoiceTotalValue then reuses, so that method depends on
 * being called from inside it.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.Text;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility.Tally
{
    public partial class PurchaseRegister : TallyBase
    {
        /// <summary>
        /// Turns the table rows of one voucher into line items, keeping only rows whose trimmed
        /// LedgerName is one of the three service ledgers. Because oIM is passed by ref, party
        /// name, GST number and party master id are written straight onto the caller's voucher
        /// master as the rows are read.
        /// </summary>
        private List<PurchaseItemDetail> BuildItemDetailsFromRows(string VoucherNumber, ref GSTEntity.Tally.PurchaseRegister oIM, bool isTaxCal = true)
        {
            // Records each item code already handled, so an item that spans several rows is
            // expanded only once.
            System.Collections.ArrayList al = new System.Collections.ArrayList();

            List<PurchaseItemDetail> IDs = new List<PurchaseItemDetail>();


            // VoucherNumber is placed unquoted into the DataTable filter expression, so it has to
            // be text that the expression syntax reads as a number. Sorting on SerialNo fixes the
            // order in which item codes are first met.
            System.Data.DataRow[] vchMaster = this.voucherTable.Select("VoucherNo = " + VoucherNumber, "SerialNo");

            for (int intCounter = 0; intCounter < vchMaster.Length; intCounter++)
            {
                System.Data.DataRow VD = vchMaster[intCounter];
                if (!al.Contains(VD["ItemCode"].ToString()))
                {
                    al.Add(VD["ItemCode"].ToString());
                    al.Add(VD["MasterCode"].ToString());
                    int index = 0;

                    // Fetches every row of this voucher that has the same item code, so all ledger
                    // rows for the item are read together.
                    System.Data.DataRow[] ledMaster = this.voucherTable.Select("VoucherNo = " + VoucherNumber + " AND ItemCode = " + VD["ItemCode"].ToString());


                    for (int intLedCounter = 0; intLedCounter < ledMaster.Length; intLedCounter++)
                    {

                        System.Data.DataRow VRow = ledMaster[intLedCounter];



                        // The ledger name is trimmed but compared case-sensitively, so rows that
                        // differ only in letter case are skipped.
                        if (VRow["LedgerName"].ToString().Trim() != "service-stc"
                            && VRow["LedgerName"].ToString().Trim() != "service-gst"
                            && VRow["LedgerName"].ToString().Trim() != "service-interest")
                            continue;


                        PurchaseItemDetail POIDObj = new PurchaseItemDetail();

                        // Plain ledger rows take their name from AccountName, and stock item rows
                        // take it from ItemName.
                        if (!(bool)VRow["IsItem"])
                            POIDObj.LedgerName = Convert.ToString(VRow["AccountName"]);
                        else
                            POIDObj.LedgerName = Convert.ToString(VRow["ItemName"]);

                        POIDObj.TaxAmounts.AssessableValue = Convert.ToDecimal(VRow["Amount"]);
                        POIDObj.TaxAmounts.TaxableValue = Convert.ToDecimal(VRow["Amount"]);
                        // A negative amount is replaced by AbsoluteTaxableValue before it is
                        // copied to InvoiceValue. AssessableValue keeps the signed amount.
                        if (POIDObj.TaxAmounts.TaxableValue < 0)
                            POIDObj.TaxAmounts.TaxableValue = POIDObj.TaxAmounts.AbsoluteTaxableValue;
                        POIDObj.TaxAmounts.InvoiceValue = POIDObj.TaxAmounts.TaxableValue;

                        // An IsLocal value of "0" marks an inter-state supply, with transaction
                        // type id 6. Any other value, including empty, gives type id 1.
                        if (Convert.ToString(VRow["IsLocal"]).Trim() == "0")
                        {
                            POIDObj.TransType = "Inward Supplies(IGST)";
                            POIDObj.TransTypeId = "6";
                        }
                        else
                        {
                            POIDObj.TransType = "Inward Supplies";
                            POIDObj.TransTypeId = "1";
                        }

                        // The tax lookup runs again for every kept row of the voucher, and every
                        // row gets the same figures.
                        List<decimal> taxAmounts = GetTaxAmounts(VoucherNumber);
                        POIDObj.TaxRates.CGSTRate = taxAmounts[0];
                        // Example: if the lookup returns 18, 90 and then four zeros, and the
                        // taxable value is 500, the CGST amount is -1 * 90 * 500 / 100 = -450.
                        // Entries 2 and 3 are zeros in that case, so the IGST rate and amount both
                        // come out as 0.
                        POIDObj.TaxAmounts.CGSTAmount = -1 * taxAmounts[1] * POIDObj.TaxAmounts.TaxableValue / 100;
                        POIDObj.TaxRates.IGSTRate = taxAmounts[2];
                        POIDObj.TaxAmounts.IGSTAmount = -1 * taxAmounts[3] * POIDObj.TaxAmounts.TaxableValue / 100;
                        POIDObj.SerialNo = index;
                        POIDObj.HSNCode = Convert.ToString(VRow["HSNCode"]);

                        // Rows from a table named "Purchase" overwrite the party fields each time,
                        // so the last kept row wins. Rows from any other table only fill fields
                        // that are still blank, so the first non-blank value wins.
                        if (VRow.Table.TableName == "Purchase")
                        {
                            string partyName;
                            // The typed-in PartyName is used only for a cash party. Any other
                            // party keeps the ledger name held in Party.
                            if (Convert.ToString(VRow["PartyName"]) != "" && Convert.ToString(VRow["Party"]).ToUpper().Trim() == "CASH")
                                partyName = Convert.ToString(VRow["PartyName"]);
                            else
                                partyName = Convert.ToString(VRow["Party"]);
                            oIM.PurchaseVoucherMaster.PartyName = partyName;

                            string gstNo;
                            // GSTNo is used only when PartyGSTNo is blank. Otherwise the party's
                            // GSTIN from PartyGSTNo is used.
                            if (Convert.ToString(VRow["GSTNo"]) != "" && Convert.ToString(VRow["PartyGSTNo"]).ToUpper().Trim() == "")
                                gstNo = Convert.ToString(VRow["GSTNo"]);
                            else
                                gstNo = Convert.ToString(VRow["PartyGSTNo"]);
                            oIM.PurchaseVoucherMaster.GSTNo = gstNo;

                            string partyMasterId;
                            // PartyMasterId is used only when PartyCode is blank. Otherwise
                            // PartyCode is used.
                            if (Convert.ToString(VRow["PartyMasterId"]) != "" && Convert.ToString(VRow["PartyCode"]).ToUpper().Trim() == "")
                                partyMasterId = Convert.ToString(VRow["PartyMasterId"]);
                            else
                                partyMasterId = Convert.ToString(VRow["PartyCode"]);
                            oIM.PurchaseVoucherMaster.PartyMasterId = partyMasterId;
                        }
                        else
                        {
                            if (oIM.PurchaseVoucherMaster.PartyName.Trim() == "")
                                oIM.PurchaseVoucherMaster.PartyName = Convert.ToString(VRow["PartyName"]);
                            if (oIM.PurchaseVoucherMaster.GSTNo.Trim() == "")
                                oIM.PurchaseVoucherMaster.GSTNo = Convert.ToString(VRow["GSTNo"]);
                            if (oIM.PurchaseVoucherMaster.PartyMasterId.Trim() == "")
                                oIM.PurchaseVoucherMaster.PartyMasterId = Convert.ToString(VRow["PartyMasterId"]);
                        }
                        IDs.Add(POIDObj);
                    }
                }
            }

            return IDs;
        }

        /// <summary>
        /// Returns a list whose positions 0 and 1 hold the first tax row's rate and the amount from
        /// the same tax row. The four starting zeros are pushed to positions 2 to 5. When no
        /// voucher or tax row matches, only the four zeros are returned.
        /// </summary>
        private List<decimal> GetTaxAmounts(string VoucherNumber)
        {
            // Starts with four zeros, so a caller can read entries 0 to 3 even when no tax row is
            // found.
            List<decimal> prShort = new List<decimal>();
            prShort.Add(0);
            prShort.Add(0);
            prShort.Add(0);
            prShort.Add(0);
            // The voucher is looked up by VoucherId in the Vouchers table first, and its own
            // VoucherId then selects the tax rows.
            System.Data.DataRow[] vchRow = this.BusyDataSet.Tables["Vouchers"].Select("VoucherId = " + VoucherNumber);
            if (vchRow.Length > 0)
            {
                // When several tax rows match, only the first one returned by Select is used.
                vchRow = this.BusyDataSet.Tables["VoucherTaxes"].Select("VoucherId = " + vchRow[0]["VoucherId"].ToString());
                if (vchRow.Length > 0)
                {
                    // Insert shifts the existing zeros rightward rather than overwriting them, so
                    // the list grows to six entries.
                    prShort.Insert(0, Convert.ToDecimal(vchRow[0]["TaxRate"]));
                    // This reads the amount from the same tax row as the rate.
                    prShort.Insert(1, Convert.ToDecimal(vchRow[0]["TaxAmount"]));
                }
            }
            return prShort;
        }

        public List<GSTEntity.Tally.PurchaseRegister> GetPurchaseUnderRCMList(DateTime PeriodFrom, DateTime PeriodTo, string _Global_ELDABEX = "",
                System.Data.DataSet ds_Busy = null,
                int _Dataimportype = 0, List<string> cmpList = null, string NavisionType = "", System.Data.DataTable state = null, string Nav_UserType = "")
        {
            // These fields must be set before either load path runs, because the XML loaders read
            // PeriodFrom and PeriodTo while filtering.
            BusyDataSet = ds_Busy;
            GstNumber = _Global_ELDABEX;
            this.PeriodFrom = PeriodFrom;
            this.PeriodTo = PeriodTo;

            // With no dataset, the period is fetched as an XML file and parsed with LoadVouchers.
            // With a dataset, the rows are handled by ProcessRegisterRows.
            if (ds_Busy == null)
            {
                string p_File = FetchPeriodResponse();
                LoadFromFile(p_File);
            }
            else
                ProcessRegisterRows(_Dataimportype, NavisionType, state, Nav_UserType);
            // Returns the shared PurchaseEntries list, which the load path has just rebuilt or
            // filled.
            return PurchaseEntries;
        }


        /// <summary>
        /// An empty file list leaves PurchaseEntries untouched. A non-empty list resets it, and
        /// each file's vouchers are appended in turn.
        /// </summary>
        private void LoadFromFileList(List<string> p_Files)
        {
            if (p_Files.Count > 0)
            {
                PurchaseEntries = new List<GSTEntity.Tally.PurchaseRegister>();
                XmlDocument XD = new XmlDocument();
                foreach (string _file in p_Files)
                {
                    // The same XmlDocument is reloaded for each file, so every Load replaces the
                    // previous file's content. LoadVoucherNodes keeps its GUID list per call, so a
                    // voucher found in two files is added twice.
                    XD.Load(_file);
                    LoadVoucherNodes(XD);
                }
                XD = null;
            }
        }

        private void LoadFromFile(string p_File)
        {
            PurchaseEntries = new List<GSTEntity.Tally.PurchaseRegister>();
            XmlDocument XD = new XmlDocument();

            // XmlDocument.Load throws when the file is missing or is not well-formed XML. The
            // exception is not caught here and reaches the caller.
            XD.Load(p_File);
            LoadVouchers(XD);


            XD = null;
        }

        /// <summary>
        /// Builds one line item for each node that has children, taking each field from the first
        /// matching STOCKITEM.LIST descendant. A null node list gives an empty list.
        /// </summary>
        private List<PurchaseItemDetail> ParseItemDetails(XmlNodeList PRItems)
        {
            List<PurchaseItemDetail> IDs = new List<PurchaseItemDetail>();
            PurchaseItemDetail PRIDObj;
            if (PRItems != null)
            {
                foreach (XmlNode XN in PRItems)
                {
                    if (XN.ChildNodes.Count > 0)
                    {
                        PRIDObj = new PurchaseItemDetail();
                        PRIDObj.LedgerName = TryGetNodeInnerText(XN, ".//STOCKITEM.LIST//LEDGERNAME", null);
                        PRIDObj.TransTypeId = "6";
                        PRIDObj.TransType = TryGetNodeInnerText(XN, ".//STOCKITEM.LIST//TAXTYPE", null);
                        // The "LOCAL" test trims the text and ignores case. A local item swaps its
                        // ledger name for the MASTERID text and becomes type id 1. Any other tax
                        // type keeps id 6 and gets the IGST label.
                        if (PRIDObj.TransType.Trim().ToUpper() == "LOCAL")
                        {
                            PRIDObj.LedgerName = TryGetNodeInnerText(XN, ".//STOCKITEM.LIST//MASTERID", null);
                            PRIDObj.TransTypeId = "1";
                            PRIDObj.TransType = "Inward Supplies";
                        }
                        else
                        {
                            PRIDObj.TransType = "Inward Supplies(IGST)";
                        }

                        PRIDObj.TaxLiability = "Y";
                        PRIDObj.NonGSTEntity = 0;
                        PRIDObj.UOM = "";

                        // Math.Abs removes the sign, so a stored "-1180.00" becomes 1180.
                        // Convert.ToDecimal parses with the current culture and throws on empty or
                        // non-numeric text.
                        PRIDObj.TaxAmounts.TaxableValue = Math.Abs(Convert.ToDecimal(TryGetNodeInnerText(XN, ".//STOCKITEM.LIST//ASSESSABLEVALUE", null)));
                        PRIDObj.TaxAmounts.InvoiceValue = Math.Abs(Convert.ToDecimal(TryGetNodeInnerText(XN, ".//STOCKITEM.LIST//ASSESSABLEVALUE", null)));
                        PRIDObj.TaxRates.IGSTRate = Math.Abs(Convert.ToDecimal(TryGetNodeInnerText(XN, ".//STOCKITEM.LIST//IGSTRATE", null)));
                        PRIDObj.TaxAmounts.IGSTAmount = Math.Abs(Convert.ToDecimal(TryGetNodeInnerText(XN, ".//STOCKITEM.LIST//IGSTAMOUNT", null)));
                        PRIDObj.TaxRates.CGSTRate = Math.Abs(Convert.ToDecimal(TryGetNodeInnerText(XN, ".//STOCKITEM.LIST//CGSTRATE", null)));
                        PRIDObj.TaxAmounts.CGSTAmount = Math.Abs(Convert.ToDecimal(TryGetNodeInnerText(XN, ".//STOCKITEM.LIST//CGSTAMOUNT", null)));
                        PRIDObj.TaxRates.SGSTRate = Math.Abs(Convert.ToDecimal(TryGetNodeInnerText(XN, ".//STOCKITEM.LIST//SGSTRATE", null)));
                        PRIDObj.TaxAmounts.SGSTAmount = Math.Abs(Convert.ToDecimal(TryGetNodeInnerText(XN, ".//STOCKITEM.LIST//SGSTAMOUNT", null)));
                        PRIDObj.TaxRates.CessRate = Math.Abs(Convert.ToDecimal(TryGetNodeInnerText(XN, ".//STOCKITEM.LIST//CESSRATE", null)));
                        PRIDObj.TaxAmounts.CessAmount = Math.Abs(Convert.ToDecimal(TryGetNodeInnerText(XN, ".//STOCKITEM.LIST//CESSAMOUNT", null)));
                        PRIDObj.HSNCode = TryGetNodeInnerText(XN, ".//STOCKITEM.LIST//HSNCODE", null);
                        IDs.Add(PRIDObj);

                    }

                }
            }
            return IDs;
        }

        /// <summary>
        /// Returns true when ResponseDocument holds any VOUCHER element whose VOUCHERNUMBER child
        /// equals the given text exactly.
        /// </summary>
        private bool HasTallyVoucher(string VoucherNumber)
        {
            string value = EscapeXPathString(VoucherNumber);
            if (ResponseDocument.SelectSingleNode("//VOUCHER[VOUCHERNUMBER=" + value + "]") == null)
                return false;
            return true;
        }

        /// <summary>
        /// Returns 1 when ItemLedgerXml has a LEDGER whose NAME equals the name, 0 when it has
        /// none, and -1 when the lookup throws, for example when ItemLedgerXml is null.
        /// </summary>
        private int GetVoucherStatus(string LedgerName)
        {
            try
            {
                string value = EscapeXPathString(LedgerName);
                if (ItemLedgerXml.SelectNodes("//LEDGER[NAME=" + value + "]") .Count > 0)
                    return 1;
                return 0;
            }
            catch (Exception)
            {
                return -1;
            }
        }

        /// <summary>
        /// Reads a display-style report in which each voucher is an ENVELOPE of DSP fields. Only
        /// vouchers dated inside the period are kept, with one entry per GUID.
        /// </summary>
        void LoadVouchers(XmlDocument p_XRoot)
        {
            if (PurchaseEntries == null)
                PurchaseEntries = new List<GSTEntity.Tally.PurchaseRegister>();


            if (p_XRoot != null)
            {
                XmlNodeList tImportData = null;
                try
                {
                    // Starts at DSPACCNAME elements, climbs to the parent of their ENVELOPE, takes
                    // its DSPVOUCHERDATE children, climbs six levels and selects the ENVELOPE
                    // children found there. An XPath failure is swallowed and leaves the list
                    // null, so nothing is loaded.
                    tImportData = p_XRoot.SelectNodes("//ENVELOPE/DSPACCNAME/../../DSPVOUCHERDATE/../../../../../../ENVELOPE");
                }
                catch (Exception)
                {
                }

                if (tImportData != null)
                {
                    ArrayList alVoucherNumber = new ArrayList();

                    foreach (XmlNode XN in tImportData)
                    {
                        string dateText = TryGetNodeInnerText(XN, ".//DSPVOUCHERDATE", null).Trim();
                        // "dd-MMM-yy" needs a two-digit day, so eight-character text with a
                        // one-digit day gets a leading zero. Text of any other shape makes
                        // ParseExact throw, and that is not caught here.
                        if (dateText.Length == 8)
                            dateText = "0" + dateText;

                        DateTime VoucherDate = DateTime.ParseExact(dateText, "dd-MMM-yy", CultureInfo.InvariantCulture);

                        if (DateHelper.IsBetween(this.PeriodFrom, this.PeriodTo, VoucherDate))
                        {
                            string suffix = "";
                            // The number after the slash comes from the supplier invoice number,
                            // or else the voucher number, or else the master id, checking each in
                            // that order.
                            if (TryGetNodeInnerText(XN, ".//DSPVCHSUPPLIERINVNO", null).Trim() != "")
                                suffix = TryGetNodeInnerText(XN, ".//DSPVCHSUPPLIERINVNO", null).Trim();
                            else if (TryGetNodeInnerText(XN, ".//DSPVOUCHERNO", null).Trim() != "")
                                suffix = TryGetNodeInnerText(XN, ".//DSPVOUCHERNO", null).Trim();
                            else
                                suffix = TryGetNodeInnerText(XN, ".//DSPVCHMASTERID", null).Trim();

                            // Example: a voucher type of "Purchase" with supplier invoice "INV-7"
                            // gives "P/INV-7". An empty voucher type makes Substring throw.
                            string voucherNumber = TryGetNodeInnerText(XN, ".//DSPVCHTYPE", null).Substring(0, 1) + "/" + suffix;
                            string key = TryGetNodeInnerText(XN, ".//DSPVCHGUID", null);

                            // The GUID is upper-cased and trimmed before the check, so GUIDs that
                            // differ only in case or surrounding spaces count as one voucher.
                            if (!alVoucherNumber.Contains(key.ToUpper().Trim()))
                            {
                                GSTEntity.Tally.PurchaseRegister OIM = new GSTEntity.Tally.PurchaseRegister();
                                OIM.PurchaseVoucherMaster.VoucherNumber = voucherNumber;

                                // Joins a four-digit year, two-digit month and two-digit day, then
                                // reads the digits as a decimal in yyyyMMdd form.
                                int datePart = VoucherDate.Year;
                                string year = datePart.ToString("0000");
                                datePart = VoucherDate.Month;
                                string month = datePart.ToString("00");
                                datePart = VoucherDate.Day;
                                OIM.PurchaseVoucherMaster.VoucherDateValue = Convert.ToDecimal(year + month + datePart.ToString("00"));

                                OIM.PurchaseVoucherMaster.PartyName = TryGetNodeInnerText(XN, ".//DSPACCNAME", null);
                                OIM.PurchaseVoucherMaster.PartyMasterId = TryGetNodeInnerText(XN, ".//PRIMARYGROUP", null);
                                OIM.PurchaseVoucherMaster.DocTypeId = "";
                                OIM.PurchaseVoucherMaster.VoucherStatus = 1;

                                // Collects every ENVELOPE in the whole document that has the same
                                // voucher type and voucher number, so all of that voucher's item
                                // envelopes are parsed together.
                                XmlNodeList items = p_XRoot.SelectNodes(string.Concat(new string[]
                                {
                                    "//ENVELOPE[.//DSPVCHTYPE='",
                                    TryGetNodeInnerText(XN, ".//DSPVCHTYPE", null),
                                    "' and .//DSPVOUCHERNO='",
                                    TryGetNodeInnerText(XN, ".//DSPVOUCHERNO", null),
                                    "']"
                                }));
                                OIM.ItemDetails = ParseItemDetails(items);

                                // There is no descendant axis in this path, so only a PARTYGSTIN
                                // element directly under the envelope is read.
                                OIM.PurchaseVoucherMaster.GSTNo = TryGetNodeInnerText(XN, "PARTYGSTIN", null);

                                alVoucherNumber.Add(key.ToUpper().Trim());
                                PurchaseEntries.Add(OIM);
                            }
                        }
                    }

                }
            }
        }

        /// <summary>
        /// Looks for export-style VOUCHER elements that post to any ledger in ExpenseList. A
        /// voucher matching several ledgers is added once, because the GUID list covers the whole
        /// call.
        /// </summary>
        void LoadVoucherNodes(XmlDocument p_XRoot)
        {
            if (PurchaseEntries == null)
                PurchaseEntries = new List<GSTEntity.Tally.PurchaseRegister>();

            ArrayList alVoucherKey = new ArrayList();

            foreach (string ledgerName in ExpenseList)
            {
                if (p_XRoot != null)
                {
                    XmlNodeList tImportData = null;
                    try
                    {
                        // The namespace manager is recreated for each ledger and kept in a field,
                        // which GetInvoiceTotalValue later uses for its own queries.
                        this.namespaceManager = new XmlNamespaceManager(p_XRoot.NameTable);
                        this.namespaceManager.AddNamespace("pref", "pref");

                        string name = EscapeXPathString(ledgerName);
                        // A voucher matches when the ledger name appears in any of the four
                        // entry-list paths. The name goes through EscapeXPathString, so quotes
                        // inside it still form a valid literal.
                        tImportData = p_XRoot.SelectNodes(string.Concat(new string[]
                        {
                            "//VOUCHER[ALLLEDGERENTRIES.LIST/LEDGERNAME=",
                            name,
                            " or LEDGERENTRIES.LIST/LEDGERNAME=",
                            name,
                            " or ALLINVENTORYENTRIES.LIST/ACCOUNTINGALLOCATIONS.LIST/LEDGERNAME=",
                            name,
                            " or INVENTORYENTRIES.LIST/ACCOUNTINGALLOCATIONS.LIST/LEDGERNAME=",
                            name,
                            "]"
                        }), this.namespaceManager);
                    }
                    catch (Exception)
                    {
                    }

                    if (tImportData != null)
                    {
                        foreach (XmlNode XN in tImportData)
                        {
                            if (XN.Attributes.Count > 0)
                            {
                                // Only vouchers that carry a REMOTEID attribute are used. DATE
                                // must be eight digits in yyyyMMdd form, or ParseExact throws.
                                if (XN.Attributes["REMOTEID"] != null)
                                {
                                    if (DateHelper.IsBetween(this.PeriodFrom, this.PeriodTo, DateTime.ParseExact(TryGetNodeInnerText(XN, "DATE", null), "yyyyMMdd", CultureInfo.InvariantCulture)))
                                    {
                                        GSTEntity.Tally.PurchaseRegister OIM = new GSTEntity.Tally.PurchaseRegister();
                                        // Example: type name "Purchase", VCHTYPE "Purchase" and
                                        // number "12" give "Purchase-P/12".
                                        OIM.PurchaseVoucherMaster.VoucherNumber = string.Concat(new string[]
                                        {
                                            TryGetNodeInnerText(XN, "VOUCHERTYPENAME", null),
                                            "-",
                                            XN.Attributes["VCHTYPE"].Value.Substring(0, 1),
                                            "/",
                                            TryGetNodeInnerText(XN, "VOUCHERNUMBER", null)
                                        });

                                        string key = TryGetNodeInnerText(XN, "GUID", null);
                                        if (!alVoucherKey.Contains(key))
                                        {
                                            OIM.PurchaseVoucherMaster.VoucherDateValue = Convert.ToDecimal(TryGetNodeInnerText(XN, "DATE", null));
                                            OIM.PurchaseVoucherMaster.Narration = TryGetNodeInnerText(XN, "NARRATION", null);
                                            OIM.PurchaseVoucherMaster.Amount = Convert.ToDecimal(TryGetNodeInnerText(XN, "AMOUNT", null));
                                            // A negative voucher amount is replaced by
                                            // AbsoluteAmount.
                                            if (OIM.PurchaseVoucherMaster.Amount < 0)
                                                OIM.PurchaseVoucherMaster.Amount = OIM.PurchaseVoucherMaster.AbsoluteAmount;

                                            OIM.PurchaseVoucherMaster.PartyName = TryGetNodeInnerText(XN, "PARTYLEDGERNAME", null);
                                            OIM.PurchaseVoucherMaster.GSTNo = TryGetNodeInnerText(XN, "PARTYGSTIN", null);
                                            OIM.PurchaseVoucherMaster.PartyMasterId = TryGetNodeInnerText(XN, "PARTYMASTERID", null);
                                            OIM.PurchaseVoucherMaster.Address = TryGetNodeInnerText(XN, "ADDRESS.LIST/ADDRESS", null);
                                            OIM.PurchaseVoucherMaster.StateName = TryGetNodeInnerText(XN, "STATENAME", null);
                                            OIM.PurchaseVoucherMaster.DocTypeId = TryGetNodeInnerText(XN, ".//VOUCHERTYPENAME", null);
                                            OIM.PurchaseVoucherMaster.InvoiceAmount = Convert.ToDecimal(TryGetNodeInnerText(XN, "INVOICEVALUE", null));

                                            // The reverse-charge flag is looked for first directly
                                            // on the voucher, then under the ledger and inventory
                                            // entry lists in the order written. A match of "YES"
                                            // in any letter case sets it to 1. Any other text, or
                                            // no node at all, sets it to 0.
                                            XmlNode rcmNode = XN.SelectSingleNode("ISREVERSECHARGEAPPLICABLE", this.namespaceManager);
                                            if (rcmNode == null)
                                            {
                                                rcmNode = XN.SelectSingleNode("ALLLEDGERENTRIES.LIST/ISREVERSECHARGEAPPLICABLE", this.namespaceManager);
                                                if (rcmNode == null)
                                                    rcmNode = XN.SelectSingleNode("LEDGERENTRIES.LIST/ISREVERSECHARGEAPPLICABLE", this.namespaceManager);
                                                if (rcmNode == null)
                                                    rcmNode = XN.SelectSingleNode("ALLINVENTORYENTRIES.LIST/ISREVERSECHARGEAPPLICABLE", this.namespaceManager);
                                                if (rcmNode == null)
                                                    rcmNode = XN.SelectSingleNode("INVENTORYENTRIES.LIST/ISREVERSECHARGEAPPLICABLE", this.namespaceManager);

                                                if (rcmNode == null)
                                                    OIM.PurchaseVoucherMaster.ReverseChargeFlag = 0;
                                                else if (rcmNode.InnerText.ToUpper() == "YES")
                                                    OIM.PurchaseVoucherMaster.ReverseChargeFlag = 1;
                                                else
                                                    OIM.PurchaseVoucherMaster.ReverseChargeFlag = 0;
                                            }
                                            else if (rcmNode.InnerText.ToUpper() == "YES")
                                            {
                                                OIM.PurchaseVoucherMaster.ReverseChargeFlag = 1;
                                            }
                                            else
                                            {
                                                OIM.PurchaseVoucherMaster.ReverseChargeFlag = 0;
                                            }

                                            // Status 2 is set when the GUID is found as a voucher
                                            // number in ResponseDocument. Because the deleted
                                            // check runs next, status 3 overrides 2. When neither
                                            // applies, VoucherStatus keeps the value the new
                                            // entity already had.
                                            if (HasTallyVoucher(key))
                                                OIM.PurchaseVoucherMaster.VoucherStatus = 2;

                                            if (TryGetNodeInnerText(XN, ".//ISDELETED", this.namespaceManager).ToUpper() == "YES")
                                                OIM.PurchaseVoucherMaster.VoucherStatus = 3;

                                            // When the party master id or GSTIN is blank, it falls
                                            // back to PARTYLEDGERMASTERID or CONSIGNEEGSTIN, each
                                            // read only as a direct child of the voucher.
                                            if (OIM.PurchaseVoucherMaster.PartyMasterId.Trim() == "")
                                            {
                                                rcmNode = XN.SelectSingleNode("PARTYLEDGERMASTERID", this.namespaceManager);
                                                if (rcmNode != null)
                                                    OIM.PurchaseVoucherMaster.PartyMasterId = rcmNode.InnerText;
                                            }

                                            if (OIM.PurchaseVoucherMaster.GSTNo.Trim() == "")
                                            {
                                                rcmNode = XN.SelectSingleNode("CONSIGNEEGSTIN", this.namespaceManager);
                                                if (rcmNode != null)
                                                    OIM.PurchaseVoucherMaster.GSTNo = rcmNode.InnerText;
                                            }

                                            OIM.PurchaseVoucherMaster.Summary.TotalInvoiceValue = GetInvoiceTotalValue(XN);
                                            OIM.ItemDetails = ParsePurchaseItems(XN);
                                            alVoucherKey.Add(key);
                                            PurchaseEntries.Add(OIM);
                                        }
                                    }
                                }
                            }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// The first ledger entry with a positive IT_TAXABLEAMOUNT wins; otherwise the "2397 - RCM"
        /// entry is used; otherwise the result is 0. The value is parsed from the AMOUNT text.
        /// </summary>
        public decimal GetInvoiceTotalValue(XmlNode XN)
        {
            decimal ret = 0;
            // The comparison inside the predicate is numeric, so entries whose IT_TAXABLEAMOUNT is
            // missing or not a number never match.
            XmlNodeList tImportData = XN.SelectNodes("LEDGERENTRIES.LIST[IT_TAXABLEAMOUNT>0]", this.namespaceManager);
            if (tImportData != null)
            {
                if (tImportData.Count > 0)
                {
                    ret = Convert.ToDecimal(TryGetNodeInnerText(tImportData[0], "AMOUNT", null));
                    return ret;
                }
            }
            // The PARTICULARS text must match the whole string exactly, including the spaces
            // around the dash.
            tImportData = XN.SelectNodes("LEDGERENTRIES.LIST[PARTICULARS='2397 - RCM']", this.namespaceManager);
            if (tImportData != null)
            {
                if (tImportData.Count > 0)
                    ret = Convert.ToDecimal(TryGetNodeInnerText(tImportData[0], "AMOUNT", null));
            }

            return ret;
        }

        /// <summary>
        /// XPath 1.0 string literals have no escape character, so the value is wrapped in whichever
        /// quote kind it lacks. Only a value holding both kinds is built with concat(). An empty
        /// value gives ''.
        /// </summary>
        private string EscapeXPathString(string value)
        {
            if (!value.Contains("'"))
                return "'" + value + "'";

            if (!value.Contains("\""))
                return "\"" + value + "\"";

            StringBuilder sb = new StringBuilder();
            sb.Append("concat(");
            // Splitting on the single quote leaves the quotes out of the pieces. Each gap between
            // pieces becomes a "'" argument, and empty pieces are dropped.
            string[] parts = value.Split(new char[] { '\'' });
            for (int i = 0; i < parts.Length; i++)
            {
                // Example: a'b"c splits into a and b"c, giving concat('a', "'", 'b"c'). A leading
                // quote leaves the first piece empty, so no comma is written before the first "'".
                bool needComma = i > 0;
                if (parts[i] != "")
                {
                    if (i > 0)
                        sb.Append(", ");
                    sb.Append("'");
                    sb.Append(parts[i]);
                    sb.Append("'");
                    needComma = true;
                }

                if (i < parts.Length - 1)
                {
                    if (needComma)
                        sb.Append(", ");
                    sb.Append("\"'\"");
                }
            }
            sb.Append(")");
            return sb.ToString();
        }
    }
}
