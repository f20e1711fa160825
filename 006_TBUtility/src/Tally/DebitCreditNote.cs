/*
 * Turns debit and credit notes from one of two sources into a list of
 * GSTEntity.Tally.DebitCreditNote objects, each holding a master record and item lines with tax
 * rates, tax amounts and a GST category. GetDebitCreditNoteList first copies the period, ELDABEX,
 * dataset and side flag into fields and then picks a path. With no dataset, it sends one XML
 * export request per voucher type through RevertTallyPort and parses each response. Otherwise it
 * reads tables of the supplied DataSet, chosen by the import type and user type codes. Every path
 * skips repeats of a note key before adding to the shared lst_DebitCreditNote field, and the
 * line-building helpers read the fields ds_Busy, SaleOrPur, dt_TaxRate and xnm, so those must be
 * set before the helpers run.
 */
namespace TBUtility.Tally
{
    using GSTBLL;
    using GSTEntity;
    using GSTEntity.Tally;
    using GSTUtility;
    using System;
    using System.Collections;
    using System.Collections.Generic;
    using System.Data;
    using System.Globalization;
    using System.Linq;
    using System.Windows.Forms;
    using System.Xml;

    public partial class DebitCreditNote : TallyBase
    {
        /// <summary>
        /// Public so a caller can preset it. When it is left null or empty, PurchaseList fills it
        /// from GetCompanyList before any request is sent, and a value that is still blank after
        /// that makes PurchaseList send nothing.
        /// </summary>
        public string CompanyName;
        /// <summary>
        /// Result list returned by GetDebitCreditNoteList. The XML path replaces it with a new list
        /// whenever at least one response arrived. The dataset branches create it only when it is
        /// null, so repeated dataset calls on the same instance append to the notes of earlier
        /// calls, and it stays null when nothing created it.
        /// </summary>
        private List<GSTEntity.Tally.DebitCreditNote> lst_DebitCreditNote;
        /// <summary>
        /// Inclusive bounds of the requested period. PurchaseList formats them into the export
        /// request, the XML parser drops vouchers dated outside them, and dataset branch 1 embeds
        /// them in its row filter.
        /// </summary>
        private DateTime PurchaseFrom;
        private DateTime PurchaseTo;
        /// <summary>
        /// Voucher type names, one export request per entry; it is set only on the XML path.
        /// </summary>
        private List<string> PurchaseVoucherType;
        /// <summary>
        /// Placed inside the GSTREGISTRATION static variable of every export request; it stays the
        /// empty string unless GetDebitCreditNoteList passes a value.
        /// </summary>
        private string strELDABEX = "";
        /// <summary>
        /// Created for each parsed response in GetPurchaseList(XmlDocument) and then reused by
        /// NodeDecimal, ReadTaxDetail and the item readers, so those may run only after it has been
        /// set for the current document.
        /// </summary>
        private XmlNamespaceManager xnm;
        /// <summary>
        /// Holds a copy of the report line table in import type 6. The UpdateReturnSaleDetail and
        /// UpdateReturnPurchaseDetail overloads that take a DataTable select their rows from this
        /// field, so it must be filled before they are called.
        /// </summary>
        private DataTable dt_TaxRate;
        /// <summary>
        /// Source DataSet for every non-XML branch; a null value is what sends
        /// GetDebitCreditNoteList down the XML path.
        /// </summary>
        private DataSet ds_Busy;
        /// <summary>
        /// "1" means the sales side (customer tables and the "Customer" party type); every other
        /// value, the empty default included, is treated as the purchase side.
        /// </summary>
        private string SaleOrPur = "";

        /// <summary>
        /// Passes port, server and path straight to TallyBase; all other state is set later by
        /// GetDebitCreditNoteList.
        /// </summary>
        public DebitCreditNote(string TallyPort, string TallyServer, string TPath) : base(TallyPort, TallyServer, TPath)
        { }

        /// <summary>
        /// Collects the raw response text of one export request per voucher type, keeping only
        /// results whose Errors count is zero; failed requests are dropped without a message. With
        /// no company name available it returns an empty list, and
        /// GetPurchaseList(List&lt;string&gt;) then leaves lst_DebitCreditNote as it was.
        /// </summary>
        private List<string> PurchaseList()
        {
            List<string> list = new List<string>();
            if (CompanyName == null || CompanyName == "")
            {
                CompanyName = GetCompanyList();
            }
            if ((CompanyName ?? "").Trim().Length > 0)
            {
                foreach (string str in PurchaseVoucherType)
                {
                    // Both dates are formatted with the current culture as a two-digit day, an
                    // abbreviated month name and a four-digit year, and the same period is sent
                    // for each voucher type.
                    string xmlReqOfBill = GetXMLReqOfDebitCreditNote(PurchaseFrom.ToString("dd-MMM-yyyy"), PurchaseTo.ToString("dd-MMM-yyyy"), str);
                    TallyResult result = RevertTallyPort(xmlReqOfBill);
                    if (result.Errors == 0)
                    {
                        // This strips the "&#4;" character reference before the text reaches
                        // LoadXml. Control character 0x04 is not allowed in XML 1.0, so leaving it
                        // in would make loading throw.
                        list.Add(result.Response.Replace("&#4;", ""));
                    }
                }
            }
            return list;
        }

        /// <summary>
        /// Builds the export envelope for one voucher type and period by plain concatenation, so
        /// the date, voucher type and strELDABEX values are placed verbatim between their tags. The
        /// SVEXPORTFORMAT element is added for every version string from BLLMain.GetTallyVersionInt
        /// except "ERP 9".
        /// </summary>
        private string GetXMLReqOfDebitCreditNote(string _FromDate, string _ToDate, string _VoucherType)
        {
            string str = "<ENVELOPE><HEADER><TALLYREQUEST>Export Data</TALLYREQUEST></HEADER><BODY><EXPORTDATA><REQUESTDESC><STATICVARIABLES>";
            if (BLLMain.GetTallyVersionInt() != "ERP 9")
            {
                str = str + "<SVEXPORTFORMAT>$$SysName:XML</SVEXPORTFORMAT>";
            }
            // The report name in REPORTNAME and the node path read by
            // GetPurchaseList(XmlDocument),
            // ENVELOPE/DEBITCREDITNOTEENTITYCOLLECTION/DEBITCREDITNOTEENTITYDETAILS, belong
            // together: renaming one without the other leaves the parser with no nodes to read.
            string[] parameters = new string[] { str, "<VOUCHERTYPENAME>", _VoucherType, "</VOUCHERTYPENAME><GSTREGISTRATION>", Convert.ToString(strELDABEX), "</GSTREGISTRATION><SVFROMDATE>", _FromDate, "</SVFROMDATE><SVTODATE>", _ToDate, "</SVTODATE></STATICVARIABLES><REPORTNAME>DebitCreditNoteEntityCollection</REPORTNAME></REQUESTDESC></EXPORTDATA></BODY></ENVELOPE>" };
            string xml = string.Concat(parameters);
            return xml;
        }

        /// <summary>
        /// Entry point. It copies its arguments into fields first, because every helper reads the
        /// period, side, dataset and ELDABEX from fields rather than from parameters. With ds_Busy
        /// null it runs PurchaseList and then GetPurchaseList(List&lt;string&gt;); otherwise it
        /// runs the dataset dispatcher with the import type, user type, NavisionType and state
        /// table. It returns the shared field, which can be null when no path created it.
        /// </summary>
        public List<GSTEntity.Tally.DebitCreditNote> GetDebitCreditNoteList(DateTime PeriodFrom, DateTime PeriodTo, List<string> PurchaseVoucherType, string _Global_ELDABEX = "", DataSet ds_Busy = null, string SaleOrPur = "", Int32 _Dataimportype = 0, string nav_usertype = "", string NavisionType = "", DataTable state = null)
        {
            // The parameters ds_Busy and SaleOrPur have the same names as fields, hence the this.
            // qualifiers; without them each parameter would be assigned to itself and the fields
            // would stay unset.
            this.SaleOrPur = SaleOrPur;
            this.ds_Busy = ds_Busy;
            strELDABEX = _Global_ELDABEX;
            PurchaseFrom = PeriodFrom;
            PurchaseTo = PeriodTo;
            if (ds_Busy == null)
            {
                this.PurchaseVoucherType = PurchaseVoucherType;
                List<string> _XMLList = PurchaseList();
                GetPurchaseList(_XMLList);
            }
            else
                GetPurchaseList(_Dataimportype, nav_usertype, NavisionType, state);
            return lst_DebitCreditNote;
        }

        /// <summary>
        /// Prepares a value for a single-quoted literal in a DataTable.Select filter by doubling
        /// each apostrophe, so CN'7 becomes CN''7. Without this, an apostrophe in a document or
        /// customer number would end the literal early and make Select throw. Null stays null,
        /// which string concatenation then treats as empty.
        /// </summary>
        private static string FilterValue(string _Value)
        {
            return _Value == null ? null : _Value.Replace("'", "''");
        }

        /// <summary>
        /// Parses the value's string form with Convert.ToDateTime under the current culture and
        /// rewrites it as a two-digit day, two-digit month and four-digit year separated by
        /// hyphens. A DBNull or empty value becomes an empty string, which Convert.ToDateTime
        /// rejects with a FormatException. Callers that tolerate a missing date wrap the call in
        /// try/catch and store "" instead.
        /// </summary>
        private static string FormatDate(object _Value)
        {
            return Convert.ToDateTime(Convert.ToString(_Value)).ToString("dd-MM-yyyy");
        }

        /// <summary>
        /// Copies the state code, ELDABEX and a registration type from the first matching party
        /// row; an empty array leaves the master untouched. An empty "GST Registration No_" gives
        /// "Unregistered". Otherwise a "GST Customer Type" equal to "registered" in any casing
        /// gives "Regular", and any other type is stored lower-cased, so "SEZ" becomes "sez".
        /// </summary>
        private void SetPartyFromLookup(DebitCreditNoteMaster _Master, DataRow[] drParty)
        {
            if (drParty.Length != 0)
            {
                _Master.State = Convert.ToString(drParty[0]["State Code"]);
                _Master.ELDABEX = Convert.ToString(drParty[0]["GST Registration No_"]);
                string _RegNo = Convert.ToString(drParty[0]["GST Registration No_"]);
                string _RegType;
                if (_RegNo.Length <= 0)
                {
                    _RegType = "Unregistered";
                }
                else
                {
                    object _Type = drParty[0]["GST Customer Type"];
                    if (Convert.ToString(_Type).ToLower() != "registered")
                        _RegType = Convert.ToString(drParty[0]["GST Customer Type"]).ToLower();
                    else
                        _RegType = "Regular";
                }
                _Master.GSTRegistrationType = _RegType;
            }
        }

        /// <summary>
        /// Only the unregistered case is normalised here: "unregistered" in any casing becomes
        /// "Unregistered", and every other customer type, "Registered" included, is copied exactly
        /// as stored.
        /// </summary>
        private void SetRegistrationType(DebitCreditNoteMaster _Master, DataRow _Row)
        {
            string _RegType = Convert.ToString(_Row["GST Customer Type"]).ToUpper();
            if (_RegType == "UNREGISTERED")
                _Master.GSTRegistrationType = "Unregistered";
            else
                _Master.GSTRegistrationType = Convert.ToString(_Row["GST Customer Type"]);
        }

