/*
 * Builds a list of purchase register entries for a date range, either by sending requests to a
 * Tally server or by reading rows from a supplied DataSet. GetPurchaseRegisterList is the entry
 * point and must run first, because it stores the period, voucher types, GST number and DataSet in
 * fields that the request builders and row readers read later. On the server path, requests are
 * assembled from resource fragments plus dates in yyyyMMdd form, run through RunSQL, and only
 * successful responses are kept. ProcessRegisterRows picks one of several table layouts from the
 * import type and user type, creates one entity per distinct voucher key, and appends it to the
 * shared PurchaseEntries list without clearing that list first.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Xml;
using GSTUtility;
using GSTEntity.Tally;
using Support;
namespace TBUtility.Tally
{
    public partial class PurchaseRegister : TallyBase
    {
        /// <summary>
        /// When null or empty, the fetch methods fill this from BookLibrary before building any
        /// request. If it is still blank after trimming, no request is sent at all.
        /// </summary>
        public string CompanyName;
        /// <summary>
        /// Result list returned by GetPurchaseRegisterList. ProcessRegisterRows creates it only
        /// when it is null and otherwise appends to it, so entries from an earlier import on the
        /// same instance stay in it.
        /// </summary>
        private List<GSTEntity.Tally.PurchaseRegister> PurchaseEntries;
        private XmlNamespaceManager namespaceManager;
        /// <summary>
        /// Set by GetPurchaseRegisterList and sent to the server as yyyyMMdd, so a period of 1
        /// April to 30 June gives the strings 20xx0401 and 20xx0630 in the request.
        /// </summary>
        private DateTime PeriodFrom;
        private DateTime PeriodTo;
        /// <summary>
        /// FetchVoucherResponses sends one request for each entry in this list. A null list would
        /// make its foreach throw.
        /// </summary>
        private List<string> PurchaseVoucherTypes;
        private List<string> ItemList;
        private List<string> ExpenseList;
        private List<string> ItemLedgerNames;
        /// <summary>
        /// XML supplied by the caller. Its nodes matched by a resource XPath become
        /// ItemLedgerNames.
        /// </summary>
        private XmlDocument ItemLedgerXml;
        /// <summary>
        /// Parsed form of the GST period response. It is replaced only when LoadXml succeeds.
        /// </summary>
        private XmlDocument ResponseDocument;
        /// <summary>
        /// A null value selects the Tally server path in GetPurchaseRegisterList. Any other value
        /// selects the table import path.
        /// </summary>
        private DataSet BusyDataSet;
        /// <summary>
        /// Comma-separated GUID chain produced by JoinColumnValues, inserted into a DataView row
        /// filter.
        /// </summary>
        private string LatestVoucherKey;
        /// <summary>
        /// Working table that each import branch replaces, either with a filtered view or with a
        /// copy of one table of BusyDataSet.
        /// </summary>
        private DataTable voucherTable;
        private Hashtable ItemRateTable = new Hashtable();
        /// <summary>
        /// Defaults to empty and is overwritten on each GetPurchaseRegisterList call.
        /// BuildGstRequest inserts it verbatim, so an empty value leaves that slot of the request
        /// empty.
        /// </summary>
        private string GstNumber = "";

        /// <summary>
        /// Passes the port, server and path to TallyBase unchanged. No field is initialised here
        /// beyond the declarations above.
        /// </summary>
        public PurchaseRegister(string TallyPort, string TallyServer, string TPath)
            : base(TallyPort, TallyServer, TPath)
        {
        }

        /// <summary>
        /// Returns one response string per voucher type whose request succeeded. A failed request
        /// is dropped without notice, so the list can be shorter than PurchaseVoucherTypes, and it
        /// is empty when no company name can be resolved.
        /// </summary>
        private List<string> FetchVoucherResponses()
        {
            List<string> lstfinalLedgerString = new List<string>();

            // The company is resolved lazily and cached in the public field, so later calls skip
            // BookLibrary.
            if (CompanyName == null || CompanyName == "")
                CompanyName = BookLibrary(this);
            if (CompanyName.Trim().Length > 0)
            {
                foreach (string Ledger in PurchaseVoucherTypes)
                {
                    // Dates go out as yyyyMMdd text. The request text comes entirely from
                    // BuildVoucherRequest.
                    string postData = this.BuildVoucherRequest(this.PeriodFrom.ToString("yyyyMMdd"), this.PeriodTo.ToString("yyyyMMdd"), Ledger);

                    TallyResult _Result = this.RunSQL(this, postData);
                    CommonClass ObjCommonClass = new CommonClass();
                    // A fresh CommonClass reads the status and body of each result. Only the exact
                    // status "success" adds the body.
                    if (ObjCommonClass.GetStatus(_Result) == "success")
                        lstfinalLedgerString.Add(ObjCommonClass.GetResponse(_Result));
                }
            }

            return lstfinalLedgerString;
        }

        /// <summary>
        /// Sends the single GST request for the stored period and GST number. It returns the
        /// response body, or an empty string when the company is blank or the status is not
        /// "success".
        /// </summary>
        private string FetchPeriodResponse()
        {
            string response = "";
            if (CompanyName == null || CompanyName == "")
                CompanyName = BookLibrary(this);
            if (CompanyName.Trim().Length > 0)
            {
                string postData = BuildGstRequest(this.PeriodFrom.ToString("yyyyMMdd"), this.PeriodTo.ToString("yyyyMMdd"));
                TallyResult _Result = this.RunSQL(this, postData);
                CommonClass ObjCommonClass = new CommonClass();
                if (ObjCommonClass.GetStatus(_Result) == "success")
                    response = ObjCommonClass.GetResponse(_Result);
            }
            // An empty return makes the later LoadXml call throw, and that exception is swallowed
            // in GetPurchaseRegisterList.
            return response;
        }

        /// <summary>
        /// Assembles the request text in a fixed order: an opening fragment, an optional extra
        /// fragment, then the from-date and to-date, each wrapped by resource fragments.
        /// </summary>
        private string BuildVoucherRequest(string FromDate, string Todate, string Ledger)
        {
            string request = EmbeddedResources.asa(29866);
            // The extra fragment is appended only when the installation kind reported by
            // InstallationKindReader differs from one resource value. BuildGstRequest applies the
            // same rule.
            if (InstallationKindReader.GetValue() != EmbeddedResources.asa(14099))
            {
                request = request + EmbeddedResources.asa(14118);
            }
            // The order of these pieces is the request layout, so reordering them changes what the
            // server receives.
            request = string.Concat(new string[]
            {
                request,
                EmbeddedResources.asa(30238),
                FromDate,
                EmbeddedResources.asa(14439),
                Todate,
                EmbeddedResources.asa(14522)
            });
            return request;
        }

        /// <summary>
        /// Same prefix rule as BuildVoucherRequest, with a different opening fragment. The GST
        /// number comes before the from-date and to-date.
        /// </summary>
        private string BuildGstRequest(string FromDate, string Todate)
        {
            string request = EmbeddedResources.asa(30295);
            if (InstallationKindReader.GetValue() != EmbeddedResources.asa(14099))
            {
                request = request + EmbeddedResources.asa(14118);
            }
            request = string.Concat(new string[]
            {
                request,
                EmbeddedResources.asa(30665),
                GstNumber.ToString(),
                EmbeddedResources.asa(14346),
                FromDate,
                EmbeddedResources.asa(14439),
                Todate,
                EmbeddedResources.asa(14522)
            });
            return request;
        }

        /// <summary>
        /// Entry point. It copies its arguments into fields, then fills PurchaseEntries either from
        /// server or DayBook XML via LoadFromFileList, or from ds_Busy via ImportPurchases, and
        /// returns the list. itemlist, expenseList and the Navision arguments are only stored or
        /// passed on.
        /// </summary>
        public List<GSTEntity.Tally.PurchaseRegister> GetPurchaseRegisterList(DateTime PeriodFrom, DateTime PeriodTo, List<string> PurchaseVoucherType, List<string> itemlist = null, List<string> expenseList = null, XmlDocument DayBook = null, XmlDocument itmldgrs = null, string _Global_ELDABEX = "", DataSet ds_Busy = null, int _Dataimportype = 0, string NavisionType = "", DataTable state = null, string Nav_UserType = "")
        {
            // Fields are assigned before any fetch because FetchPeriodResponse and the request
            // builders read GstNumber and the period from the instance rather than from arguments.
            BusyDataSet = ds_Busy;
            GstNumber = _Global_ELDABEX;
            this.PeriodFrom = PeriodFrom;
            this.PeriodTo = PeriodTo;
            PurchaseVoucherTypes = PurchaseVoucherType;
            ItemList = itemlist;
            ExpenseList = expenseList;
            ItemLedgerXml = itmldgrs;
            List<string> lstfinalLedgerString = new List<string>();
            // A null ds_Busy means the data comes from Tally XML; otherwise the DataSet import
            // path runs and no server request is sent.
            if (BusyDataSet == null)
            {
                string postData = FetchPeriodResponse();
                // Any exception in this block is caught and ignored. An empty response fails in
                // LoadXml before ItemLedgerNames is reset, and a null itmldgrs fails in
                // SelectNodes after the list is reset to empty.
                try
                {
                    ResponseDocument = new XmlDocument();
                    ResponseDocument.LoadXml(postData);

                    ItemLedgerNames = new List<string>();

                    // Collects the text of every node the resource XPath selects from the caller's
                    // item ledger XML.
                    foreach (XmlNode item in ItemLedgerXml.SelectNodes(EmbeddedResources.asa(30700)))
                    {
                        ItemLedgerNames.Add(XmlNodeAccess.GetText(item));
                    }
                }
                catch (Exception)
                {
                }
                // A supplied DayBook replaces the per-voucher-type server requests; its outer XML
                // becomes the only response string.
                if (DayBook == null)
                    lstfinalLedgerString = FetchVoucherResponses();
                else
                    lstfinalLedgerString.Add(XmlTextGetter.GetOuterXml(DayBook));

                // Every collected response string is handed to LoadFromFileList, including the
                // single DayBook string.
                LoadFromFileList(lstfinalLedgerString);
            }
            else
                ImportPurchases(_Dataimportype, NavisionType, state, Nav_UserType);
            // Returns the shared field, so the caller receives the same list instance the import
            // methods appended to.
            return PurchaseEntries;
        }

        /// <summary>
        /// Walks CHARGESLEDGERGUID links downward from masterGUID and returns the descendants
        /// followed by masterGUID itself. For a chain where each level has one child, 10 → 11 → 12,
        /// the call for 12 returns "12", the call for 11 returns "12,11", and the call for 10
        /// returns "12,11,10".
        /// </summary>
        private static string JoinColumnValues(DataTable dt, string masterGUID)
        {
            // masterGUID is concatenated without quotes, so the filter compares the column as a
            // number or expression value.
            DataRow[] FocusDataRow = dt.Select("CHARGESLEDGERGUID=" + masterGUID + "");
            string guID = "";
            for (int i = 0; i < FocusDataRow.Length; i++)
            {
                guID = guID + FocusDataRow[i]["GUID"].ToString() + ",";
            }

            // Recursion stops when no row points at the current GUIDs. That is the case that
            // returns masterGUID alone.
            if (guID.Trim() != "")
            {
                guID = JoinColumnValues(dt, guID.Trim(new char[] { ',' }));
            }
            // Trimming commas covers the empty-child case, where ",10" becomes "10".
            string masterGUIDIsZeroBase = guID + "," + masterGUID;
            masterGUIDIsZeroBase = masterGUIDIsZeroBase.Trim(new char[] { ',' });
            return masterGUIDIsZeroBase;
        }

        /// <summary>
        /// Returns a list of three strings that all start empty. Only the slot chosen by
        /// ResourceHolder.are(7532) can be filled, from a second table looked up through the first
        /// sorted match for the ledger.
        /// </summary>
        private List<string> ReadLedgerDetails(string ledger)
        {
            List<string> details = new List<string>();
            // The three placeholders let callers index by position even when the lookups find
            // nothing. An index outside 0 to 2 throws.
            details.Add("");
            details.Add("");
            details.Add("");
            try
            {
                // The ledger value is appended to the filter text, and the rows are sorted so that
                // rows[0] is a fixed choice among several matches.
                DataRow[] rows = BusyDataSet.Tables[EmbeddedResources.asa(30962)].Select(EmbeddedResources.asa(19913) + ledger, EmbeddedResources.asa(30973));
                if (rows.Length != 0)
                {
                    rows = BusyDataSet.Tables[EmbeddedResources.asa(30996)].Select(EmbeddedResources.asa(31011) + rows[0][EmbeddedResources.asa(31022)].ToString());
                    if (rows.Length != 0)
                    {
                        details[ResourceHolder.are(7532)] = rows[0][EmbeddedResources.asa(17553)].ToString();
                    }
                }
            }
            catch (Exception)
            {
                // Rethrowing keeps the original exception, so a missing table or column reaches
                // the caller unchanged.
                throw;
            }
            return details;
        }

        /// <summary>
        /// Converts rows of BusyDataSet into purchase entities, with the table layout chosen by
        /// _Dataimportype and, in the last branch, also by Nav_UserType. Each branch keeps the keys
        /// it has already added in Master_ID, so repeated rows for one voucher yield one entity.
        /// </summary>
        private void ProcessRegisterRows(int _Dataimportype = 0, string NavisionType = "", DataTable state = null, string Nav_UserType = null)
        {
            if (_Dataimportype == ResourceHolder.are(7540))
            {
                try
                {
                    // Builds the GUID chain that starts from a resource root value, then keeps
                    // only the voucher rows whose key lies in that chain.
                    LatestVoucherKey = JoinColumnValues(BusyDataSet.Tables[ResourceHolder.are(7544)], EmbeddedResources.asa(31039));
                    // The view applies the chain filter and a sort order, and ToTable snapshots
                    // the result so later reads do not depend on the view.
                    voucherTable = new DataView(BusyDataSet.Tables[EmbeddedResources.asa(30962)], EmbeddedResources.asa(31054) + LatestVoucherKey + EmbeddedResources.asa(31081), EmbeddedResources.asa(16611), DataViewRowState.CurrentRows).ToTable();
                    if (PurchaseEntries == null)
                        PurchaseEntries = new List<GSTEntity.Tally.PurchaseRegister>();
                    // ArrayList.Contains is a linear scan, so de-duplication costs grow with the
                    // square of the number of distinct vouchers.
                    ArrayList Master_ID = new ArrayList();
                    foreach (DataRow item in voucherTable.Rows)
                    {
                        bool withVouchers = false;
                        string guid = Convert.ToString(item[EmbeddedResources.asa(16640)]);
                        if (!Master_ID.Contains(guid))
                        {
                            GSTEntity.Tally.PurchaseRegister purchase = new GSTEntity.Tally.PurchaseRegister();
                            purchase.PurchaseVoucherMaster.VoucherNumber = Convert.ToString(item[EmbeddedResources.asa(16655)]).Trim();
                            // A blank voucher number falls back to the row GUID, so every entity
                            // in this branch carries a non-empty voucher number.
                            if (purchase.PurchaseVoucherMaster.VoucherNumber.Trim() == "")
                                purchase.PurchaseVoucherMaster.VoucherNumber = guid;
                            if (purchase.PurchaseVoucherMaster.ReferenceNumber.Trim() == "")
                                purchase.PurchaseVoucherMaster.ReferenceNumber = guid;
                            // The date passes through string form before DateTime parsing, so the
                            // stored value must be text that Convert.ToDateTime accepts under the
                            // current culture.
                            DateTime voucherDate = Convert.ToDateTime(Convert.ToString(item[EmbeddedResources.asa(14770)]));
                            // The date is formatted with a resource pattern and parsed as a
                            // decimal, so the pattern must yield digits only; otherwise
                            // Convert.ToDecimal throws.
                            purchase.PurchaseVoucherMaster.VoucherDate = Convert.ToDecimal(voucherDate.ToString(EmbeddedResources.asa(15476)));
                            // The reference number is read from the same column as the voucher
                            // number, trimmed, without the GUID fallback.
                            purchase.PurchaseVoucherMaster.ReferenceNumber = Convert.ToString(item[EmbeddedResources.asa(16655)]).Trim();
                            voucherDate = Convert.ToDateTime(Convert.ToString(item[EmbeddedResources.asa(14770)]));
                            purchase.PurchaseVoucherMaster.ReferenceDate = Convert.ToDecimal(voucherDate.ToString(EmbeddedResources.asa(15476)));
                            purchase.PurchaseVoucherMaster.PartyName = Convert.ToString(item[EmbeddedResources.asa(15607)]);
                            purchase.PurchaseVoucherMaster.PartyGstin = Convert.ToString(item[EmbeddedResources.asa(15626)]);
                            purchase.PurchaseVoucherMaster.PlaceOfSupply = Convert.ToString(item[EmbeddedResources.asa(16686)]);
                            // The entity is passed by ref so the item builder can also change
                            // master fields while it returns the item list.
                            purchase.Items = BuildItemDetailsFromRows(guid, ref purchase, withVouchers);
                            // When the type column equals either of two configured values, the
                            // master and every item are marked with the configured supply types.
                            // Otherwise both keep their defaults.
                            if (Convert.ToDecimal(item[EmbeddedResources.asa(31196)]) == new decimal(ResourceHolder.are(7556)) || Convert.ToDecimal(item[EmbeddedResources.asa(31196)]) == new decimal(ResourceHolder.are(7560)))
                            {
                                purchase.PurchaseVoucherMaster.SupplyType = (short)ResourceHolder.are(7564);
                                for (int i = 0; i < purchase.Items.Count; i++)
                                {
                                    purchase.Items[i].SupplyType = ResourceHolder.are(7572);
                                }
                            }
                            // A blank party name is looked up from the ledger tables by GUID. The
                            // lookup can still return an empty string.
                            if (purchase.PurchaseVoucherMaster.PartyName.Trim() == "")
                            {
                                purchase.PurchaseVoucherMaster.PartyName = ReadLedgerDetails(guid)[ResourceHolder.are(7580)];
                            }
                            Master_ID.Add(guid);
                            PurchaseEntries.Add(purchase);
                        }
                    }
                }
                catch (Exception)
                {
                    throw;
                }
            }
            else if (_Dataimportype == ResourceHolder.are(7584))
            {
                try
                {
                    // Second layout: master rows are selected from one table, and their lines come
                    // from a copy of another table.
                    if (PurchaseEntries == null)
                        PurchaseEntries = new List<GSTEntity.Tally.PurchaseRegister>();
                    ArrayList Master_ID = new ArrayList();
                    voucherTable = BusyDataSet.Tables[EmbeddedResources.asa(31219)].Copy();
                    // The master filter is a fixed resource expression, and the GUID and voucher
                    // number both come from one column.
                    DataRow[] Sales = BusyDataSet.Tables[EmbeddedResources.asa(15396)].Select(EmbeddedResources.asa(31256));
                    for (int i = 0; i < Sales.Length; i++)
                    {
                        DataRow Masters = Sales[i];
                        string guid = Convert.ToString(Masters[EmbeddedResources.asa(15446)]);
                        if (!Master_ID.Contains(guid))
                        {
                            // Lines are matched by wrapping the GUID in resource fragments. A
                            // master row without any line creates no entity.
                            DataRow[] lines = voucherTable.Select(EmbeddedResources.asa(31306) + guid + EmbeddedResources.asa(31333));
                            if (lines != null)
                            {
                                if (lines.Count() != 0)
                                {
                                    GSTEntity.Tally.PurchaseRegister purchase = new GSTEntity.Tally.PurchaseRegister();
                                    purchase.PurchaseVoucherMaster.VoucherNumber = Convert.ToString(Masters[EmbeddedResources.asa(15446)]);
                                    DateTime voucherDate = Convert.ToDateTime(Masters[EmbeddedResources.asa(15461)].ToString());
                                    purchase.PurchaseVoucherMaster.VoucherDate = Convert.ToDecimal(voucherDate.ToString(EmbeddedResources.asa(15476)));
                                    voucherDate = Convert.ToDateTime(Masters[EmbeddedResources.asa(15461)].ToString());
                                    purchase.PurchaseVoucherMaster.ReferenceDate = Convert.ToDecimal(voucherDate.ToString(EmbeddedResources.asa(15476)));
                                    // Items are built from the master key string, and the entity
                                    // is passed by ref for master updates.
                                    purchase.Items = CollectSimplePurchaseItems(Convert.ToString(Masters[EmbeddedResources.asa(15446)]), ref purchase);
                                    Master_ID.Add(guid);
                                    PurchaseEntries.Add(purchase);
                                }
                            }
                        }
                    }
                }
                catch (Exception)
                {
                    throw;
                }
            }
            else if (_Dataimportype == ResourceHolder.are(7596))
            {
                try
                {
                    // Third layout: same master selection pattern as the second, but no
                    // line-existence check, no reference date, and items built through
                    // BuildItemsWithTaxSplit.
                    if (PurchaseEntries == null)
                        PurchaseEntries = new List<GSTEntity.Tally.PurchaseRegister>();
                    ArrayList Master_ID = new ArrayList();
                    voucherTable = BusyDataSet.Tables[EmbeddedResources.asa(31378)].Copy();
                    DataRow[] Sales = BusyDataSet.Tables[EmbeddedResources.asa(15396)].Select(EmbeddedResources.asa(31409));
                    for (int i = 0; i < Sales.Length; i++)
                    {
                        DataRow Masters = Sales[i];
                        string guid = Convert.ToString(Masters[EmbeddedResources.asa(15446)]);
                        if (!Master_ID.Contains(guid))
                        {
                            GSTEntity.Tally.PurchaseRegister purchase = new GSTEntity.Tally.PurchaseRegister();
                            purchase.PurchaseVoucherMaster.VoucherNumber = Convert.ToString(Masters[EmbeddedResources.asa(15446)]);
                            DateTime voucherDate = Convert.ToDateTime(Masters[EmbeddedResources.asa(15461)].ToString());
                            purchase.PurchaseVoucherMaster.VoucherDate = Convert.ToDecimal(voucherDate.ToString(EmbeddedResources.asa(15476)));
                            purchase.Items = BuildItemsWithTaxSplit(Convert.ToString(Masters[EmbeddedResources.asa(15446)]), ref purchase);
                            Master_ID.Add(guid);
                            PurchaseEntries.Add(purchase);
                        }
                    }
                }
                catch (Exception)
                {
                    throw;
                }
            }
            else
            {
                // Unlike the other branches, exceptions here are reported in a message box and not
                // rethrown, so entries added before the failure stay in PurchaseEntries. An
                // unmatched pair of Nav_UserType and _Dataimportype adds nothing.
                try
                {
                    // First Navision case: it requires both the user type and the import type to
                    // match resource values.
                    if (Nav_UserType == EmbeddedResources.asa(8417) && _Dataimportype == ResourceHolder.are(7608))
                    {
                        if (PurchaseEntries == null)
                            PurchaseEntries = new List<GSTEntity.Tally.PurchaseRegister>();
                        ArrayList Master_ID = new ArrayList();
                        // An empty sort string keeps the filtered rows in table order.
                        voucherTable = new DataView(BusyDataSet.Tables[EmbeddedResources.asa(17202)], EmbeddedResources.asa(31547), "", DataViewRowState.CurrentRows).ToTable();
                        DataRow[] Sales = BusyDataSet.Tables[EmbeddedResources.asa(15396)].Select(EmbeddedResources.asa(31590));
                        for (int i = 0; i < Sales.Length; i++)
                        {
                            DataRow Masters = Sales[i];
                            // A row outside the first inclusive range is skipped unless it falls
                            // within the second inclusive range, so rows are kept when the value
                            // lies in either range.
                            if (ValueConverter.ToDouble(Masters[EmbeddedResources.asa(31627)]) < ResourceHolder.dqo(7620) || ValueConverter.ToDouble(Masters[EmbeddedResources.asa(31627)]) > ResourceHolder.dqo(7628))
                            {
                                if (ValueConverter.ToDouble(Masters[EmbeddedResources.asa(31627)]) < ResourceHolder.dqo(7636))
                                    continue;
                                if (ValueConverter.ToDouble(Masters[EmbeddedResources.asa(31627)]) > ResourceHolder.dqo(7644))
                                    continue;
                            }
                            string guid = Convert.ToString(Masters[EmbeddedResources.asa(17367)]);
                            if (!Master_ID.Contains(guid))
                            {
                                string ledgername = Convert.ToString(Masters[EmbeddedResources.asa(17392)]);
                                // Party details come from the first bill-reference row whose
                                // ledger name matches. With no match, the party fields keep their
                                // defaults.
                                DataRow[] BillRef = BusyDataSet.Tables[EmbeddedResources.asa(17413)].Select(EmbeddedResources.asa(17420) + ledgername + EmbeddedResources.asa(7799));
                                GSTEntity.Tally.PurchaseRegister purchase = new GSTEntity.Tally.PurchaseRegister();
                                purchase.PurchaseVoucherMaster.VoucherNumber = Convert.ToString(Masters[EmbeddedResources.asa(17367)]);
                                DateTime voucherDate = Convert.ToDateTime(Masters[EmbeddedResources.asa(17444)].ToString());
                                purchase.PurchaseVoucherMaster.VoucherDate = Convert.ToDecimal(voucherDate.ToString(EmbeddedResources.asa(15476)));
                                purchase.PurchaseVoucherMaster.ReferenceNumber = Convert.ToString(Masters[EmbeddedResources.asa(31685)]);
                                voucherDate = Convert.ToDateTime(Masters[EmbeddedResources.asa(31728)].ToString());
                                purchase.PurchaseVoucherMaster.ReferenceDate = Convert.ToDecimal(voucherDate.ToString(EmbeddedResources.asa(15476)));
                                if (BillRef.Length != 0)
                                {
                                    purchase.PurchaseVoucherMaster.PartyName = BillRef[0][EmbeddedResources.asa(17553)].ToString();
                                    purchase.PurchaseVoucherMaster.PartyGstin = BillRef[0][EmbeddedResources.asa(17562)].ToString();
                                    // A non-empty value in one column selects the upper-cased
                                    // value of another column, with one specific value mapped to a
                                    // fixed replacement. An empty value gives a resource default.
                                    purchase.PurchaseVoucherMaster.PlaceOfSupply = BillRef[0][EmbeddedResources.asa(17573)].ToString().Length > 0
                                        ? (TextHelper.ToUpper(BillRef[0][EmbeddedResources.asa(17606)].ToString()) == EmbeddedResources.asa(17625)
                                            ? EmbeddedResources.asa(17644)
                                            : TextHelper.ToUpper(BillRef[0][EmbeddedResources.asa(17606)].ToString()))
                                        : EmbeddedResources.asa(14915);
                                }
                                // Line items are collected by the master key, and the entity is
                                // passed by ref.
                                purchase.Items = CollectPurchaseItems(Convert.ToString(Masters[EmbeddedResources.asa(17367)]), ref purchase);
                                Master_ID.Add(guid);
                                PurchaseEntries.Add(purchase);
                            }
                        }
                    }
                    else if (Nav_UserType == EmbeddedResources.asa(8420) && _Dataimportype == ResourceHolder.are(7680))
                    {
                        // Second Navision case: masters and lines both come from one copied table.
                        if (PurchaseEntries == null)
                            PurchaseEntries = new List<GSTEntity.Tally.PurchaseRegister>();
                        ArrayList Master_ID = new ArrayList();
                        voucherTable = BusyDataSet.Tables[EmbeddedResources.asa(17891)].Copy();
                        DataRow[] Sales = voucherTable.Select(EmbeddedResources.asa(31755));
                        for (int i = 0; i < Sales.Length; i++)
                        {
                            DataRow Masters = Sales[i];
                            // The entity is created before the duplicate check, and duplicates
                            // simply discard it.
                            GSTEntity.Tally.PurchaseRegister purchase = new GSTEntity.Tally.PurchaseRegister();
                            string guid = Convert.ToString(Masters[EmbeddedResources.asa(17975)]);
                            if (!Master_ID.Contains(guid))
                            {
                                purchase.PurchaseVoucherMaster.VoucherNumber = Convert.ToString(Masters[EmbeddedResources.asa(17975)]);
                                DateTime voucherDate = Convert.ToDateTime(Masters[EmbeddedResources.asa(17997)].ToString());
                                purchase.PurchaseVoucherMaster.VoucherDate = Convert.ToDecimal(voucherDate.ToString(EmbeddedResources.asa(15476)));
                                purchase.PurchaseVoucherMaster.ReferenceNumber = Convert.ToString(Masters[EmbeddedResources.asa(18012)]);
                                voucherDate = Convert.ToDateTime(Convert.ToString(Masters[EmbeddedResources.asa(18039)]));
                                purchase.PurchaseVoucherMaster.ReferenceDate = Convert.ToDecimal(voucherDate.ToString(EmbeddedResources.asa(15476)));
                                purchase.PurchaseVoucherMaster.PartyName = Masters[EmbeddedResources.asa(15607)].ToString();
                                purchase.PurchaseVoucherMaster.PartyGstin = Masters[EmbeddedResources.asa(17986)].ToString();
                                // Only the normalised text is compared. A match is replaced by a
                                // fixed value, and any other value is stored raw, not normalised.
                                // StateName follows the same rule below.
                                if (TextHelper.Normalize(Convert.ToString(Masters[EmbeddedResources.asa(15647)])) == EmbeddedResources.asa(18070))
                                    purchase.PurchaseVoucherMaster.PlaceOfSupply = EmbeddedResources.asa(18101);
                                else
                                    purchase.PurchaseVoucherMaster.PlaceOfSupply = Masters[EmbeddedResources.asa(15647)].ToString();
                                if (TextHelper.Normalize(Convert.ToString(Masters[EmbeddedResources.asa(13572)])) == EmbeddedResources.asa(18070))
                                    purchase.PurchaseVoucherMaster.StateName = EmbeddedResources.asa(18101);
                                else
                                    purchase.PurchaseVoucherMaster.StateName = Masters[EmbeddedResources.asa(13572)].ToString();
                                purchase.Items = BuildItemsForVoucher(guid, ref purchase);
                                PurchaseEntries.Add(purchase);
                                Master_ID.Add(guid);
                            }
                        }
                    }
                    else if (Nav_UserType == EmbeddedResources.asa(8426) && _Dataimportype == ResourceHolder.are(7692))
                    {
                        // Third Navision case: the same table and field mapping as the second
                        // case, with items from BuildItemDetails.
                        if (PurchaseEntries == null)
                            PurchaseEntries = new List<GSTEntity.Tally.PurchaseRegister>();
                        ArrayList Master_ID = new ArrayList();
                        voucherTable = BusyDataSet.Tables[EmbeddedResources.asa(17891)].Copy();
                        DataRow[] Sales = voucherTable.Select(EmbeddedResources.asa(18185));
                        for (int i = 0; i < Sales.Length; i++)
                        {
                            DataRow Masters = Sales[i];
                            GSTEntity.Tally.PurchaseRegister purchase = new GSTEntity.Tally.PurchaseRegister();
                            // De-duplication keys on the reference-number column while the voucher
                            // number comes from another column, so two rows that share a reference
                            // produce one entity.
                            string guid = Convert.ToString(Masters[EmbeddedResources.asa(18012)]);
                            if (!Master_ID.Contains(guid))
                            {
                                purchase.PurchaseVoucherMaster.VoucherNumber = Convert.ToString(Masters[EmbeddedResources.asa(17975)]);
                                DateTime voucherDate = Convert.ToDateTime(Masters[EmbeddedResources.asa(17997)].ToString());
                                purchase.PurchaseVoucherMaster.VoucherDate = Convert.ToDecimal(voucherDate.ToString(EmbeddedResources.asa(15476)));
                                purchase.PurchaseVoucherMaster.ReferenceNumber = Convert.ToString(Masters[EmbeddedResources.asa(18012)]);
                                voucherDate = Convert.ToDateTime(Convert.ToString(Masters[EmbeddedResources.asa(18039)]));
                                purchase.PurchaseVoucherMaster.ReferenceDate = Convert.ToDecimal(voucherDate.ToString(EmbeddedResources.asa(15476)));
                                purchase.PurchaseVoucherMaster.PartyName = Masters[EmbeddedResources.asa(15607)].ToString();
                                purchase.PurchaseVoucherMaster.PartyGstin = Masters[EmbeddedResources.asa(17986)].ToString();
                                if (TextHelper.Normalize(Convert.ToString(Masters[EmbeddedResources.asa(15647)])) == EmbeddedResources.asa(18070))
                                    purchase.PurchaseVoucherMaster.PlaceOfSupply = EmbeddedResources.asa(18101);
                                else
                                    purchase.PurchaseVoucherMaster.PlaceOfSupply = Masters[EmbeddedResources.asa(15647)].ToString();
                                if (TextHelper.Normalize(Convert.ToString(Masters[EmbeddedResources.asa(13572)])) == EmbeddedResources.asa(18070))
                                    purchase.PurchaseVoucherMaster.StateName = EmbeddedResources.asa(18101);
                                else
                                    purchase.PurchaseVoucherMaster.StateName = Masters[EmbeddedResources.asa(13572)].ToString();
                                purchase.Items = BuildItemDetails(guid, ref purchase);
                                PurchaseEntries.Add(purchase);
                                Master_ID.Add(guid);
                            }
                        }
                    }
                }
                catch (System.Exception ex)
                {
                    // The message shows a resource prefix followed by the described exception. The
                    // dialog result is not used.
                    System.Windows.Forms.DialogResult result = System.Windows.Forms.MessageBox.Show(EmbeddedResources.asa(16833) + ExceptionDescriber.Describe(ex));
                }
            }
        }
    }
}
