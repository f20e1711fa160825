using System;
using System.Collections.Generic;
using System.Data;
using Support;

namespace TBUtility.Tally
{
    public partial class PurchaseRegister : TallyBase
    {
        /// <summary>
        /// Builds one purchase entry per distinct voucher key and appends it to PurchaseEntries,
        /// which is created only when null, so repeated calls add to the same list.
        /// PurchaseRegister_Type chooses the source table and the item builder. The last group of
        /// branches also needs SelectTags to match. The first four branches rethrow failures, while
        /// the last group shows them in a dialog and returns.
        /// </summary>
        private void ImportPurchases(int PurchaseRegister_Type = 0, string tagString = "", DataTable alldt = null, string SelectTags = "")
        {
            if (PurchaseRegister_Type == ResourceHolder.are(7704))
            {
                try
                {
                    // The joined key values become part of the row filter on the next line.
                    // voucherTable is a field, and the item builders called below read from it, so
                    // it must be set before any entry is built.
                    LatestVoucherKey = JoinColumnValues(InstanceHolder062.bib(InstanceHolder084.bjv(BusyDataSet), ResourceHolder.are(7708)), EmbeddedResources.asa(31899));
                    // The view is filtered by the joined keys, then sorted and limited to the
                    // given row state. The rows come out in the view's order, not the table's.
                    voucherTable = InstanceHolder161.bpv(DataViewFactory.dkl(TableSource.dmv(InstanceHolder084.bjv(BusyDataSet), EmbeddedResources.asa(30962)), FilterBuilder.ctb(EmbeddedResources.asa(31054), LatestVoucherKey, EmbeddedResources.asa(31922)), EmbeddedResources.asa(31995), (DataViewRowState)ResourceHolder.are(7712)));
                    if (PurchaseEntries == null)
                    {
                        PurchaseEntries = InstanceHolder140.bof();
                    }

                    System.Collections.ArrayList tlist = CollectionFactory.dav();

                    System.Collections.IEnumerator rowEnumerator = InstanceHolder018.bep(InstanceHolder040.bgj(voucherTable));
                    try
                    {
                        while (InstanceHolder402.cin(rowEnumerator))
                        {
                            DataRow dr = (DataRow)SingletonHolderBz.bcx(rowEnumerator);

                            // This is only the default. It must be reset for each row so that one
                            // voucher's flag never carries over to the next.
                            bool isInterStateTransaction = ResourceHolder.are(7716) != 0;

                            string strChalanNumber = InstanceHolder446.clx(RowReader.cnp(dr, EmbeddedResources.asa(16640)));

                            // A voucher number that is already in tlist is skipped, so each
                            // voucher is built from the first row seen for it.
                            if (!InstanceHolder322.ccj(tlist, strChalanNumber))
                            {
                                GSTEntity.Tally.PurchaseRegister objPurchaseRegister = RegisterFactory.dpb();

                                // The master key and the reference on the next step come from the
                                // same normalized column.
                                MasterKeySetter.dkv(InstanceHolder053.bhj(objPurchaseRegister), TextNormalizer.dnu(InstanceHolder446.clx(RowReader.cnp(dr, EmbeddedResources.asa(16655)))));

                                GSTEntity.Tally.PurchaseVoucherMaster voucherMaster = InstanceHolder053.bhj(objPurchaseRegister);
                                // The date text is parsed, then formatted with a fixed pattern
                                // before it is stored. This gives every voucher the same date
                                // layout whatever the source culture.
                                DateTime voucherDate = InstanceHolder155.bpj(InstanceHolder446.clx(InstanceHolder446.clx(RowReader.cnp(dr, EmbeddedResources.asa(14770)))));
                                MasterDateSetter.dgr(voucherMaster, InstanceHolder258.bxl(InstanceHolder046.bgv(ref voucherDate, EmbeddedResources.asa(15476))));

                                MasterReferenceSetter.dcn(InstanceHolder053.bhj(objPurchaseRegister), TextNormalizer.dnu(InstanceHolder446.clx(RowReader.cnp(dr, EmbeddedResources.asa(16655)))));

                                voucherMaster = InstanceHolder053.bhj(objPurchaseRegister);
                                // The second date is parsed again from the same column, so both
                                // dates on the master always match.
                                voucherDate = InstanceHolder155.bpj(InstanceHolder446.clx(InstanceHolder446.clx(RowReader.cnp(dr, EmbeddedResources.asa(14770)))));
                                MasterSecondDateSetter.cyf(voucherMaster, InstanceHolder258.bxl(InstanceHolder046.bgv(ref voucherDate, EmbeddedResources.asa(15476))));

                                InstanceHolder119.bmp(InstanceHolder053.bhj(objPurchaseRegister), InstanceHolder446.clx(RowReader.cnp(dr, EmbeddedResources.asa(15607))));

                                InstanceHolder097.bkv(InstanceHolder053.bhj(objPurchaseRegister), InstanceHolder446.clx(RowReader.cnp(dr, EmbeddedResources.asa(15626))));

                                InstanceHolder075.bjd(InstanceHolder053.bhj(objPurchaseRegister), InstanceHolder446.clx(RowReader.cnp(dr, EmbeddedResources.asa(16686))));

                                // The interstate flag is worked out before the items are built,
                                // because CollectPurchaseItemsWithVouchers takes it as an
                                // argument.
                                if (InstanceHolder198.bsr(InstanceHolder258.bxl(RowReader.cnp(dr, EmbeddedResources.asa(31196))), new decimal(ResourceHolder.are(7720))))
                                {
                                    isInterStateTransaction = ResourceHolder.are(7724) != 0;
                                }

                                // Items must be attached before the block below runs, since that
                                // block walks the attached item list.
                                InstanceHolder009.bdx(objPurchaseRegister, CollectPurchaseItemsWithVouchers(strChalanNumber, ref objPurchaseRegister, isInterStateTransaction));

                                // For these two column values the master gets a fixed short code,
                                // and every item already attached gets the same value. If the item
                                // list is empty, only the master changes.
                                if (InstanceHolder198.bsr(InstanceHolder258.bxl(RowReader.cnp(dr, EmbeddedResources.asa(31196))), new decimal(ResourceHolder.are(7728))) || InstanceHolder198.bsr(InstanceHolder258.bxl(RowReader.cnp(dr, EmbeddedResources.asa(31196))), new decimal(ResourceHolder.are(7732))))
                                {
                                    InstanceHolder308.cbh(InstanceHolder053.bhj(objPurchaseRegister), (short)ResourceHolder.are(7736));

                                    for (int itemIndex = ResourceHolder.are(7740); itemIndex < InstanceHolder224.bur(InstanceHolder245.bwl(objPurchaseRegister)); itemIndex += ResourceHolder.are(7748))
                                    {
                                        InstanceHolder266.byb(InstanceHolder287.bzr(InstanceHolder245.bwl(objPurchaseRegister), itemIndex), ResourceHolder.are(7744));
                                    }
                                }

                                // When the field is empty after normalizing, it is filled from the
                                // ledger details for the same voucher number.
                                if (InstanceHolder148.bov(TextNormalizer.dnu(InstanceHolder203.btb(InstanceHolder053.bhj(objPurchaseRegister))), ""))
                                {
                                    InstanceHolder119.bmp(InstanceHolder053.bhj(objPurchaseRegister), InstanceHolder182.brl(ReadLedgerDetails(strChalanNumber), ResourceHolder.are(7752)));
                                }

                                // The entry is appended only after all its fields and items are
                                // set.
                                SingletonHolderBp.bcf(PurchaseEntries, objPurchaseRegister);
                            }
                        }
                    }
                    finally
                    {
                        // This mirrors what foreach does: the enumerator is disposed even when
                        // building an entry throws.
                        IDisposable disposableEnumerator = rowEnumerator as IDisposable;
                        if (disposableEnumerator != null)
                        {
                            InstanceHolder380.cgv(disposableEnumerator);
                        }
                    }
                }
                catch (Exception)
                {

                    // The rethrow keeps the original stack trace. This branch shows no message, so
                    // the caller sees the failure.
                    throw;
                }
            }
            else if (PurchaseRegister_Type == ResourceHolder.are(7756))
            {
                try
                {
                    if (PurchaseEntries == null)
                    {
                        PurchaseEntries = InstanceHolder140.bof();
                    }
                    System.Collections.ArrayList ilist = CollectionFactory.dav();
                    // Unlike the first branch, this uses the whole table with no filter view.
                    voucherTable = InstanceHolder197.bsp(TableSource.dmv(InstanceHolder084.bjv(BusyDataSet), EmbeddedResources.asa(31378)));
                    // Header rows are picked by a filter expression on a separate table. Each row
                    // can start one entry.
                    DataRow[] _Rows = InstanceHolder176.bqz(TableSource.dmv(InstanceHolder084.bjv(BusyDataSet), EmbeddedResources.asa(15396)), EmbeddedResources.asa(31256));

                    for (int rowIndex = ResourceHolder.are(7760); rowIndex < _Rows.Length; rowIndex += ResourceHolder.are(7824))
                    {
                        DataRow r = _Rows[rowIndex];

                        string chalanNumber = InstanceHolder446.clx(RowReader.cnp(r, EmbeddedResources.asa(15446)));

                        if (!InstanceHolder322.ccj(ilist, chalanNumber))
                        {
                            GSTEntity.Tally.PurchaseRegister objPurchaseRegister = RegisterFactory.dpb();

                            // The key is taken as read, without the normalizing used in the first
                            // branch.
                            MasterKeySetter.dkv(InstanceHolder053.bhj(objPurchaseRegister), InstanceHolder446.clx(RowReader.cnp(r, EmbeddedResources.asa(15446))));

                            GSTEntity.Tally.PurchaseVoucherMaster voucherMaster = InstanceHolder053.bhj(objPurchaseRegister);
                            // Same parse-then-format step as the first branch. Both dates are read
                            // from one column.
                            DateTime voucherDate = InstanceHolder155.bpj(InstanceHolder446.clx(InstanceHolder446.clx(InstanceHolder403.cip(RowReader.cnp(r, EmbeddedResources.asa(15461))))));
                            MasterDateSetter.dgr(voucherMaster, InstanceHolder258.bxl(InstanceHolder046.bgv(ref voucherDate, EmbeddedResources.asa(15476))));

                            voucherMaster = InstanceHolder053.bhj(objPurchaseRegister);
                            voucherDate = InstanceHolder155.bpj(InstanceHolder446.clx(InstanceHolder446.clx(InstanceHolder403.cip(RowReader.cnp(r, EmbeddedResources.asa(15461))))));
                            MasterSecondDateSetter.cyf(voucherMaster, InstanceHolder258.bxl(InstanceHolder046.bgv(ref voucherDate, EmbeddedResources.asa(15476))));

                            // Items are looked up by the same column that gave the key.
                            InstanceHolder009.bdx(objPurchaseRegister, CollectSimplePurchaseItems(InstanceHolder446.clx(RowReader.cnp(r, EmbeddedResources.asa(15446))), ref objPurchaseRegister));

                            SingletonHolderBp.bcf(PurchaseEntries, objPurchaseRegister);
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
                        PurchaseEntries = InstanceHolder140.bof();
                    }

                    System.Collections.ArrayList ilist = CollectionFactory.dav();
                    voucherTable = InstanceHolder197.bsp(TableSource.dmv(InstanceHolder084.bjv(BusyDataSet), EmbeddedResources.asa(31378)));

                    DataRow[] _Rows = InstanceHolder176.bqz(TableSource.dmv(InstanceHolder084.bjv(BusyDataSet), EmbeddedResources.asa(15396)), EmbeddedResources.asa(31409));
                    for (int rowIndex = ResourceHolder.are(7832); rowIndex < _Rows.Length; rowIndex += ResourceHolder.are(7836))
                    {
                        DataRow r = _Rows[rowIndex];

                        string chalanNumber = InstanceHolder446.clx(RowReader.cnp(r, EmbeddedResources.asa(15446)));

                        if (!InstanceHolder322.ccj(ilist, chalanNumber))
                        {
                            GSTEntity.Tally.PurchaseRegister objPurchaseRegister = RegisterFactory.dpb();

                            MasterKeySetter.dkv(InstanceHolder053.bhj(objPurchaseRegister), InstanceHolder446.clx(RowReader.cnp(r, EmbeddedResources.asa(15446))));

                            GSTEntity.Tally.PurchaseVoucherMaster voucherMaster = InstanceHolder053.bhj(objPurchaseRegister);
                            DateTime voucherDate = InstanceHolder155.bpj(InstanceHolder446.clx(InstanceHolder446.clx(InstanceHolder403.cip(RowReader.cnp(r, EmbeddedResources.asa(15461))))));
                            // This branch sets only the first date. It sets no reference and no
                            // second date.
                            MasterDateSetter.dgr(voucherMaster, InstanceHolder258.bxl(InstanceHolder046.bgv(ref voucherDate, EmbeddedResources.asa(15476))));

                            // Tax is split per item by this builder. The master has no party
                            // fields set here.
                            InstanceHolder009.bdx(objPurchaseRegister, BuildItemsWithTaxSplit(InstanceHolder446.clx(RowReader.cnp(r, EmbeddedResources.asa(15446))), ref objPurchaseRegister));

                            SingletonHolderBp.bcf(PurchaseEntries, objPurchaseRegister);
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
                        PurchaseEntries = InstanceHolder140.bof();
                    }
                    System.Collections.ArrayList ilist = CollectionFactory.dav();
                    // A different source table from the other branches.
                    voucherTable = InstanceHolder197.bsp(TableSource.dmv(InstanceHolder084.bjv(BusyDataSet), EmbeddedResources.asa(32267)));

                    System.Collections.IEnumerator rowEnumerator = InstanceHolder018.bep(InstanceHolder040.bgj(voucherTable));
                    try
                    {
                        while (InstanceHolder402.cin(rowEnumerator))
                        {
                            DataRow dr = (DataRow)SingletonHolderBz.bcx(rowEnumerator);

                            string chalanNumber = InstanceHolder446.clx(RowReader.cnp(dr, EmbeddedResources.asa(19396)));

                            if (!InstanceHolder322.ccj(ilist, chalanNumber))
                            {
                                GSTEntity.Tally.PurchaseRegister objPurchaseRegister = RegisterFactory.dpb();

                                MasterKeySetter.dkv(InstanceHolder053.bhj(objPurchaseRegister), InstanceHolder446.clx(RowReader.cnp(dr, EmbeddedResources.asa(19396))));

                                // This date is converted straight from the cell, without the
                                // parse-and-format step the other branches use.
                                MasterDateSetter.dgr(InstanceHolder053.bhj(objPurchaseRegister), InstanceHolder258.bxl(InstanceHolder403.cip(RowReader.cnp(dr, EmbeddedResources.asa(19210)))));

                                // The reference is the voucher number itself.
                                MasterReferenceSetter.dcn(InstanceHolder053.bhj(objPurchaseRegister), chalanNumber);

                                MasterSecondDateSetter.cyf(InstanceHolder053.bhj(objPurchaseRegister), InstanceHolder258.bxl(InstanceHolder403.cip(RowReader.cnp(dr, EmbeddedResources.asa(19210)))));

                                // Only this builder gets alldt, the table passed in by the caller.
                                InstanceHolder009.bdx(objPurchaseRegister, BuildItemsWithBillRefs(InstanceHolder446.clx(RowReader.cnp(dr, EmbeddedResources.asa(19396))), alldt, ref objPurchaseRegister));

                                SingletonHolderBp.bcf(PurchaseEntries, objPurchaseRegister);
                            }
                        }
                    }
                    finally
                    {
                        IDisposable disposableEnumerator = rowEnumerator as IDisposable;
                        if (disposableEnumerator != null)
                        {
                            InstanceHolder380.cgv(disposableEnumerator);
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
                    // Each of the following branches runs only when both the tag text and the type
                    // match. Any other combination builds nothing and raises no error.
                    if (InstanceHolder148.bov(SelectTags, EmbeddedResources.asa(8417)) && PurchaseRegister_Type == ResourceHolder.are(7844))
                    {
                        if (PurchaseEntries == null)
                        {
                            PurchaseEntries = InstanceHolder140.bof();
                        }

                        System.Collections.ArrayList _list = CollectionFactory.dav();

                        // The view is filtered but not sorted, so the row order follows the table.
                        voucherTable = InstanceHolder161.bpv(DataViewFactory.dkl(TableSource.dmv(InstanceHolder084.bjv(BusyDataSet), EmbeddedResources.asa(17202)), EmbeddedResources.asa(31547), "", (DataViewRowState)ResourceHolder.are(7848)));

                        DataRow[] _Rows = InstanceHolder176.bqz(TableSource.dmv(InstanceHolder084.bjv(BusyDataSet), EmbeddedResources.asa(15396)), EmbeddedResources.asa(31590));

                        for (int rowIndex = ResourceHolder.are(7852); rowIndex < _Rows.Length; rowIndex += ResourceHolder.are(7912))
                        {
                            DataRow r = _Rows[rowIndex];

                            // A row is kept if its value lies in the first range. Otherwise it is
                            // kept only if it lies in the second range, and it is skipped when it
                            // falls in neither.
                            if (InstanceHolder409.cjb(RowReader.cnp(r, EmbeddedResources.asa(31627))) < ResourceHolder.dqo(7856) || InstanceHolder409.cjb(RowReader.cnp(r, EmbeddedResources.asa(31627))) > ResourceHolder.dqo(7864))
                            {
                                if (InstanceHolder409.cjb(RowReader.cnp(r, EmbeddedResources.asa(31627))) < ResourceHolder.dqo(7872))
                                {
                                    continue;
                                }
                                if (InstanceHolder409.cjb(RowReader.cnp(r, EmbeddedResources.asa(31627))) > ResourceHolder.dqo(7880))
                                {
                                    continue;
                                }
                            }

                            string tvalue1 = InstanceHolder446.clx(RowReader.cnp(r, EmbeddedResources.asa(17367)));

                            // The voucher key column decides whether a row is skipped as already
                            // seen.
                            if (!InstanceHolder322.ccj(_list, tvalue1))
                            {

                                string thisChallan = InstanceHolder446.clx(RowReader.cnp(r, EmbeddedResources.asa(17392)));
                                // The challan value is escaped before it goes into the filter
                                // expression, so a quote-like character does not break the Select
                                // syntax.
                                DataRow[] _RowsVoucher = InstanceHolder176.bqz(TableSource.dmv(InstanceHolder084.bjv(BusyDataSet), EmbeddedResources.asa(17413)), FilterBuilder.ctb(EmbeddedResources.asa(17420), AssignDatabaseSplChar(thisChallan), EmbeddedResources.asa(7799)));

                                GSTEntity.Tally.PurchaseRegister objPurchaseRegister = RegisterFactory.dpb();

                                MasterKeySetter.dkv(InstanceHolder053.bhj(objPurchaseRegister), InstanceHolder446.clx(RowReader.cnp(r, EmbeddedResources.asa(17367))));

                                GSTEntity.Tally.PurchaseVoucherMaster voucherMaster = InstanceHolder053.bhj(objPurchaseRegister);
                                DateTime voucherDate = InstanceHolder155.bpj(InstanceHolder446.clx(InstanceHolder446.clx(InstanceHolder403.cip(RowReader.cnp(r, EmbeddedResources.asa(17444))))));
                                MasterDateSetter.dgr(voucherMaster, InstanceHolder258.bxl(InstanceHolder046.bgv(ref voucherDate, EmbeddedResources.asa(15476))));

                                // The reference and the second date come from their own columns,
                                // not from the key and first-date columns.
                                MasterReferenceSetter.dcn(InstanceHolder053.bhj(objPurchaseRegister), InstanceHolder446.clx(RowReader.cnp(r, EmbeddedResources.asa(31685))));

                                voucherMaster = InstanceHolder053.bhj(objPurchaseRegister);
                                voucherDate = InstanceHolder155.bpj(InstanceHolder446.clx(InstanceHolder446.clx(InstanceHolder403.cip(RowReader.cnp(r, EmbeddedResources.asa(31728))))));
                                MasterSecondDateSetter.cyf(voucherMaster, InstanceHolder258.bxl(InstanceHolder046.bgv(ref voucherDate, EmbeddedResources.asa(15476))));

                                // Party fields are set only when a matching voucher row exists.
                                // Only the first matching row is read.
                                if (_RowsVoucher.Length != 0)
                                {
                                    InstanceHolder119.bmp(InstanceHolder053.bhj(objPurchaseRegister), InstanceHolder446.clx(InstanceHolder403.cip(RowReader.cnp(_RowsVoucher[ResourceHolder.are(7888)], EmbeddedResources.asa(17553)))));

                                    InstanceHolder097.bkv(InstanceHolder053.bhj(objPurchaseRegister), InstanceHolder446.clx(InstanceHolder403.cip(RowReader.cnp(_RowsVoucher[ResourceHolder.are(7892)], EmbeddedResources.asa(17562)))));

                                    // If the first field's numeric value is above the threshold,
                                    // the second field is used. One particular value of that field
                                    // is mapped to a fixed replacement. If the value is not above
                                    // the threshold, a fixed default is used.
                                    InstanceHolder075.bjd(InstanceHolder053.bhj(objPurchaseRegister),
                                        InstanceHolder451.cmh(InstanceHolder446.clx(InstanceHolder403.cip(RowReader.cnp(_RowsVoucher[ResourceHolder.are(7896)], EmbeddedResources.asa(17573))))) > ResourceHolder.are(7900)
                                            ? (InstanceHolder148.bov(InstanceHolder238.bvw(InstanceHolder446.clx(InstanceHolder403.cip(RowReader.cnp(_RowsVoucher[ResourceHolder.are(7904)], EmbeddedResources.asa(17606))))), EmbeddedResources.asa(17625))
                                                ? EmbeddedResources.asa(17644)
                                                : InstanceHolder238.bvw(InstanceHolder446.clx(InstanceHolder403.cip(RowReader.cnp(_RowsVoucher[ResourceHolder.are(7908)], EmbeddedResources.asa(17606))))))
                                            : EmbeddedResources.asa(14915));
                                }

                                InstanceHolder009.bdx(objPurchaseRegister, CollectPurchaseItems(InstanceHolder446.clx(RowReader.cnp(r, EmbeddedResources.asa(17367))), ref objPurchaseRegister));

                                SingletonHolderBp.bcf(PurchaseEntries, objPurchaseRegister);

                            }
                        }
                    }
                    else if (InstanceHolder148.bov(SelectTags, EmbeddedResources.asa(8420)) && PurchaseRegister_Type == ResourceHolder.are(7916))
                    {
                        if (PurchaseEntries == null)
                        {
                            PurchaseEntries = InstanceHolder140.bof();
                        }

                        System.Collections.ArrayList _list = CollectionFactory.dav();

                        voucherTable = InstanceHolder197.bsp(TableSource.dmv(InstanceHolder084.bjv(BusyDataSet), EmbeddedResources.asa(17891)));

                        // This selects rows from voucherTable itself. The item builder later
                        // filters the same table again.
                        DataRow[] _Rows = InstanceHolder176.bqz(voucherTable, EmbeddedResources.asa(31755));

                        for (int rowIndex = ResourceHolder.are(7920); rowIndex < _Rows.Length; rowIndex += ResourceHolder.are(7924))
                        {
                            DataRow r = _Rows[rowIndex];

                            // The entry object is created for every row, but it is filled and kept
                            // only when the challan is not already in _list.
                            GSTEntity.Tally.PurchaseRegister objPurchaseRegister = RegisterFactory.dpb();

                            string thisChallan = InstanceHolder446.clx(RowReader.cnp(r, EmbeddedResources.asa(17975)));

                            if (!InstanceHolder322.ccj(_list, thisChallan))
                            {
                                MasterKeySetter.dkv(InstanceHolder053.bhj(objPurchaseRegister), InstanceHolder446.clx(RowReader.cnp(r, EmbeddedResources.asa(17975))));

                                GSTEntity.Tally.PurchaseVoucherMaster voucherMaster = InstanceHolder053.bhj(objPurchaseRegister);
                                DateTime voucherDate = InstanceHolder155.bpj(InstanceHolder446.clx(InstanceHolder446.clx(InstanceHolder403.cip(RowReader.cnp(r, EmbeddedResources.asa(17997))))));
                                MasterDateSetter.dgr(voucherMaster, InstanceHolder258.bxl(InstanceHolder046.bgv(ref voucherDate, EmbeddedResources.asa(15476))));

                                MasterReferenceSetter.dcn(InstanceHolder053.bhj(objPurchaseRegister), InstanceHolder446.clx(RowReader.cnp(r, EmbeddedResources.asa(18012))));

                                voucherMaster = InstanceHolder053.bhj(objPurchaseRegister);
                                // The second date is read without the conversion applied to the
                                // first date.
                                voucherDate = InstanceHolder155.bpj(InstanceHolder446.clx(InstanceHolder446.clx(RowReader.cnp(r, EmbeddedResources.asa(18039)))));
                                MasterSecondDateSetter.cyf(voucherMaster, InstanceHolder258.bxl(InstanceHolder046.bgv(ref voucherDate, EmbeddedResources.asa(15476))));

                                InstanceHolder119.bmp(InstanceHolder053.bhj(objPurchaseRegister), InstanceHolder446.clx(InstanceHolder403.cip(RowReader.cnp(r, EmbeddedResources.asa(15607)))));

                                InstanceHolder097.bkv(InstanceHolder053.bhj(objPurchaseRegister), InstanceHolder446.clx(InstanceHolder403.cip(RowReader.cnp(r, EmbeddedResources.asa(17986)))));

                                // When the trimmed value equals the marker text, a fixed
                                // replacement is stored instead of the raw value.
                                if (InstanceHolder148.bov(InstanceHolder403.cip(InstanceHolder113.bmd(InstanceHolder446.clx(RowReader.cnp(r, EmbeddedResources.asa(15647))))), EmbeddedResources.asa(18070)))
                                {
                                    InstanceHolder075.bjd(InstanceHolder053.bhj(objPurchaseRegister), EmbeddedResources.asa(18101));
                                }
                                else
                                {
                                    InstanceHolder075.bjd(InstanceHolder053.bhj(objPurchaseRegister), InstanceHolder446.clx(InstanceHolder403.cip(RowReader.cnp(r, EmbeddedResources.asa(15647)))));
                                }

                                // The same marker rule applies to this second party field.
                                if (InstanceHolder148.bov(InstanceHolder403.cip(InstanceHolder113.bmd(InstanceHolder446.clx(RowReader.cnp(r, EmbeddedResources.asa(13572))))), EmbeddedResources.asa(18070)))
                                {
                                    InstanceHolder031.bfr(InstanceHolder053.bhj(objPurchaseRegister), EmbeddedResources.asa(18101));
                                }
                                else
                                {
                                    InstanceHolder031.bfr(InstanceHolder053.bhj(objPurchaseRegister), InstanceHolder446.clx(InstanceHolder403.cip(RowReader.cnp(r, EmbeddedResources.asa(13572)))));
                                }

                                // Items are matched by the challan value that was also used as the
                                // key.
                                InstanceHolder009.bdx(objPurchaseRegister, BuildItemsForVoucher(thisChallan, ref objPurchaseRegister));

                                SingletonHolderBp.bcf(PurchaseEntries, objPurchaseRegister);
                            }
                        }
                    }
                    else if (InstanceHolder148.bov(SelectTags, EmbeddedResources.asa(8426)) && PurchaseRegister_Type == ResourceHolder.are(7928))
                    {
                        if (PurchaseEntries == null)
                        {
                            PurchaseEntries = InstanceHolder140.bof();
                        }

                        System.Collections.ArrayList _list = CollectionFactory.dav();

                        voucherTable = InstanceHolder197.bsp(TableSource.dmv(InstanceHolder084.bjv(BusyDataSet), EmbeddedResources.asa(17891)));

                        DataRow[] _Rows = InstanceHolder176.bqz(voucherTable, EmbeddedResources.asa(18185));

                        for (int rowIndex = ResourceHolder.are(7932); rowIndex < _Rows.Length; rowIndex += ResourceHolder.are(7936))
                        {
                            DataRow r = _Rows[rowIndex];

                            GSTEntity.Tally.PurchaseRegister objPurchaseRegister = RegisterFactory.dpb();

                            // Rows are checked against _list by the reference column, while the
                            // master key below comes from a different column.
                            string thisChallan = InstanceHolder446.clx(RowReader.cnp(r, EmbeddedResources.asa(18012)));

                            if (!InstanceHolder322.ccj(_list, thisChallan))
                            {
                                MasterKeySetter.dkv(InstanceHolder053.bhj(objPurchaseRegister), InstanceHolder446.clx(RowReader.cnp(r, EmbeddedResources.asa(17975))));

                                GSTEntity.Tally.PurchaseVoucherMaster voucherMaster = InstanceHolder053.bhj(objPurchaseRegister);
                                DateTime voucherDate = InstanceHolder155.bpj(InstanceHolder446.clx(InstanceHolder446.clx(InstanceHolder403.cip(RowReader.cnp(r, EmbeddedResources.asa(17997))))));
                                MasterDateSetter.dgr(voucherMaster, InstanceHolder258.bxl(InstanceHolder046.bgv(ref voucherDate, EmbeddedResources.asa(15476))));

                                MasterReferenceSetter.dcn(InstanceHolder053.bhj(objPurchaseRegister), InstanceHolder446.clx(RowReader.cnp(r, EmbeddedResources.asa(18012))));

                                voucherMaster = InstanceHolder053.bhj(objPurchaseRegister);
                                voucherDate = InstanceHolder155.bpj(InstanceHolder446.clx(InstanceHolder446.clx(RowReader.cnp(r, EmbeddedResources.asa(18039)))));
                                MasterSecondDateSetter.cyf(voucherMaster, InstanceHolder258.bxl(InstanceHolder046.bgv(ref voucherDate, EmbeddedResources.asa(15476))));

                                InstanceHolder119.bmp(InstanceHolder053.bhj(objPurchaseRegister), InstanceHolder446.clx(InstanceHolder403.cip(RowReader.cnp(r, EmbeddedResources.asa(15607)))));

                                InstanceHolder097.bkv(InstanceHolder053.bhj(objPurchaseRegister), InstanceHolder446.clx(InstanceHolder403.cip(RowReader.cnp(r, EmbeddedResources.asa(17986)))));

                                if (InstanceHolder148.bov(InstanceHolder403.cip(InstanceHolder113.bmd(InstanceHolder446.clx(RowReader.cnp(r, EmbeddedResources.asa(15647))))), EmbeddedResources.asa(18070)))
                                {
                                    InstanceHolder075.bjd(InstanceHolder053.bhj(objPurchaseRegister), EmbeddedResources.asa(18101));
                                }
                                else
                                {
                                    InstanceHolder075.bjd(InstanceHolder053.bhj(objPurchaseRegister), InstanceHolder446.clx(InstanceHolder403.cip(RowReader.cnp(r, EmbeddedResources.asa(15647)))));
                                }

                                if (InstanceHolder148.bov(InstanceHolder403.cip(InstanceHolder113.bmd(InstanceHolder446.clx(RowReader.cnp(r, EmbeddedResources.asa(13572))))), EmbeddedResources.asa(18070)))
                                {
                                    InstanceHolder031.bfr(InstanceHolder053.bhj(objPurchaseRegister), EmbeddedResources.asa(18101));
                                }
                                else
                                {
                                    InstanceHolder031.bfr(InstanceHolder053.bhj(objPurchaseRegister), InstanceHolder446.clx(InstanceHolder403.cip(RowReader.cnp(r, EmbeddedResources.asa(13572)))));
                                }

                                // The challan passed here is the reference-column value, not the
                                // key column value.
                                InstanceHolder009.bdx(objPurchaseRegister, BuildItemDetails(thisChallan, ref objPurchaseRegister));

                                SingletonHolderBp.bcf(PurchaseEntries, objPurchaseRegister);
                            }
                        }
                    }
                    else if (InstanceHolder148.bov(SelectTags, EmbeddedResources.asa(32311)) && PurchaseRegister_Type == ResourceHolder.are(7940))
                    {
                        if (PurchaseEntries == null)
                        {
                            PurchaseEntries = InstanceHolder140.bof();
                        }

                        System.Collections.ArrayList _list = CollectionFactory.dav();

                        voucherTable = InstanceHolder197.bsp(TableSource.dmv(InstanceHolder084.bjv(BusyDataSet), EmbeddedResources.asa(17891)));

                        DataRow[] _Rows = InstanceHolder176.bqz(voucherTable, EmbeddedResources.asa(18185));

                        for (int rowIndex = ResourceHolder.are(7944); rowIndex < _Rows.Length; rowIndex += ResourceHolder.are(7948))
                        {
                            DataRow r = _Rows[rowIndex];

                            GSTEntity.Tally.PurchaseRegister objPurchaseRegister = RegisterFactory.dpb();

                            // Same layout as the branch above. Only the item builder differs.
                            string thisChallan = InstanceHolder446.clx(RowReader.cnp(r, EmbeddedResources.asa(18012)));

                            if (!InstanceHolder322.ccj(_list, thisChallan))
                            {
                                MasterKeySetter.dkv(InstanceHolder053.bhj(objPurchaseRegister), InstanceHolder446.clx(RowReader.cnp(r, EmbeddedResources.asa(17975))));

                                GSTEntity.Tally.PurchaseVoucherMaster voucherMaster = InstanceHolder053.bhj(objPurchaseRegister);
                                DateTime voucherDate = InstanceHolder155.bpj(InstanceHolder446.clx(InstanceHolder446.clx(InstanceHolder403.cip(RowReader.cnp(r, EmbeddedResources.asa(17997))))));
                                MasterDateSetter.dgr(voucherMaster, InstanceHolder258.bxl(InstanceHolder046.bgv(ref voucherDate, EmbeddedResources.asa(15476))));

                                MasterReferenceSetter.dcn(InstanceHolder053.bhj(objPurchaseRegister), InstanceHolder446.clx(RowReader.cnp(r, EmbeddedResources.asa(18012))));

                                voucherMaster = InstanceHolder053.bhj(objPurchaseRegister);
                                voucherDate = InstanceHolder155.bpj(InstanceHolder446.clx(InstanceHolder446.clx(RowReader.cnp(r, EmbeddedResources.asa(18039)))));
                                MasterSecondDateSetter.cyf(voucherMaster, InstanceHolder258.bxl(InstanceHolder046.bgv(ref voucherDate, EmbeddedResources.asa(15476))));

                                InstanceHolder119.bmp(InstanceHolder053.bhj(objPurchaseRegister), InstanceHolder446.clx(InstanceHolder403.cip(RowReader.cnp(r, EmbeddedResources.asa(15607)))));

                                InstanceHolder097.bkv(InstanceHolder053.bhj(objPurchaseRegister), InstanceHolder446.clx(InstanceHolder403.cip(RowReader.cnp(r, EmbeddedResources.asa(17986)))));

                                if (InstanceHolder148.bov(InstanceHolder403.cip(InstanceHolder113.bmd(InstanceHolder446.clx(RowReader.cnp(r, EmbeddedResources.asa(15647))))), EmbeddedResources.asa(18070)))
                                {
                                    InstanceHolder075.bjd(InstanceHolder053.bhj(objPurchaseRegister), EmbeddedResources.asa(18101));
                                }
                                else
                                {
                                    InstanceHolder075.bjd(InstanceHolder053.bhj(objPurchaseRegister), InstanceHolder446.clx(InstanceHolder403.cip(RowReader.cnp(r, EmbeddedResources.asa(15647)))));
                                }

                                if (InstanceHolder148.bov(InstanceHolder403.cip(InstanceHolder113.bmd(InstanceHolder446.clx(RowReader.cnp(r, EmbeddedResources.asa(13572))))), EmbeddedResources.asa(18070)))
                                {
                                    InstanceHolder031.bfr(InstanceHolder053.bhj(objPurchaseRegister), EmbeddedResources.asa(18101));
                                }
                                else
                                {
                                    InstanceHolder031.bfr(InstanceHolder053.bhj(objPurchaseRegister), InstanceHolder446.clx(InstanceHolder403.cip(RowReader.cnp(r, EmbeddedResources.asa(13572)))));
                                }

                                InstanceHolder009.bdx(objPurchaseRegister, BuildItemsForLedger(thisChallan, ref objPurchaseRegister));

                                SingletonHolderBp.bcf(PurchaseEntries, objPurchaseRegister);
                            }
                        }
                    }
                }
                catch (Exception ex)
                {
                    // In this group a failure is shown to the user and the method returns
                    // normally. Entries already appended to PurchaseEntries stay there.
                    ErrorDialog.cpr(InstanceHolder190.bsb(EmbeddedResources.asa(32314), ExceptionDescriber.det(ex)));
                }
            }
        }

        /// <summary>
        /// Replaces every occurrence of one text with another, so the value can be placed inside a
        /// DataTable filter expression.
        /// </summary>
        public string AssignDatabaseSplChar(string StrValue)
        {
            StrValue = StringDefaulter.dlr(StrValue, EmbeddedResources.asa(7799), EmbeddedResources.asa(7802));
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
            // Builds one item per row of voucherTable that matches the given value, in Select
            // order. The parameter name does not limit what is matched.
            List<GSTEntity.Tally.PurchaseItemDetail> list = InstanceHolder076.bjf();

            DataRow[] _Rows = null;

            // The value is passed through cjp before it goes into the filter, matching the same
            // step used for the item field set near the end.
            _Rows = InstanceHolder176.bqz(voucherTable, FilterBuilder.ctb(EmbeddedResources.asa(32367), InstanceHolder416.cjp(this, buyerName), EmbeddedResources.asa(32398)));

            for (int rowIndex = ResourceHolder.are(7952); rowIndex < _Rows.Length; rowIndex += ResourceHolder.are(8016))
            {
                DataRow _Rows_item = _Rows[rowIndex];

                GSTEntity.Tally.PurchaseItemDetail objPurchaseVoucherDetail = InstanceHolder054.bhl();

                // Both quantity fields start from the same column combined with decimal.MinusOne.
                InstanceHolder032.bft(ItemQuantityAccessor.cor(objPurchaseVoucherDetail), InstanceHolder005.bdp(InstanceHolder258.bxl(RowReader.cnp(_Rows_item, EmbeddedResources.asa(18378))), decimal.MinusOne));

                InstanceHolder452.cmj(ItemQuantityAccessor.cor(objPurchaseVoucherDetail), InstanceHolder005.bdp(InstanceHolder258.bxl(RowReader.cnp(_Rows_item, EmbeddedResources.asa(18378))), decimal.MinusOne));

                // A zero result is replaced from the other quantity field, so the value copied on
                // the next step is not left at zero when that field has a value.
                if (InstanceHolder198.bsr(InstanceHolder455.cmp(ItemQuantityAccessor.cor(objPurchaseVoucherDetail)), decimal.Zero))
                {
                    InstanceHolder452.cmj(ItemQuantityAccessor.cor(objPurchaseVoucherDetail), InstanceHolder010.bdz(ItemQuantityAccessor.cor(objPurchaseVoucherDetail)));
                }

                InstanceHolder433.ckx(ItemQuantityAccessor.cor(objPurchaseVoucherDetail), InstanceHolder455.cmp(ItemQuantityAccessor.cor(objPurchaseVoucherDetail)));

                SingletonHolderBq.bch(objPurchaseVoucherDetail, FilterBuilder.ctb(InstanceHolder446.clx(RowReader.cnp(_Rows_item, EmbeddedResources.asa(18489))), EmbeddedResources.asa(18889), InstanceHolder446.clx(RowReader.cnp(_Rows_item, EmbeddedResources.asa(18892)))));

                if (InstanceHolder148.bov(TextNormalizer.dnu(InstanceHolder446.clx(RowReader.cnp(_Rows_item, EmbeddedResources.asa(18389)))), EmbeddedResources.asa(18128)))
                {
                    SingletonHolderAu.bap(objPurchaseVoucherDetail, EmbeddedResources.asa(8691));
                    ItemClassificationSetter.cub(objPurchaseVoucherDetail, EmbeddedResources.asa(15591));
                }
                else
                {
                    SingletonHolderAu.bap(objPurchaseVoucherDetail, EmbeddedResources.asa(32429));
                    ItemClassificationSetter.cub(objPurchaseVoucherDetail, EmbeddedResources.asa(18422));
                }

                // The default factor is used unless the row's column equals one. In that case the
                // master also gets a fixed short code, so any single item like this marks the
                // whole voucher.
                int taxFactor = ResourceHolder.are(7956);

                if (InstanceHolder198.bsr(InstanceHolder258.bxl(RowReader.cnp(_Rows_item, EmbeddedResources.asa(32444))), decimal.One))
                {
                    InstanceHolder308.cbh(InstanceHolder053.bhj(tPurchaseRegister), (short)ResourceHolder.are(7960));
                    taxFactor = ResourceHolder.are(7964);
                }

                // For these two tax types, the rate and the amount are each divided by a constant
                // before they are stored, giving two matching halves. For the third type, the full
                // rate and amount go into single fields.
                if (InstanceHolder148.bov(InstanceHolder238.bvw(InstanceHolder403.cip(RowReader.cnp(_Rows_item, EmbeddedResources.asa(18425)))), EmbeddedResources.asa(18442)) || InstanceHolder148.bov(InstanceHolder238.bvw(InstanceHolder403.cip(RowReader.cnp(_Rows_item, EmbeddedResources.asa(18425)))), EmbeddedResources.asa(18451)))
                {
                    InstanceHolder386.chh(ItemTaxAccessor.cqj(objPurchaseVoucherDetail), InstanceHolder345.ced(InstanceHolder367.cfv(InstanceHolder258.bxl(RowReader.cnp(_Rows_item, EmbeddedResources.asa(18460))), new decimal(ResourceHolder.are(7968))), ResourceHolder.are(7972)));
                    // The amount is first combined with taxFactor, so the factor set above changes
                    // every split amount.
                    InstanceHolder364.cfp(ItemQuantityAccessor.cor(objPurchaseVoucherDetail), InstanceHolder367.cfv(InstanceHolder005.bdp(InstanceHolder258.bxl(RowReader.cnp(_Rows_item, EmbeddedResources.asa(18469))), InstanceHolder030.bfp(taxFactor)), new decimal(ResourceHolder.are(7976))));
                    InstanceHolder321.cch(ItemTaxAccessor.cqj(objPurchaseVoucherDetail), InstanceHolder345.ced(InstanceHolder367.cfv(InstanceHolder258.bxl(RowReader.cnp(_Rows_item, EmbeddedResources.asa(18460))), new decimal(ResourceHolder.are(7980))), ResourceHolder.are(7984)));
                    InstanceHolder237.bvt(ItemQuantityAccessor.cor(objPurchaseVoucherDetail), InstanceHolder367.cfv(InstanceHolder005.bdp(InstanceHolder258.bxl(RowReader.cnp(_Rows_item, EmbeddedResources.asa(18469))), InstanceHolder030.bfp(taxFactor)), new decimal(ResourceHolder.are(7988))));
                }
                else if (InstanceHolder148.bov(InstanceHolder238.bvw(InstanceHolder403.cip(RowReader.cnp(_Rows_item, EmbeddedResources.asa(18425)))), EmbeddedResources.asa(18480)))
                {
                    InstanceHolder430.ckr(ItemTaxAccessor.cqj(objPurchaseVoucherDetail), InstanceHolder345.ced(InstanceHolder258.bxl(RowReader.cnp(_Rows_item, EmbeddedResources.asa(18460))), ResourceHolder.are(7992)));
                    InstanceHolder408.ciz(ItemQuantityAccessor.cor(objPurchaseVoucherDetail), InstanceHolder005.bdp(InstanceHolder258.bxl(RowReader.cnp(_Rows_item, EmbeddedResources.asa(18469))), InstanceHolder030.bfp(taxFactor)));
                }

                // All rows of the voucher are passed in, along with this row's keys, so the
                // amounts can depend on other lines of the same voucher.
                List<decimal> taxAmounts = CalculateTaxAmounts(_Rows, InstanceHolder446.clx(RowReader.cnp(_Rows_item, EmbeddedResources.asa(15534))), InstanceHolder446.clx(RowReader.cnp(_Rows_item, EmbeddedResources.asa(18489))), InstanceHolder446.clx(RowReader.cnp(_Rows_item, EmbeddedResources.asa(18378))), "", taxFactor);

                // The computed amounts are written only when both checked entries pass against
                // zero. Otherwise the item keeps whatever the split above set.
                if (InstanceHolder219.buh(InstanceHolder282.bzh(taxAmounts, ResourceHolder.are(7996)), decimal.Zero))
                {
                    if (InstanceHolder219.buh(InstanceHolder282.bzh(taxAmounts, ResourceHolder.are(8000)), decimal.Zero))
                    {
                        InstanceHolder069.bir(ItemTaxAccessor.cqj(objPurchaseVoucherDetail), InstanceHolder282.bzh(taxAmounts, ResourceHolder.are(8004)));
                        InstanceHolder025.bff(ItemQuantityAccessor.cor(objPurchaseVoucherDetail), InstanceHolder282.bzh(taxAmounts, ResourceHolder.are(8008)));
                    }
                }

                InstanceHolder266.byb(objPurchaseVoucherDetail, ResourceHolder.are(8012));

                // The item name comes from the same column that is passed to CalculateTaxAmounts.
                InstanceHolder460.cmz(objPurchaseVoucherDetail, InstanceHolder446.clx(RowReader.cnp(_Rows_item, EmbeddedResources.asa(15534))));

                if (InstanceHolder198.bsr(InstanceHolder258.bxl(RowReader.cnp(_Rows_item, EmbeddedResources.asa(18460))), decimal.Zero))
                {
                    InstanceHolder438.clh(objPurchaseVoucherDetail, EmbeddedResources.asa(32451));
                }
                // A zero-rate row of the fixed tax class then takes the second label instead.
                if (InstanceHolder198.bsr(InstanceHolder258.bxl(RowReader.cnp(_Rows_item, EmbeddedResources.asa(18460))), decimal.Zero))
                {
                    if (InstanceHolder148.bov(InstanceHolder446.clx(InstanceHolder113.bmd(InstanceHolder403.cip(RowReader.cnp(_Rows_item, EmbeddedResources.asa(13572))))), EmbeddedResources.asa(14915)))
                    {
                        InstanceHolder438.clh(objPurchaseVoucherDetail, EmbeddedResources.asa(32470));
                    }
                }

                // This value goes through the same cjp step used to build the row filter.
                InstanceHolder394.chx(objPurchaseVoucherDetail, InstanceHolder416.cjp(this, InstanceHolder446.clx(RowReader.cnp(_Rows_item, EmbeddedResources.asa(19258)))));

                InstanceHolder372.cgf(list, objPurchaseVoucherDetail);
            }

            return list;
        }

    }
}