        /// <summary>
        /// Dataset dispatcher. Import types 1, 2, 5 and 6 each read their own tables. Any other
        /// value falls through to the user-type branches, which act only when the import type is 3
        /// and nav_usertype is "1" to "4", so other combinations add nothing. Branch 1 rethrows
        /// errors; the rest catch them and show a message box, keeping the notes added before the
        /// failure.
        /// </summary>
        private void GetPurchaseList(int _Dataimportype = 0, string nav_usertype = "", string NavisionType = "", DataTable state = null)
        {
            // Import type 1: rows of "Debit Credit Note Header" inside the period, sorted by
            // return sale number. The same table also supplies the detail rows that
            // UpdateReturnSaleDetail reads for each number.
            if (_Dataimportype == 1)
            {
                try
                {
                    if (lst_DebitCreditNote == null)
                        lst_DebitCreditNote = new List<GSTEntity.Tally.DebitCreditNote>();

                    // Holds note numbers already turned into notes. Several rows can share a
                    // number, so only the first row of each number creates a note.
                    // ArrayList.Contains is a linear scan, so the cost grows with the square of
                    // the note count.
                    var names = new ArrayList();
                    string PeriodList = "";
                    if (SaleOrPur == "1")
                    {
                        // The DateTime values are concatenated in their default string form for
                        // the current culture, and DataTable.Select has to parse that text as date
                        // literals.
                        PeriodList = string.Concat(new object[] { "RETURNSALEREGISTERENTITY.PERIODDATEFROM >='", PurchaseFrom, "' and PERIODDATETO <='", PurchaseTo, "'" });
                    }
                    else
                    {
                        PeriodList = string.Concat(new object[] { "RETURNPURCHASEREGISTERENTITY.PERIODDATEFROM >='", PurchaseFrom, "' and PERIODDATETO <='", PurchaseTo, "'" });
                    }
                    // The sort keeps rows of one note number together in ascending order; the
                    // check against names below works whatever the order.
                    DataRow[] drHeader = ds_Busy.Tables["Debit Credit Note Header"].Select(PeriodList, "RETURNSALEREGISTERENTITY.RETURNSALENUMBER");
                    foreach (DataRow drM_Header in drHeader)
                    {
                        string _Dbt_Cdt_NoteNumber = Convert.ToString(drM_Header["RETURNSALEREGISTERENTITY.RETURNSALENUMBER"]);
                        if (!names.Contains(_Dbt_Cdt_NoteNumber))
                        {
                            GSTEntity.Tally.DebitCreditNote ObjDiscountAllowed = new GSTEntity.Tally.DebitCreditNote();
                            ObjDiscountAllowed.DebitCreditNoteMaster.PartyName = Convert.ToString(drM_Header["RETURNSALEREGISTERENTITY.PARTYNAME"]).Trim();
                            // BillDate comes from the period-end column of the row, not from a
                            // posting date.
                            ObjDiscountAllowed.DebitCreditNoteMaster.BillDate = FormatDate(drM_Header["RETURNSALEREGISTERENTITY.PERIODDATETO"]);
                            ObjDiscountAllowed.DebitCreditNoteMaster.State = Convert.ToString(drM_Header["State Code"]);
                            ObjDiscountAllowed.DebitCreditNoteMaster.ELDABEX = Convert.ToString(drM_Header["GST Registration No_"]);
                            ObjDiscountAllowed.DebitCreditNoteMaster.GSTRegistrationType = Convert.ToString(drM_Header["RETURNSALEREGISTERENTITY.GSTREGISTRATIONTYPE"]);
                            ObjDiscountAllowed.DebitCreditNoteMaster.DebitCreditNoteNumber = Convert.ToString(drM_Header["RETURNSALEREGISTERENTITY.DEBITCREDITNOTENUMBER"]).Trim();
                            ObjDiscountAllowed.DebitCreditNoteMaster.OriginalInvoiceDate = FormatDate(drM_Header["RETURNSALEREGISTERENTITY.ORIGINALINVOICEDATE"]);
                            if (SaleOrPur == "1")
                            {
                                ObjDiscountAllowed.DebitCreditNoteMaster.PartyType = "Customer";
                            }
                            else
                            {
                                ObjDiscountAllowed.DebitCreditNoteMaster.PartyType = "Vendor";
                            }
                            // This call comes after the master fields are set, so the State,
                            // ELDABEX and registration type that UpdateReturnSaleDetail picks from
                            // the detail rows replace the values copied above whenever the note
                            // has a row with a non-zero original invoice value.
                            ObjDiscountAllowed.DebitCreditNoteItemDetail = UpdateReturnSaleDetail(_Dbt_Cdt_NoteNumber, ref ObjDiscountAllowed);
                            names.Add(_Dbt_Cdt_NoteNumber);
                            lst_DebitCreditNote.Add(ObjDiscountAllowed);
                        }
                    }
                }
                catch (Exception)
                {
                    // Errors in this branch reach the caller of GetDebitCreditNoteList, unlike the
                    // other branches, which only show a message.
                    throw;
                }
            }
            else if (_Dataimportype == 2)
            {
                // Import type 2: rows of the "Header" table with a non-empty HEADER (sales) or
                // PURCHASEHEADER (purchase) column, keyed by OriginalInvoice. Party name, state
                // and ELDABEX are filled by UpdateReturnLineDetail from the line rows, not here.
                try
                {
                    if (lst_DebitCreditNote == null)
                        lst_DebitCreditNote = new List<GSTEntity.Tally.DebitCreditNote>();

                    var names = new ArrayList();
                    DataRow[] drHeader = null;
                    if (SaleOrPur == "1")
                    {
                        drHeader = ds_Busy.Tables["Header"].Select("HEADER <> ''");
                    }
                    else
                    {
                        drHeader = ds_Busy.Tables["Header"].Select("PURCHASEHEADER <> ''");
                    }

                    foreach (DataRow _drm_Header in drHeader)
                    {
                        string _Dbt_Cdt_NoteNumber = Convert.ToString(_drm_Header["OriginalInvoice"]);
                        if (!names.Contains(_Dbt_Cdt_NoteNumber))
                        {
                            GSTEntity.Tally.DebitCreditNote objGSTPurchaseRegister = new GSTEntity.Tally.DebitCreditNote();
                            // An empty date makes FormatDate throw, which ends the whole branch in
                            // the catch below.
                            objGSTPurchaseRegister.DebitCreditNoteMaster.BillDate = FormatDate(Convert.ToString(_drm_Header["DebitCreditNoteDate"]));
                            if (SaleOrPur == "1")
                            {
                                objGSTPurchaseRegister.DebitCreditNoteItemDetail = UpdateReturnSaleLineDetail(Convert.ToString(_drm_Header["OriginalInvoice"]), ref objGSTPurchaseRegister);
                                objGSTPurchaseRegister.DebitCreditNoteMaster.PartyType = "Customer";
                            }
                            else
                            {
                                objGSTPurchaseRegister.DebitCreditNoteItemDetail = UpdateReturnPurchaseLineDetail(Convert.ToString(_drm_Header["OriginalInvoice"]), ref objGSTPurchaseRegister);
                                objGSTPurchaseRegister.DebitCreditNoteMaster.PartyType = "Vendor";
                            }

                            names.Add(_Dbt_Cdt_NoteNumber);
                            lst_DebitCreditNote.Add(objGSTPurchaseRegister);
                        }
                    }
                }
                catch (Exception _ex)
                {
                    // The message box blocks until it is dismissed. Notes added before the failure
                    // stay in lst_DebitCreditNote and are returned.
                    DialogResult _drError = MessageBox.Show("exception while filling data from navision " + _ex.Message);
                }
            }
            else if (_Dataimportype == 5)
            {
                // Import type 5: "Header" rows with a non-empty OriginalInvoice, and for purchases
                // also a non-empty PURCHASEHEADER. The OriginalInvoice value is stored as
                // PartyName and is used to find the credit memo lines.
                try
                {
                    if (lst_DebitCreditNote == null)
                        lst_DebitCreditNote = new List<GSTEntity.Tally.DebitCreditNote>();

                    var names = new ArrayList();
                    DataRow[] drHeader = null;
                    if (SaleOrPur == "1")
                    {
                        drHeader = ds_Busy.Tables["Header"].Select("OriginalInvoice<>''");
                    }
                    else
                    {
                        drHeader = ds_Busy.Tables["Header"].Select("OriginalInvoice<>'' AND PURCHASEHEADER <> ''");
                    }

                    foreach (DataRow _drm_Header in drHeader)
                    {
                        string _Dbt_Cdt_NoteNumber = Convert.ToString(_drm_Header["OriginalInvoice"]);
                        if (!names.Contains(_Dbt_Cdt_NoteNumber))
                        {
                            GSTEntity.Tally.DebitCreditNote objGSTPurchaseRegister = new GSTEntity.Tally.DebitCreditNote();
                            objGSTPurchaseRegister.DebitCreditNoteMaster.PartyName = Convert.ToString(_drm_Header["OriginalInvoice"]);
                            objGSTPurchaseRegister.DebitCreditNoteMaster.BillDate = FormatDate(Convert.ToString(_drm_Header["DebitCreditNoteDate"]));
                            if (SaleOrPur == "1")
                            {
                                // The caller's state table is required here, because
                                // UpdateNAVReturnSaleSubJournal calls Select on it. A null state
                                // ends this branch in the catch at the first sales note that has a
                                // non-zero line.
                                objGSTPurchaseRegister.DebitCreditNoteItemDetail = UpdateNAVReturnSaleSubJournal(Convert.ToString(_drm_Header["OriginalInvoice"]), state, ref objGSTPurchaseRegister);
                            }
                            else
                            {
                                // No PartyType is set here for purchases;
                                // UpdateNAVReturnPurchaseSubJournal copies it from the "Party
                                // Type" column of the first non-zero line.
                                objGSTPurchaseRegister.DebitCreditNoteItemDetail = UpdateNAVReturnPurchaseSubJournal(Convert.ToString(_drm_Header["OriginalInvoice"]), ref objGSTPurchaseRegister);
                            }

                            names.Add(_Dbt_Cdt_NoteNumber);
                            lst_DebitCreditNote.Add(objGSTPurchaseRegister);
                        }
                    }
                }
                catch (Exception _ex)
                {
                    DialogResult _drError = MessageBox.Show("exception while filling data from navision " + _ex.Message);
                }
            }
            else if (_Dataimportype == 6)
            {
                // Import type 6: every row of the report line table is read, and the first row of
                // each DocumentNo_ creates a note with that number as PartyName.
                try
                {
                    if (lst_DebitCreditNote == null)
                        lst_DebitCreditNote = new List<GSTEntity.Tally.DebitCreditNote>();
                    var names = new ArrayList();
                    if (SaleOrPur == "1")
                    {
                        // Copy() gives this branch its own table, stored in dt_TaxRate. The detail
                        // helpers select from this field, so the assignment must come before the
                        // loop.
                        dt_TaxRate = ds_Busy.Tables["RPT_SalesCrMemoLine"].Copy();
                    }
                    else
                    {
                        dt_TaxRate = ds_Busy.Tables["RPT_PurchCrMemoLine"].Copy();
                    }

                    foreach (DataRow _drm_Header in dt_TaxRate.Rows)
                    {
                        string _Dbt_Cdt_NoteNumber = Convert.ToString(_drm_Header["DocumentNo_"]);
                        if (!names.Contains(_Dbt_Cdt_NoteNumber))
                        {
                            GSTEntity.Tally.DebitCreditNote objGSTPurchaseRegister = new GSTEntity.Tally.DebitCreditNote();
                            objGSTPurchaseRegister.DebitCreditNoteMaster.PartyName = Convert.ToString(_drm_Header["DocumentNo_"]);
                            if (SaleOrPur == "1")
                            {
                                // Calls the overload that takes a DataTable; state is used to turn
                                // the row's state name into a code for the registration type.
                                objGSTPurchaseRegister.DebitCreditNoteItemDetail = UpdateReturnSaleDetail(Convert.ToString(_drm_Header["DocumentNo_"]), state, ref objGSTPurchaseRegister);
                            }
                            else
                            {
                                objGSTPurchaseRegister.DebitCreditNoteItemDetail = UpdateReturnPurchaseDetail(Convert.ToString(_drm_Header["DocumentNo_"]), state, ref objGSTPurchaseRegister);
                            }
                            names.Add(_Dbt_Cdt_NoteNumber);
                            lst_DebitCreditNote.Add(objGSTPurchaseRegister);
                        }
                    }
                }
                catch (Exception _ex)
                {
                    DialogResult _drError = MessageBox.Show("exception while filling data from navision report " + _ex.Message);
                }
            }
            else
            {
                // Remaining import types: only import type 3 does anything, and nav_usertype picks
                // the table layout.
                try
                {
                    // User type 1: credit memo header rows that have a customer (sales) or vendor
                    // (purchase) number, completed from the "Customer" table. For sales only, a
                    // second pass then adds customer ledger credit memos that are not yet covered.
                    if (nav_usertype == "1" && _Dataimportype == 3)
                    {
                        if (lst_DebitCreditNote == null)
                            lst_DebitCreditNote = new List<GSTEntity.Tally.DebitCreditNote>();
                        var names = new ArrayList();
                        DataRow[] drHeader = null;
                        if (SaleOrPur == "1")
                        {
                            // Both sides read "Sales Cr.Memo Header"; the side only changes which
                            // party column must be non-empty.
                            drHeader = ds_Busy.Tables["Sales Cr.Memo Header"].Select("[Sell-to Customer No_] <> ''");
                        }
                        else
                        {
                            drHeader = ds_Busy.Tables["Sales Cr.Memo Header"].Select("[Pay-to Vendor No_] <> ''");
                        }
                        foreach (DataRow _drm_Header in drHeader)
                        {
                            string _Dbt_Cdt_NoteNumber = Convert.ToString(_drm_Header["No_"]);
                            if (!names.Contains(_Dbt_Cdt_NoteNumber))
                            {
                                // The party lookup uses the sell-to customer number on both sides.
                                // An unmatched number leaves State, ELDABEX and registration type
                                // unset.
                                string _CustomerNo = Convert.ToString(_drm_Header["Sell-to Customer No_"]);
                                DataRow[] drParty = ds_Busy.Tables["Customer"].Select("[No_] = '" + FilterValue(_CustomerNo) + "'");
                                GSTEntity.Tally.DebitCreditNote objGSTPurchaseRegister = new GSTEntity.Tally.DebitCreditNote();
                                // Surrounding double quotes are trimmed and apostrophes removed
                                // from the number before it becomes PartyName.
                                objGSTPurchaseRegister.DebitCreditNoteMaster.PartyName = Convert.ToString(_drm_Header["No_"]).Trim(new char[] { '"' }).Replace("'", "");
                                objGSTPurchaseRegister.DebitCreditNoteMaster.BillDate = FormatDate(Convert.ToString(_drm_Header["Posting Date"]));
                                objGSTPurchaseRegister.DebitCreditNoteMaster.DebitCreditNoteNumber = Convert.ToString(_drm_Header["External Document No_"]).Trim();
                                // A missing or unparsable document date leaves an empty
                                // OriginalInvoiceDate instead of ending the branch.
                                try
                                {
                                    objGSTPurchaseRegister.DebitCreditNoteMaster.OriginalInvoiceDate = FormatDate(_drm_Header["Document Date"]);
                                }
                                catch (Exception)
                                {
                                    objGSTPurchaseRegister.DebitCreditNoteMaster.OriginalInvoiceDate = "";
                                }
                                SetPartyFromLookup(objGSTPurchaseRegister.DebitCreditNoteMaster, drParty);
                                // GetNavItemDetailList reads the lines from the same header table
                                // by document number and leaves descriptions empty.
                                objGSTPurchaseRegister.DebitCreditNoteItemDetail = GetNavItemDetailList(Convert.ToString(_drm_Header["No_"]), ref objGSTPurchaseRegister);
                                objGSTPurchaseRegister.DebitCreditNoteMaster.PartyType = SaleOrPur == "1" ? "Customer" : "Vendor";
                                names.Add(_Dbt_Cdt_NoteNumber);
                                lst_DebitCreditNote.Add(objGSTPurchaseRegister);
                            }
                        }
                        // The ledger pass shares the names list, so a credit memo already built
                        // from the header table is not added twice.
                        if (SaleOrPur == "1")
                        {
                            // The DataView keeps credit memo entries only, and ToTable(true,
                            // columns) keeps one row per distinct combination of the five columns.
                            // Two entries of one document with different posting dates therefore
                            // still give two rows, and the names check drops the second.
                            DataView _dvEntry = new DataView(ds_Busy.Tables["Cust. Ledger Entry"], "[Document Type] = 'Credit Memo'", "", DataViewRowState.CurrentRows);
                            string[] _Columns = new string[] { "Document No_", "Customer No_", "External Document No_", "Document Date", "Posting Date" };
                            foreach (DataRow _drEntry in _dvEntry.ToTable(true, _Columns).Rows)
                            {
                                string _Dbt_Cdt_NoteNumber = Convert.ToString(_drEntry["Document No_"]);
                                if (!names.Contains(_Dbt_Cdt_NoteNumber))
                                {
                                    string _CustomerNo = Convert.ToString(_drEntry["Customer No_"]);
                                    DataRow[] drParty = ds_Busy.Tables["Customer"].Select("[No_] = '" + FilterValue(_CustomerNo) + "'");
                                    GSTEntity.Tally.DebitCreditNote objGSTPurchaseRegister = new GSTEntity.Tally.DebitCreditNote();
                                    objGSTPurchaseRegister.DebitCreditNoteMaster.PartyName = Convert.ToString(_drEntry["Document No_"]).Trim(new char[] { '"' }).Replace("'", "");
                                    objGSTPurchaseRegister.DebitCreditNoteMaster.BillDate = FormatDate(Convert.ToString(_drEntry["Posting Date"]));
                                    objGSTPurchaseRegister.DebitCreditNoteMaster.DebitCreditNoteNumber = Convert.ToString(_drEntry["External Document No_"]).Trim(new char[] { '"' }).Trim();
                                    try
                                    {
                                        objGSTPurchaseRegister.DebitCreditNoteMaster.OriginalInvoiceDate = FormatDate(_drEntry["Document Date"]);
                                    }
                                    catch (Exception)
                                    {
                                        objGSTPurchaseRegister.DebitCreditNoteMaster.OriginalInvoiceDate = "";
                                    }
                                    SetPartyFromLookup(objGSTPurchaseRegister.DebitCreditNoteMaster, drParty);
                                    objGSTPurchaseRegister.DebitCreditNoteItemDetail = GetNavSalesLineDetailList(Convert.ToString(_drEntry["Document No_"]), ref objGSTPurchaseRegister);
                                    objGSTPurchaseRegister.DebitCreditNoteMaster.PartyType = SaleOrPur == "1" ? "Customer" : "Vendor";
                                    names.Add(_Dbt_Cdt_NoteNumber);
                                    lst_DebitCreditNote.Add(objGSTPurchaseRegister);
                                }
                            }
                        }
                    }
                    else if (nav_usertype == "2" && _Dataimportype == 3)
                    {
                        // User type 2: sales from "Sales Cr.Memo Header" and purchases from
                        // "Purch. Cr. Memo Hdr.", both limited to Document Type 'Credit Memo' and
                        // keyed by Document No_. State, ELDABEX and registration type come from
                        // the header row itself rather than from a party lookup.
                        if (lst_DebitCreditNote == null)
                            lst_DebitCreditNote = new List<GSTEntity.Tally.DebitCreditNote>();
                        var names = new ArrayList();
                        DataRow[] drHeader = null;
                        if (SaleOrPur == "1")
                        {
                            drHeader = ds_Busy.Tables["Sales Cr.Memo Header"].Select("[Document Type] = 'Credit Memo'");
                        }
                        else
                        {
                            drHeader = ds_Busy.Tables["Purch. Cr. Memo Hdr."].Select("[Document Type] = 'Credit Memo'");
                        }
                        foreach (DataRow _drm_Header in drHeader)
                        {
                            string _Dbt_Cdt_NoteNumber = Convert.ToString(_drm_Header["Document No_"]);
                            if (!names.Contains(_Dbt_Cdt_NoteNumber))
                            {
                                GSTEntity.Tally.DebitCreditNote objGSTPurchaseRegister = new GSTEntity.Tally.DebitCreditNote();
                                objGSTPurchaseRegister.DebitCreditNoteMaster.PartyName = Convert.ToString(_drm_Header["Document No_"]).Trim();
                                // A note without an ELDABEX is dated at the period end, while a
                                // registered party keeps its posting date. PurchaseTo goes through
                                // Convert.ToString and back through FormatDate, so this relies on
                                // the current culture parsing its own default date format.
                                if (Convert.ToString(_drm_Header["GST Registration No_"]).Length == 0)
                                    objGSTPurchaseRegister.DebitCreditNoteMaster.BillDate = FormatDate(Convert.ToString(PurchaseTo));
                                else
                                    objGSTPurchaseRegister.DebitCreditNoteMaster.BillDate = FormatDate(Convert.ToString(_drm_Header["Posting Date"]));
                                objGSTPurchaseRegister.DebitCreditNoteMaster.DebitCreditNoteNumber = Convert.ToString(_drm_Header["External Document No_"]).Trim();
                                try
                                {
                                    objGSTPurchaseRegister.DebitCreditNoteMaster.OriginalInvoiceDate = FormatDate(_drm_Header["Document Date"]);
                                }
                                catch (Exception)
                                {
                                    objGSTPurchaseRegister.DebitCreditNoteMaster.OriginalInvoiceDate = "";
                                }
                                objGSTPurchaseRegister.DebitCreditNoteMaster.State = Convert.ToString(_drm_Header["State Code"]);
                                objGSTPurchaseRegister.DebitCreditNoteMaster.ELDABEX = Convert.ToString(_drm_Header["GST Registration No_"]);
                                SetRegistrationType(objGSTPurchaseRegister.DebitCreditNoteMaster, _drm_Header);
                                objGSTPurchaseRegister.DebitCreditNoteMaster.PartyType = SaleOrPur == "1" ? "Customer" : "Vendor";
                                // The lines are selected from the same header table with a
                                // non-zero quantity (see GetNavCreditMemoLineDetailList).
                                objGSTPurchaseRegister.DebitCreditNoteItemDetail = GetNavCreditMemoLineDetailList(_Dbt_Cdt_NoteNumber, ref objGSTPurchaseRegister);
                                names.Add(_Dbt_Cdt_NoteNumber);
                                lst_DebitCreditNote.Add(objGSTPurchaseRegister);
                            }
                        }
                        // The customer ledger pass runs only for sales and only when NavisionType
                        // is "0"; its entries carry their own tax columns, which
                        // GetNavGLEntryDetailList reads.
                        if (SaleOrPur == "1" && NavisionType == "0")
                        {
                            drHeader = ds_Busy.Tables["Cust. Ledger Entry"].Select("[Document Type] = 'Credit Memo'");
                            foreach (DataRow _drEntry in drHeader)
                            {
                                string _Dbt_Cdt_NoteNumber = Convert.ToString(_drEntry["Document No_"]);
                                if (!names.Contains(_Dbt_Cdt_NoteNumber))
                                {
                                    GSTEntity.Tally.DebitCreditNote objGSTPurchaseRegister = new GSTEntity.Tally.DebitCreditNote();
                                    objGSTPurchaseRegister.DebitCreditNoteMaster.PartyName = Convert.ToString(_drEntry["Document No_"]).Replace("'", "");
                                    if (Convert.ToString(_drEntry["GST Registration No_"]).Length == 0)
                                        objGSTPurchaseRegister.DebitCreditNoteMaster.BillDate = FormatDate(Convert.ToString(PurchaseTo));
                                    else
                                        objGSTPurchaseRegister.DebitCreditNoteMaster.BillDate = FormatDate(Convert.ToString(_drEntry["Posting Date"]));
                                    objGSTPurchaseRegister.DebitCreditNoteMaster.DebitCreditNoteNumber = Convert.ToString(_drEntry["External Document No_"]).Trim();
                                    try
                                    {
                                        objGSTPurchaseRegister.DebitCreditNoteMaster.OriginalInvoiceDate = FormatDate(_drEntry["Document Date"]);
                                    }
                                    catch (Exception)
                                    {
                                        objGSTPurchaseRegister.DebitCreditNoteMaster.OriginalInvoiceDate = "";
                                    }
                                    objGSTPurchaseRegister.DebitCreditNoteMaster.State = Convert.ToString(_drEntry["State Code"]);
                                    objGSTPurchaseRegister.DebitCreditNoteMaster.ELDABEX = Convert.ToString(_drEntry["GST Registration No_"]);
                                    SetRegistrationType(objGSTPurchaseRegister.DebitCreditNoteMaster, _drEntry);
                                    objGSTPurchaseRegister.DebitCreditNoteMaster.PartyType = SaleOrPur == "1" ? "Customer" : "Vendor";
                                    objGSTPurchaseRegister.DebitCreditNoteItemDetail = GetNavGLEntryDetailList(_Dbt_Cdt_NoteNumber, ref objGSTPurchaseRegister);
                                    names.Add(_Dbt_Cdt_NoteNumber);
                                    lst_DebitCreditNote.Add(objGSTPurchaseRegister);
                                }
                            }
                        }
                    }
                    else if (nav_usertype == "3" && _Dataimportype == 3)
                    {
                        // User type 3: the same selection and header mapping as user type 1, but
                        // the item lines also carry a "group code.description" text, and there is
                        // no ledger pass.
                        if (lst_DebitCreditNote == null)
                            lst_DebitCreditNote = new List<GSTEntity.Tally.DebitCreditNote>();
                        var names = new ArrayList();
                        DataRow[] drHeader = null;
                        if (SaleOrPur == "1")
                        {
                            drHeader = ds_Busy.Tables["Sales Cr.Memo Header"].Select("[Sell-to Customer No_] <> ''");
                        }
                        else
                        {
                            drHeader = ds_Busy.Tables["Sales Cr.Memo Header"].Select("[Pay-to Vendor No_] <> ''");
                        }
                        foreach (DataRow _drm_Header in drHeader)
                        {
                            string _Dbt_Cdt_NoteNumber = Convert.ToString(_drm_Header["No_"]);
                            if (!names.Contains(_Dbt_Cdt_NoteNumber))
                            {
                                string _CustomerNo = Convert.ToString(_drm_Header["Sell-to Customer No_"]);
                                DataRow[] drParty = ds_Busy.Tables["Customer"].Select("[No_] = '" + FilterValue(_CustomerNo) + "'");
                                GSTEntity.Tally.DebitCreditNote objGSTPurchaseRegister = new GSTEntity.Tally.DebitCreditNote();
                                objGSTPurchaseRegister.DebitCreditNoteMaster.PartyName = Convert.ToString(_drm_Header["No_"]).Trim(new char[] { '"' }).Replace("'", "");
                                objGSTPurchaseRegister.DebitCreditNoteMaster.BillDate = FormatDate(Convert.ToString(_drm_Header["Posting Date"]));
                                objGSTPurchaseRegister.DebitCreditNoteMaster.DebitCreditNoteNumber = Convert.ToString(_drm_Header["External Document No_"]).Trim();
                                try
                                {
                                    objGSTPurchaseRegister.DebitCreditNoteMaster.OriginalInvoiceDate = FormatDate(_drm_Header["Document Date"]);
                                }
                                catch (Exception)
                                {
                                    objGSTPurchaseRegister.DebitCreditNoteMaster.OriginalInvoiceDate = "";
                                }
                                SetPartyFromLookup(objGSTPurchaseRegister.DebitCreditNoteMaster, drParty);
                                objGSTPurchaseRegister.DebitCreditNoteItemDetail = GetNavItemDetailListWithDescription(Convert.ToString(_drm_Header["No_"]), ref objGSTPurchaseRegister);
                                objGSTPurchaseRegister.DebitCreditNoteMaster.PartyType = SaleOrPur == "1" ? "Customer" : "Vendor";
                                names.Add(_Dbt_Cdt_NoteNumber);
                                lst_DebitCreditNote.Add(objGSTPurchaseRegister);
                            }
                        }
                    }
                    else if (nav_usertype == "4" && _Dataimportype == 3)
                    {
                        // User type 4: notes are built straight from credit memo line tables, and
                        // the first line of each Document No_ makes the note. For purchases the
                        // columns swap roles: PartyName comes from External Document No_,
                        // DebitCreditNoteNumber from Document No_, and OriginalInvoiceDate from
                        // Posting Date instead of Document Date.
                        if (lst_DebitCreditNote == null)
                            lst_DebitCreditNote = new List<GSTEntity.Tally.DebitCreditNote>();
                        var names = new ArrayList();
                        DataRow[] drHeader = null;
                        if (SaleOrPur == "1")
                        {
                            drHeader = ds_Busy.Tables["Sales Cr.Memo Line"].Select("[Document No_] <> ''");
                        }
                        else
                        {
                            drHeader = ds_Busy.Tables["Purch. Cr. Memo Line"].Select("[Document No_] <> ''");
                        }
                        foreach (DataRow _drm_Header in drHeader)
                        {
                            string _Dbt_Cdt_NoteNumber = Convert.ToString(_drm_Header["Document No_"]);
                            if (!names.Contains(_Dbt_Cdt_NoteNumber))
                            {
                                GSTEntity.Tally.DebitCreditNote objGSTPurchaseRegister = new GSTEntity.Tally.DebitCreditNote();
                                if (SaleOrPur == "1")
                                    objGSTPurchaseRegister.DebitCreditNoteMaster.PartyName = Convert.ToString(_drm_Header["Document No_"]).Trim();
                                else
                                    objGSTPurchaseRegister.DebitCreditNoteMaster.PartyName = Convert.ToString(_drm_Header["External Document No_"]).Trim();
                                // Date choice: a sale without an ELDABEX is dated at the period
                                // end, a registered sale at its posting date, and a purchase at
                                // its document date whether registered or not.
                                if (Convert.ToString(_drm_Header["GST Registration No_"]).Length == 0)
                                {
                                    if (SaleOrPur == "1")
                                        objGSTPurchaseRegister.DebitCreditNoteMaster.BillDate = FormatDate(Convert.ToString(PurchaseTo));
                                    else
                                        objGSTPurchaseRegister.DebitCreditNoteMaster.BillDate = FormatDate(Convert.ToString(_drm_Header["Document Date"]));
                                }
                                else if (SaleOrPur == "1")
                                {
                                    objGSTPurchaseRegister.DebitCreditNoteMaster.BillDate = FormatDate(Convert.ToString(_drm_Header["Posting Date"]));
                                }
                                else
                                {
                                    objGSTPurchaseRegister.DebitCreditNoteMaster.BillDate = FormatDate(Convert.ToString(_drm_Header["Document Date"]));
                                }
                                if (SaleOrPur == "1")
                                    objGSTPurchaseRegister.DebitCreditNoteMaster.DebitCreditNoteNumber = Convert.ToString(_drm_Header["External Document No_"]).Trim();
                                else
                                    objGSTPurchaseRegister.DebitCreditNoteMaster.DebitCreditNoteNumber = Convert.ToString(_drm_Header["Document No_"]).Trim();
                                try
                                {
                                    if (SaleOrPur == "1")
                                        objGSTPurchaseRegister.DebitCreditNoteMaster.OriginalInvoiceDate = FormatDate(_drm_Header["Document Date"]);
                                    else
                                        objGSTPurchaseRegister.DebitCreditNoteMaster.OriginalInvoiceDate = FormatDate(_drm_Header["Posting Date"]);
                                }
                                catch (Exception)
                                {
                                    objGSTPurchaseRegister.DebitCreditNoteMaster.OriginalInvoiceDate = "";
                                }
                                objGSTPurchaseRegister.DebitCreditNoteMaster.State = Convert.ToString(_drm_Header["State Code"]);
                                objGSTPurchaseRegister.DebitCreditNoteMaster.ELDABEX = Convert.ToString(_drm_Header["GST Registration No_"]);
                                SetRegistrationType(objGSTPurchaseRegister.DebitCreditNoteMaster, _drm_Header);
                                objGSTPurchaseRegister.DebitCreditNoteMaster.PartyType = SaleOrPur == "1" ? "Customer" : "Vendor";
                                // GetDebitCreditNoteItemDetailList selects all lines of the
                                // document again, so the row used here supplies only the master
                                // values.
                                objGSTPurchaseRegister.DebitCreditNoteItemDetail = GetDebitCreditNoteItemDetailList(_Dbt_Cdt_NoteNumber, ref objGSTPurchaseRegister);
                                names.Add(_Dbt_Cdt_NoteNumber);
                                lst_DebitCreditNote.Add(objGSTPurchaseRegister);
                            }
                        }
                    }
                }
                catch (Exception _ex)
                {
                    // Errors are written to the console and shown in a message box; the list keeps
                    // the notes completed before the failure.
                    Console.WriteLine("Error in debit credit note: " + _ex.Message);
                    DialogResult _drError = MessageBox.Show("exception while filling debit credit note data from navision " + _ex.Message);
                }
            }
        }

