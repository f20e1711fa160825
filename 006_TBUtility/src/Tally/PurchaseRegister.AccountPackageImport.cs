/*
 * Turns rows of the class's source data set into purchase register entries, each holding a voucher
 * master and a list of item details, and appends them to the shared PurchaseEntries list.
 * ImportPurchases picks one of several row layouts by comparing its type argument with looked-up
 * constants, and in its last branch it also compares a tag string. Each branch fills the
 * voucherTable field, walks rows keyed by a challan value, copies header fields such as voucher
 * and reference numbers, dates, party GSTIN and party name, and hands the challan to a per-layout
 * item builder. BuildItemDetails, the one builder shown, reads voucherTable instead of taking a
 * table argument, so the calling branch has to set voucherTable before it runs.
 * AssignDatabaseSplChar rewrites a challan value before it is embedded in a row filter.
 */
using System;
using System.Collections.Generic;
using System.Data;
using Support;

namespace TBUtility.Tally
{
    public partial class PurchaseRegister : TallyBase
    {
        /// <summary>
        /// Dispatches on PurchaseRegister_Type, and in the final branch on SelectTags as well, to
        /// one import layout. alldt is only forwarded to BuildItemsWithBillRefs. Results accumulate
        /// in PurchaseEntries, which is created on first use and is not cleared here, so a second
        /// call appends a second batch. The first four branches rethrow any exception to the
        /// caller. The last branch catches the exception and shows a dialog, and entries added
        /// before the failure stay in the list.
        /// </summary>
        private void ImportPurchases(int PurchaseRegister_Type = 0, string tagString = "", DataTable alldt = null, string SelectTags = "")
        {
            // Each branch compares the type against a value looked up by id, not against a
            // literal, so the accepted type codes come from ResourceHolder.
            if (PurchaseRegister_Type == ResourceHolder.are(7704))
            {
                try
                {
                    // LatestVoucherKey is the values of one column of a source table joined with a
                    // looked-up separator. The next line places it between a prefix and a suffix
                    // to form the row filter, so voucherTable keeps only rows that match those
                    // keys.
                    LatestVoucherKey = JoinColumnValues(TableSource.GetTable(DataSetTablesGetter.GetTables(BusyDataSet), ResourceHolder.are(7708)), EmbeddedResources.asa(31899));
                    // The view is built from that filter, a sort string and a row-state value cast
                    // from a looked-up integer. It is turned into a table and stored in the
                    // voucherTable field, replacing whatever an earlier call left there.
                    voucherTable = DataViewAccess.ToTable(DataViewAccess.Create(TableSource.GetTable(DataSetTablesGetter.GetTables(BusyDataSet), EmbeddedResources.asa(30962)), FilterBuilder.Combine(EmbeddedResources.asa(31054), LatestVoucherKey, EmbeddedResources.asa(31922)), EmbeddedResources.asa(31995), (DataViewRowState)ResourceHolder.are(7712)));
                    // Created only when missing, so repeated imports keep appending to the same
                    // list.
                    if (PurchaseEntries == null)
                    {
                        PurchaseEntries = PurchaseRegisterListAccess.Create();
                    }

                    System.Collections.ArrayList tlist = CollectionFactory.CreateArrayList();

                    // Rows are walked through an explicit enumerator so that the finally block
                    // below can dispose it even when processing a row throws.
                    System.Collections.IEnumerator rowEnumerator = EnumeratorWalker.GetEnumerator(TableRowsGetter.GetRows(voucherTable));
                    try
                    {
                        while (EnumeratorWalker.MoveNext(rowEnumerator))
                        {
                            DataRow dr = (DataRow)EnumeratorWalker.GetCurrent(rowEnumerator);

                            // The flag starts from a looked-up integer being non-zero and is
                            // recomputed for each row, so one voucher's override does not carry
                            // into the next voucher.
                            bool isInterStateTransaction = ResourceHolder.are(7716) != 0;

                            // The challan value keys the whole voucher: it goes to the item
                            // builder and, when the reference number turns out blank, to
                            // ReadLedgerDetails.
                            string strChalanNumber = ValueConverter.ToText(RowReader.GetValue(dr, EmbeddedResources.asa(16640)));

                            if (!CollectionReader.Contains(tlist, strChalanNumber))
                            {
                                GSTEntity.Tally.PurchaseRegister objPurchaseRegister = PurchaseRegisterListAccess.CreateRegister();

                                // The voucher number and the reference number set two steps below
                                // come from the same column and are both normalized by TextHelper,
                                // so they match for this layout.
                                PurchaseVoucherNumberSetter.SetValue(VoucherMasterGetter.GetVoucher(objPurchaseRegister), TextHelper.Normalize(ValueConverter.ToText(RowReader.GetValue(dr, EmbeddedResources.asa(16655)))));

                                GSTEntity.Tally.PurchaseVoucherMaster voucherMaster = VoucherMasterGetter.GetVoucher(objPurchaseRegister);
                                // The date is parsed from text, reformatted with a looked-up
                                // pattern, and stored as a decimal built from that formatted text.
                                // The reference date below repeats the same conversion on the same
                                // column, so both dates end up equal.
                                DateTime voucherDate = DateFormatter.Parse(ValueConverter.ToText(RowReader.GetValue(dr, EmbeddedResources.asa(14770))));
                                PurchaseVoucherDateSetter.SetValue(voucherMaster, ValueConverter.ToDecimal(DateFormatter.Format(ref voucherDate, EmbeddedResources.asa(15476))));

                                PurchaseReferenceNumberSetter.SetValue(VoucherMasterGetter.GetVoucher(objPurchaseRegister), TextHelper.Normalize(ValueConverter.ToText(RowReader.GetValue(dr, EmbeddedResources.asa(16655)))));

                                voucherMaster = VoucherMasterGetter.GetVoucher(objPurchaseRegister);
                                voucherDate = DateFormatter.Parse(ValueConverter.ToText(RowReader.GetValue(dr, EmbeddedResources.asa(14770))));
                                PurchaseReferenceDateSetter.SetValue(voucherMaster, ValueConverter.ToDecimal(DateFormatter.Format(ref voucherDate, EmbeddedResources.asa(15476))));

                                // Unlike the two numbers above, this value is stored without
                                // normalization. A blank result is filled in after the items are
                                // built.
                                PurchaseReferenceNoSetter.SetValue(VoucherMasterGetter.GetVoucher(objPurchaseRegister), ValueConverter.ToText(RowReader.GetValue(dr, EmbeddedResources.asa(15607))));

                                PartyGstinSetter.SetValue(VoucherMasterGetter.GetVoucher(objPurchaseRegister), ValueConverter.ToText(RowReader.GetValue(dr, EmbeddedResources.asa(15626))));

                                PartyNameSetter.SetValue(VoucherMasterGetter.GetVoucher(objPurchaseRegister), ValueConverter.ToText(RowReader.GetValue(dr, EmbeddedResources.asa(16686))));

                                // The column is read as a decimal and compared with a looked-up
                                // constant. On a match the inter-state flag switches to a second
                                // looked-up truth value.
                                if (AmountCalculator.AreEqual(ValueConverter.ToDecimal(RowReader.GetValue(dr, EmbeddedResources.asa(31196))), new decimal(ResourceHolder.are(7720))))
                                {
                                    isInterStateTransaction = ResourceHolder.are(7724) != 0;
                                }

                                // The flag has to be settled before this call because the builder
                                // receives it by value. The register is passed by ref, so the
                                // builder may update or replace it before its item list is
                                // assigned here.
                                PurchaseItemsSetter.SetValue(objPurchaseRegister, CollectPurchaseItemsWithVouchers(strChalanNumber, ref objPurchaseRegister, isInterStateTransaction));

                                // This override runs after the items exist. It sets the master's
                                // supply type, then walks the item list from a looked-up start by
                                // a looked-up step and writes a fixed supply type onto each item
                                // it visits, replacing what the builder set. If it ran above the
                                // builder call, no items would exist yet for it to change.
                                if (AmountCalculator.AreEqual(ValueConverter.ToDecimal(RowReader.GetValue(dr, EmbeddedResources.asa(31196))), new decimal(ResourceHolder.are(7728))) || AmountCalculator.AreEqual(ValueConverter.ToDecimal(RowReader.GetValue(dr, EmbeddedResources.asa(31196))), new decimal(ResourceHolder.are(7732))))
                                {
                                    SupplyTypeSetter.SetValue(VoucherMasterGetter.GetVoucher(objPurchaseRegister), (short)ResourceHolder.are(7736));

                                    for (int itemIndex = ResourceHolder.are(7740); itemIndex < PurchaseItemListAccess.Count(PurchaseItemsGetter.GetItems(objPurchaseRegister)); itemIndex += ResourceHolder.are(7748))
                                    {
                                        SupplyTypeSetter.SetValue(PurchaseItemListAccess.GetAt(PurchaseItemsGetter.GetItems(objPurchaseRegister), itemIndex), ResourceHolder.are(7744));
                                    }
                                }

                                // When the reference number is blank after normalization, it is
                                // taken from the string list that ReadLedgerDetails returns for
                                // this challan, at a looked-up index.
                                if (StringEqualityCheck.AreEqual(TextHelper.Normalize(PurchaseReferenceNoReader.GetValue(VoucherMasterGetter.GetVoucher(objPurchaseRegister))), ""))
                                {
                                    PurchaseReferenceNoSetter.SetValue(VoucherMasterGetter.GetVoucher(objPurchaseRegister), StringListReader.GetAt(ReadLedgerDetails(strChalanNumber), ResourceHolder.are(7752)));
                                }

                                // The register is added only after every field and its items are
                                // set, so an exception partway through a row leaves no half-built
                                // register in the list.
                                PurchaseRegisterListAccess.Add(PurchaseEntries, objPurchaseRegister);
                            }
                        }
                    }
                    finally
                    {
                        // Only enumerators that implement IDisposable are disposed. Others are
                        // simply dropped.
                        IDisposable disposableEnumerator = rowEnumerator as IDisposable;
                        if (disposableEnumerator != null)
                        {
                            EnumeratorWalker.Dispose(disposableEnumerator);
                        }
                    }
                }
                catch (Exception)
                {

                    // A bare throw keeps the original stack trace, so failures in this layout
                    // reach the caller instead of the error dialog used by the last branch.
                    throw;
                }
            }
            else if (PurchaseRegister_Type == ResourceHolder.are(7756))
            {
                try
                {
                    if (PurchaseEntries == null)
                    {
                        PurchaseEntries = PurchaseRegisterListAccess.Create();
                    }
                    System.Collections.ArrayList ilist = CollectionFactory.CreateArrayList();
                    // voucherTable gets a copy of one source table, while the rows walked come
                    // from a filtered selection of a different table. The item builder is handed
                    // only the challan text.
                    voucherTable = TableCopier.Copy(TableSource.GetTable(DataSetTablesGetter.GetTables(BusyDataSet), EmbeddedResources.asa(31378)));
                    DataRow[] _Rows = RowSelector.SelectRows(TableSource.GetTable(DataSetTablesGetter.GetTables(BusyDataSet), EmbeddedResources.asa(15396)), EmbeddedResources.asa(31256));

                    for (int rowIndex = ResourceHolder.are(7760); rowIndex < _Rows.Length; rowIndex += ResourceHolder.are(7824))
                    {
                        DataRow r = _Rows[rowIndex];

                        // One column supplies the challan key, the voucher number and the argument
                        // to CollectSimplePurchaseItems.
                        string chalanNumber = ValueConverter.ToText(RowReader.GetValue(r, EmbeddedResources.asa(15446)));

                        if (!CollectionReader.Contains(ilist, chalanNumber))
                        {
                            GSTEntity.Tally.PurchaseRegister objPurchaseRegister = PurchaseRegisterListAccess.CreateRegister();

                            PurchaseVoucherNumberSetter.SetValue(VoucherMasterGetter.GetVoucher(objPurchaseRegister), ValueConverter.ToText(RowReader.GetValue(r, EmbeddedResources.asa(15446))));

                            GSTEntity.Tally.PurchaseVoucherMaster voucherMaster = VoucherMasterGetter.GetVoucher(objPurchaseRegister);
                            // The voucher date and the reference date come from the same column
                            // through the same parse-and-format conversion, so they end up equal
                            // here.
                            DateTime voucherDate = DateFormatter.Parse(ValueConverter.ToText(RowReader.GetValue(r, EmbeddedResources.asa(15461))));
                            PurchaseVoucherDateSetter.SetValue(voucherMaster, ValueConverter.ToDecimal(DateFormatter.Format(ref voucherDate, EmbeddedResources.asa(15476))));

                            voucherMaster = VoucherMasterGetter.GetVoucher(objPurchaseRegister);
                            voucherDate = DateFormatter.Parse(ValueConverter.ToText(RowReader.GetValue(r, EmbeddedResources.asa(15461))));
                            PurchaseReferenceDateSetter.SetValue(voucherMaster, ValueConverter.ToDecimal(DateFormatter.Format(ref voucherDate, EmbeddedResources.asa(15476))));

                            PurchaseItemsSetter.SetValue(objPurchaseRegister, CollectSimplePurchaseItems(ValueConverter.ToText(RowReader.GetValue(r, EmbeddedResources.asa(15446))), ref objPurchaseRegister));

                            PurchaseRegisterListAccess.Add(PurchaseEntries, objPurchaseRegister);
                        }
                    }
                }
                catch (Exception)
                {

                    throw;
                }
            }
            else if (PurchaseRegister_Type == ResourceHolder.are(7828))
            {
                try
                {
                    if (PurchaseEntries == null)
                    {
                        PurchaseEntries = PurchaseRegisterListAccess.Create();
                    }

                    System.Collections.ArrayList ilist = CollectionFactory.CreateArrayList();
                    // Uses the same table copy and row source as the previous layout. It differs
                    // only in the row filter, in setting no reference date, and in using
                    // BuildItemsWithTaxSplit as the item builder.
                    voucherTable = TableCopier.Copy(TableSource.GetTable(DataSetTablesGetter.GetTables(BusyDataSet), EmbeddedResources.asa(31378)));

                    DataRow[] _Rows = RowSelector.SelectRows(TableSource.GetTable(DataSetTablesGetter.GetTables(BusyDataSet), EmbeddedResources.asa(15396)), EmbeddedResources.asa(31409));
                    for (int rowIndex = ResourceHolder.are(7832); rowIndex < _Rows.Length; rowIndex += ResourceHolder.are(7836))
                    {
                        DataRow r = _Rows[rowIndex];

                        // As in the previous layout, this column is the key, the voucher number
                        // and the builder argument.
                        string chalanNumber = ValueConverter.ToText(RowReader.GetValue(r, EmbeddedResources.asa(15446)));

                        if (!CollectionReader.Contains(ilist, chalanNumber))
                        {
                            GSTEntity.Tally.PurchaseRegister objPurchaseRegister = PurchaseRegisterListAccess.CreateRegister();

                            PurchaseVoucherNumberSetter.SetValue(VoucherMasterGetter.GetVoucher(objPurchaseRegister), ValueConverter.ToText(RowReader.GetValue(r, EmbeddedResources.asa(15446))));

                            GSTEntity.Tally.PurchaseVoucherMaster voucherMaster = VoucherMasterGetter.GetVoucher(objPurchaseRegister);
                            DateTime voucherDate = DateFormatter.Parse(ValueConverter.ToText(RowReader.GetValue(r, EmbeddedResources.asa(15461))));
                            PurchaseVoucherDateSetter.SetValue(voucherMaster, ValueConverter.ToDecimal(DateFormatter.Format(ref voucherDate, EmbeddedResources.asa(15476))));

                            PurchaseItemsSetter.SetValue(objPurchaseRegister, BuildItemsWithTaxSplit(ValueConverter.ToText(RowReader.GetValue(r, EmbeddedResources.asa(15446))), ref objPurchaseRegister));

                            PurchaseRegisterListAccess.Add(PurchaseEntries, objPurchaseRegister);
                        }
                    }
                }
                catch (Exception)
                {
                    throw;
                }

            }
            else if (PurchaseRegister_Type == ResourceHolder.are(7840))
            {
                try
                {
                    if (PurchaseEntries == null)
                    {
                        PurchaseEntries = PurchaseRegisterListAccess.Create();
                    }
                    System.Collections.ArrayList ilist = CollectionFactory.CreateArrayList();
                    // This layout walks voucherTable itself, not a selection from another table.
                    voucherTable = TableCopier.Copy(TableSource.GetTable(DataSetTablesGetter.GetTables(BusyDataSet), EmbeddedResources.asa(32267)));

                    System.Collections.IEnumerator rowEnumerator = EnumeratorWalker.GetEnumerator(TableRowsGetter.GetRows(voucherTable));
                    try
                    {
                        while (EnumeratorWalker.MoveNext(rowEnumerator))
                        {
                            DataRow dr = (DataRow)EnumeratorWalker.GetCurrent(rowEnumerator);

                            // The challan, the voucher number and the reference number all come
                            // from this one column.
                            string chalanNumber = ValueConverter.ToText(RowReader.GetValue(dr, EmbeddedResources.asa(19396)));

                            if (!CollectionReader.Contains(ilist, chalanNumber))
                            {
                                GSTEntity.Tally.PurchaseRegister objPurchaseRegister = PurchaseRegisterListAccess.CreateRegister();

                                PurchaseVoucherNumberSetter.SetValue(VoucherMasterGetter.GetVoucher(objPurchaseRegister), ValueConverter.ToText(RowReader.GetValue(dr, EmbeddedResources.asa(19396))));

                                // The date column goes straight from text to decimal with no parse
                                // or reformat, so this layout expects the column to hold the
                                // numeric date form already. The voucher date and the reference
                                // date share it.
                                PurchaseVoucherDateSetter.SetValue(VoucherMasterGetter.GetVoucher(objPurchaseRegister), ValueConverter.ToDecimal(ValueConverter.ToText(RowReader.GetValue(dr, EmbeddedResources.asa(19210)))));

                                PurchaseReferenceNumberSetter.SetValue(VoucherMasterGetter.GetVoucher(objPurchaseRegister), chalanNumber);

                                PurchaseReferenceDateSetter.SetValue(VoucherMasterGetter.GetVoucher(objPurchaseRegister), ValueConverter.ToDecimal(ValueConverter.ToText(RowReader.GetValue(dr, EmbeddedResources.asa(19210)))));

                                // alldt is used only by this layout and is forwarded unchanged to
                                // the builder.
                                PurchaseItemsSetter.SetValue(objPurchaseRegister, BuildItemsWithBillRefs(ValueConverter.ToText(RowReader.GetValue(dr, EmbeddedResources.asa(19396))), alldt, ref objPurchaseRegister));

                                PurchaseRegisterListAccess.Add(PurchaseEntries, objPurchaseRegister);
                            }
                        }
                    }
                    finally
                    {
                        IDisposable disposableEnumerator = rowEnumerator as IDisposable;
                        if (disposableEnumerator != null)
                        {
                            EnumeratorWalker.Dispose(disposableEnumerator);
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
                try
                {
                    // In this branch both SelectTags and the type must match one of the looked-up
                    // pairs. If no pair matches, the method returns without adding entries and
                    // without reporting anything.
                    if (StringEqualityCheck.AreEqual(SelectTags, EmbeddedResources.asa(8417)) && PurchaseRegister_Type == ResourceHolder.are(7844))
                    {
                        if (PurchaseEntries == null)
                        {
                            PurchaseEntries = PurchaseRegisterListAccess.Create();
                        }

                        System.Collections.ArrayList _list = CollectionFactory.CreateArrayList();

                        // voucherTable becomes a filtered view of one table with an empty sort
                        // string, while the rows walked come from a filtered selection of another
                        // table.
                        voucherTable = DataViewAccess.ToTable(DataViewAccess.Create(TableSource.GetTable(DataSetTablesGetter.GetTables(BusyDataSet), EmbeddedResources.asa(17202)), EmbeddedResources.asa(31547), "", (DataViewRowState)ResourceHolder.are(7848)));

                        DataRow[] _Rows = RowSelector.SelectRows(TableSource.GetTable(DataSetTablesGetter.GetTables(BusyDataSet), EmbeddedResources.asa(15396)), EmbeddedResources.asa(31590));

                        for (int rowIndex = ResourceHolder.are(7852); rowIndex < _Rows.Length; rowIndex += ResourceHolder.are(7912))
                        {
                            DataRow r = _Rows[rowIndex];

                            // A row is skipped only when its numeric value lies outside the first
                            // pair of looked-up bounds and is also below the third bound or above
                            // the fourth. A value outside the first pair but inside the second
                            // pair is kept.
                            if (ValueConverter.ToDouble(RowReader.GetValue(r, EmbeddedResources.asa(31627))) < ResourceHolder.dqo(7856) || ValueConverter.ToDouble(RowReader.GetValue(r, EmbeddedResources.asa(31627))) > ResourceHolder.dqo(7864))
                            {
                                if (ValueConverter.ToDouble(RowReader.GetValue(r, EmbeddedResources.asa(31627))) < ResourceHolder.dqo(7872))
                                {
                                    continue;
                                }
                                if (ValueConverter.ToDouble(RowReader.GetValue(r, EmbeddedResources.asa(31627))) > ResourceHolder.dqo(7880))
                                {
                                    continue;
                                }
                            }

                            // This column is the key, the voucher number and the item-builder
                            // argument. A different column supplies the challan used to find the
                            // party row.
                            string tvalue1 = ValueConverter.ToText(RowReader.GetValue(r, EmbeddedResources.asa(17367)));

                            if (!CollectionReader.Contains(_list, tvalue1))
                            {

                                string thisChallan = ValueConverter.ToText(RowReader.GetValue(r, EmbeddedResources.asa(17392)));
                                // Party rows are found by challan. The closing string of this
                                // filter is the same looked-up string that AssignDatabaseSplChar
                                // rewrites, so occurrences of it inside the challan are replaced
                                // before the challan is embedded.
                                DataRow[] _RowsVoucher = RowSelector.SelectRows(TableSource.GetTable(DataSetTablesGetter.GetTables(BusyDataSet), EmbeddedResources.asa(17413)), FilterBuilder.Combine(EmbeddedResources.asa(17420), AssignDatabaseSplChar(thisChallan), EmbeddedResources.asa(7799)));

                                GSTEntity.Tally.PurchaseRegister objPurchaseRegister = PurchaseRegisterListAccess.CreateRegister();

                                PurchaseVoucherNumberSetter.SetValue(VoucherMasterGetter.GetVoucher(objPurchaseRegister), ValueConverter.ToText(RowReader.GetValue(r, EmbeddedResources.asa(17367))));

                                GSTEntity.Tally.PurchaseVoucherMaster voucherMaster = VoucherMasterGetter.GetVoucher(objPurchaseRegister);
                                DateTime voucherDate = DateFormatter.Parse(ValueConverter.ToText(RowReader.GetValue(r, EmbeddedResources.asa(17444))));
                                PurchaseVoucherDateSetter.SetValue(voucherMaster, ValueConverter.ToDecimal(DateFormatter.Format(ref voucherDate, EmbeddedResources.asa(15476))));

                                PurchaseReferenceNumberSetter.SetValue(VoucherMasterGetter.GetVoucher(objPurchaseRegister), ValueConverter.ToText(RowReader.GetValue(r, EmbeddedResources.asa(31685))));

                                voucherMaster = VoucherMasterGetter.GetVoucher(objPurchaseRegister);
                                voucherDate = DateFormatter.Parse(ValueConverter.ToText(RowReader.GetValue(r, EmbeddedResources.asa(31728))));
                                PurchaseReferenceDateSetter.SetValue(voucherMaster, ValueConverter.ToDecimal(DateFormatter.Format(ref voucherDate, EmbeddedResources.asa(15476))));

                                // With no matching party row, the reference number, GSTIN and
                                // party name stay unset for this voucher. Only the first party
                                // row, at a looked-up index, is read.
                                if (_RowsVoucher.Length != 0)
                                {
                                    PurchaseReferenceNoSetter.SetValue(VoucherMasterGetter.GetVoucher(objPurchaseRegister), ValueConverter.ToText(RowReader.GetValue(_RowsVoucher[ResourceHolder.are(7888)], EmbeddedResources.asa(17553))));

                                    PartyGstinSetter.SetValue(VoucherMasterGetter.GetVoucher(objPurchaseRegister), ValueConverter.ToText(RowReader.GetValue(_RowsVoucher[ResourceHolder.are(7892)], EmbeddedResources.asa(17562))));

                                    // The length of one column decides whether any name is used.
                                    // If the length passes a looked-up threshold, the name is the
                                    // upper-cased value of another column, or a fixed substitute
                                    // when that upper-cased value equals a looked-up constant.
                                    // Otherwise a fixed fallback is stored.
                                    PartyNameSetter.SetValue(VoucherMasterGetter.GetVoucher(objPurchaseRegister),
                                        TextHelper.GetLength(ValueConverter.ToText(RowReader.GetValue(_RowsVoucher[ResourceHolder.are(7896)], EmbeddedResources.asa(17573)))) > ResourceHolder.are(7900)
                                            ? (StringEqualityCheck.AreEqual(TextHelper.ToUpper(ValueConverter.ToText(RowReader.GetValue(_RowsVoucher[ResourceHolder.are(7904)], EmbeddedResources.asa(17606)))), EmbeddedResources.asa(17625))
                                                ? EmbeddedResources.asa(17644)
                                                : TextHelper.ToUpper(ValueConverter.ToText(RowReader.GetValue(_RowsVoucher[ResourceHolder.are(7908)], EmbeddedResources.asa(17606)))))
                                            : EmbeddedResources.asa(14915));
                                }

                                // CollectPurchaseItems receives the voucher-number column, not the
                                // challan used for the party lookup.
                                PurchaseItemsSetter.SetValue(objPurchaseRegister, CollectPurchaseItems(ValueConverter.ToText(RowReader.GetValue(r, EmbeddedResources.asa(17367))), ref objPurchaseRegister));

                                PurchaseRegisterListAccess.Add(PurchaseEntries, objPurchaseRegister);

                            }
                        }
                    }
                    else if (StringEqualityCheck.AreEqual(SelectTags, EmbeddedResources.asa(8420)) && PurchaseRegister_Type == ResourceHolder.are(7916))
                    {
                        if (PurchaseEntries == null)
                        {
                            PurchaseEntries = PurchaseRegisterListAccess.Create();
                        }

                        System.Collections.ArrayList _list = CollectionFactory.CreateArrayList();

                        // The last three layouts copy the same table into voucherTable and select
                        // their rows from that copy, so their item builders search the same table
                        // the headers come from.
                        voucherTable = TableCopier.Copy(TableSource.GetTable(DataSetTablesGetter.GetTables(BusyDataSet), EmbeddedResources.asa(17891)));

                        DataRow[] _Rows = RowSelector.SelectRows(voucherTable, EmbeddedResources.asa(31755));

                        for (int rowIndex = ResourceHolder.are(7920); rowIndex < _Rows.Length; rowIndex += ResourceHolder.are(7924))
                        {
                            DataRow r = _Rows[rowIndex];

                            GSTEntity.Tally.PurchaseRegister objPurchaseRegister = PurchaseRegisterListAccess.CreateRegister();

                            // In this layout the key is the voucher-number column, which is also
                            // what BuildItemsForVoucher receives.
                            string thisChallan = ValueConverter.ToText(RowReader.GetValue(r, EmbeddedResources.asa(17975)));

                            if (!CollectionReader.Contains(_list, thisChallan))
                            {
                                PurchaseVoucherNumberSetter.SetValue(VoucherMasterGetter.GetVoucher(objPurchaseRegister), ValueConverter.ToText(RowReader.GetValue(r, EmbeddedResources.asa(17975))));

                                GSTEntity.Tally.PurchaseVoucherMaster voucherMaster = VoucherMasterGetter.GetVoucher(objPurchaseRegister);
                                DateTime voucherDate = DateFormatter.Parse(ValueConverter.ToText(RowReader.GetValue(r, EmbeddedResources.asa(17997))));
                                PurchaseVoucherDateSetter.SetValue(voucherMaster, ValueConverter.ToDecimal(DateFormatter.Format(ref voucherDate, EmbeddedResources.asa(15476))));

                                PurchaseReferenceNumberSetter.SetValue(VoucherMasterGetter.GetVoucher(objPurchaseRegister), ValueConverter.ToText(RowReader.GetValue(r, EmbeddedResources.asa(18012))));

                                voucherMaster = VoucherMasterGetter.GetVoucher(objPurchaseRegister);
                                voucherDate = DateFormatter.Parse(ValueConverter.ToText(RowReader.GetValue(r, EmbeddedResources.asa(18039))));
                                PurchaseReferenceDateSetter.SetValue(voucherMaster, ValueConverter.ToDecimal(DateFormatter.Format(ref voucherDate, EmbeddedResources.asa(15476))));

                                // The reference number uses the same column id as in the first
                                // layout, but with no fill-in when it is blank.
                                PurchaseReferenceNoSetter.SetValue(VoucherMasterGetter.GetVoucher(objPurchaseRegister), ValueConverter.ToText(RowReader.GetValue(r, EmbeddedResources.asa(15607))));

                                PartyGstinSetter.SetValue(VoucherMasterGetter.GetVoucher(objPurchaseRegister), ValueConverter.ToText(RowReader.GetValue(r, EmbeddedResources.asa(17986))));

                                // A party name equal to one looked-up marker after normalization
                                // is replaced by a fixed substitute. Any other value is stored as
                                // read, without normalization. The state field below follows the
                                // same rule.
                                if (StringEqualityCheck.AreEqual(TextHelper.Normalize(ValueConverter.ToText(RowReader.GetValue(r, EmbeddedResources.asa(15647)))), EmbeddedResources.asa(18070)))
                                {
                                    PartyNameSetter.SetValue(VoucherMasterGetter.GetVoucher(objPurchaseRegister), EmbeddedResources.asa(18101));
                                }
                                else
                                {
                                    PartyNameSetter.SetValue(VoucherMasterGetter.GetVoucher(objPurchaseRegister), ValueConverter.ToText(RowReader.GetValue(r, EmbeddedResources.asa(15647))));
                                }

                                if (StringEqualityCheck.AreEqual(TextHelper.Normalize(ValueConverter.ToText(RowReader.GetValue(r, EmbeddedResources.asa(13572)))), EmbeddedResources.asa(18070)))
                                {
                                    PurchaseStateSetter.SetValue(VoucherMasterGetter.GetVoucher(objPurchaseRegister), EmbeddedResources.asa(18101));
                                }
                                else
                                {
                                    PurchaseStateSetter.SetValue(VoucherMasterGetter.GetVoucher(objPurchaseRegister), ValueConverter.ToText(RowReader.GetValue(r, EmbeddedResources.asa(13572))));
                                }

                                PurchaseItemsSetter.SetValue(objPurchaseRegister, BuildItemsForVoucher(thisChallan, ref objPurchaseRegister));

                                PurchaseRegisterListAccess.Add(PurchaseEntries, objPurchaseRegister);
                            }
                        }
                    }
                    else if (StringEqualityCheck.AreEqual(SelectTags, EmbeddedResources.asa(8426)) && PurchaseRegister_Type == ResourceHolder.are(7928))
                    {
                        if (PurchaseEntries == null)
                        {
                            PurchaseEntries = PurchaseRegisterListAccess.Create();
                        }

                        System.Collections.ArrayList _list = CollectionFactory.CreateArrayList();

                        voucherTable = TableCopier.Copy(TableSource.GetTable(DataSetTablesGetter.GetTables(BusyDataSet), EmbeddedResources.asa(17891)));

                        // This layout differs from the previous one in its row filter and in
                        // keying on the reference-number column. That column is what
                        // BuildItemDetails receives to find this voucher's rows.
                        DataRow[] _Rows = RowSelector.SelectRows(voucherTable, EmbeddedResources.asa(18185));

                        for (int rowIndex = ResourceHolder.are(7932); rowIndex < _Rows.Length; rowIndex += ResourceHolder.are(7936))
                        {
                            DataRow r = _Rows[rowIndex];

                            GSTEntity.Tally.PurchaseRegister objPurchaseRegister = PurchaseRegisterListAccess.CreateRegister();

                            string thisChallan = ValueConverter.ToText(RowReader.GetValue(r, EmbeddedResources.asa(18012)));

                            if (!CollectionReader.Contains(_list, thisChallan))
                            {
                                PurchaseVoucherNumberSetter.SetValue(VoucherMasterGetter.GetVoucher(objPurchaseRegister), ValueConverter.ToText(RowReader.GetValue(r, EmbeddedResources.asa(17975))));

                                GSTEntity.Tally.PurchaseVoucherMaster voucherMaster = VoucherMasterGetter.GetVoucher(objPurchaseRegister);
                                DateTime voucherDate = DateFormatter.Parse(ValueConverter.ToText(RowReader.GetValue(r, EmbeddedResources.asa(17997))));
                                PurchaseVoucherDateSetter.SetValue(voucherMaster, ValueConverter.ToDecimal(DateFormatter.Format(ref voucherDate, EmbeddedResources.asa(15476))));

                                PurchaseReferenceNumberSetter.SetValue(VoucherMasterGetter.GetVoucher(objPurchaseRegister), ValueConverter.ToText(RowReader.GetValue(r, EmbeddedResources.asa(18012))));

                                voucherMaster = VoucherMasterGetter.GetVoucher(objPurchaseRegister);
                                voucherDate = DateFormatter.Parse(ValueConverter.ToText(RowReader.GetValue(r, EmbeddedResources.asa(18039))));
                                PurchaseReferenceDateSetter.SetValue(voucherMaster, ValueConverter.ToDecimal(DateFormatter.Format(ref voucherDate, EmbeddedResources.asa(15476))));

                                PurchaseReferenceNoSetter.SetValue(VoucherMasterGetter.GetVoucher(objPurchaseRegister), ValueConverter.ToText(RowReader.GetValue(r, EmbeddedResources.asa(15607))));

                                PartyGstinSetter.SetValue(VoucherMasterGetter.GetVoucher(objPurchaseRegister), ValueConverter.ToText(RowReader.GetValue(r, EmbeddedResources.asa(17986))));

                                if (StringEqualityCheck.AreEqual(TextHelper.Normalize(ValueConverter.ToText(RowReader.GetValue(r, EmbeddedResources.asa(15647)))), EmbeddedResources.asa(18070)))
                                {
                                    PartyNameSetter.SetValue(VoucherMasterGetter.GetVoucher(objPurchaseRegister), EmbeddedResources.asa(18101));
                                }
                                else
                                {
                                    PartyNameSetter.SetValue(VoucherMasterGetter.GetVoucher(objPurchaseRegister), ValueConverter.ToText(RowReader.GetValue(r, EmbeddedResources.asa(15647))));
                                }

                                if (StringEqualityCheck.AreEqual(TextHelper.Normalize(ValueConverter.ToText(RowReader.GetValue(r, EmbeddedResources.asa(13572)))), EmbeddedResources.asa(18070)))
                                {
                                    PurchaseStateSetter.SetValue(VoucherMasterGetter.GetVoucher(objPurchaseRegister), EmbeddedResources.asa(18101));
                                }
                                else
                                {
                                    PurchaseStateSetter.SetValue(VoucherMasterGetter.GetVoucher(objPurchaseRegister), ValueConverter.ToText(RowReader.GetValue(r, EmbeddedResources.asa(13572))));
                                }

                                // BuildItemDetails filters voucherTable, set a few steps above, by
                                // this challan.
                                PurchaseItemsSetter.SetValue(objPurchaseRegister, BuildItemDetails(thisChallan, ref objPurchaseRegister));

                                PurchaseRegisterListAccess.Add(PurchaseEntries, objPurchaseRegister);
                            }
                        }
                    }
                    else if (StringEqualityCheck.AreEqual(SelectTags, EmbeddedResources.asa(32311)) && PurchaseRegister_Type == ResourceHolder.are(7940))
                    {
                        if (PurchaseEntries == null)
                        {
                            PurchaseEntries = PurchaseRegisterListAccess.Create();
                        }

                        System.Collections.ArrayList _list = CollectionFactory.CreateArrayList();

                        voucherTable = TableCopier.Copy(TableSource.GetTable(DataSetTablesGetter.GetTables(BusyDataSet), EmbeddedResources.asa(17891)));

                        // Uses the same table, filter and key as the previous layout. Only the
                        // item builder, BuildItemsForLedger, differs.
                        DataRow[] _Rows = RowSelector.SelectRows(voucherTable, EmbeddedResources.asa(18185));

                        for (int rowIndex = ResourceHolder.are(7944); rowIndex < _Rows.Length; rowIndex += ResourceHolder.are(7948))
                        {
                            DataRow r = _Rows[rowIndex];

                            GSTEntity.Tally.PurchaseRegister objPurchaseRegister = PurchaseRegisterListAccess.CreateRegister();

                            string thisChallan = ValueConverter.ToText(RowReader.GetValue(r, EmbeddedResources.asa(18012)));

                            if (!CollectionReader.Contains(_list, thisChallan))
                            {
                                PurchaseVoucherNumberSetter.SetValue(VoucherMasterGetter.GetVoucher(objPurchaseRegister), ValueConverter.ToText(RowReader.GetValue(r, EmbeddedResources.asa(17975))));

                                GSTEntity.Tally.PurchaseVoucherMaster voucherMaster = VoucherMasterGetter.GetVoucher(objPurchaseRegister);
                                DateTime voucherDate = DateFormatter.Parse(ValueConverter.ToText(RowReader.GetValue(r, EmbeddedResources.asa(17997))));
                                PurchaseVoucherDateSetter.SetValue(voucherMaster, ValueConverter.ToDecimal(DateFormatter.Format(ref voucherDate, EmbeddedResources.asa(15476))));

                                PurchaseReferenceNumberSetter.SetValue(VoucherMasterGetter.GetVoucher(objPurchaseRegister), ValueConverter.ToText(RowReader.GetValue(r, EmbeddedResources.asa(18012))));

                                voucherMaster = VoucherMasterGetter.GetVoucher(objPurchaseRegister);
                                voucherDate = DateFormatter.Parse(ValueConverter.ToText(RowReader.GetValue(r, EmbeddedResources.asa(18039))));
                                PurchaseReferenceDateSetter.SetValue(voucherMaster, ValueConverter.ToDecimal(DateFormatter.Format(ref voucherDate, EmbeddedResources.asa(15476))));

                                PurchaseReferenceNoSetter.SetValue(VoucherMasterGetter.GetVoucher(objPurchaseRegister), ValueConverter.ToText(RowReader.GetValue(r, EmbeddedResources.asa(15607))));

                                PartyGstinSetter.SetValue(VoucherMasterGetter.GetVoucher(objPurchaseRegister), ValueConverter.ToText(RowReader.GetValue(r, EmbeddedResources.asa(17986))));

                                if (StringEqualityCheck.AreEqual(TextHelper.Normalize(ValueConverter.ToText(RowReader.GetValue(r, EmbeddedResources.asa(15647)))), EmbeddedResources.asa(18070)))
                                {
                                    PartyNameSetter.SetValue(VoucherMasterGetter.GetVoucher(objPurchaseRegister), EmbeddedResources.asa(18101));
                                }
                                else
                                {
                                    PartyNameSetter.SetValue(VoucherMasterGetter.GetVoucher(objPurchaseRegister), ValueConverter.ToText(RowReader.GetValue(r, EmbeddedResources.asa(15647))));
                                }

                                if (StringEqualityCheck.AreEqual(TextHelper.Normalize(ValueConverter.ToText(RowReader.GetValue(r, EmbeddedResources.asa(13572)))), EmbeddedResources.asa(18070)))
                                {
                                    PurchaseStateSetter.SetValue(VoucherMasterGetter.GetVoucher(objPurchaseRegister), EmbeddedResources.asa(18101));
                                }
                                else
                                {
                                    PurchaseStateSetter.SetValue(VoucherMasterGetter.GetVoucher(objPurchaseRegister), ValueConverter.ToText(RowReader.GetValue(r, EmbeddedResources.asa(13572))));
                                }

                                PurchaseItemsSetter.SetValue(objPurchaseRegister, BuildItemsForLedger(thisChallan, ref objPurchaseRegister));

                                PurchaseRegisterListAccess.Add(PurchaseEntries, objPurchaseRegister);
                            }
                        }
                    }
                }
                catch (Exception ex)
                {
                    // Unlike the other branches, failures here are reported in a dialog built from
                    // a looked-up message and the exception description. The method then returns
                    // normally and keeps any entries added before the failure.
                    ErrorDialog.Show(TextJoiner.Combine(EmbeddedResources.asa(32314), ExceptionDescriber.Describe(ex)));
                }
            }
        }

        /// <summary>
        /// Returns the input with every occurrence of one looked-up string replaced by another. The
        /// first string is the same one that closes the filter expression built from the result in
        /// the last import layout.
        /// </summary>
        public string AssignDatabaseSplChar(string StrValue)
        {
            StrValue = TextHelper.Replace(StrValue, EmbeddedResources.asa(7799), EmbeddedResources.asa(7802));
            return StrValue;
        }

        /// <summary>
        ///  To assign PurchaseVoucherDetail
        /// </summary>
        /// <param name="buyerName"></param>
        /// <param name="tPurchaseRegister"></param>
        /// <returns></returns>
        private List<GSTEntity.Tally.PurchaseItemDetail> BuildItemDetails(string buyerName, ref GSTEntity.Tally.PurchaseRegister tPurchaseRegister)
        {
            // Builds one item for each voucherTable row that matches the given value, so
            // voucherTable must already hold the table set by the calling layout. The only caller
            // shown passes the challan read from the reference-number column.
            List<GSTEntity.Tally.PurchaseItemDetail> list = PurchaseItemListAccess.Create();

            DataRow[] _Rows = null;

            // The value is escaped through FilterValueEscaper before it goes between the filter
            // prefix and suffix. No matching rows gives an empty list.
            _Rows = RowSelector.SelectRows(voucherTable, FilterBuilder.Combine(EmbeddedResources.asa(32367), FilterValueEscaper.Escape(this, buyerName), EmbeddedResources.asa(32398)));

            for (int rowIndex = ResourceHolder.are(7952); rowIndex < _Rows.Length; rowIndex += ResourceHolder.are(8016))
            {
                DataRow _Rows_item = _Rows[rowIndex];

                GSTEntity.Tally.PurchaseItemDetail objPurchaseVoucherDetail = PurchaseItemFactory.Create();

                // The taxable value and the invoice value both come from the same column with the
                // sign flipped. For example, a stored -1180.50 becomes 1180.50, and a positive
                // stored value becomes negative.
                TaxableValueSetter.SetValue(ItemAmountsGetter.GetAmounts(objPurchaseVoucherDetail), AmountCalculator.Multiply(ValueConverter.ToDecimal(RowReader.GetValue(_Rows_item, EmbeddedResources.asa(18378))), decimal.MinusOne));

                InvoiceValueSetter.SetValue(ItemAmountsGetter.GetAmounts(objPurchaseVoucherDetail), AmountCalculator.Multiply(ValueConverter.ToDecimal(RowReader.GetValue(_Rows_item, EmbeddedResources.asa(18378))), decimal.MinusOne));

                // Both values share that column, so this fallback fires only when the column is
                // zero. It runs before any tax amount below is assigned, so LineValueCalculator
                // sees only the amounts set so far.
                if (AmountCalculator.AreEqual(InvoiceValueReader.GetValue(ItemAmountsGetter.GetAmounts(objPurchaseVoucherDetail)), decimal.Zero))
                {
                    InvoiceValueSetter.SetValue(ItemAmountsGetter.GetAmounts(objPurchaseVoucherDetail), LineValueCalculator.Calculate(ItemAmountsGetter.GetAmounts(objPurchaseVoucherDetail)));
                }

                // The total value mirrors the invoice value after the fallback.
                TotalValueSetter.SetValue(ItemAmountsGetter.GetAmounts(objPurchaseVoucherDetail), InvoiceValueReader.GetValue(ItemAmountsGetter.GetAmounts(objPurchaseVoucherDetail)));

                // The item name joins two columns with a looked-up separator between them.
                ItemNameSetter.SetValue(objPurchaseVoucherDetail, FilterBuilder.Combine(ValueConverter.ToText(RowReader.GetValue(_Rows_item, EmbeddedResources.asa(18489))), EmbeddedResources.asa(18889), ValueConverter.ToText(RowReader.GetValue(_Rows_item, EmbeddedResources.asa(18892)))));

                // One normalized column, compared with a looked-up value, chooses between two
                // pairs of ITC eligibility and unit type labels.
                if (StringEqualityCheck.AreEqual(TextHelper.Normalize(ValueConverter.ToText(RowReader.GetValue(_Rows_item, EmbeddedResources.asa(18389)))), EmbeddedResources.asa(18128)))
                {
                    PurchaseItcEligibilitySetter.SetValue(objPurchaseVoucherDetail, EmbeddedResources.asa(8691));
                    PurchaseUnitTypeSetter.SetValue(objPurchaseVoucherDetail, EmbeddedResources.asa(15591));
                }
                else
                {
                    PurchaseItcEligibilitySetter.SetValue(objPurchaseVoucherDetail, EmbeddedResources.asa(32429));
                    PurchaseUnitTypeSetter.SetValue(objPurchaseVoucherDetail, EmbeddedResources.asa(18422));
                }

                // taxFactor starts at one looked-up value and switches to another when the flag
                // column equals 1. It scales the CGST, SGST and IGST amounts and is also passed to
                // CalculateTaxAmounts.
                int taxFactor = ResourceHolder.are(7956);

                if (AmountCalculator.AreEqual(ValueConverter.ToDecimal(RowReader.GetValue(_Rows_item, EmbeddedResources.asa(32444))), decimal.One))
                {
                    // This writes to the register's voucher master, not to the item. Any one
                    // matching row sets it for the whole voucher, and later rows do not undo it.
                    SupplyTypeSetter.SetValue(VoucherMasterGetter.GetVoucher(tPurchaseRegister), (short)ResourceHolder.are(7960));
                    taxFactor = ResourceHolder.are(7964);
                }

                // The tax type is compared upper-cased. Two values give the CGST/SGST pair, a
                // third gives IGST, and any other value leaves every GST rate and amount unset for
                // the item.
                if (StringEqualityCheck.AreEqual(TextHelper.ToUpper(ValueConverter.ToText(RowReader.GetValue(_Rows_item, EmbeddedResources.asa(18425)))), EmbeddedResources.asa(18442)) || StringEqualityCheck.AreEqual(TextHelper.ToUpper(ValueConverter.ToText(RowReader.GetValue(_Rows_item, EmbeddedResources.asa(18425)))), EmbeddedResources.asa(18451)))
                {
                    // For CGST and SGST, the rate column and the amount column times the factor
                    // are each divided by looked-up divisors. The rates are rounded to a looked-up
                    // number of places, but the amounts are not rounded.
                    CgstRateSetter.SetValue(ItemRatesGetter.GetRates(objPurchaseVoucherDetail), AmountCalculator.Round(AmountCalculator.Divide(ValueConverter.ToDecimal(RowReader.GetValue(_Rows_item, EmbeddedResources.asa(18460))), new decimal(ResourceHolder.are(7968))), ResourceHolder.are(7972)));
                    CgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(objPurchaseVoucherDetail), AmountCalculator.Divide(AmountCalculator.Multiply(ValueConverter.ToDecimal(RowReader.GetValue(_Rows_item, EmbeddedResources.asa(18469))), AmountCalculator.FromFactor(taxFactor)), new decimal(ResourceHolder.are(7976))));
                    SgstRateSetter.SetValue(ItemRatesGetter.GetRates(objPurchaseVoucherDetail), AmountCalculator.Round(AmountCalculator.Divide(ValueConverter.ToDecimal(RowReader.GetValue(_Rows_item, EmbeddedResources.asa(18460))), new decimal(ResourceHolder.are(7980))), ResourceHolder.are(7984)));
                    SgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(objPurchaseVoucherDetail), AmountCalculator.Divide(AmountCalculator.Multiply(ValueConverter.ToDecimal(RowReader.GetValue(_Rows_item, EmbeddedResources.asa(18469))), AmountCalculator.FromFactor(taxFactor)), new decimal(ResourceHolder.are(7988))));
                }
                else if (StringEqualityCheck.AreEqual(TextHelper.ToUpper(ValueConverter.ToText(RowReader.GetValue(_Rows_item, EmbeddedResources.asa(18425)))), EmbeddedResources.asa(18480)))
                {
                    // IGST takes the full rate, rounded, and the full amount times the factor,
                    // with no divisor.
                    IgstRateSetter.SetValue(ItemRatesGetter.GetRates(objPurchaseVoucherDetail), AmountCalculator.Round(ValueConverter.ToDecimal(RowReader.GetValue(_Rows_item, EmbeddedResources.asa(18460))), ResourceHolder.are(7992)));
                    IgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(objPurchaseVoucherDetail), AmountCalculator.Multiply(ValueConverter.ToDecimal(RowReader.GetValue(_Rows_item, EmbeddedResources.asa(18469))), AmountCalculator.FromFactor(taxFactor)));
                }

                // CalculateTaxAmounts gets every row selected for this voucher, this row's item
                // code, its name column, its raw amount text, an empty string and the factor. It
                // returns a list of decimals that is read by looked-up index.
                List<decimal> taxAmounts = CalculateTaxAmounts(_Rows, ValueConverter.ToText(RowReader.GetValue(_Rows_item, EmbeddedResources.asa(15534))), ValueConverter.ToText(RowReader.GetValue(_Rows_item, EmbeddedResources.asa(18489))), ValueConverter.ToText(RowReader.GetValue(_Rows_item, EmbeddedResources.asa(18378))), "", taxFactor);

                // Cess is set only when both checked elements are non-zero. Otherwise the item
                // gets no cess values from this method.
                if (AmountCalculator.AreNotEqual(DecimalListAccess.GetAt(taxAmounts, ResourceHolder.are(7996)), decimal.Zero))
                {
                    if (AmountCalculator.AreNotEqual(DecimalListAccess.GetAt(taxAmounts, ResourceHolder.are(8000)), decimal.Zero))
                    {
                        CessRateSetter.SetValue(ItemRatesGetter.GetRates(objPurchaseVoucherDetail), DecimalListAccess.GetAt(taxAmounts, ResourceHolder.are(8004)));
                        CessAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(objPurchaseVoucherDetail), DecimalListAccess.GetAt(taxAmounts, ResourceHolder.are(8008)));
                    }
                }

                // Each item's own supply type gets one fixed looked-up value, independent of the
                // voucher-level value set above.
                SupplyTypeSetter.SetValue(objPurchaseVoucherDetail, ResourceHolder.are(8012));

                PurchaseInvoiceItemCodeSetter.SetValue(objPurchaseVoucherDetail, ValueConverter.ToText(RowReader.GetValue(_Rows_item, EmbeddedResources.asa(15534))));

                // A zero rate first gets this label, and the next check may overwrite it.
                if (AmountCalculator.AreEqual(ValueConverter.ToDecimal(RowReader.GetValue(_Rows_item, EmbeddedResources.asa(18460))), decimal.Zero))
                {
                    PurchaseTaxNatureSetter.SetValue(objPurchaseVoucherDetail, EmbeddedResources.asa(32451));
                }
                // A zero-rate row of the fixed tax class then takes the second label instead.
                if (AmountCalculator.AreEqual(ValueConverter.ToDecimal(RowReader.GetValue(_Rows_item, EmbeddedResources.asa(18460))), decimal.Zero))
                {
                    if (StringEqualityCheck.AreEqual(TextHelper.Normalize(ValueConverter.ToText(RowReader.GetValue(_Rows_item, EmbeddedResources.asa(13572)))), EmbeddedResources.asa(14915)))
                    {
                        PurchaseTaxNatureSetter.SetValue(objPurchaseVoucherDetail, EmbeddedResources.asa(32470));
                    }
                }

                // The ledger name passes through the same escaping used for filter values before
                // it is stored.
                LedgerSetter.SetValue(objPurchaseVoucherDetail, FilterValueEscaper.Escape(this, ValueConverter.ToText(RowReader.GetValue(_Rows_item, EmbeddedResources.asa(19258)))));

                PurchaseItemListAccess.Add(list, objPurchaseVoucherDetail);
            }

            return list;
        }

    }
}
