/*
 * Builds sale register entries from the tables in LedgerDataSet and appends them to the shared
 * childRegisters list, one entry per distinct voucher id in each pass. LoadSaleVouchers picks a
 * branch by type, or in its final group by type and fromDate together. For each new id it copies
 * the id and dates into a fresh entry, then hands the entry by ref to that branch's item builder,
 * which returns SaleItems and may also write header fields. Several branches then fill party,
 * state and registration type from a ledger row looked up by ledger id, and each branch that
 * builds entries replaces saleTable.
 */
using Support;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace TBUtility.Tally
{
    public partial class SaleRegister : TallyBase
    {
        /// <summary>
        /// Builds one register entry per distinct voucher id and appends it to childRegisters; the
        /// type value, and for the final group the fromDate value, pick which exported table and
        /// which item builder are used. Entries already in childRegisters are kept, so repeated
        /// calls add to the list rather than replace it.
        /// </summary>
        private void LoadSaleVouchers(int type = 0, string fromDate = "", string toDate = "", DataTable tblSaleInvoice = null)
        {
            // Reused across all branches as the parsed date; each date below is formatted and
            // parsed again, so SaleDate and BillDate carry only what that format string keeps.
            DateTime billDate;
            // Types 1 to 4 are chosen by type alone, so fromDate and toDate are ignored here. Only
            // types 3 and 4 use tblSaleInvoice. In this branch the header fields come straight
            // from the filtered voucher rows rather than from a ledger lookup.
            if (type == 1)
            {
                // The catch below rethrows with a bare throw, which keeps the original stack
                // trace. A failure on any row stops the loop, and entries added before that row
                // stay in childRegisters.
                try
                {
                    // The joined values are placed between two literal fragments to form the row
                    // filter, so a value holding filter syntax changes the filter itself.
                    navUserType = JoinColumnValues(LedgerDataSet.Tables[ResourceHolder.are(9476)], EmbeddedResources.asa(39199));
                    // The third argument is the sort expression, so rows reach the loop in that
                    // order. For each id, the first row in sort order supplies the dates and
                    // header fields. The row state filter is cast from a number taken from
                    // ResourceHolder.
                    DataView dvSale = new DataView(LedgerDataSet.Tables[EmbeddedResources.asa(30962)], EmbeddedResources.asa(39214) + navUserType + EmbeddedResources.asa(39239), EmbeddedResources.asa(16611), (DataViewRowState)ResourceHolder.are(9480));
                    // ToTable makes a new DataTable, so saleTable afterwards is a snapshot of the
                    // filtered, sorted rows, and changes to it do not reach LedgerDataSet.
                    saleTable = dvSale.ToTable();

                    // Every branch repeats this null check, so whichever branch runs first creates
                    // the list and later calls reuse it.
                    if (childRegisters == null)
                    {
                        childRegisters = new List<GSTEntity.Tally.SaleRegister>();
                    }
                    // The seen-id list is local to this call, so duplicates are only caught within
                    // one call; running the same type twice on the same data appends a second
                    // entry for each id. ArrayList.Contains scans linearly, so 1,000 distinct ids
                    // cost about 500,000 comparisons over the loop.
                    ArrayList arInvoices = new ArrayList();

                    // saleTable is the ToTable copy of the view, so the loop walks the same rows
                    // in the same sorted order.
                    foreach (DataRow dr in saleTable.Rows)
                    {
                        // Duplicates are found by this column, but TallyMasterId and InvoiceNumber
                        // are read from another column, so two rows that differ here give two
                        // entries even if the stored id is the same.
                        string tallymasterid = dr[EmbeddedResources.asa(16640)].ToString();
                        // Contains compares with string equality, so ids that differ only in case
                        // or in leading or trailing spaces count as different vouchers. The key
                        // here is untrimmed, although the stored id below is trimmed.
                        if (!arInvoices.Contains(tallymasterid))
                        {
                            // SaleVoucherMaster is used straight away without a null check, so
                            // this code relies on a new entry already holding one.
                            GSTEntity.Tally.SaleRegister SaleMaster = new GSTEntity.Tally.SaleRegister();
                            // Trim removes surrounding whitespace from the stored id only.
                            // InvoiceNumber below is read from the same column and trimmed the
                            // same way, so the two always match in this branch.
                            SaleMaster.SaleVoucherMaster.TallyMasterId = dr[EmbeddedResources.asa(16655)].ToString().Trim();
                            // ToString turns a DBNull date into an empty string, and
                            // Convert.ToDateTime throws FormatException on empty or unparseable
                            // text. One row with a missing or bad date therefore ends the load
                            // through the rethrow below. Parsing uses the current culture.
                            billDate = Convert.ToDateTime(dr[EmbeddedResources.asa(14770)].ToString());
                            // Formatting and reading back both use the current culture, so the
                            // format string and the culture must agree on field order. Otherwise
                            // Parse can throw, or read a date such as the 3rd of April with day
                            // and month swapped.
                            SaleMaster.SaleVoucherMaster.SaleDate = DateTime.Parse(billDate.ToString(EmbeddedResources.asa(15476)));
                            SaleMaster.SaleVoucherMaster.InvoiceNumber = dr[EmbeddedResources.asa(16655)].ToString().Trim();
                            // The same column is parsed a second time, so BillDate always equals
                            // SaleDate in this branch.
                            billDate = Convert.ToDateTime(dr[EmbeddedResources.asa(14770)].ToString());
                            SaleMaster.SaleVoucherMaster.BillDate = DateTime.Parse(billDate.ToString(EmbeddedResources.asa(15476)));
                            // A DBNull party name becomes an empty string through ToString, which
                            // is what the empty-name check further down catches.
                            SaleMaster.SaleVoucherMaster.PartyName = dr[EmbeddedResources.asa(15607)].ToString();
                            // State, registration type and reference are copied untrimmed; only
                            // the registration type is changed below, and only when it matches.
                            SaleMaster.SaleVoucherMaster.StateName = dr[EmbeddedResources.asa(15626)].ToString();
                            SaleMaster.SaleVoucherMaster.RegistrationType = dr[EmbeddedResources.asa(16686)].ToString();
                            SaleMaster.SaleVoucherMaster.Reference = dr[EmbeddedResources.asa(13572)].ToString();
                            // Items are loaded before the registration type and party name are
                            // filled in below, so the item builder sees the raw registration type
                            // and may see an empty party name.
                            SaleMaster.SaleItems = LoadItemDetails(tallymasterid, ref SaleMaster);
                            // The comparison is done on the upper-cased value; a value that
                            // matches is replaced with the default registration type also used in
                            // the ledger branches.
                            if (SaleMaster.SaleVoucherMaster.RegistrationType.ToUpper() == EmbeddedResources.asa(39279))
                            {
                                // The ledger-based branches use this same default registration
                                // type when the ledger row's first registration column is empty.
                                SaleMaster.SaleVoucherMaster.RegistrationType = EmbeddedResources.asa(14915);
                            }
                            // An empty or whitespace-only party name is filled from
                            // GetFirstValueByKey using the voucher id.
                            if (SaleMaster.SaleVoucherMaster.PartyName.Trim() == "")
                            {
                                // The untrimmed voucher id is passed, the same key given to
                                // LoadItemDetails, and the result is stored without further
                                // checks.
                                SaleMaster.SaleVoucherMaster.PartyName = GetFirstValueByKey(tallymasterid);
                            }

                            // Recording the id only after the entry is fully built means that if
                            // an exception is thrown while building, the id is not recorded; the
                            // throw below ends the whole load anyway.
                            arInvoices.Add(tallymasterid);
                            // Entries are appended in row order, after any entries from earlier
                            // calls. childRegisters therefore lists these vouchers in the order of
                            // their first row in the sorted view.
                            childRegisters.Add(SaleMaster);
                        }
                    }
                }
                catch (Exception)
                {
                    throw;
                }
            }
            else if (type == 2)
            {
                // Types 2 and 3 read the same pair of tables. They differ only in the row filter,
                // in whether InvoiceNumber is set, and in which item builder is called.
                try
                {
                    if (childRegisters == null)
                    {
                        childRegisters = new List<GSTEntity.Tally.SaleRegister>();
                    }
                    ArrayList arPurchases = new ArrayList();
                    // saleTable holds a copy of another table here, while the voucher rows come
                    // from a separate filtered Select, so saleTable does not show the rows turned
                    // into entries.
                    saleTable = LedgerDataSet.Tables[EmbeddedResources.asa(39304)].Copy();

                    // Only rows passing this filter become entries. Select with no sort argument
                    // returns them in the table's default order, so for a repeated id the earliest
                    // matching row sets the dates.
                    DataRow[] drDetails = LedgerDataSet.Tables[EmbeddedResources.asa(15396)].Select(EmbeddedResources.asa(39327));
                    for (int i = 0; i < drDetails.Length; i++)
                    {
                        // In types 2 and 3 one column serves as duplicate key, stored id and
                        // item-builder key, so these three always agree.
                        string tallymasterid = drDetails[i][EmbeddedResources.asa(15446)].ToString();
                        if (!arPurchases.Contains(tallymasterid))
                        {
                            GSTEntity.Tally.SaleRegister SaleMaster = new GSTEntity.Tally.SaleRegister();
                            SaleMaster.SaleVoucherMaster.TallyMasterId = drDetails[i][EmbeddedResources.asa(15446)].ToString();
                            // Convert.ToString turns DBNull into an empty string, which
                            // Convert.ToDateTime rejects with FormatException, so a missing date
                            // stops the load.
                            billDate = Convert.ToDateTime(Convert.ToString(drDetails[i][EmbeddedResources.asa(15461)]));
                            SaleMaster.SaleVoucherMaster.SaleDate = DateTime.Parse(billDate.ToString(EmbeddedResources.asa(15476)));
                            // This reads the same column as SaleDate, so BillDate and SaleDate
                            // match.
                            billDate = Convert.ToDateTime(Convert.ToString(drDetails[i][EmbeddedResources.asa(15461)]));
                            SaleMaster.SaleVoucherMaster.BillDate = DateTime.Parse(billDate.ToString(EmbeddedResources.asa(15476)));
                            // In this branch no party, state, registration type or invoice number
                            // is set here; any such values come only from what the item builder
                            // writes through the ref.
                            SaleMaster.SaleItems = BuildSaleItemsByVoucher(drDetails[i][EmbeddedResources.asa(15446)].ToString(), ref SaleMaster);

                            // InvoiceNumber stays at whatever the new entry or the item builder
                            // left, since this branch never assigns it.
                            arPurchases.Add(tallymasterid);
                            childRegisters.Add(SaleMaster);
                        }
                    }
                }
                catch (Exception)
                {
                    throw;
                }
            }
            else if (type == 3)
            {
                // This branch uses the same table, copy and duplicate handling as type 2. The
                // filter differs, and InvoiceNumber is set from the voucher id.
                try
                {
                    if (childRegisters == null)
                    {
                        childRegisters = new List<GSTEntity.Tally.SaleRegister>();
                    }
                    ArrayList arPurchases = new ArrayList();
                    saleTable = LedgerDataSet.Tables[EmbeddedResources.asa(39304)].Copy();

                    // This filter differs from the type 2 filter, so a row that matches both can
                    // be picked by both types. Calling both would then add two entries for that
                    // id, because each call keeps its own seen-id list.
                    DataRow[] drDetails = LedgerDataSet.Tables[EmbeddedResources.asa(15396)].Select(EmbeddedResources.asa(39360));
                    for (int i = 0; i < drDetails.Length; i++)
                    {
                        string tallymasterid = drDetails[i][EmbeddedResources.asa(15446)].ToString();
                        if (!arPurchases.Contains(tallymasterid))
                        {
                            GSTEntity.Tally.SaleRegister SaleMaster = new GSTEntity.Tally.SaleRegister();
                            SaleMaster.SaleVoucherMaster.TallyMasterId = drDetails[i][EmbeddedResources.asa(15446)].ToString();
                            billDate = Convert.ToDateTime(Convert.ToString(drDetails[i][EmbeddedResources.asa(15461)]));
                            SaleMaster.SaleVoucherMaster.SaleDate = DateTime.Parse(billDate.ToString(EmbeddedResources.asa(15476)));
                            // Here InvoiceNumber is the untrimmed id, unlike type 1, where it is
                            // trimmed.
                            SaleMaster.SaleVoucherMaster.InvoiceNumber = tallymasterid;
                            billDate = Convert.ToDateTime(Convert.ToString(drDetails[i][EmbeddedResources.asa(15461)]));
                            SaleMaster.SaleVoucherMaster.BillDate = DateTime.Parse(billDate.ToString(EmbeddedResources.asa(15476)));
                            // tblSaleInvoice is passed on unchanged and may be null, since that is
                            // the parameter's default.
                            SaleMaster.SaleItems = BuildSaleItemsWithTable(drDetails[i][EmbeddedResources.asa(15446)].ToString(), tblSaleInvoice, ref SaleMaster);

                            arPurchases.Add(tallymasterid);
                            childRegisters.Add(SaleMaster);
                        }
                    }
                }
                catch (Exception)
                {
                    throw;
                }
            }
            else if (type == 4)
            {
                // Type 4 reads a different table from types 2 and 3 and walks all its rows without
                // a filter.
                try
                {
                    if (childRegisters == null)
                    {
                        childRegisters = new List<GSTEntity.Tally.SaleRegister>();
                    }
                    ArrayList arPurchases = new ArrayList();
                    // The loop runs over this copy, so here saleTable is exactly the set of rows
                    // considered, unlike types 2 and 3.
                    saleTable = LedgerDataSet.Tables[EmbeddedResources.asa(39443)].Copy();
                    foreach (DataRow dr in saleTable.Rows)
                    {
                        // A row that throws ends the whole load, as the other branches do at the
                        // first bad row.
                        try
                        {
                            // This column is the duplicate key and is also stored as TallyMasterId
                            // and InvoiceNumber and passed to the item builder.
                            string tallymasterid = dr[EmbeddedResources.asa(17975)].ToString();
                            if (arPurchases.Contains(tallymasterid))
                            {
                                // A repeated id is skipped at once, so the first row for each id
                                // in table order wins.
                                continue;
                            }
                            GSTEntity.Tally.SaleRegister saletMaster = new GSTEntity.Tally.SaleRegister();
                            saletMaster.SaleVoucherMaster.TallyMasterId = dr[EmbeddedResources.asa(17975)].ToString();
                            // Dates come from this table's own date column. A DBNull value becomes
                            // an empty string, and Convert.ToDateTime then throws.
                            billDate = Convert.ToDateTime(Convert.ToString(dr[EmbeddedResources.asa(39454)]));
                            saletMaster.SaleVoucherMaster.SaleDate = DateTime.Parse(billDate.ToString(EmbeddedResources.asa(15476)));
                            saletMaster.SaleVoucherMaster.InvoiceNumber = tallymasterid;
                            billDate = Convert.ToDateTime(Convert.ToString(dr[EmbeddedResources.asa(39454)]));
                            saletMaster.SaleVoucherMaster.BillDate = DateTime.Parse(billDate.ToString(EmbeddedResources.asa(15476)));
                            // tblSaleInvoice is passed unchanged and may be null, its default, in
                            // which case the builder receives null.
                            saletMaster.SaleItems = GetSaleItemsFromTable(dr[EmbeddedResources.asa(17975)].ToString(), tblSaleInvoice, ref saletMaster);

                            arPurchases.Add(tallymasterid);
                            childRegisters.Add(saletMaster);
                        }
                        catch
                        { throw; }
                    }
                }
                catch (Exception)
                {
                    throw;
                }
            }
            else
            {
                // The final group covers every type other than 1 to 4. Its branches are tested in
                // order, and only the first pair of fromDate and type that matches runs in a call.
                try
                {
                    // Both fromDate and type must match for a branch to run; a type with no
                    // matching fromDate falls through every test and adds nothing, without raising
                    // an error.
                    if (fromDate == EmbeddedResources.asa(8417) && type == 5)
                    {
                        if (childRegisters == null)
                        {
                            childRegisters = new List<GSTEntity.Tally.SaleRegister>();
                        }
                        // arSales is shared by both passes of this branch, which is how the toDate
                        // pass below avoids ids the first pass already added.
                        ArrayList arSales = new ArrayList();
                        // This view is stored in saleTable only; the vouchers below are read from
                        // a different table.
                        DataView dvSale = new DataView(LedgerDataSet.Tables[EmbeddedResources.asa(17202)], EmbeddedResources.asa(39469), "", (DataViewRowState)ResourceHolder.are(9516));
                        // The view has an empty sort string, so saleTable keeps the source table's
                        // row order. It is replaced again if the toDate pass below runs.
                        saleTable = dvSale.ToTable();
                        // Rates in this list are accepted even when they fall outside the numeric
                        // window. The check against the list compares text, not numbers.
                        ArrayList arAllowedRates = new ArrayList();
                        arAllowedRates.Add(EmbeddedResources.asa(39512));
                        arAllowedRates.Add(EmbeddedResources.asa(39523));

                        // The voucher rows come from the detail table, so a voucher with several
                        // detail rows is seen several times, and the rate test runs on each of
                        // those rows.
                        DataRow[] drDetails = LedgerDataSet.Tables[EmbeddedResources.asa(15396)].Select(EmbeddedResources.asa(39534));
                        for (int i = 0; i < drDetails.Length; i++)
                        {
                            // Unlike types 2 and 3, the key, dates and ledger id here are read
                            // from other columns of the same detail table.
                            string tallymasterid = drDetails[i][EmbeddedResources.asa(17367)].ToString();
                            // A detail row whose rate lies outside the numeric window is skipped
                            // unless its text form is in arAllowedRates. This check runs before
                            // the duplicate test, so a voucher whose first detail row is rejected
                            // can still be taken from a later row with an accepted rate.
                            if (Convert.ToDouble(drDetails[i][EmbeddedResources.asa(31627)]) < ResourceHolder.dqo(9524) || Convert.ToDouble(drDetails[i][EmbeddedResources.asa(31627)]) > ResourceHolder.dqo(9532))
                            {
                                if (!arAllowedRates.Contains(drDetails[i][EmbeddedResources.asa(31627)].ToString()))
                                {
                                    continue;
                                }
                            }
                            if (!arSales.Contains(tallymasterid))
                            {
                                // The ledger id is put into a filter string between two literal
                                // fragments; a party with no matching ledger row keeps whatever
                                // values the item builder set.
                                string ledgerId = drDetails[i][EmbeddedResources.asa(17392)].ToString();
                                // Only drLedger[0] is read below. When several ledger rows match,
                                // the rest are ignored, and Select's default order decides which
                                // row comes first.
                                DataRow[] drLedger = LedgerDataSet.Tables[EmbeddedResources.asa(17413)].Select(EmbeddedResources.asa(17420) + ledgerId + EmbeddedResources.asa(7799));
                                GSTEntity.Tally.SaleRegister SaleMaster = new GSTEntity.Tally.SaleRegister();
                                SaleMaster.SaleVoucherMaster.TallyMasterId = drDetails[i][EmbeddedResources.asa(17367)].ToString();
                                // SaleDate and BillDate are read from two different columns here,
                                // so they can differ. In types 1 to 4 both come from one column.
                                billDate = Convert.ToDateTime(Convert.ToString(drDetails[i][EmbeddedResources.asa(31728)]));
                                SaleMaster.SaleVoucherMaster.SaleDate = DateTime.Parse(billDate.ToString(EmbeddedResources.asa(15476)));
                                SaleMaster.SaleVoucherMaster.InvoiceNumber = tallymasterid;
                                billDate = Convert.ToDateTime(Convert.ToString(drDetails[i][EmbeddedResources.asa(17444)]));
                                SaleMaster.SaleVoucherMaster.BillDate = DateTime.Parse(billDate.ToString(EmbeddedResources.asa(15476)));
                                // Items are built before the ledger lookup, so the state check on
                                // the next lines only fills StateName when the item builder left
                                // it empty.
                                SaleMaster.SaleItems = BuildSaleItems(drDetails[i][EmbeddedResources.asa(17367)].ToString(), ref SaleMaster);
                                // With no ledger row, PartyName and RegistrationType keep whatever
                                // BuildSaleItems wrote, or the new entry's own values.
                                if (drLedger.Length != 0)
                                {
                                    // PartyName is always overwritten from the ledger when a
                                    // ledger row exists, even if the item builder set one;
                                    // StateName is only filled when it is empty.
                                    SaleMaster.SaleVoucherMaster.PartyName = Convert.ToString(drLedger[0][EmbeddedResources.asa(17553)]);
                                    if (SaleMaster.SaleVoucherMaster.StateName.Trim() == "")
                                    {
                                        SaleMaster.SaleVoucherMaster.StateName = Convert.ToString(drLedger[0][EmbeddedResources.asa(17562)]);
                                    }
                                    // A non-empty value in the first column chooses the second
                                    // column, upper-cased, with one matching value replaced by
                                    // another; an empty first column gives the default
                                    // registration type.
                                    SaleMaster.SaleVoucherMaster.RegistrationType = Convert.ToString(drLedger[0][EmbeddedResources.asa(17573)]).Length > 0 ? (Convert.ToString(drLedger[0][EmbeddedResources.asa(17606)]).ToUpper() == EmbeddedResources.asa(17625) ? EmbeddedResources.asa(17644) : Convert.ToString(drLedger[0][EmbeddedResources.asa(17606)]).ToUpper()) : EmbeddedResources.asa(14915);
                                }

                                arSales.Add(tallymasterid);
                                childRegisters.Add(SaleMaster);
                            }
                        }

                        // The second table is only read when toDate matches, and it only adds ids
                        // that the first pass did not already take, so the first pass wins on
                        // duplicates.
                        if (toDate == EmbeddedResources.asa(18128))
                        {
                            // The same row filter used for the first view is applied to a second
                            // table, and saleTable is replaced with the result. After this pass
                            // saleTable no longer holds the first view's rows.
                            DataView dvOrder = new DataView(LedgerDataSet.Tables[EmbeddedResources.asa(17655)], EmbeddedResources.asa(39469), "", (DataViewRowState)ResourceHolder.are(9568));
                            saleTable = dvOrder.ToTable();
                            // This second view over the same table uses its own filter and
                            // supplies the rows the loop reads; dvOrder only feeds saleTable.
                            DataView dvOrderHeads = new DataView(LedgerDataSet.Tables[EmbeddedResources.asa(17655)], EmbeddedResources.asa(39602), "", (DataViewRowState)ResourceHolder.are(9572));
                            // The loop reads these three columns as key, ledger id and date, and
                            // ToTable keeps only them, so no other column of the table is
                            // available on dr.
                            string[] orderColumns = new string[3];
                            orderColumns[0] = EmbeddedResources.asa(17715);
                            orderColumns[1] = EmbeddedResources.asa(17738);
                            orderColumns[2] = EmbeddedResources.asa(17821);
                            // The flag is passed as the distinct argument of DataView.ToTable,
                            // keeping only the listed columns; with it set, rows with equal id,
                            // ledger and date collapse into one.
                            foreach (DataRow dr in dvOrderHeads.ToTable(ResourceHolder.are(9576) != 0, orderColumns).Rows)
                            {
                                // The duplicate check uses the untrimmed id, the same form the
                                // first pass stored in arSales.
                                string tallymasterid = dr[EmbeddedResources.asa(17715)].ToString();
                                if (!arSales.Contains(tallymasterid))
                                {
                                    string ledgerId = dr[EmbeddedResources.asa(17738)].ToString();
                                    // This is the same ledger lookup as in the first pass, and
                                    // only the first matching ledger row is used.
                                    DataRow[] drLedger = LedgerDataSet.Tables[EmbeddedResources.asa(17413)].Select(EmbeddedResources.asa(17420) + ledgerId + EmbeddedResources.asa(7799));
                                    GSTEntity.Tally.SaleRegister saletMaster = new GSTEntity.Tally.SaleRegister();
                                    saletMaster.SaleVoucherMaster.TallyMasterId = dr[EmbeddedResources.asa(17715)].ToString();
                                    // One date column feeds both SaleDate and BillDate, so they
                                    // match in this pass, unlike the first pass.
                                    billDate = Convert.ToDateTime(Convert.ToString(dr[EmbeddedResources.asa(17821)]));
                                    saletMaster.SaleVoucherMaster.SaleDate = DateTime.Parse(billDate.ToString(EmbeddedResources.asa(15476)));
                                    // Leading characters of one kind are trimmed for InvoiceNumber
                                    // only; TallyMasterId and the duplicate key keep the untrimmed
                                    // id.
                                    saletMaster.SaleVoucherMaster.InvoiceNumber = tallymasterid.TrimStart(new char[] { (char)ResourceHolder.are(9604) });
                                    billDate = Convert.ToDateTime(Convert.ToString(dr[EmbeddedResources.asa(17821)]));
                                    saletMaster.SaleVoucherMaster.BillDate = DateTime.Parse(billDate.ToString(EmbeddedResources.asa(15476)));
                                    // The untrimmed id is passed to the item builder, matching
                                    // TallyMasterId rather than the trimmed InvoiceNumber.
                                    saletMaster.SaleItems = GetSimpleSaleItems(tallymasterid, ref saletMaster);
                                    if (drLedger.Length != 0)
                                    {
                                        saletMaster.SaleVoucherMaster.PartyName = Convert.ToString(drLedger[0][EmbeddedResources.asa(17553)]);
                                        // Unlike the first pass, StateName is overwritten from the
                                        // ledger even when the item builder set one.
                                        saletMaster.SaleVoucherMaster.StateName = Convert.ToString(drLedger[0][EmbeddedResources.asa(17562)]);
                                        // This expression repeats the one in the first pass, and a
                                        // third copy appears in a later branch. A change to the
                                        // registration-type rule must be made in every copy in
                                        // this method.
                                        saletMaster.SaleVoucherMaster.RegistrationType = Convert.ToString(drLedger[0][EmbeddedResources.asa(17573)]).Length > 0 ? (Convert.ToString(drLedger[0][EmbeddedResources.asa(17606)]).ToUpper() == EmbeddedResources.asa(17625) ? EmbeddedResources.asa(17644) : Convert.ToString(drLedger[0][EmbeddedResources.asa(17606)]).ToUpper()) : EmbeddedResources.asa(14915);
                                    }

                                    arSales.Add(tallymasterid);
                                    childRegisters.Add(saletMaster);
                                }
                            }
                        }
                    }
                    else if (fromDate == EmbeddedResources.asa(8420) && type == ResourceHolder.are(9632))
                    {
                        if (childRegisters == null)
                        {
                            childRegisters = new List<GSTEntity.Tally.SaleRegister>();
                        }
                        // This branch reads the header fields from the voucher rows themselves and
                        // uses no ledger lookup. The same shape recurs in the last two branches of
                        // the group.
                        ArrayList arSales = new ArrayList();
                        // saleTable is a full copy of the table, and the filter is applied only to
                        // the array below, so saleTable still includes rows the filter leaves out.
                        saleTable = LedgerDataSet.Tables[EmbeddedResources.asa(17202)].Copy();
                        // Select without a sort argument returns rows in the copy's default order,
                        // which decides which row of a repeated id is used.
                        DataRow[] drDetails = saleTable.Select(EmbeddedResources.asa(39631));
                        for (int i = 0; i < drDetails.Length; i++)
                        {
                            // A new entry is made for every row, even duplicates, but only entries
                            // for new ids are filled and added.
                            GSTEntity.Tally.SaleRegister SaleMaster = new GSTEntity.Tally.SaleRegister();
                            string tallymasterid = drDetails[i][EmbeddedResources.asa(17975)].ToString();
                            if (!arSales.Contains(tallymasterid))
                            {
                                SaleMaster.SaleVoucherMaster.TallyMasterId = drDetails[i][EmbeddedResources.asa(17975)].ToString();
                                billDate = Convert.ToDateTime(Convert.ToString(drDetails[i][EmbeddedResources.asa(17997)]));
                                SaleMaster.SaleVoucherMaster.SaleDate = DateTime.Parse(billDate.ToString(EmbeddedResources.asa(15476)));
                                SaleMaster.SaleVoucherMaster.InvoiceNumber = drDetails[i][EmbeddedResources.asa(17975)].ToString();
                                billDate = Convert.ToDateTime(Convert.ToString(drDetails[i][EmbeddedResources.asa(17997)]));
                                SaleMaster.SaleVoucherMaster.BillDate = DateTime.Parse(billDate.ToString(EmbeddedResources.asa(15476)));
                                // Convert.ToString gives an empty string for DBNull, so an empty
                                // party or state stays empty. There is no fallback lookup here, as
                                // there is in type 1.
                                SaleMaster.SaleVoucherMaster.PartyName = Convert.ToString(drDetails[i][EmbeddedResources.asa(15607)]);
                                SaleMaster.SaleVoucherMaster.StateName = Convert.ToString(drDetails[i][EmbeddedResources.asa(17986)]);
                                // Matching is done on the lower-cased text, and a match is
                                // replaced with a fixed value; Reference below follows the same
                                // rule.
                                if (drDetails[i][EmbeddedResources.asa(15647)].ToString().ToLower() == EmbeddedResources.asa(18070))
                                {
                                    // The column text is lowered before the comparison, so the
                                    // column's case does not matter. The same fixed value replaces
                                    // a match in both RegistrationType and Reference.
                                    SaleMaster.SaleVoucherMaster.RegistrationType = EmbeddedResources.asa(18101);
                                }
                                else
                                {
                                    SaleMaster.SaleVoucherMaster.RegistrationType = Convert.ToString(drDetails[i][EmbeddedResources.asa(15647)]);
                                }
                                if (drDetails[i][EmbeddedResources.asa(13572)].ToString().ToLower() == EmbeddedResources.asa(18070))
                                {
                                    SaleMaster.SaleVoucherMaster.Reference = EmbeddedResources.asa(18101);
                                }
                                else
                                {
                                    SaleMaster.SaleVoucherMaster.Reference = drDetails[i][EmbeddedResources.asa(13572)].ToString();
                                }
                                // The item builder runs after every header field is set, unlike in
                                // type 1. It sees the substituted registration type and reference
                                // and can still overwrite them through the ref.
                                SaleMaster.SaleItems = BuildSaleItemsFromLedger(tallymasterid, ref SaleMaster);

                                arSales.Add(tallymasterid);
                                childRegisters.Add(SaleMaster);
                            }
                        }

                        // This pass runs only after the first pass has filled arSales, so ids from
                        // the first pass are skipped here.
                        if (toDate == EmbeddedResources.asa(18128))
                        {
                            // saleTable is replaced by a full copy of the second table, so after
                            // this branch it no longer shows the first table's rows.
                            saleTable = LedgerDataSet.Tables[EmbeddedResources.asa(17655)].Copy();
                            // Select on an empty table would return nothing anyway, so this check
                            // only skips the filter work.
                            if (saleTable.Rows.Count > 0)
                            {
                                // drDetails is reassigned to this second table's rows; nothing
                                // after this point reads the first pass's array.
                                drDetails = saleTable.Select(EmbeddedResources.asa(39775));
                                for (int i = 0; i < drDetails.Length; i++)
                                {
                                    GSTEntity.Tally.SaleRegister saletMaster = new GSTEntity.Tally.SaleRegister();
                                    string tallymasterid = drDetails[i][EmbeddedResources.asa(17975)].ToString();
                                    if (!arSales.Contains(tallymasterid))
                                    {
                                        saletMaster.SaleVoucherMaster.TallyMasterId = drDetails[i][EmbeddedResources.asa(17975)].ToString();
                                        billDate = Convert.ToDateTime(Convert.ToString(drDetails[i][EmbeddedResources.asa(17997)]));
                                        saletMaster.SaleVoucherMaster.SaleDate = DateTime.Parse(billDate.ToString(EmbeddedResources.asa(15476)));
                                        saletMaster.SaleVoucherMaster.InvoiceNumber = drDetails[i][EmbeddedResources.asa(17975)].ToString();
                                        billDate = Convert.ToDateTime(Convert.ToString(drDetails[i][EmbeddedResources.asa(17997)]));
                                        saletMaster.SaleVoucherMaster.BillDate = DateTime.Parse(billDate.ToString(EmbeddedResources.asa(15476)));
                                        // ToString is used here instead of Convert.ToString; both
                                        // give an empty string for DBNull, so the result is the
                                        // same.
                                        saletMaster.SaleVoucherMaster.PartyName = drDetails[i][EmbeddedResources.asa(15607)].ToString();
                                        if (drDetails[i][EmbeddedResources.asa(15647)].ToString().ToLower() == EmbeddedResources.asa(18070))
                                        {
                                            saletMaster.SaleVoucherMaster.RegistrationType = EmbeddedResources.asa(18101);
                                        }
                                        else
                                        {
                                            saletMaster.SaleVoucherMaster.RegistrationType = drDetails[i][EmbeddedResources.asa(15647)].ToString();
                                        }
                                        saletMaster.SaleVoucherMaster.StateName = drDetails[i][EmbeddedResources.asa(17986)].ToString();
                                        // Reference is copied as it is here; the substitution
                                        // applied to the first pass's Reference is not applied.
                                        saletMaster.SaleVoucherMaster.Reference = drDetails[i][EmbeddedResources.asa(13572)].ToString();

                                        // Unlike the other loops, the id is recorded before items
                                        // are built, so an exception from BuildSaleItemsByAmount
                                        // still leaves the id marked as taken, although the throw
                                        // ends the load.
                                        arSales.Add(tallymasterid);
                                        // Items are built last, after all header fields, so
                                        // BuildSaleItemsByAmount sees the copied reference and can
                                        // overwrite any field through the ref.
                                        saletMaster.SaleItems = BuildSaleItemsByAmount(tallymasterid, ref saletMaster);
                                        childRegisters.Add(saletMaster);
                                    }
                                }
                            }
                        }
                    }
                    else if (fromDate == EmbeddedResources.asa(8423) && type == ResourceHolder.are(9656))
                    {
                        if (childRegisters == null)
                        {
                            childRegisters = new List<GSTEntity.Tally.SaleRegister>();
                        }
                        // Like the type 5 branch, this one takes headers from the ledger with the
                        // same filter and window test. Its window bounds come from other
                        // ResourceHolder entries, it uses a different item builder, and it has no
                        // toDate pass.
                        ArrayList arSales = new ArrayList();
                        DataView dvSale = new DataView(LedgerDataSet.Tables[EmbeddedResources.asa(17202)], EmbeddedResources.asa(39469), "", (DataViewRowState)ResourceHolder.are(9660));
                        saleTable = dvSale.ToTable();
                        ArrayList arAllowedRates = new ArrayList();

                        DataRow[] drDetails = LedgerDataSet.Tables[EmbeddedResources.asa(15396)].Select(EmbeddedResources.asa(39534));
                        for (int i = 0; i < drDetails.Length; i++)
                        {
                            string tallymasterid = drDetails[i][EmbeddedResources.asa(17367)].ToString();
                            // arAllowedRates is never filled in this branch, so every row whose
                            // rate lies outside the window is skipped with no exceptions.
                            if (Convert.ToDouble(drDetails[i][EmbeddedResources.asa(31627)]) < ResourceHolder.dqo(9668) || Convert.ToDouble(drDetails[i][EmbeddedResources.asa(31627)]) > ResourceHolder.dqo(9676))
                            {
                                if (!arAllowedRates.Contains(drDetails[i][EmbeddedResources.asa(31627)].ToString()))
                                {
                                    continue;
                                }
                            }
                            if (!arSales.Contains(tallymasterid))
                            {
                                string ledgerId = drDetails[i][EmbeddedResources.asa(17392)].ToString();
                                // As in the type 5 branch, only the first matching ledger row is
                                // read.
                                DataRow[] drLedger = LedgerDataSet.Tables[EmbeddedResources.asa(17413)].Select(EmbeddedResources.asa(17420) + ledgerId + EmbeddedResources.asa(7799));
                                GSTEntity.Tally.SaleRegister SaleMaster = new GSTEntity.Tally.SaleRegister();
                                SaleMaster.SaleVoucherMaster.TallyMasterId = drDetails[i][EmbeddedResources.asa(17367)].ToString();
                                // SaleDate and BillDate come from the same two separate date
                                // columns used in the type 5 branch.
                                billDate = Convert.ToDateTime(Convert.ToString(drDetails[i][EmbeddedResources.asa(31728)]));
                                SaleMaster.SaleVoucherMaster.SaleDate = DateTime.Parse(billDate.ToString(EmbeddedResources.asa(15476)));
                                SaleMaster.SaleVoucherMaster.InvoiceNumber = tallymasterid;
                                billDate = Convert.ToDateTime(Convert.ToString(drDetails[i][EmbeddedResources.asa(17444)]));
                                SaleMaster.SaleVoucherMaster.BillDate = DateTime.Parse(billDate.ToString(EmbeddedResources.asa(15476)));
                                // Items are built before the ledger values are applied. A
                                // StateName set by GetAdjustedSaleItems is kept, while PartyName
                                // and RegistrationType are replaced when a ledger row exists.
                                SaleMaster.SaleItems = GetAdjustedSaleItems(drDetails[i][EmbeddedResources.asa(17367)].ToString(), ref SaleMaster);
                                if (drLedger.Length != 0)
                                {
                                    SaleMaster.SaleVoucherMaster.PartyName = Convert.ToString(drLedger[0][EmbeddedResources.asa(17553)]);
                                    if (SaleMaster.SaleVoucherMaster.StateName.Trim() == "")
                                    {
                                        SaleMaster.SaleVoucherMaster.StateName = Convert.ToString(drLedger[0][EmbeddedResources.asa(17562)]);
                                    }
                                    SaleMaster.SaleVoucherMaster.RegistrationType = Convert.ToString(drLedger[0][EmbeddedResources.asa(17573)]).Length > 0 ? (Convert.ToString(drLedger[0][EmbeddedResources.asa(17606)]).ToUpper() == EmbeddedResources.asa(17625) ? EmbeddedResources.asa(17644) : Convert.ToString(drLedger[0][EmbeddedResources.asa(17606)]).ToUpper()) : EmbeddedResources.asa(14915);
                                }

                                arSales.Add(tallymasterid);
                                childRegisters.Add(SaleMaster);
                            }
                        }
                    }
                    else if (fromDate == EmbeddedResources.asa(8426) && type == ResourceHolder.are(9712))
                    {
                        if (childRegisters == null)
                        {
                            childRegisters = new List<GSTEntity.Tally.SaleRegister>();
                        }
                        ArrayList arSales = new ArrayList();
                        // This follows the first pass of the branch with the toDate pass, without
                        // the second pass. Header fields come from the voucher rows, and the
                        // substitution applies to both RegistrationType and Reference.
                        saleTable = LedgerDataSet.Tables[EmbeddedResources.asa(17202)].Copy();
                        // The same filter and row handling are used as in the branch below; only
                        // the item builder differs.
                        DataRow[] drDetails = saleTable.Select(EmbeddedResources.asa(18185));
                        for (int i = 0; i < drDetails.Length; i++)
                        {
                            GSTEntity.Tally.SaleRegister SaleMaster = new GSTEntity.Tally.SaleRegister();
                            string tallymasterid = drDetails[i][EmbeddedResources.asa(17975)].ToString();
                            if (!arSales.Contains(tallymasterid))
                            {
                                SaleMaster.SaleVoucherMaster.TallyMasterId = drDetails[i][EmbeddedResources.asa(17975)].ToString();
                                billDate = Convert.ToDateTime(Convert.ToString(drDetails[i][EmbeddedResources.asa(17997)]));
                                SaleMaster.SaleVoucherMaster.SaleDate = DateTime.Parse(billDate.ToString(EmbeddedResources.asa(15476)));
                                SaleMaster.SaleVoucherMaster.InvoiceNumber = drDetails[i][EmbeddedResources.asa(17975)].ToString();
                                billDate = Convert.ToDateTime(Convert.ToString(drDetails[i][EmbeddedResources.asa(17997)]));
                                SaleMaster.SaleVoucherMaster.BillDate = DateTime.Parse(billDate.ToString(EmbeddedResources.asa(15476)));
                                SaleMaster.SaleVoucherMaster.PartyName = Convert.ToString(drDetails[i][EmbeddedResources.asa(15607)]);
                                SaleMaster.SaleVoucherMaster.StateName = Convert.ToString(drDetails[i][EmbeddedResources.asa(17986)]);
                                if (drDetails[i][EmbeddedResources.asa(15647)].ToString().ToLower() == EmbeddedResources.asa(18070))
                                {
                                    SaleMaster.SaleVoucherMaster.RegistrationType = EmbeddedResources.asa(18101);
                                }
                                else
                                {
                                    SaleMaster.SaleVoucherMaster.RegistrationType = Convert.ToString(drDetails[i][EmbeddedResources.asa(15647)]);
                                }
                                if (drDetails[i][EmbeddedResources.asa(13572)].ToString().ToLower() == EmbeddedResources.asa(18070))
                                {
                                    SaleMaster.SaleVoucherMaster.Reference = EmbeddedResources.asa(18101);
                                }
                                else
                                {
                                    SaleMaster.SaleVoucherMaster.Reference = drDetails[i][EmbeddedResources.asa(13572)].ToString();
                                }
                                // Items are built after all header fields, so GetTaxableSaleItems
                                // sees the substituted values and may overwrite them through the
                                // ref.
                                SaleMaster.SaleItems = GetTaxableSaleItems(tallymasterid, ref SaleMaster);

                                arSales.Add(tallymasterid);
                                childRegisters.Add(SaleMaster);
                            }
                        }
                    }
                    else if (fromDate == EmbeddedResources.asa(32311) && type == ResourceHolder.are(9724))
                    {
                        if (childRegisters == null)
                        {
                            childRegisters = new List<GSTEntity.Tally.SaleRegister>();
                        }
                        ArrayList arSales = new ArrayList();
                        // This is a full copy again; the Select below does not narrow saleTable.
                        saleTable = LedgerDataSet.Tables[EmbeddedResources.asa(17202)].Copy();
                        DataRow[] drDetails = saleTable.Select(EmbeddedResources.asa(18185));
                        for (int i = 0; i < drDetails.Length; i++)
                        {
                            GSTEntity.Tally.SaleRegister SaleMaster = new GSTEntity.Tally.SaleRegister();
                            string tallymasterid = drDetails[i][EmbeddedResources.asa(17975)].ToString();
                            if (!arSales.Contains(tallymasterid))
                            {
                                SaleMaster.SaleVoucherMaster.TallyMasterId = drDetails[i][EmbeddedResources.asa(17975)].ToString();
                                billDate = Convert.ToDateTime(Convert.ToString(drDetails[i][EmbeddedResources.asa(17997)]));
                                SaleMaster.SaleVoucherMaster.SaleDate = DateTime.Parse(billDate.ToString(EmbeddedResources.asa(15476)));
                                SaleMaster.SaleVoucherMaster.InvoiceNumber = drDetails[i][EmbeddedResources.asa(17975)].ToString();
                                billDate = Convert.ToDateTime(Convert.ToString(drDetails[i][EmbeddedResources.asa(17997)]));
                                SaleMaster.SaleVoucherMaster.BillDate = DateTime.Parse(billDate.ToString(EmbeddedResources.asa(15476)));
                                SaleMaster.SaleVoucherMaster.PartyName = Convert.ToString(drDetails[i][EmbeddedResources.asa(15607)]);
                                SaleMaster.SaleVoucherMaster.StateName = Convert.ToString(drDetails[i][EmbeddedResources.asa(17986)]);
                                if (drDetails[i][EmbeddedResources.asa(15647)].ToString().ToLower() == EmbeddedResources.asa(18070))
                                {
                                    SaleMaster.SaleVoucherMaster.RegistrationType = EmbeddedResources.asa(18101);
                                }
                                else
                                {
                                    SaleMaster.SaleVoucherMaster.RegistrationType = Convert.ToString(drDetails[i][EmbeddedResources.asa(15647)]);
                                }
                                if (drDetails[i][EmbeddedResources.asa(13572)].ToString().ToLower() == EmbeddedResources.asa(18070))
                                {
                                    SaleMaster.SaleVoucherMaster.Reference = EmbeddedResources.asa(18101);
                                }
                                else
                                {
                                    SaleMaster.SaleVoucherMaster.Reference = drDetails[i][EmbeddedResources.asa(13572)].ToString();
                                }
                                // GetExemptSaleItems receives the untrimmed id that is also stored
                                // as TallyMasterId and InvoiceNumber.
                                SaleMaster.SaleItems = GetExemptSaleItems(tallymasterid, ref SaleMaster);

                                arSales.Add(tallymasterid);
                                childRegisters.Add(SaleMaster);
                            }
                        }
                    }
                }
                catch (Exception ex)
                {
                    // Only this final group logs before rethrowing; the numbered branches rethrow
                    // without logging.
                    TBLog.LogWriterUtility.WriteLine("Error in GetSaleRegister: " + ex.ToXmlString());
                    // Rethrowing with a bare throw keeps the original stack trace after logging.
                    // When no branch matches, the method returns normally: saleTable keeps its
                    // previous value, and childRegisters stays null if no earlier call created it.
                    throw;
                }
            }
        }
    }
}