        /// <summary>
        /// The category comes from the ELDABEX, the jurisdiction and the customer type, with later
        /// rules taking priority over earlier ones.
        /// </summary>
        private void SetGSTCategory(DebitCreditNoteItemDetail _ObjItemData, DataRow _Row)
        {
            // Convert.ToString turns DBNull into "", so an absent ELDABEX reaches the checks as
            // the empty string. Jurisdiction and customer type are trimmed and lower-cased, so "
            // Interstate " matches "interstate".
            string _ELDABEX = Convert.ToString(_Row["GST Registration No_"]);
            string _Jurisdiction = Convert.ToString(_Row["GST Jurisdiction Type"]).ToLower().Trim();
            string _RegType = Convert.ToString(_Row["GST Customer Type"]).ToLower().Trim();
            if (_ELDABEX == "" || _ELDABEX == null)
            {
                if (_Jurisdiction == "interstate")
                {
                    // The category checks below all run in order, and each later match overwrites
                    // an earlier one. With no ELDABEX and an interstate line, an Amount of 300000
                    // ends as B2CL and 200000 ends as B2CS. A line with a ELDABEX starts as B2B and
                    // is changed to SEZWP or SEZWOP only when the customer type is sez and the
                    // jurisdiction is interstate.
                    if (Convert.ToDecimal(_Row["Amount"]) > 250000m)
                    {
                        _ObjItemData.GSTCategory = "B2CL";
                    }
                }
            }
            if (_ELDABEX != "")
            {
                _ObjItemData.GSTCategory = "B2B";
            }
            // Case beyond the examples above: a sez customer without an ELDABEX on an interstate
            // line of 100000 is first marked SEZWP or SEZWOP here and then reset to B2CS by the
            // last check, which looks only at amount and the missing ELDABEX; above 250000 the SEZ
            // category stays. With no ELDABEX and a jurisdiction that is neither interstate,
            // intrastate nor local, no category is set.
            if (_RegType == "sez" && _Jurisdiction == "interstate")
            {
                if (Convert.ToDecimal(_Row["GST Amount"]) != 0m)
                {
                    _ObjItemData.GSTCategory = "SEZWP";
                }
            }
            if (_RegType == "sez" && _Jurisdiction == "interstate")
            {
                if (Convert.ToDecimal(_Row["GST Amount"]) == 0m)
                {
                    _ObjItemData.GSTCategory = "SEZWOP";
                }
            }
            if (_ELDABEX == "")
            {
                if (_Jurisdiction == "local" || _Jurisdiction == "intrastate")
                {
                    _ObjItemData.GSTCategory = "B2CS";
                }
            }
            if (_Jurisdiction == "interstate")
            {
                if (Convert.ToDecimal(_Row["Amount"]) <= 250000m)
                {
                    if (_ELDABEX == "")
                    {
                        _ObjItemData.GSTCategory = "B2CS";
                    }
                }
            }
        }

