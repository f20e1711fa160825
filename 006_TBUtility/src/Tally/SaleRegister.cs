/*
 * Builds a list of sale voucher records for a date range, either from Tally XML responses or from
 * a DataSet passed in by the caller. GetSaleRegistList first copies its arguments into instance
 * fields and then picks the source. With no DataSet, it gathers XML text either by sending one
 * Tally request per voucher type or by taking a supplied day book document. Each XML response is
 * then parsed, queried once per expense ledger name, and every matching voucher node becomes an
 * entity appended to childRegisters. The DataSet path hands off to LoadSaleVouchers, and the
 * static and lookup helpers at the end search that DataSet's tables with escaped filter strings.
 * Calls on one instance share these fields, so GetSaleRegistList must run before the others can
 * see the period, names and data.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Windows.Forms;
using System.Xml;
using BrasatiaException;
using GSTEntity.Tally;
using GSTEntity;
using System.Data;
using GSTBLL;
using System.Collections;
using GSTUtility;
namespace TBUtility.Tally
{
    public partial class SaleRegister : TallyBase
    {
        /// <summary>
        /// When null or empty, FetchVoucherIds fills this from GetCompanyName, and later calls on
        /// the same instance reuse that value.
        /// </summary>
        public string CompanyName;
        Hashtable classifierMap = new Hashtable();
        /// <summary>
        /// Result list that GetSaleRegistList returns; ProcessVoucherDocument appends one entity
        /// per accepted voucher node.
        /// </summary>
        List<GSTEntity.Tally.SaleRegister> childRegisters;
        /// <summary>
        /// Set by GetSaleRegistList; used both as the request's from and to dates and to filter
        /// parsed vouchers by their DSPCLDATE attribute.
        /// </summary>
        DateTime periodFrom;
        DateTime periodTo;
        /// <summary>
        /// Rebuilt for each query in ProcessVoucherDocument from the current document's NameTable;
        /// the later UDF: lookups on that document's nodes depend on it.
        /// </summary>
        XmlNamespaceManager NamespaceManager;
        /// <summary>
        /// One Tally request is sent for each entry in this list.
        /// </summary>
        List<string> voucherTypes;
        List<string> SaleLedgerNames;
        /// <summary>
        /// Drives the outer loop of ProcessVoucherDocument: one XPath query is run per entry.
        /// </summary>
        List<string> ExpenseLedgerNames;
        XmlDocument SourceDocument;
        /// <summary>
        /// When non-null, GetSaleRegistList takes the DataSet path instead of the XML path, and
        /// GetFirstValueByKey searches its Sheet3 and Sheet36 tables.
        /// </summary>
        DataSet LedgerDataSet;
        string navUserType;
        DataTable saleTable;
        DataRow[] selectedRows;
        /// <summary>
        /// Only the connection settings go to TallyBase; period, names and sources are set later by
        /// GetSaleRegistList.
        /// </summary>
        public SaleRegister(string TallyPort, string TallyServer, string TPath) : base(TallyPort, TallyServer, TPath) { }
        /// <summary>
        /// Collects the raw XML text of every successful voucher request, one entry per voucher
        /// type that succeeded, in voucherTypes order.
        /// </summary>
        List<string> FetchVoucherIds()
        {
            List<string> inv = new List<string>();
            if (CompanyName == null || CompanyName == "")
            {
                CompanyName = GetCompanyName();
            }
            // Requests are sent only when the trimmed company name is not empty.
            // Otherwise an empty list is returned and nothing is loaded.
            if (CompanyName.Trim().Length > 0)
            {
                foreach (String Sales in voucherTypes)
                {
                    // Both dates go out in eight-digit year, month, day form, as the yyyyMMdd
                    // format string gives.
                    string DataRequest = BuildVoucherRequest(periodFrom.ToString("yyyyMMdd"), periodTo.ToString("yyyyMMdd"), Sales);
                    TallyResult result = GetTallyResult(DataRequest);
                    // A failed request adds nothing and raises no error, so the list can hold
                    // fewer entries than there are voucher types.
                    if (result.Fail == 0)
                    {
                        inv.Add(result.Value);
                    }
                }
            }
            return inv;
        }
        /// <summary>
        /// Builds the XML envelope text by joining fixed fragments. The From and To values land
        /// just before the closing SVFROMDATE and SVTODATE tags, and the embedded TDL message
        /// modifies the Voucher Register report's SET line.
        /// </summary>
        private string BuildVoucherRequest(string From, string To, string SaleType)
        {
            string str = @"";
            if (GCon.install != "RetailWeb")
            {
                str = string.Concat(str, @"");
            }
            string[] strFormatter = {str, @"", From, @"</SVFROMDATE>
							<SVTODATE>", To, @"</SVTODATE>
                      </STATICVARIABLES>
                      <TDL>
                        <TDLMESSAGE>
                          <REPORT NAME=""Voucher Register"" ISMODIFY=""YES"">
                            <SET>$$Vsort:Date,MasterId:Invoice No.</SET>
                          </REPORT>
                        </TDLMESSAGE>
                      </TDL>
                    </DESC>
                    </EXPORTDATA>
                </BODY>
            </ENVELOPE>"};
            // The pieces are joined in array order, so the fragments only form a well-formed
            // envelope in exactly this sequence.
            return string.Concat(strFormatter);
        }
        #region DayBook Or REST API
        /// <summary>
        /// Entry point: stores the period, voucher types, ledger name lists, item ledger document
        /// and DataSet in fields, fills childRegisters from the chosen source, and returns that
        /// field.
        /// </summary>
        public List<GSTEntity.Tally.SaleRegister> GetSaleRegistList(DateTime PeriodFrom, DateTime PeriodTo, List<string> SaleVoucherType, List<string> itemlist = null, List<string> incomeList = null, XmlDocument DayBook = null, XmlDocument itmldgrs = null, DataSet ds_Busy = null, int _DataImportType = 0, string nav_usertype = "", string NavisionType = "", DataTable state = null)
        {
            LedgerDataSet = ds_Busy;
            periodFrom = PeriodFrom;
            periodTo = PeriodTo;
            voucherTypes = SaleVoucherType;
            SaleLedgerNames = itemlist;
            ExpenseLedgerNames = incomeList;
            SourceDocument = itmldgrs;
            // A null ds_Busy selects the XML path; the import type, user type, Navision type and
            // state table matter only on the DataSet path.
            if (LedgerDataSet == null)
            {
                List<string> invoiceData = new List<string>();
                if (DayBook == null)
                {
                    // With no day book given, the XML comes from live Tally requests built from
                    // periodFrom, periodTo and voucherTypes.
                    invoiceData = FetchVoucherIds();
                }
                else
                {
                    // A supplied day book becomes the single response, and no request is sent.
                    invoiceData.Add(DayBook.OuterXml);
                }
                LoadRegisterFromIds(invoiceData);
            }
            else
            {
                // Receives the import type and user type arguments, which the XML path never
                // reads.
                LoadSaleVouchers(_DataImportType, nav_usertype, NavisionType, state);
            }
            // childRegisters is created anew only when at least one XML response was gathered or
            // ProcessVoucherDocument ran, so the caller gets whatever the field holds at this
            // point.
            return childRegisters;
        }
        #endregion DayBook
        #region GetSaleRegisterByXml
        /// <summary>
        /// Parses each collected XML string and passes it to ProcessVoucherDocument; an empty list
        /// leaves childRegisters untouched.
        /// </summary>
        private void LoadRegisterFromIds(List<string> invoiceData)
        {
            if (invoiceData.Count > 0)
            {
                childRegisters = new List<GSTEntity.Tally.SaleRegister>();
                XmlDocument resp = new XmlDocument();
                // With no resolver, DTDs and external references inside a response are not fetched
                // while loading.
                resp.XmlResolver = null;
                foreach (string item in invoiceData)
                {
                    // One XmlDocument is reused, and each LoadXml replaces its content, so each
                    // response is fully processed before the next one is loaded.
                    resp.LoadXml(item);
                    ProcessVoucherDocument(resp);
                }
            }
        }
        /// <summary>
        /// Turns a ledger name into the text spliced between element names in
        /// ProcessVoucherDocument's XPath, choosing one of three forms based on what the name
        /// contains.
        /// </summary>
        private string BuildNameExpression(string SaleType)
        {
            if (!SaleType.Contains("\""))
            {
                // A name with no double quote is simply wrapped in double quotes: Sales becomes
                // "Sales" with the quotes included.
                return string.Concat("\"", SaleType, "\"");
            }
            if (!SaleType.Contains("$BasicVchDataForSaleType"))
            {
                // A name that has a quote but lacks the token gets the token added on both sides,
                // with its own text unchanged between them.
                return string.Concat("$BasicVchDataForSaleType", SaleType, "$BasicVchDataForSaleType");
            }
            // Only reached when the name holds both a quote and the token. Each non-empty
            // comma-separated part is quoted and preceded by a comma after the first. Every part
            // but the last is followed by a single quote, with a comma before it once a part has
            // been written. The whole is enclosed in square brackets.
            StringBuilder sb = new StringBuilder();
            sb.Append("[");
            string[] tostring = SaleType.Split(',');
            for (int i = 0; i < tostring.Length; i += 1)
            {
                bool comma = (i > 0);
                if (tostring[i] != "")
                {
                    if (i > 0)
                    {
                        sb.Append(",");
                    }
                    sb.Append("\"");
                    sb.Append(tostring[i]);
                    sb.Append("\"");
                    comma = true;
                }
                if (i < tostring.Length - 1)
                {
                    if (comma)
                    {
                        sb.Append(",");
                    }
                    sb.Append("'");
                }
            }
            sb.Append("]");
            return sb.ToString();
        }
        /// <summary>
        /// Turns matching voucher nodes of one parsed response into entities. It keeps only nodes
        /// that carry a DSPCLDATE within the period and whose voucher number has no asterisk.
        /// </summary>
        private void ProcessVoucherDocument(XmlDocument resp)
        {
            if (childRegisters == null)
            {
                childRegisters = new List<GSTEntity.Tally.SaleRegister>();
            }
            ArrayList ht_ExcludeItem = new ArrayList();
            // The query runs once per expense ledger name, and each run adds its matches to the
            // same list.
            foreach (string s in ExpenseLedgerNames)
            {
                try
                {
                    if (resp != null)
                    {
                        XmlNodeList invlist = null;
                        try
                        {
                            // The UDF prefix maps to the TallyUDF namespace so the later
                            // UDF:...LIST lookups on these nodes resolve.
                            NamespaceManager = new XmlNamespaceManager(resp.NameTable);
                            NamespaceManager.AddNamespace("UDF", "TallyUDF");
                            string UDFNamespace0 = BuildNameExpression(s);
                            // The path is the element names with the name expression placed
                            // between each pair.
                            string[] path = { "//VOUCHERTYPE", UDFNamespace0, "DSPACCOUNTINFOS", UDFNamespace0, "DSPACCNAME", UDFNamespace0, "DSPDEBITAMTS", UDFNamespace0, "DSPCREDITAMTS" };
                            invlist = resp.SelectNodes(string.Concat(path), NamespaceManager);
                        }
                        catch (Exception)
                        { }
                        // Any error while building or running the query is swallowed and leaves
                        // invlist null, so that ledger name just yields no rows.
                        if (invlist != null)
                        {
                            foreach (XmlNode node in invlist)
                            {
                                if (node.Attributes.Count > 0)
                                {
                                    if (node.Attributes["DSPCLDATE"] != null)
                                    {
                                        // The DSPCLDATE text is converted and checked against
                                        // periodFrom and periodTo; nodes outside the range are
                                        // skipped.
                                        if (DateHelper.IsBetween(periodFrom, periodTo, VoucherRegisterReader.ConvertDate(ParseValue(node, "DSPCLDATE", null))))
                                        {
                                            GSTEntity.Tally.SaleRegister rows = new GSTEntity.Tally.SaleRegister();
                                            string GUID = ParseValue(node, "DSPADDRGUID", null);
                                            if (!ht_ExcludeItem.Contains(GUID))
                                            {
                                                SaleVoucherMaster item = rows.SaleVoucher;
                                                // The DSPCLVCHNO attribute value is used whole as
                                                // part of the voucher key.
                                                string[] key = {
                                                    ParseValue(node, "DSPVCHPREFIX", null),
                                                    "",
                                                    node.Attributes["DSPCLVCHNO"].Value,
                                                    "",
                                                    ParseValue(node, "DSPVCHGUID", null) };
                                                // The key joins the prefix, the DSPCLVCHNO attribute
                                                // value and the voucher GUID, in that order.
                                                item.VoucherKey = string.Concat(key);
                                                if (!ht_ExcludeItem.Contains(item.VoucherKey))
                                                {
                                                    // Voucher numbers containing an asterisk are dropped
                                                    // entirely and no entity is added for them.
                                                    if (!node.Attributes["DSPCLVCHNO"].Value.ToLower().Contains("*"))
                                                    {
                                                        item.Date = TextHelper.Normalize(ParseValue(node, "DSPCLDATE", null));
                                                        item.AmendGUID = ParseValue(node, "DSPVCHGUID", null);
                                                        item.VchDate = TextHelper.Normalize(ParseValue(node, "DSPCLDATE", null));
                                                        item.GSTIN = ParseValue(node, "PARTYGSTIN", null);
                                                        item.State = ParseValue(node, "CONSIGNEESTATENAME", null);
                                                        item.PartyName = ParseValue(node, "BASICBASEPARTYNAME", null);
                                                        // A non-empty party name from the response is
                                                        // kept in trimmed form, and an empty one is
                                                        // read again from the node. The fallbacks below then
                                                        // fill it from bill allocations or the ledger name.
                                                        if (item.PartyName.Trim().ToLower() != "" && item.PartyName.Trim() != "")
                                                        {
                                                            item.PartyName = item.PartyName.Trim();
                                                        }
                                                        else
                                                        {
                                                            item.PartyName = ParseValue(node, "", null);
                                                        }
                                                        // LedgerName falls back to PartyName when blank;
                                                        // this is repeated below, after PartyName may have
                                                        // changed.
                                                        item.LedgerName = ParseValue(node, "", null);
                                                        item.PartyLedgerName = ParsePartitionLedgerName(node);
                                                        if (item.LedgerName.Trim() == "")
                                                        {
                                                            item.LedgerName = item.PartyName;
                                                        }
                                                        item.VchNo = ParseValue(node, "DSPREFNUM", null);
                                                        item.Amount = TextHelper.Normalize(ParseValue(node, "VATBASICVALUE", null));
                                                        // Version comes from the first list element found.
                                                        // The current VOUCHERTYPE.LIST is tried first, then
                                                        // the four OLD.* variants in the order written.
                                                        XmlNode temp = node.SelectSingleNode("UDF:VOUCHERTYPE.LIST", NamespaceManager);
                                                        if (temp == null)
                                                        {
                                                            temp = node.SelectSingleNode("UDF:OLD.UOM-VOUCHERTYPE.LIST", NamespaceManager);
                                                            if (temp == null)
                                                            {
                                                                temp = node.SelectSingleNode("UDF:OLD.INVOICENO-VOUCHERTYPE.LIST", NamespaceManager);
                                                            }
                                                            if (temp == null)
                                                            {
                                                                temp = node.SelectSingleNode("UDF:OLD.INVOICENO.DATE-VOUCHERTYPE.LIST", NamespaceManager);
                                                            }
                                                            if (temp == null)
                                                            {
                                                                temp = node.SelectSingleNode("UDF:OLD.VQTY.BIL-VOUCHERTYPE.LIST", NamespaceManager);
                                                            }
                                                            if (temp == null)
                                                            {
                                                                item.Version = 0;
                                                            }
                                                            else if (temp.InnerText.ToLower() == "\u0001")
                                                            {
                                                                item.Version = 1;
                                                            }
                                                            else
                                                            {
                                                                item.Version = 2;
                                                            }
                                                        }
                                                        else if (temp.InnerText.ToLower() == "\u0001")
                                                        {
                                                            item.Version = 1;
                                                        }
                                                        else
                                                        {
                                                            item.Version = 2;
                                                        }
                                                        // A still-blank party name is filled from the first
                                                        // bill allocation's BILLPARTY element, if present.
                                                        if (item.PartyName.Trim() == "")
                                                        {
                                                            temp = node.SelectSingleNode("BILLALLOCATIONS.LIST/BILLPARTY", NamespaceManager);
                                                            if (temp != null)
                                                            {
                                                                item.PartyName = temp.InnerText.Trim();
                                                            }
                                                        }
                                                        // Needed a second time because the earlier copy may
                                                        // have taken an empty party name that the bill
                                                        // allocation has since filled.
                                                        if (item.LedgerName.Trim() == "")
                                                        {
                                                            item.LedgerName = item.PartyName;
                                                        }
                                                        // A blank state is filled from the first
                                                        // CONSOLIDATEDNAME element under
                                                        // CONSOLIDATEDNAME.LIST.
                                                        if (item.State.Trim() == "")
                                                        {
                                                            temp = node.SelectSingleNode("CONSOLIDATEDNAME.LIST/CONSOLIDATEDNAME", NamespaceManager);
                                                            if (temp != null)
                                                            {
                                                                item.State = temp.InnerText.Trim();
                                                            }
                                                        }
                                                        // The node's line items are parsed separately and
                                                        // attached to the same entity.
                                                        rows.InventoryItems = ParseSaleItems(node);
                                                        // The comparison ignores case, so any capitalisation
                                                        // of samples & gifts sets Partition from the base
                                                        // party name.
                                                        if (item.LedgerName.ToLower() == "samples & gifts")
                                                        {
                                                            item.Partition = ParseValue(node, "BASICBASEPARTYNAME", null);
                                                        }
                                                        #region Added Platform code
                                                        temp = node.SelectSingleNode("UDF:PLATFORM.LIST", NamespaceManager);
                                                        item.Platform = 0;
                                                        if (temp != null)
                                                        {
                                                            if (temp.InnerText.Trim().ToLower().Contains("\u0001"))
                                                            {
                                                                item.Platform = 1;
                                                            }
                                                        }
                                                        #endregion
                                                        // Errors raised past the query step are rethrown by
                                                        // the surrounding catch and reach
                                                        // GetSaleRegistList's caller.
                                                        childRegisters.Add(rows);
                                                    }
                                                }
                                            }
                                        }
                                    }
                                }
                            }
                        }
                    }
                }
                catch (Exception) { throw; }
            }
        }
        #endregion
        #region GetSaleRegisterByResult on Busy DataSet
        private static string JoinColumnValues(DataTable dt, string Specification)
        {
            DataRow[] dr = dt.Select(string.Concat("SerNo='", EscapeFilterValue(Specification), "'"));
            string strUnitType = "";
            for (int i = 0; i < dr.Length; i += 1)
            {
                // Several matching rows join into one string such as B@C, and the recursive call
                // looks that whole string up as a single SerNo value.
                strUnitType = string.Concat(strUnitType, dr[i]["Quantity"].ToString(), "@");
            }
            if (strUnitType.Trim() != "")
            {
                // Recursion continues only while the lookup returns at least one row.
                strUnitType = JoinColumnValues(dt, strUnitType.TrimEnd('@'));
            }
            // TrimEnd removes only trailing @ characters, so a leading @ from the innermost call
            // stays in the result.
            return string.Concat(strUnitType, "@", Specification).TrimEnd('@');
        }
        /// <summary>
        /// Doubles single quotes so a value can sit inside a quoted DataTable.Select literal: Bob's
        /// becomes Bob''s. A null value is returned as is.
        /// </summary>
        private static string EscapeFilterValue(string value)
        {
            if (value == null)
            {
                return value;
            }
            return value.Replace("'", "''");
        }
        /// <summary>
        /// Two-step lookup. The ledger's Ledger Details C row in Sheet3 gives ExtVal1, which is
        /// matched against Code in Sheet36 to return that row's Name.
        /// </summary>
        private string GetFirstValueByKey(string LedgerName)
        {
            try
            {
                DataRow[] dr = LedgerDataSet.Tables["Sheet3"].Select(string.Concat("SerNo='", EscapeFilterValue(LedgerName), "' and Type_='Ledger Details C'"));
                if (dr.Length != 0)
                {
                    // Only the first matching row is used at each step, so any later duplicates
                    // are ignored.
                    dr = LedgerDataSet.Tables["Sheet36"].Select(string.Concat("Code='", EscapeFilterValue(dr[0]["ExtVal1"].ToString()), "'"));
                    if (dr.Length != 0)
                    {
                        return dr[0]["Name"].ToString();
                    }
                }
            }
            catch (Exception) { throw; }
            // An empty string means either step found no row; a missing table or DataSet surfaces
            // as an exception instead.
            return "";
        }
        #endregion
    }
}