        /// <summary>
        /// Builds user type 4 item lines from the document's "Sales Cr.Memo Line" or "Purch. Cr.
        /// Memo Line" rows, skipping zero amounts. A GST Group Type of "0" marks goods (SupplyType
        /// G, Flag 1) and any other value services (S, 2). Intrastate or local lines split the rate
        /// and amount between CGST and SGST, interstate lines put them whole into IGST, and any
        /// other jurisdiction leaves the tax fields unset.
        /// </summary>
        private List<DebitCreditNoteItemDetail> GetDebitCreditNoteItemDetailList(string _Dbt_Cdt_NoteNumber, ref GSTEntity.Tally.DebitCreditNote _ObjBill)
        {
            List<DebitCreditNoteItemDetail> lst_Item = new List<DebitCreditNoteItemDetail>();
            DataRow[] drDairy;
            if (SaleOrPur == "1")
            {
                drDairy = ds_Busy.Tables["Sales Cr.Memo Line"].Select("[Document No_] = '" + FilterValue(_Dbt_Cdt_NoteNumber) + "'");
            }
            else
            {
                drDairy = ds_Busy.Tables["Purch. Cr. Memo Line"].Select("[Document No_] = '" + FilterValue(_Dbt_Cdt_NoteNumber) + "'");
            }
            foreach (DataRow _drEntryDairyItem in drDairy)
            {
                DebitCreditNoteItemDetail _ObjItemData = new DebitCreditNoteItemDetail();
                _ObjItemData.TaxAmount.Originalvalue = Convert.ToDecimal(_drEntryDairyItem["Amount"]);
                if (_ObjItemData.TaxAmount.Originalvalue == 0m)
                    continue;
                _ObjItemData.TaxAmount.TaxableValue = Convert.ToDecimal(_drEntryDairyItem["Amount"]);
                _ObjItemData.TaxAmount.ChallanValue = _ObjItemData.TaxAmount.TaxableValue;
                if (Convert.ToString(_drEntryDairyItem["GST Group Type"]).Trim() == "0")
                {
                    _ObjItemData.SupplyType = "G";
                    _ObjItemData.Flag = "1";
                }
                else
                {
                    _ObjItemData.SupplyType = "S";
                    _ObjItemData.Flag = "2";
                }
                string _Jurisdiction = Convert.ToString(_drEntryDairyItem["GST Jurisdiction Type"]).ToLower().Trim();
                if (_Jurisdiction == "intrastate" || _Jurisdiction == "local")
                {
                    // Example: GST % 18 and GST Amount 180 give rates of 9 and 9 and amounts of 90
                    // and 90. The rate is rounded to two places but the halved amount is not, so
                    // 180.05 gives 90.025 for each.
                    _ObjItemData.TaxRate.CGST = Math.Round(Convert.ToDecimal(_drEntryDairyItem["GST %"]) / 2m, 2);
                    _ObjItemData.TaxRate.SGST = Math.Round(Convert.ToDecimal(_drEntryDairyItem["GST %"]) / 2m, 2);
                    _ObjItemData.TaxAmount.CGST = Convert.ToDecimal(_drEntryDairyItem["GST Amount"]) / 2m;
                    _ObjItemData.TaxAmount.SGST = Convert.ToDecimal(_drEntryDairyItem["GST Amount"]) / 2m;
                }
                else if (_Jurisdiction == "interstate")
                {
                    _ObjItemData.TaxRate.IGST = Math.Round(Convert.ToDecimal(_drEntryDairyItem["GST %"]), 2);
                    _ObjItemData.TaxAmount.IGST = Convert.ToDecimal(_drEntryDairyItem["GST Amount"]);
                }
                // Cess is searched for among all lines of the document, not only this one, through
                // RowFilter. The returned rate and amount must both be non-zero before either is
                // stored.
                List<decimal> _lstCess = GetCessAmountFromBusy(drDairy, Convert.ToString(_drEntryDairyItem["No_"]), Convert.ToString(_drEntryDairyItem["GST Group Code"]), Convert.ToString(_drEntryDairyItem["Amount"]), "");
                if (_lstCess[0] != 0m)
                {
                    if (_lstCess[1] != 0m)
                    {
                        _ObjItemData.TaxRate.CESS = _lstCess[0];
                        _ObjItemData.TaxAmount.CESS = _lstCess[1];
                    }
                }
                _ObjItemData.ItemName = Convert.ToString(_drEntryDairyItem["No_"]);
                // SetGSTCategory reads only the source row and writes only GSTCategory, so its
                // place in this sequence does not change the tax values set above.
                SetGSTCategory(_ObjItemData, _drEntryDairyItem);
                lst_Item.Add(_ObjItemData);
            }
            return lst_Item;
        }

        /// <summary>
        /// Copies three rate and amount pairs from the named columns without checking jurisdiction,
        /// so a line can end with CGST, SGST and IGST all set. Column names differ between sources,
        /// such as "CGST %" against "CGSTRATE". A DBNull in any of these columns makes
        /// Convert.ToDecimal throw an InvalidCastException.
        /// </summary>
        private void SetNavTaxFromRow(DebitCreditNoteItemDetail _ObjItemData, DataRow _Row, string _CGSTRate, string _CGST, string _SGSTRate, string _SGST, string _IGSTRate, string _IGST)
        {
            _ObjItemData.TaxRate.CGST = Convert.ToDecimal(_Row[_CGSTRate]);
            _ObjItemData.TaxAmount.CGST = Convert.ToDecimal(_Row[_CGST]);
            _ObjItemData.TaxRate.SGST = Convert.ToDecimal(_Row[_SGSTRate]);
            _ObjItemData.TaxAmount.SGST = Convert.ToDecimal(_Row[_SGST]);
            _ObjItemData.TaxRate.IGST = Convert.ToDecimal(_Row[_IGSTRate]);
            _ObjItemData.TaxAmount.IGST = Convert.ToDecimal(_Row[_IGST]);
        }

        /// <summary>
        /// Both wrappers ignore the note passed by ref and differ only in whether the description
        /// is filled.
        /// </summary>
        private List<DebitCreditNoteItemDetail> GetNavItemDetailList(string _Dbt_Cdt_NoteNumber, ref GSTEntity.Tally.DebitCreditNote lstDebitCreditNote)
        {
            return GetNavItemDetailList(_Dbt_Cdt_NoteNumber, false);
        }

        private List<DebitCreditNoteItemDetail> GetNavItemDetailListWithDescription(string _Dbt_Cdt_NoteNumber, ref GSTEntity.Tally.DebitCreditNote lstDebitCreditNote)
        {
            return GetNavItemDetailList(_Dbt_Cdt_NoteNumber, true);
        }

        /// <summary>
        /// Reads the document's rows from "Sales Cr.Memo Header" on both sides and keeps only the
        /// first row for each Line No_. The line number is recorded before the zero-amount check,
        /// so a zero first row for a line number also blocks any later row with that number.
        /// </summary>
        private List<DebitCreditNoteItemDetail> GetNavItemDetailList(string _Dbt_Cdt_NoteNumber, bool _WithDescription)
        {
            List<DebitCreditNoteItemDetail> lst_Item = new List<DebitCreditNoteItemDetail>();
            DataRow[] drLines = ds_Busy.Tables["Sales Cr.Memo Header"].Select("[Document No_] = '" + FilterValue(_Dbt_Cdt_NoteNumber) + "'");
            var _names = new ArrayList();
            foreach (DataRow dr_Line in drLines)
            {
                if (!_names.Contains(Convert.ToString(dr_Line["Line No_"])))
                {
                    _names.Add(Convert.ToString(dr_Line["Line No_"]));
                    DebitCreditNoteItemDetail _ObjItemData = new DebitCreditNoteItemDetail();
                    _ObjItemData.HSNNo = Convert.ToString(dr_Line["HSN/SAC Code"]);
                    // For Type "1" rows the HSN code is replaced by the code on the matching
                    // "Item" record when one exists; otherwise the line's own code stays.
                    if (Convert.ToString(dr_Line["Type"]) == "1")
                    {
                        DataRow[] drItem = ds_Busy.Tables["Item"].Select("[No_] = '" + FilterValue(Convert.ToString(dr_Line["No_"])) + "'");
                        if (drItem.Length != 0)
                        {
                            _ObjItemData.HSNNo = Convert.ToString(drItem[0]["HSN/SAC Code"]);
                        }
                    }
                    _ObjItemData.TaxAmount.Originalvalue = Convert.ToDecimal(dr_Line["Line Amount"]);
                    if (_ObjItemData.TaxAmount.Originalvalue == 0m)
                        continue;
                    _ObjItemData.TaxAmount.TaxableValue = Convert.ToDecimal(dr_Line["Line Amount"]);
                    _ObjItemData.TaxAmount.ChallanValue = _ObjItemData.TaxAmount.TaxableValue;
                    if (Convert.ToString(dr_Line["GST Group Type"]).Trim() == "0")
                    {
                        _ObjItemData.SupplyType = "G";
                        _ObjItemData.Flag = "1";
                    }
                    else
                    {
                        _ObjItemData.SupplyType = "S";
                        _ObjItemData.Flag = "2";
                    }
                    string _Jurisdiction = Convert.ToString(dr_Line["GST Jurisdiction Type"]).ToLower();
                    if (_Jurisdiction == "intrastate" || _Jurisdiction == "local")
                    {
                        _ObjItemData.TaxRate.CGST = Convert.ToDecimal(dr_Line["GST %"]);
                        _ObjItemData.TaxRate.SGST = Convert.ToDecimal(dr_Line["GST %"]);
                        // CGST and SGST each receive the full GST % and GST Amount, with no
                        // halving. Purchase amounts are negated, so a stored -45 becomes 45 on
                        // both.
                        if (SaleOrPur == "1")
                        {
                            _ObjItemData.TaxAmount.CGST = Convert.ToDecimal(dr_Line["GST Amount"]);
                            _ObjItemData.TaxAmount.SGST = Convert.ToDecimal(dr_Line["GST Amount"]);
                        }
                        else
                        {
                            _ObjItemData.TaxAmount.CGST = Convert.ToDecimal(dr_Line["GST Amount"]) * -1m;
                            _ObjItemData.TaxAmount.SGST = Convert.ToDecimal(dr_Line["GST Amount"]) * -1m;
                        }
                    }
                    else
                    {
                        // Any jurisdiction other than intrastate or local, an empty one included,
                        // is put into IGST here.
                        _ObjItemData.TaxRate.IGST = Convert.ToDecimal(dr_Line["GST %"]);
                        if (SaleOrPur == "1")
                            _ObjItemData.TaxAmount.IGST = Convert.ToDecimal(dr_Line["GST Amount"]);
                        else
                            _ObjItemData.TaxAmount.IGST = Convert.ToDecimal(dr_Line["GST Amount"]) * -1m;
                    }
                    _ObjItemData.ItemName = Convert.ToString(dr_Line["No_"]);
                    if (_WithDescription)
                    {
                        // Example: group code G18 and description Widget give "G18.Widget".
                        _ObjItemData.Description = string.Concat(Convert.ToString(dr_Line["GST Group Code"]), ".", Convert.ToString(dr_Line["Description"]));
                    }
                    lst_Item.Add(_ObjItemData);
                }
            }
            return lst_Item;
        }

        /// <summary>
        /// Import type 6 purchase lines: rows of dt_TaxRate with this DocumentNo_, skipping zero
        /// amounts, with Flag "0" and the raw GST Group Type as SupplyType. Master fields are
        /// filled from the first non-zero row while State is empty, so a blank State Code on that
        /// row lets the next row fill them again. Date, note number, narration and original invoice
        /// date are rewritten by each row, so the last non-zero row decides them.
        /// </summary>
        private List<DebitCreditNoteItemDetail> UpdateReturnPurchaseDetail(string _Dbt_Cdt_NoteNumber, DataTable _Return_Purchase, ref GSTEntity.Tally.DebitCreditNote lstDebitCreditNote)
        {
            List<DebitCreditNoteItemDetail> lst_Item = new List<DebitCreditNoteItemDetail>();
            DataRow[] drReturnPurchaseDetail = dt_TaxRate.Select("[DocumentNo_] = '" + FilterValue(_Dbt_Cdt_NoteNumber) + "'");
            foreach (DataRow dr_Rpr in drReturnPurchaseDetail)
            {
                DebitCreditNoteItemDetail _ObjItemData = new DebitCreditNoteItemDetail();
                _ObjItemData.TaxAmount.Originalvalue = Convert.ToDecimal(dr_Rpr["Amount"]);
                if (_ObjItemData.TaxAmount.Originalvalue == 0m)
                    continue;
                _ObjItemData.TaxAmount.TaxableValue = Convert.ToDecimal(dr_Rpr["Amount"]);
                _ObjItemData.TaxAmount.ChallanValue = _ObjItemData.TaxAmount.TaxableValue;
                _ObjItemData.Flag = "0";
                SetNavTaxFromRow(_ObjItemData, dr_Rpr, "CGST %", "CGST Amount", "SGST %", "SGST Amount", "IGST %", "IGST Amount");
                _ObjItemData.TaxRate.CESS = Convert.ToDecimal(dr_Rpr["Cess %"]);
                _ObjItemData.TaxAmount.CESS = Convert.ToDecimal(dr_Rpr["Cess Amount"]);
                _ObjItemData.SupplyType = Convert.ToString(dr_Rpr["GST Group Type"]);
                if (string.IsNullOrEmpty(lstDebitCreditNote.DebitCreditNoteMaster.State))
                {
                    lstDebitCreditNote.DebitCreditNoteMaster.State = Convert.ToString(dr_Rpr["State Code"]);
                    lstDebitCreditNote.DebitCreditNoteMaster.ELDABEX = Convert.ToString(dr_Rpr["GST Registration No_"]);
                    lstDebitCreditNote.DebitCreditNoteMaster.GSTRegistrationType = Convert.ToString(dr_Rpr["State Name"]);
                    lstDebitCreditNote.DebitCreditNoteMaster.Reason = Convert.ToString(dr_Rpr["Reason Code"]);
                    lstDebitCreditNote.DebitCreditNoteMaster.PartyType = Convert.ToString(dr_Rpr["Party Type"]);
                }
                lstDebitCreditNote.DebitCreditNoteMaster.BillDate = FormatDate(Convert.ToString(dr_Rpr["Posting Date"]));
                lstDebitCreditNote.DebitCreditNoteMaster.DebitCreditNoteNumber = Convert.ToString(dr_Rpr["External Document No_"]).Trim();
                lstDebitCreditNote.DebitCreditNoteMaster.Narration = Convert.ToString(dr_Rpr["Description"]);
                // OriginalInvoiceDate keeps the column's raw string form, while BillDate above is
                // rewritten by FormatDate.
                lstDebitCreditNote.DebitCreditNoteMaster.OriginalInvoiceDate = Convert.ToString(dr_Rpr["Document Date"]);
                lst_Item.Add(_ObjItemData);
            }
            return lst_Item;
        }

        /// <summary>
        /// Import type 6 sales lines: like the purchase variant but keyed on Line Amount, adding
        /// the HSN code, Flag "1" and the row's own GST Category. The registration type comes from
        /// the caller's table: the state name, trimmed and upper-cased, is matched against its
        /// Description column and the Code of the first match is stored. With no match the
        /// registration type stays unset.
        /// </summary>
        private List<DebitCreditNoteItemDetail> UpdateReturnSaleDetail(string _Dbt_Cdt_NoteNumber, DataTable _Return_Sale, ref GSTEntity.Tally.DebitCreditNote lstDebitCreditNote)
        {
            List<DebitCreditNoteItemDetail> lst_Item = new List<DebitCreditNoteItemDetail>();
            DataRow[] drReturnSaleDetail = dt_TaxRate.Select("[DocumentNo_] = '" + FilterValue(_Dbt_Cdt_NoteNumber) + "'");
            string _StateCode = string.Empty;
            foreach (DataRow dr_Brr in drReturnSaleDetail)
            {
                DebitCreditNoteItemDetail _ObjItemData = new DebitCreditNoteItemDetail();
                _ObjItemData.TaxAmount.Originalvalue = Convert.ToDecimal(dr_Brr["Line Amount"]);
                if (_ObjItemData.TaxAmount.Originalvalue == 0m)
                    continue;
                _ObjItemData.TaxAmount.TaxableValue = Convert.ToDecimal(dr_Brr["Line Amount"]);
                _ObjItemData.HSNNo = Convert.ToString(dr_Brr["HSN/SAC Code"]);
                _ObjItemData.TaxAmount.ChallanValue = _ObjItemData.TaxAmount.TaxableValue;
                _ObjItemData.Flag = "1";
                SetNavTaxFromRow(_ObjItemData, dr_Brr, "CGST %", "CGST Amount", "SGST %", "SGST Amount", "IGST %", "IGST Amount");
                _ObjItemData.TaxRate.CESS = Convert.ToDecimal(dr_Brr["Cess %"]);
                _ObjItemData.TaxAmount.CESS = Convert.ToDecimal(dr_Brr["Cess Amount"]);
                _ObjItemData.GSTCategory = Convert.ToString(dr_Brr["GST Category"]);
                if (string.IsNullOrEmpty(lstDebitCreditNote.DebitCreditNoteMaster.State))
                {
                    lstDebitCreditNote.DebitCreditNoteMaster.State = Convert.ToString(dr_Brr["State Code"]);
                    lstDebitCreditNote.DebitCreditNoteMaster.ELDABEX = Convert.ToString(dr_Brr["GST Registration No_"]);
                    DataRow[] drState = _Return_Sale.Select("[Description] = '" + FilterValue(Convert.ToString(dr_Brr["State Name"]).Trim().ToUpper()) + "'");
                    if (drState.Length != 0)
                    {
                        _StateCode = Convert.ToString(drState[0]["Code"]);
                        lstDebitCreditNote.DebitCreditNoteMaster.GSTRegistrationType = _StateCode;
                    }
                    // Any party type other than "CUSTOMER" in any casing, a blank one included,
                    // becomes "Vendor".
                    if (Convert.ToString(dr_Brr["Party Type"]).ToUpper() == "CUSTOMER")
                    {
                        lstDebitCreditNote.DebitCreditNoteMaster.PartyType = "Customer";
                    }
                    else
                    {
                        lstDebitCreditNote.DebitCreditNoteMaster.PartyType = "Vendor";
                    }
                    lstDebitCreditNote.DebitCreditNoteMaster.Reason = Convert.ToString(dr_Brr["Reason Code"]);
                    lstDebitCreditNote.DebitCreditNoteMaster.Narration = Convert.ToString(dr_Brr["Description"]);
                    // BillDate is set only together with the first row's master fields and keeps
                    // the raw string of Posting Date, not the FormatDate form used by the purchase
                    // variant.
                    lstDebitCreditNote.DebitCreditNoteMaster.BillDate = Convert.ToString(dr_Brr["Posting Date"]);
                }
                lstDebitCreditNote.DebitCreditNoteMaster.DebitCreditNoteNumber = Convert.ToString(dr_Brr["External Document No_"]).Trim();
                lstDebitCreditNote.DebitCreditNoteMaster.OriginalInvoiceDate = Convert.ToString(dr_Brr["Document Date"]);
                lst_Item.Add(_ObjItemData);
            }
            return lst_Item;
        }

        /// <summary>
        /// Returns a two-element list, rate first and amount second, with both 0 when no row
        /// matches. The three filter values go into a RowFilter whose Matches method serves as the
        /// predicate. Only the first matching row's "GST %" and "GST Amount" are used, and its
        /// Document No_ is written to the console.
        /// </summary>
        private List<decimal> GetCessAmountFromBusy(DataRow[] ar, string _ItemName, string _LedgerName, string _HsnCode, string _AssValue)
        {
            RowFilter _Filter = new RowFilter();
            _Filter.ItemName = _ItemName;
            _Filter.LedgerName = _LedgerName;
            _Filter.HsnCode = _HsnCode;
            List<decimal> _Amount = new List<decimal>();
            _Amount.Add(0m);
            _Amount.Add(0m);
            DataRow[] drCess = ar.Where(_Filter.Matches).Select(_dataRow => _dataRow).ToArray();
            if (drCess != null && drCess.Length != 0)
            {
                Console.WriteLine("BillNumber is " + Convert.ToString(drCess[0]["Document No_"]));
                _Amount[0] = Convert.ToDecimal(drCess[0]["GST %"]);
                _Amount[1] = Convert.ToDecimal(drCess[0]["GST Amount"]);
            }
            return _Amount;
        }

        /// <summary>
        /// User type 2 item lines: sales rows come from "Sales Cr.Memo Header" with a non-zero
        /// Quantity, purchase rows from "Purch. Cr. Memo Hdr." with a non-zero Quantity and Type.
        /// Purchase amounts are negated, so -2500 becomes 2500, and the zero check runs after the
        /// negation.
        /// </summary>
        private List<DebitCreditNoteItemDetail> GetNavCreditMemoLineDetailList(string _Dbt_Cdt_NoteNumber, ref GSTEntity.Tally.DebitCreditNote _ObjBill)
        {
            List<DebitCreditNoteItemDetail> lst_Item = new List<DebitCreditNoteItemDetail>();
            DataRow[] drDairy;
            if (SaleOrPur == "1")
            {
                drDairy = ds_Busy.Tables["Sales Cr.Memo Header"].Select("[Document No_] = '" + FilterValue(_Dbt_Cdt_NoteNumber) + "' AND [Quantity] <> 0");
            }
            else
            {
                drDairy = ds_Busy.Tables["Purch. Cr. Memo Hdr."].Select("[Document No_] = '" + FilterValue(_Dbt_Cdt_NoteNumber) + "' AND [Quantity] <> 0 AND [Type] <> 0");
            }
            foreach (DataRow _drEntryDairyItem in drDairy)
            {
                DebitCreditNoteItemDetail _ObjItemData = new DebitCreditNoteItemDetail();
                if (SaleOrPur == "1")
                {
                    _ObjItemData.TaxAmount.Originalvalue = Convert.ToDecimal(_drEntryDairyItem["Amount"]);
                    if (_ObjItemData.TaxAmount.Originalvalue == 0m)
                        continue;
                    _ObjItemData.TaxAmount.TaxableValue = Convert.ToDecimal(_drEntryDairyItem["Amount"]);
                }
                else
                {
                    _ObjItemData.TaxAmount.Originalvalue = Convert.ToDecimal(_drEntryDairyItem["Amount"]) * -1m;
                    if (_ObjItemData.TaxAmount.Originalvalue == 0m)
                        continue;
                    _ObjItemData.TaxAmount.TaxableValue = Convert.ToDecimal(_drEntryDairyItem["Amount"]) * -1m;
                }
                _ObjItemData.TaxAmount.ChallanValue = _ObjItemData.TaxAmount.TaxableValue;
                if (Convert.ToString(_drEntryDairyItem["GST Group Type"]).Trim() == "0")
                {
                    _ObjItemData.SupplyType = "G";
                    _ObjItemData.Flag = "1";
                }
                else
                {
                    _ObjItemData.SupplyType = "S";
                    _ObjItemData.Flag = "2";
                }
                string _Jurisdiction = Convert.ToString(_drEntryDairyItem["GST Jurisdiction Type"]).ToLower().Trim();
                // Both CGST and SGST get the full GST % and GST Amount here too; a jurisdiction
                // other than these and interstate leaves the tax fields unset.
                if (_Jurisdiction == "intrastate" || _Jurisdiction == "local")
                {
                    _ObjItemData.TaxRate.CGST = Convert.ToDecimal(_drEntryDairyItem["GST %"]);
                    _ObjItemData.TaxRate.SGST = Convert.ToDecimal(_drEntryDairyItem["GST %"]);
                    if (SaleOrPur == "1")
                    {
                        _ObjItemData.TaxAmount.CGST = Convert.ToDecimal(_drEntryDairyItem["GST Amount"]);
                        _ObjItemData.TaxAmount.SGST = Convert.ToDecimal(_drEntryDairyItem["GST Amount"]);
                    }
                    else
                    {
                        _ObjItemData.TaxAmount.CGST = Convert.ToDecimal(_drEntryDairyItem["GST Amount"]) * -1m;
                        _ObjItemData.TaxAmount.SGST = Convert.ToDecimal(_drEntryDairyItem["GST Amount"]) * -1m;
                    }
                }
                else if (_Jurisdiction == "interstate")
                {
                    _ObjItemData.TaxRate.IGST = Convert.ToDecimal(_drEntryDairyItem["GST %"]);
                    if (SaleOrPur == "1")
                        _ObjItemData.TaxAmount.IGST = Convert.ToDecimal(_drEntryDairyItem["GST Amount"]);
                    else
                        _ObjItemData.TaxAmount.IGST = Convert.ToDecimal(_drEntryDairyItem["GST Amount"]) * -1m;
                }
                List<decimal> _lstCess = GetCessAmountFromBusy(drDairy, Convert.ToString(_drEntryDairyItem["No_"]), Convert.ToString(_drEntryDairyItem["GST Group Code"]), Convert.ToString(_drEntryDairyItem["Amount"]), "");
                if (_lstCess[0] != 0m)
                {
                    if (_lstCess[1] != 0m)
                    {
                        _ObjItemData.TaxRate.CESS = _lstCess[0];
                        _ObjItemData.TaxAmount.CESS = _lstCess[1];
                    }
                }
                _ObjItemData.ItemName = Convert.ToString(_drEntryDairyItem["No_"]);
                SetGSTCategory(_ObjItemData, _drEntryDairyItem);
                lst_Item.Add(_ObjItemData);
            }
            return lst_Item;
        }

        /// <summary>
        /// Ledger lines for user type 2 sales: customer ledger entries of the document with Source
        /// Code SALES. A CGSTRATE above zero selects the CGST and SGST columns; otherwise the IGST
        /// columns are used, even when their rate is zero. Cess is copied in both cases.
        /// </summary>
        private List<DebitCreditNoteItemDetail> GetNavGLEntryDetailList(string _Dbt_Cdt_NoteNumber, ref GSTEntity.Tally.DebitCreditNote _ObjBill)
        {
            List<DebitCreditNoteItemDetail> lst_Item = new List<DebitCreditNoteItemDetail>();
            DataRow[] drDairy = ds_Busy.Tables["Cust. Ledger Entry"].Select("[Document No_] = '" + FilterValue(_Dbt_Cdt_NoteNumber) + "' AND [Source Code] = 'SALES'");
            foreach (DataRow _drEntry in drDairy)
            {
                DebitCreditNoteItemDetail _ObjItemData = new DebitCreditNoteItemDetail();
                _ObjItemData.TaxAmount.Originalvalue = Convert.ToDecimal(_drEntry["Amount"]);
                if (_ObjItemData.TaxAmount.Originalvalue == 0m)
                    continue;
                _ObjItemData.TaxAmount.TaxableValue = Convert.ToDecimal(_drEntry["Amount"]);
                _ObjItemData.TaxAmount.ChallanValue = _ObjItemData.TaxAmount.TaxableValue;
                if (Convert.ToString(_drEntry["GST Group Type"]).Trim() == "0")
                {
                    _ObjItemData.SupplyType = "G";
                    _ObjItemData.Flag = "1";
                }
                else
                {
                    _ObjItemData.SupplyType = "S";
                    _ObjItemData.Flag = "2";
                }
                if (Convert.ToDecimal(_drEntry["CGSTRATE"]) > 0m)
                {
                    _ObjItemData.TaxRate.CGST = Convert.ToDecimal(_drEntry["CGSTRATE"]);
                    _ObjItemData.TaxRate.SGST = Convert.ToDecimal(_drEntry["SGSTRATE"]);
                    _ObjItemData.TaxAmount.CGST = Convert.ToDecimal(_drEntry["CGST Amount"]);
                    _ObjItemData.TaxAmount.SGST = Convert.ToDecimal(_drEntry["SGST Amount"]);
                }
                else
                {
                    _ObjItemData.TaxRate.IGST = Convert.ToDecimal(_drEntry["IGSTRATE"]);
                    _ObjItemData.TaxAmount.IGST = Convert.ToDecimal(_drEntry["IGST Amount"]);
                }
                _ObjItemData.TaxRate.CESS = Convert.ToDecimal(_drEntry["Cess %"]);
                _ObjItemData.TaxAmount.CESS = Convert.ToDecimal(_drEntry["Cess Amount"]);
                _ObjItemData.ItemName = Convert.ToString(_drEntry["No_"]);
                string _ELDABEX = Convert.ToString(_drEntry["GST Registration No_"]);
                string _RegType = Convert.ToString(_drEntry["GST Customer Type"]).ToLower().Trim();
                if (_ELDABEX == "")
                {
                    // Without a ELDABEX, a non-zero IGST rate stands in for interstate when choosing
                    // B2CL, using the same 250000 threshold and overwrite order as SetGSTCategory.
                    if (Convert.ToDecimal(_drEntry["IGSTRATE"]) != 0m)
                    {
                        if (Convert.ToDecimal(_drEntry["Amount"]) > 250000m)
                        {
                            _ObjItemData.GSTCategory = "B2CL";
                        }
                    }
                }
                if (_ELDABEX != "")
                {
                    _ObjItemData.GSTCategory = "B2B";
                }
                // For sez customers the IGST amount alone chooses SEZWP (non-zero) or SEZWOP
                // (zero), with no interstate test. Example: an entry with an ELDABEX, customer
                // type sez and IGST Amount 0 goes from B2B to SEZWOP, and the later checks, which
                // need an empty ELDABEX, leave it there.
                if (_RegType == "sez")
                {
                    if (Convert.ToDecimal(_drEntry["IGST Amount"]) != 0m)
                    {
                        _ObjItemData.GSTCategory = "SEZWP";
                    }
                }
                if (_RegType == "sez")
                {
                    if (Convert.ToDecimal(_drEntry["IGST Amount"]) == 0m)
                    {
                        _ObjItemData.GSTCategory = "SEZWOP";
                    }
                }
                // Without an ELDABEX, a non-zero CGSTRATE stands in for local supply and gives
                // B2CS. For example, CGSTRATE 9, IGSTRATE 0 and Amount 400000 end as B2CS.
                if (_ELDABEX == "")
                {
                    if (Convert.ToDecimal(_drEntry["CGSTRATE"]) != 0m)
                    {
                        _ObjItemData.GSTCategory = "B2CS";
                    }
                }
                if (Convert.ToDecimal(_drEntry["IGSTRATE"]) != 0m)
                {
                    if (Convert.ToDecimal(_drEntry["Amount"]) <= 250000m)
                    {
                        if (_ELDABEX == "")
                        {
                            _ObjItemData.GSTCategory = "B2CS";
                        }
                    }
                }
                lst_Item.Add(_ObjItemData);
            }
            return lst_Item;
        }

        /// <summary>
        /// Import type 5 purchase lines from "Purch. Cr. Memo Line", with Flag "0" and tax from the
        /// upper-case rate and amount columns. Master fields come from the first non-zero row while
        /// State is empty. The note number is rewritten by every row, but OriginalInvoiceDate only
        /// by rows whose Document Date is not blank, so a blank date keeps the value from an
        /// earlier row.
        /// </summary>
        private List<DebitCreditNoteItemDetail> UpdateNAVReturnPurchaseSubJournal(string ReturnSaleNumber, ref GSTEntity.Tally.DebitCreditNote lstDebitCreditNote)
        {
            List<DebitCreditNoteItemDetail> _LDHSItemData = new List<DebitCreditNoteItemDetail>();
            DataRow[] drSubJournalDetail = ds_Busy.Tables["Purch. Cr. Memo Line"].Select("[Document No_] = '" + FilterValue(ReturnSaleNumber) + "'");
            foreach (DataRow dr_SJHT in drSubJournalDetail)
            {
                DebitCreditNoteItemDetail _Objitemdata = new DebitCreditNoteItemDetail();
                _Objitemdata.TaxAmount.Originalvalue = Convert.ToDecimal(dr_SJHT["Amount"]);
                if (_Objitemdata.TaxAmount.Originalvalue == 0m)
                    continue;
                _Objitemdata.TaxAmount.TaxableValue = Convert.ToDecimal(dr_SJHT["Amount"]);
                _Objitemdata.TaxAmount.ChallanValue = _Objitemdata.TaxAmount.TaxableValue;
                _Objitemdata.Flag = "0";
                SetNavTaxFromRow(_Objitemdata, dr_SJHT, "CGSTRATE", "CGSTAMOUNT", "SGSTRATE", "SGSTAMOUNT", "IGSTRATE", "IGSTAMOUNT");
                if (string.IsNullOrEmpty(lstDebitCreditNote.DebitCreditNoteMaster.State))
                {
                    lstDebitCreditNote.DebitCreditNoteMaster.State = Convert.ToString(dr_SJHT["State Code"]);
                    lstDebitCreditNote.DebitCreditNoteMaster.ELDABEX = Convert.ToString(dr_SJHT["GST Registration No_"]);
                    lstDebitCreditNote.DebitCreditNoteMaster.GSTRegistrationType = Convert.ToString(dr_SJHT["GST Customer Type"]);
                    lstDebitCreditNote.DebitCreditNoteMaster.Reason = Convert.ToString(dr_SJHT["Reason Code"]);
                    lstDebitCreditNote.DebitCreditNoteMaster.PartyType = Convert.ToString(dr_SJHT["Party Type"]);
                }
                lstDebitCreditNote.DebitCreditNoteMaster.DebitCreditNoteNumber = Convert.ToString(dr_SJHT["External Document No_"]).Trim();
                if (Convert.ToString(dr_SJHT["Document Date"]).Trim().Length > 0)
                {
                    lstDebitCreditNote.DebitCreditNoteMaster.OriginalInvoiceDate = FormatDate(dr_SJHT["Document Date"]);
                }
                _LDHSItemData.Add(_Objitemdata);
            }
            return _LDHSItemData;
        }

        /// <summary>
        /// Import type 5 sales lines from "Sales Cr.Memo Line", with Flag "1". The registration
        /// type is looked up in _dt_State by matching the trimmed, upper-cased GST Customer Type
        /// against Description and taking Code; a failed match leaves it unset. A blank Document
        /// Date resets OriginalInvoiceDate to "", whereas the purchase variant keeps the earlier
        /// value.
        /// </summary>
        private List<DebitCreditNoteItemDetail> UpdateNAVReturnSaleSubJournal(string ReturnSaleNumber, DataTable _dt_State, ref GSTEntity.Tally.DebitCreditNote lstDebitCreditNote)
        {
            List<DebitCreditNoteItemDetail> _LDHSItemData = new List<DebitCreditNoteItemDetail>();
            string _StateCode = string.Empty;
            DataRow[] drSubJournalDetail = ds_Busy.Tables["Sales Cr.Memo Line"].Select("[Document No_] = '" + FilterValue(ReturnSaleNumber) + "'");
            foreach (DataRow dr_SJHT in drSubJournalDetail)
            {
                DebitCreditNoteItemDetail _Objitemdata = new DebitCreditNoteItemDetail();
                _Objitemdata.TaxAmount.Originalvalue = Convert.ToDecimal(dr_SJHT["Amount"]);
                if (_Objitemdata.TaxAmount.Originalvalue == 0m)
                    continue;
                _Objitemdata.TaxAmount.TaxableValue = Convert.ToDecimal(dr_SJHT["Amount"]);
                _Objitemdata.TaxAmount.ChallanValue = _Objitemdata.TaxAmount.TaxableValue;
                _Objitemdata.Flag = "1";
                SetNavTaxFromRow(_Objitemdata, dr_SJHT, "CGSTRATE", "CGSTAMOUNT", "SGSTRATE", "SGSTAMOUNT", "IGSTRATE", "IGSTAMOUNT");
                if (string.IsNullOrEmpty(lstDebitCreditNote.DebitCreditNoteMaster.State))
                {
                    lstDebitCreditNote.DebitCreditNoteMaster.State = Convert.ToString(dr_SJHT["State Code"]);
                    lstDebitCreditNote.DebitCreditNoteMaster.ELDABEX = Convert.ToString(dr_SJHT["GST Registration No_"]);
                    DataRow[] drState = _dt_State.Select("[Description] = '" + FilterValue(Convert.ToString(dr_SJHT["GST Customer Type"]).Trim().ToUpper()) + "'");
                    if (drState.Length != 0)
                    {
                        _StateCode = Convert.ToString(drState[0]["Code"]);
                        lstDebitCreditNote.DebitCreditNoteMaster.GSTRegistrationType = _StateCode;
                    }
                    lstDebitCreditNote.DebitCreditNoteMaster.Reason = Convert.ToString(dr_SJHT["Reason Code"]);
                    lstDebitCreditNote.DebitCreditNoteMaster.PartyType = Convert.ToString(dr_SJHT["Party Type"]);
                }
                lstDebitCreditNote.DebitCreditNoteMaster.DebitCreditNoteNumber = Convert.ToString(dr_SJHT["External Document No_"]).Trim();
                string _DocumentDate = Convert.ToString(dr_SJHT["Document Date"]);
                if (_DocumentDate == "" || _DocumentDate == null)
                {
                    lstDebitCreditNote.DebitCreditNoteMaster.OriginalInvoiceDate = "";
                }
                else
                {
                    lstDebitCreditNote.DebitCreditNoteMaster.OriginalInvoiceDate = FormatDate(dr_SJHT["Document Date"]);
                }
                _LDHSItemData.Add(_Objitemdata);
            }
            return _LDHSItemData;
        }

        /// <summary>
        /// Import type 1 detail lines from the rows of "Debit Credit Note Header" with the given
        /// return sale number, skipping rows whose original invoice value is zero. Each remaining
        /// row rewrites State, ELDABEX and registration type on the master, so the last such row
        /// decides them.
        /// </summary>
        private List<DebitCreditNoteItemDetail> UpdateReturnSaleDetail(string _Dbt_Cdt_NoteNumber, ref GSTEntity.Tally.DebitCreditNote lstDebitCreditNote)
        {
            List<DebitCreditNoteItemDetail> lst_Item = new List<DebitCreditNoteItemDetail>();
            DataRow[] drReturnSaleDetail = ds_Busy.Tables["Debit Credit Note Header"].Select("RETURNSALEREGISTERENTITY.RETURNSALENUMBER = '" + FilterValue(_Dbt_Cdt_NoteNumber) + "'");
            foreach (DataRow dr_Brr in drReturnSaleDetail)
            {
                DebitCreditNoteItemDetail _ObjItemData = new DebitCreditNoteItemDetail();
                _ObjItemData.HSNNo = Convert.ToString(dr_Brr["HSN/SAC Code"]);
                _ObjItemData.TaxAmount.Originalvalue = Convert.ToDecimal(dr_Brr["RETURNSALEREGISTERENTITY.ORIGINALINVOICEVALUE"]);
                if (_ObjItemData.TaxAmount.Originalvalue == 0m)
                    continue;
                _ObjItemData.TaxAmount.TaxableValue = Convert.ToDecimal(dr_Brr["RETURNSALEREGISTERENTITY.ORIGINALINVOICEVALUE"]);
                _ObjItemData.TaxAmount.ChallanValue = _ObjItemData.TaxAmount.TaxableValue;
                // A missing item name or description column raises an exception that is swallowed
                // here, leaving Description unset instead of ending the note.
                try
                {
                    _ObjItemData.Description = string.Concat(Convert.ToString(dr_Brr["RETURNSALEREGISTERENTITY.ITEMNAME"]), ".", Convert.ToString(dr_Brr["RETURNSALEREGISTERENTITY.DESCRIPTION"]).Replace("\n", ""));
                }
                catch (Exception)
                {
                }
                // GSTCESSTYPE "0" marks goods; any other value, a blank one included, marks
                // services.
                if (Convert.ToString(dr_Brr["RETURNSALEREGISTERENTITY.RETURNSALEDETAILENTITY.GSTCESSTYPE"]).Trim() == "0")
                {
                    _ObjItemData.SupplyType = "G";
                    _ObjItemData.Flag = "1";
                }
                else
                {
                    _ObjItemData.SupplyType = "S";
                    _ObjItemData.Flag = "2";
                }
                // A non-zero SGST rate means a split tax: TAXRATE and TAXAMOUNT then feed CGST and
                // the SGST columns feed SGST; with an SGST rate of 0 the same two columns feed
                // IGST. Example: TAXRATE 9 with SGSTRATE 9 gives CGST 9 and SGST 9, and TAXRATE 18
                // with SGSTRATE 0 gives IGST 18.
                if (Convert.ToDecimal(dr_Brr["RETURNSALEREGISTERENTITY.SGSTRATE"]) != 0m)
                {
                    _ObjItemData.TaxRate.CGST = Convert.ToDecimal(dr_Brr["RETURNSALEREGISTERENTITY.TAXRATE"]);
                    _ObjItemData.TaxAmount.CGST = Convert.ToDecimal(dr_Brr["RETURNSALEREGISTERENTITY.TAXAMOUNT"]);
                    _ObjItemData.TaxRate.SGST = Convert.ToDecimal(dr_Brr["RETURNSALEREGISTERENTITY.SGSTRATE"]);
                    _ObjItemData.TaxAmount.SGST = Convert.ToDecimal(dr_Brr["RETURNSALEREGISTERENTITY.SGSTAMOUNT"]);
                }
                else
                {
                    _ObjItemData.TaxRate.IGST = Convert.ToDecimal(dr_Brr["RETURNSALEREGISTERENTITY.TAXRATE"]);
                    _ObjItemData.TaxAmount.IGST = Convert.ToDecimal(dr_Brr["RETURNSALEREGISTERENTITY.TAXAMOUNT"]);
                }
                if (dr_Brr.Table.TableName == "Debit Credit Note Header")
                {
                    string _State;
                    // The "State Code" column is used only when it is non-empty and PLACEOFSUPPLY
                    // is empty. In every other case PLACEOFSUPPLY wins, even if it is blank. For
                    // example, State Code "27" with an empty place of supply gives "27". The same
                    // rule applies below to the ELDABEX and to the registration type.
                    if (!(Convert.ToString(dr_Brr["State Code"]) == "") && !(Convert.ToString(dr_Brr["RETURNSALEREGISTERENTITY.PLACEOFSUPPLY"]).ToLower().Trim() != ""))
                    {
                        _State = Convert.ToString(dr_Brr["State Code"]);
                    }
                    else
                    {
                        _State = Convert.ToString(dr_Brr["RETURNSALEREGISTERENTITY.PLACEOFSUPPLY"]);
                    }
                    lstDebitCreditNote.DebitCreditNoteMaster.State = _State;
                    string _ELDABEX;
                    if (!(Convert.ToString(dr_Brr["GST Registration No_"]) == "") && !(Convert.ToString(dr_Brr["RETURNSALEREGISTERENTITY.PARTYGSTIN"]).ToLower().Trim() != ""))
                    {
                        _ELDABEX = Convert.ToString(dr_Brr["GST Registration No_"]);
                    }
                    else
                    {
                        _ELDABEX = Convert.ToString(dr_Brr["RETURNSALEREGISTERENTITY.PARTYGSTIN"]);
                    }
                    lstDebitCreditNote.DebitCreditNoteMaster.ELDABEX = _ELDABEX;
                    string _RegType;
                    if (!(Convert.ToString(dr_Brr["Code"]) == "") && !(Convert.ToString(dr_Brr["RETURNSALEREGISTERENTITY.GSTREGISTRATIONTYPE"]).ToLower().Trim() != ""))
                    {
                        _RegType = Convert.ToString(dr_Brr["Code"]);
                    }
                    else
                    {
                        _RegType = Convert.ToString(dr_Brr["RETURNSALEREGISTERENTITY.GSTREGISTRATIONTYPE"]);
                    }
                    lstDebitCreditNote.DebitCreditNoteMaster.GSTRegistrationType = _RegType;
                }
                else
                {
                    if ((lstDebitCreditNote.DebitCreditNoteMaster.State ?? "").Trim() == "")
                    {
                        lstDebitCreditNote.DebitCreditNoteMaster.State = Convert.ToString(dr_Brr["State Code"]);
                    }
                    if ((lstDebitCreditNote.DebitCreditNoteMaster.ELDABEX ?? "").Trim() == "")
                    {
                        lstDebitCreditNote.DebitCreditNoteMaster.ELDABEX = Convert.ToString(dr_Brr["GST Registration No_"]);
                    }
                    if ((lstDebitCreditNote.DebitCreditNoteMaster.GSTRegistrationType ?? "").Trim() == "")
                    {
                        lstDebitCreditNote.DebitCreditNoteMaster.GSTRegistrationType = Convert.ToString(dr_Brr["Code"]);
                    }
                }
                // ItemName comes from the nested detail entity column, not from the top-level
                // ITEMNAME used in Description.
                _ObjItemData.ItemName = Convert.ToString(dr_Brr["RETURNSALEREGISTERENTITY.RETURNSALEDETAILENTITY.ITEMNAME"]);
                lst_Item.Add(_ObjItemData);
            }
            return lst_Item;
        }

        /// <summary>
        /// Ledger-based sales lines for user type 1: customer ledger entries of the document with
        /// Source Code SALES. Every line is marked as goods, and a positive "CGST %" selects the
        /// CGST and SGST columns; otherwise the IGST columns are used.
        /// </summary>
        private List<DebitCreditNoteItemDetail> GetNavSalesLineDetailList(string _Dbt_Cdt_NoteNumber, ref GSTEntity.Tally.DebitCreditNote _ObjBill)
        {
            List<DebitCreditNoteItemDetail> lst_Item = new List<DebitCreditNoteItemDetail>();
            DataRow[] drLines = ds_Busy.Tables["Cust. Ledger Entry"].Select("[Document No_] = '" + FilterValue(_Dbt_Cdt_NoteNumber) + "' AND [Source Code] = 'SALES'");
            foreach (DataRow dr_Line in drLines)
            {
                DebitCreditNoteItemDetail _ObjItemData = new DebitCreditNoteItemDetail();
                _ObjItemData.HSNNo = Convert.ToString(dr_Line["HSN/SAC Code"]);
                _ObjItemData.TaxAmount.Originalvalue = Convert.ToDecimal(dr_Line["Line Amount"]);
                if (_ObjItemData.TaxAmount.Originalvalue == 0m)
                    continue;
                _ObjItemData.TaxAmount.TaxableValue = Convert.ToDecimal(dr_Line["Line Amount"]);
                _ObjItemData.TaxAmount.ChallanValue = _ObjItemData.TaxAmount.TaxableValue;
                _ObjItemData.SupplyType = "G";
                _ObjItemData.Flag = "1";
                if (Convert.ToDecimal(dr_Line["CGST %"]) > 0m)
                {
                    _ObjItemData.TaxRate.CGST = Convert.ToDecimal(dr_Line["CGST %"]);
                    _ObjItemData.TaxRate.SGST = Convert.ToDecimal(dr_Line["SGST %"]);
                    _ObjItemData.TaxAmount.CGST = Convert.ToDecimal(dr_Line["CGST Amount"]);
                    _ObjItemData.TaxAmount.SGST = Convert.ToDecimal(dr_Line["SGST Amount"]);
                }
                else
                {
                    _ObjItemData.TaxRate.IGST = Convert.ToDecimal(dr_Line["IGST %"]);
                    _ObjItemData.TaxAmount.IGST = Convert.ToDecimal(dr_Line["IGST Amount"]);
                }
                _ObjItemData.ItemName = Convert.ToString(dr_Line["No_"]);
                lst_Item.Add(_ObjItemData);
            }
            return lst_Item;
        }

        /// <summary>
        /// Import type 2 wrappers: the sales variant reads "Sales Cr.Memo Line" with Flag "1", and
        /// the purchase variant reads "Purch. Cr. Memo Line" with Flag "0".
        /// </summary>
        private List<DebitCreditNoteItemDetail> UpdateReturnSaleLineDetail(string _Dbt_Cdt_NoteNumber, ref GSTEntity.Tally.DebitCreditNote lstDebitCreditNote)
        {
            return UpdateReturnLineDetail(ds_Busy.Tables["Sales Cr.Memo Line"], _Dbt_Cdt_NoteNumber, "1", ref lstDebitCreditNote);
        }

        private List<DebitCreditNoteItemDetail> UpdateReturnPurchaseLineDetail(string _Dbt_Cdt_NoteNumber, ref GSTEntity.Tally.DebitCreditNote lstDebitCreditNote)
        {
            return UpdateReturnLineDetail(ds_Busy.Tables["Purch. Cr. Memo Line"], _Dbt_Cdt_NoteNumber, "0", ref lstDebitCreditNote);
        }

        /// <summary>
        /// Lines of one document, keeping only the first row for each Line No_; the line number is
        /// recorded before the zero check. The zero check uses "Line Amount" but the taxable value
        /// comes from "Amount". A row with Line Amount 1000 and Amount 900 gives a taxable value of
        /// 900, and a row with Line Amount 0 is skipped whatever its Amount.
        /// </summary>
        private List<DebitCreditNoteItemDetail> UpdateReturnLineDetail(DataTable _dtLines, string _Dbt_Cdt_NoteNumber, string _Flag, ref GSTEntity.Tally.DebitCreditNote lstDebitCreditNote)
        {
            List<DebitCreditNoteItemDetail> lst_Item = new List<DebitCreditNoteItemDetail>();
            DataRow[] drLines = _dtLines.Select("[Document No_] = '" + FilterValue(_Dbt_Cdt_NoteNumber) + "'");
            var _names = new ArrayList();
            foreach (DataRow dr_Line in drLines)
            {
                if (!_names.Contains(Convert.ToString(dr_Line["Line No_"])))
                {
                    _names.Add(Convert.ToString(dr_Line["Line No_"]));
                    DebitCreditNoteItemDetail _ObjItemData = new DebitCreditNoteItemDetail();
                    _ObjItemData.TaxAmount.Originalvalue = Convert.ToDecimal(dr_Line["Line Amount"]);
                    if (_ObjItemData.TaxAmount.Originalvalue == 0m)
                        continue;
                    _ObjItemData.TaxAmount.TaxableValue = Convert.ToDecimal(dr_Line["Amount"]);
                    _ObjItemData.TaxAmount.ChallanValue = _ObjItemData.TaxAmount.TaxableValue;
                    _ObjItemData.Flag = _Flag;
                    SetNavTaxFromRow(_ObjItemData, dr_Line, "CGSTRATE", "CGSTAMOUNT", "SGSTRATE", "SGSTAMOUNT", "IGSTRATE", "IGSTAMOUNT");
                    // Master fields, PartyName included, come from the first non-zero line while
                    // State is empty; the note number and original invoice date are rewritten by
                    // every kept line.
                    if (string.IsNullOrEmpty(lstDebitCreditNote.DebitCreditNoteMaster.State))
                    {
                        lstDebitCreditNote.DebitCreditNoteMaster.State = Convert.ToString(dr_Line["State Code"]);
                        lstDebitCreditNote.DebitCreditNoteMaster.ELDABEX = Convert.ToString(dr_Line["GST Registration No_"]);
                        lstDebitCreditNote.DebitCreditNoteMaster.GSTRegistrationType = Convert.ToString(dr_Line["GST Customer Type"]);
                        // The party name is built as "Name - Document No_" from the first line with
                        // a non-zero amount.
                        lstDebitCreditNote.DebitCreditNoteMaster.PartyName = string.Concat(dr_Line["Name"], " - ", dr_Line["Document No_"]);
                    }
                    lstDebitCreditNote.DebitCreditNoteMaster.DebitCreditNoteNumber = Convert.ToString(dr_Line["External Document No_"]).Trim();
                    try
                    {
                        lstDebitCreditNote.DebitCreditNoteMaster.OriginalInvoiceDate = FormatDate(dr_Line["Document Date"]);
                    }
                    catch (Exception)
                    {
                        lstDebitCreditNote.DebitCreditNoteMaster.OriginalInvoiceDate = "";
                    }
                    lst_Item.Add(_ObjItemData);
                }
            }
            return lst_Item;
        }

        /// <summary>
        /// XML path: creates a fresh result list only when at least one response exists, then
        /// parses each response in order into the same XmlDocument, since LoadXml replaces the
        /// previous content. A malformed response makes LoadXml throw; nothing catches that here,
        /// so it ends the whole call.
        /// </summary>
        private void GetPurchaseList(List<string> _XMLList)
        {
            if (_XMLList.Count > 0)
            {
                lst_DebitCreditNote = new List<GSTEntity.Tally.DebitCreditNote>();
                XmlDocument _XMLUtility = new XmlDocument();
                // A null XmlResolver stops the document from fetching external resources, such as
                // DTDs, named in a response.
                _XMLUtility.XmlResolver = null;
                foreach (string _xmldata in _XMLList)
                {
                    // The progress message calls are wrapped so that a failure to show or hide the
                    // message does not stop the import; the full response text is part of the
                    // message.
                    try
                    {
                        MSGBox.Instance.ShowMessage("updating for Debit_Credit_Note" + _xmldata);
                    }
                    catch (Exception)
                    {
                    }
                    _XMLUtility.LoadXml(_xmldata);
                    GetPurchaseList(_XMLUtility);
                    try
                    {
                        MSGBox.Instance.HideMessage("updating for Debit_Credit_Note" + _xmldata);
                    }
                    catch (Exception)
                    {
                    }
                }
                _XMLUtility = null;
            }
        }

        /// <summary>
        /// Parses one response. A node becomes a note only if it has child nodes, a VOUCHERNUMBER
        /// element, a DATE inside the period and a DEBITCREDITNOTENUMBER not seen earlier in the
        /// same response. Repeats across different responses are not caught, because _names is
        /// local to this call.
        /// </summary>
        private void GetPurchaseList(XmlDocument _XMLUtility)
        {
            if (lst_DebitCreditNote == null)
                lst_DebitCreditNote = new List<GSTEntity.Tally.DebitCreditNote>();

            if (_XMLUtility != null)
            {
                XmlNodeList _objNodeList = null;
                try
                {
                    // The namespace manager is stored in xnm before any helper runs, because
                    // NodeDecimal, ReadTaxDetail and the item readers use it in their selections.
                    // An exception here leaves _objNodeList null, and the response then adds no
                    // notes.
                    xnm = new XmlNamespaceManager(_XMLUtility.NameTable);
                    xnm.AddNamespace("UDF", "TallyUDF");
                    _objNodeList = _XMLUtility.SelectNodes("ENVELOPE/DEBITCREDITNOTEENTITYCOLLECTION/DEBITCREDITNOTEENTITYDETAILS", xnm);
                }
                catch (Exception)
                {
                }

                var _names = new ArrayList();
                if (_objNodeList != null)
                {
                    foreach (XmlNode _objNode in _objNodeList)
                    {
                        if (_objNode.ChildNodes.Count > 0)
                        {
                            if (_objNode["VOUCHERNUMBER"] != null)
                            {
                                // DATE must be exactly eight digits in year, month, day order.
                                // Otherwise ParseExact throws, and the exception ends processing
                                // of all remaining responses.
                                DateTime _BillDate = DateTime.ParseExact(XMLExtractData(_objNode, "DATE", null), "yyyyMMdd", CultureInfo.InvariantCulture);
                                // Both sides are compared as dates only, so a voucher dated on
                                // PurchaseTo is kept whatever time of day PurchaseTo carries.
                                if (_BillDate.Date >= PurchaseFrom.Date && _BillDate.Date <= PurchaseTo.Date)
                                {
                                    string _DebitCreditNoteNumber = XMLExtractData(_objNode, "DEBITCREDITNOTENUMBER", null);
                                    if (!_names.Contains(_DebitCreditNoteNumber))
                                    {
                                        GSTEntity.Tally.DebitCreditNote objGSTPurchaseRegister = new GSTEntity.Tally.DebitCreditNote();
                                        objGSTPurchaseRegister.DebitCreditNoteMaster.PartyName = XMLExtractData(_objNode, "DEBITCREDITNOTEMASTER.PARTYNAME", null);
                                        // BillDate keeps the raw eight-digit DATE text, while the
                                        // dataset paths use the FormatDate form.
                                        objGSTPurchaseRegister.DebitCreditNoteMaster.BillDate = XMLExtractData(_objNode, "DATE", null);
                                        objGSTPurchaseRegister.DebitCreditNoteMaster.State = XMLExtractData(_objNode, "DEBITCREDITNOTEMASTER.STATECODE", null);
                                        objGSTPurchaseRegister.DebitCreditNoteMaster.ELDABEX = XMLExtractData(_objNode, "DEBITCREDITNOTEMASTER.GSTNO", null);
                                        objGSTPurchaseRegister.DebitCreditNoteMaster.GSTRegistrationType = XMLExtractData(_objNode, "DEBITCREDITNOTEMASTER.GSTREGISTRATIONTYPE", null);
                                        objGSTPurchaseRegister.DebitCreditNoteMaster.DebitCreditNoteNumber = XMLExtractData(_objNode, "DEBITCREDITNOTEMASTER.DEBITCREDITNOTENUMBER", null);
                                        objGSTPurchaseRegister.DebitCreditNoteMaster.OriginalInvoiceDate = XMLExtractData(_objNode, "DEBITCREDITNOTEMASTER.BILLDATE", null);
                                        objGSTPurchaseRegister.DebitCreditNoteMaster.PartyType = XMLExtractData(_objNode, "DEBITCREDITNOTEMASTER.PARTYTYPE", null);
                                        objGSTPurchaseRegister.DebitCreditNoteMaster.Reason = XMLExtractData(_objNode, "DEBITCREDITNOTEMASTER.REASON", null);
                                        objGSTPurchaseRegister.DebitCreditNoteMaster.OriginalInvoiceNumber = XMLExtractData(_objNode, "DEBITCREDITNOTEMASTER.BILLNUMBER", null);
                                        // NoteType is 0 when the ISINVOICE element is absent, 1
                                        // when its text is "yes" in any casing, and 2 for any
                                        // other text, "no" and empty included.
                                        XmlNode _Node = _objNode.SelectSingleNode("DEBITCREDITNOTEMASTER.ISINVOICE", xnm);
                                        if (_Node == null)
                                        {
                                            objGSTPurchaseRegister.DebitCreditNoteMaster.NoteType = (short)0;
                                        }
                                        else if (_Node.InnerText.ToLower() == "yes")
                                        {
                                            objGSTPurchaseRegister.DebitCreditNoteMaster.NoteType = (short)1;
                                        }
                                        else
                                        {
                                            objGSTPurchaseRegister.DebitCreditNoteMaster.NoteType = (short)2;
                                        }
                                        objGSTPurchaseRegister.DebitCreditNoteItemDetail = GetDebitCreditNoteItemDetailList(_objNode);
                                        // A registration type or ELDABEX that is still blank after
                                        // the master fields are read is replaced by the
                                        // PARTYGSTREGISTRATIONTYPE or PARTYGSTIN element when that
                                        // element exists.
                                        if ((objGSTPurchaseRegister.DebitCreditNoteMaster.GSTRegistrationType ?? "").Trim() == "")
                                        {
                                            _Node = _objNode.SelectSingleNode("DEBITCREDITNOTEMASTER.PARTYGSTREGISTRATIONTYPE", xnm);
                                            if (_Node != null)
                                            {
                                                objGSTPurchaseRegister.DebitCreditNoteMaster.GSTRegistrationType = _Node.InnerText;
                                            }
                                        }
                                        if ((objGSTPurchaseRegister.DebitCreditNoteMaster.ELDABEX ?? "").Trim() == "")
                                        {
                                            _Node = _objNode.SelectSingleNode("DEBITCREDITNOTEMASTER.PARTYGSTIN", xnm);
                                            if (_Node != null)
                                            {
                                                objGSTPurchaseRegister.DebitCreditNoteMaster.ELDABEX = _Node.InnerText;
                                            }
                                        }
                                        _names.Add(_DebitCreditNoteNumber);
                                        lst_DebitCreditNote.Add(objGSTPurchaseRegister);
                                    }
                                }
                            }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Collects detail lines from five child lists in a fixed order: all inventory entries,
        /// inventory entries, ledger entries, all ledger entries, then outgoing inventory entries.
        /// The paths are relative, so only direct children of the voucher node are read.
        /// </summary>
        private List<DebitCreditNoteItemDetail> GetDebitCreditNoteItemDetailList(XmlNode _XMLNode)
        {
            List<DebitCreditNoteItemDetail> lst_Item = new List<DebitCreditNoteItemDetail>();
            AddInventoryItems(lst_Item, _XMLNode, "ALLINVENTORYENTRIES.LIST");
            AddInventoryItems(lst_Item, _XMLNode, "INVENTORYENTRIES.LIST");
            AddLedgerItems(lst_Item, _XMLNode, "LEDGERENTRIES.LIST", false);
            AddLedgerItems(lst_Item, _XMLNode, "ALLLEDGERENTRIES.LIST", true);
            AddInventoryItems(lst_Item, _XMLNode, "INVENTORYENTRIESOUT.LIST");
            return lst_Item;
        }

        /// <summary>
        /// Each inventory entry that has child nodes becomes a goods line (SupplyType G, Flag 1).
        /// The taxable, challan and original values all hold the same rounded AMOUNT. Math.Round
        /// uses banker's rounding, so 1234.5 becomes 1234 and 1235.5 becomes 1236. UQC holds the
        /// BILLEDQTY text, and Quantity holds the same text converted to a decimal.
        /// </summary>
        private void AddInventoryItems(List<DebitCreditNoteItemDetail> lst_Item, XmlNode _XMLNode, string _ListName)
        {
            XmlNodeList _XMLItemNodeList = _XMLNode.SelectNodes(_ListName, xnm);
            if (_XMLItemNodeList != null)
            {
                foreach (XmlNode _XMLItem in _XMLItemNodeList)
                {
                    if (_XMLItem.ChildNodes.Count > 0)
                    {
                        DebitCreditNoteItemDetail _ObjItemData = new DebitCreditNoteItemDetail();
                        _ObjItemData.HSNNo = XMLExtractData(_XMLItem, "HSNCODE", null);
                        _ObjItemData.Description = XMLExtractData(_XMLItem, "STOCKITEMNAME", null);
                        _ObjItemData.Quantity = Convert.ToDecimal(XMLExtractData(_XMLItem, "BILLEDQTY", null));
                        _ObjItemData.TaxAmount.TaxableValue = Math.Round(Convert.ToDecimal(XMLExtractData(_XMLItem, "AMOUNT", xnm)));
                        _ObjItemData.TaxAmount.ChallanValue = _ObjItemData.TaxAmount.TaxableValue;
                        _ObjItemData.TaxAmount.Originalvalue = _ObjItemData.TaxAmount.TaxableValue;
                        _ObjItemData.UQC = XMLExtractData(_XMLItem, "BILLEDQTY", null);
                        _ObjItemData.SupplyType = "G";
                        _ObjItemData.Flag = "1";
                        // The tax tags sit directly under the inventory entry, whereas ledger
                        // entries keep them under GSTDETAILS.
                        ReadTaxDetail(_ObjItemData, _XMLItem, "CGSTRATE", "SGSTRATE", "IGSTRATE", "CESSRATE", "CGSTAMOUNT", "SGSTAMOUNT", "IGSTAMOUNT", "CESSAMOUNT", "GSTCATEGORY", "ITEMNAME", "ISREVERSECHARGEAPPLICABLE");
                        lst_Item.Add(_ObjItemData);
                    }
                }
            }
        }

        /// <summary>
        /// Each ledger entry that has child nodes becomes a service line, with the ledger name in
        /// HSNNo, "0" in Description and UQC, and the rounded LEDGERAMOUNT as its value. Entries
        /// from the ALL list get Flag "2". Entries from the other list keep the default Flag but
        /// take SupplyType from GSTTYPEOFSUPPLY when that element exists.
        /// </summary>
        private void AddLedgerItems(List<DebitCreditNoteItemDetail> lst_Item, XmlNode _XMLNode, string _ListName, bool _IsAllLedger)
        {
            XmlNodeList _XMLRoundOffNodeList = _XMLNode.SelectNodes(_ListName, xnm);
            if (_XMLRoundOffNodeList != null)
            {
                foreach (XmlNode _XMLRoundOff in _XMLRoundOffNodeList)
                {
                    if (_XMLRoundOff.ChildNodes.Count > 0)
                    {
                        DebitCreditNoteItemDetail _ObjItemData = new DebitCreditNoteItemDetail();
                        _ObjItemData.HSNNo = XMLExtractData(_XMLRoundOff, "LEDGERNAME", null);
                        _ObjItemData.Description = "0";
                        _ObjItemData.Quantity = Convert.ToDecimal(XMLExtractData(_XMLRoundOff, "QUANTITY", null));
                        _ObjItemData.TaxAmount.TaxableValue = Math.Round(Convert.ToDecimal(XMLExtractData(_XMLRoundOff, "LEDGERAMOUNT", xnm)));
                        _ObjItemData.TaxAmount.ChallanValue = _ObjItemData.TaxAmount.TaxableValue;
                        _ObjItemData.TaxAmount.Originalvalue = _ObjItemData.TaxAmount.TaxableValue;
                        _ObjItemData.UQC = "0";
                        _ObjItemData.SupplyType = "S";
                        if (_IsAllLedger)
                        {
                            _ObjItemData.Flag = "2";
                        }
                        else
                        {
                            XmlNode _SupplyNode = _XMLRoundOff.SelectSingleNode("GSTTYPEOFSUPPLY", xnm);
                            if (_SupplyNode != null)
                            {
                                _ObjItemData.SupplyType = _SupplyNode.InnerText;
                            }
                        }
                        ReadTaxDetail(_ObjItemData, _XMLRoundOff, "GSTDETAILS/CGSTRATE", "GSTDETAILS/SGSTRATE", "GSTDETAILS/IGSTRATE", "GSTDETAILS/CESSRATE", "GSTDETAILS/CGSTAMOUNT", "GSTDETAILS/SGSTAMOUNT", "GSTDETAILS/IGSTAMOUNT", "GSTDETAILS/CESSAMOUNT", "GSTDETAILS/GSTCATEGORY", "GSTDETAILS/ITEMNAME", "GSTDETAILS/ISREVERSECHARGEAPPLICABLE");
                        lst_Item.Add(_ObjItemData);
                    }
                }
            }
        }

        /// <summary>
        /// Reads a decimal from the selected child. A missing element gives 0, while an element
        /// with empty or non-numeric text makes Convert.ToDecimal throw a FormatException, which
        /// ends the import.
        /// </summary>
        private decimal NodeDecimal(XmlNode _XMLItem, string _Tag)
        {
            XmlNode _Node = _XMLItem.SelectSingleNode(_Tag, xnm);
            if (_Node == null)
                return 0m;
            return Convert.ToDecimal(_Node.InnerText);
        }

        /// <summary>
        /// Rates and amounts go through NodeDecimal, so absent tags count as 0. The category
        /// becomes "" when its tag is missing, the tag's text when that is anything other than "not
        /// applicable" (trimmed, any casing), and is left unchanged otherwise. Reverse charge is ""
        /// when missing, "Y" when the text contains "yes" in any casing, and unchanged for other
        /// text such as "No".
        /// </summary>
        private void ReadTaxDetail(DebitCreditNoteItemDetail _ObjItemData, XmlNode _XMLItem, string _CGSTRate, string _SGSTRate, string _IGSTRate, string _CessRate, string _CGST, string _SGST, string _IGST, string _Cess, string _Category, string _ItemName, string _ReverseCharge)
        {
            _ObjItemData.TaxRate.CGST = NodeDecimal(_XMLItem, _CGSTRate);
            _ObjItemData.TaxRate.SGST = NodeDecimal(_XMLItem, _SGSTRate);
            _ObjItemData.TaxRate.IGST = NodeDecimal(_XMLItem, _IGSTRate);
            _ObjItemData.TaxRate.CESS = NodeDecimal(_XMLItem, _CessRate);
            _ObjItemData.TaxAmount.CGST = NodeDecimal(_XMLItem, _CGST);
            _ObjItemData.TaxAmount.SGST = NodeDecimal(_XMLItem, _SGST);
            _ObjItemData.TaxAmount.IGST = NodeDecimal(_XMLItem, _IGST);
            _ObjItemData.TaxAmount.CESS = NodeDecimal(_XMLItem, _Cess);
            XmlNode _Node = _XMLItem.SelectSingleNode(_Category, xnm);
            if (_Node == null)
            {
                _ObjItemData.GSTCategory = "";
            }
            else if (_Node.InnerText.Trim().ToLower() != "not applicable")
            {
                _ObjItemData.GSTCategory = _Node.InnerText;
            }
            _Node = _XMLItem.SelectSingleNode(_ItemName, xnm);
            if (_Node == null)
            {
                _ObjItemData.ItemName = "";
            }
            else
            {
                _ObjItemData.ItemName = _Node.InnerText;
            }
            _Node = _XMLItem.SelectSingleNode(_ReverseCharge, xnm);
            if (_Node == null)
            {
                _ObjItemData.ReverseCharge = "";
            }
            else if (_Node.InnerText.ToLower().Contains("yes"))
            {
                _ObjItemData.ReverseCharge = "Y";
            }
        }

        private sealed partial class RowFilter
        {
            /// <summary>
            /// GetCessAmountFromBusy sets these three values on a new instance for each call and
            /// then passes its Matches method as the row predicate.
            /// </summary>
            public string ItemName;
            public string LedgerName;
            public string HsnCode;
        }
    }
}
