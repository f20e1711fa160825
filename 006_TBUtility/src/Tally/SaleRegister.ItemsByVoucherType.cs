/*
 * Turns rows of sale data into lists of SaleItemDetail for one voucher type, using five builders
 * that differ in which rows they select and how they read amounts, rates and labels. Each builder
 * filters a table by a filter string built around voucherType. The table is the instance's
 * saleTable or a table of LedgerDataSet. Each builder walks the matches with a start and step held
 * in ResourceHolder, fills one item per kept row and appends it to a new list. The taxable and
 * exempt builders share SetRateLabels and a cess check through GetTaxTotals. The adjusted and
 * table builders also write party and voucher fields onto the register's voucher master.
 */
using GSTEntity.Tally;
using Support;
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;

namespace TBUtility.Tally
{
    public partial class SaleRegister : TallyBase
    {
        /// <summary>
        /// Builds one item per sale row of the voucher type whose upper-cased tax-type field equals
        /// one of three labels; rows with any other tax type, empty included, produce no item. Rows
        /// with the first two labels take the Cgst/Sgst branch and rows with the third take the
        /// Igst branch. In the Cgst/Sgst branch the rate is divided by a ResourceHolder number
        /// before rounding, and the amounts are divided too.
        /// </summary>
        private List<SaleItemDetail> GetTaxableSaleItems(string voucherType, ref GSTEntity.Tally.SaleRegister register)
        {
            // A new list is made on each call, so an empty selection returns an empty list rather
            // than null.
            var items = SaleItemListAccess.Create();
            DataRow[] rows = null;
            rows = RowSelector.SelectRows(this.saleTable, FilterBuilder.Combine(EmbeddedResources.asa(39913), voucherType, EmbeddedResources.asa(7799)));
            // The start index and step come from ResourceHolder, and the loop stops at
            // rows.Length.
            for (int index = ResourceHolder.are(9736); index < rows.Length; index += ResourceHolder.are(9788))
            {
                DataRow row = rows[index];
                // The tax-type field is upper-cased once and reused both for the skip test and for
                // choosing the tax branch, so every comparison is against its upper-case form.
                string typeField = TextHelper.ToUpper(ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(18425))));
                if (!StringEqualityCheck.AreEqual(typeField, EmbeddedResources.asa(18442)) &&
                    !StringEqualityCheck.AreEqual(typeField, EmbeddedResources.asa(18451)) &&
                    !StringEqualityCheck.AreEqual(typeField, EmbeddedResources.asa(18480)))
                {
                    continue;
                }
                SaleItemDetail item = SaleItemListAccess.CreateItem();
                // Taxable and invoice value start from the same field. When that field converts to
                // zero, the invoice value is replaced by LineValueCalculator.Calculate over the
                // item's amounts. At that point the amounts hold only what has been set so far,
                // because the tax amounts are set further down.
                TaxableValueSetter.SetValue(ItemAmountsGetter.GetAmounts(item), ValueConverter.ToDecimal(RowReader.GetValue(row, EmbeddedResources.asa(18378))));
                InvoiceValueSetter.SetValue(ItemAmountsGetter.GetAmounts(item), ValueConverter.ToDecimal(RowReader.GetValue(row, EmbeddedResources.asa(18378))));
                if (AmountCalculator.AreEqual(InvoiceValueReader.GetValue(ItemAmountsGetter.GetAmounts(item)), decimal.Zero))
                    InvoiceValueSetter.SetValue(ItemAmountsGetter.GetAmounts(item), LineValueCalculator.Calculate(ItemAmountsGetter.GetAmounts(item)));
                // Total value copies the invoice value after the fallback, so it carries the
                // calculated figure whenever the field was zero.
                TotalValueSetter.SetValue(ItemAmountsGetter.GetAmounts(item), InvoiceValueReader.GetValue(ItemAmountsGetter.GetAmounts(item)));
                // The item name is two row fields joined with a fixed separator between them, with
                // the first field first.
                ItemNameSetter.SetValue(item, FilterBuilder.Combine(ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(18489))), EmbeddedResources.asa(18889), ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(18892)))));
                // The supply-type field is normalized and compared with one label. A match sets
                // one pair of supply and item-type labels; anything else, an empty field included,
                // sets the other pair.
                if (StringEqualityCheck.AreEqual(TextHelper.Normalize(ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(18389)))), EmbeddedResources.asa(18128)))
                {
                    SupplyTypeSetter.SetValue(item, EmbeddedResources.asa(15591));
                    SaleItemTypeSetter.SetValue(item, EmbeddedResources.asa(8655));
                }
                else
                {
                    SupplyTypeSetter.SetValue(item, EmbeddedResources.asa(18422));
                    SaleItemTypeSetter.SetValue(item, EmbeddedResources.asa(15594));
                }
                // The else-if below is the only other path, because the skip test above lets only
                // the three labels reach this point.
                if (StringEqualityCheck.AreEqual(typeField, EmbeddedResources.asa(18442)) || StringEqualityCheck.AreEqual(typeField, EmbeddedResources.asa(18451)))
                {
                    // Cgst and Sgst each take the same row rate divided by a ResourceHolder number
                    // and rounded to a ResourceHolder precision, and the same row amount divided
                    // the same way.
                    CgstRateSetter.SetValue(ItemRatesGetter.GetRates(item), AmountCalculator.Round(AmountCalculator.Divide(ValueConverter.ToDecimal(RowReader.GetValue(row, EmbeddedResources.asa(18460))), new decimal(ResourceHolder.are(9740))), ResourceHolder.are(9744)));
                    CgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(item), AmountCalculator.Divide(ValueConverter.ToDecimal(RowReader.GetValue(row, EmbeddedResources.asa(18469))), new decimal(ResourceHolder.are(9748))));
                    SgstRateSetter.SetValue(ItemRatesGetter.GetRates(item), AmountCalculator.Round(AmountCalculator.Divide(ValueConverter.ToDecimal(RowReader.GetValue(row, EmbeddedResources.asa(18460))), new decimal(ResourceHolder.are(9752))), ResourceHolder.are(9756)));
                    SgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(item), AmountCalculator.Divide(ValueConverter.ToDecimal(RowReader.GetValue(row, EmbeddedResources.asa(18469))), new decimal(ResourceHolder.are(9760))));
                }
                else if (StringEqualityCheck.AreEqual(typeField, EmbeddedResources.asa(18480)))
                {
                    // The Igst branch rounds the rate as it stands and copies the amount
                    // unchanged, with no division.
                    IgstRateSetter.SetValue(ItemRatesGetter.GetRates(item), AmountCalculator.Round(ValueConverter.ToDecimal(RowReader.GetValue(row, EmbeddedResources.asa(18460))), ResourceHolder.are(9764)));
                    IgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(item), ValueConverter.ToDecimal(RowReader.GetValue(row, EmbeddedResources.asa(18469))));
                }
                // GetTaxTotals receives the whole row set, three fields of this row as text and an
                // empty fourth argument. The returned list is read by position, with indexes taken
                // from ResourceHolder.
                List<decimal> totals = this.GetTaxTotals(rows,
                    ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(15534))),
                    ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(18489))),
                    ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(18378))), "");
                // Cess is set only when both tested entries of the totals are non-zero. The cess
                // amount is the sign-flipped entry, so -40 becomes 40, while the rate is taken as
                // it is. Otherwise the new item's cess fields are left untouched.
                if (AmountCalculator.AreNotEqual(DecimalListAccess.GetAt(totals, ResourceHolder.are(9768)), decimal.Zero) &&
                    AmountCalculator.AreNotEqual(DecimalListAccess.GetAt(totals, ResourceHolder.are(9772)), decimal.Zero))
                {
                    CessRateSetter.SetValue(ItemRatesGetter.GetRates(item), DecimalListAccess.GetAt(totals, ResourceHolder.are(9776)));
                    CessAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(item), AmountCalculator.Multiply(DecimalListAccess.GetAt(totals, ResourceHolder.are(9780)), decimal.MinusOne));
                }
                SaleItemCountSetter.SetValue(item, ResourceHolder.are(9784));
                // The HSN value is the same field that was passed first to GetTaxTotals above.
                HsnSetter.SetValue(item, ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(15534))));
                // SetRateLabels runs last and may write the remark, so it needs this row together
                // with the full row set of the voucher type.
                SetRateLabels(item, row, rows);
                SaleItemListAccess.Add(items, item);
            }
            return items;
        }

        /// <summary>
        /// Selects the same rows with the same filter and the same tax-type gate as
        /// GetTaxableSaleItems, and fills items the same way. In the Cgst/Sgst branch, however, the
        /// rates are rounded without first being divided, while the amounts are still divided by a
        /// ResourceHolder number. Changes to the shared steps need to be made in both methods.
        /// </summary>
        private List<SaleItemDetail> GetExemptSaleItems(string voucherType, ref GSTEntity.Tally.SaleRegister register)
        {
            var items = SaleItemListAccess.Create();
            DataRow[] rows = null;

            rows = RowSelector.SelectRows(this.saleTable, FilterBuilder.Combine(EmbeddedResources.asa(39913), voucherType, EmbeddedResources.asa(7799)));
            // This loop takes its start and step from its own ResourceHolder entries, so a change
            // to the taxable builder's loop does not reach this one.
            for (int index = ResourceHolder.are(9792); index < rows.Length; index += ResourceHolder.are(9836))
            {
                DataRow row = rows[index];
                string typeField = TextHelper.ToUpper(ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(18425))));
                if (!StringEqualityCheck.AreEqual(typeField, EmbeddedResources.asa(18442)) &&
                    !StringEqualityCheck.AreEqual(typeField, EmbeddedResources.asa(18451)) &&
                    !StringEqualityCheck.AreEqual(typeField, EmbeddedResources.asa(18480)))
                {
                    continue;
                }
                SaleItemDetail item = SaleItemListAccess.CreateItem();
                TaxableValueSetter.SetValue(ItemAmountsGetter.GetAmounts(item), ValueConverter.ToDecimal(RowReader.GetValue(row, EmbeddedResources.asa(18378))));
                InvoiceValueSetter.SetValue(ItemAmountsGetter.GetAmounts(item), ValueConverter.ToDecimal(RowReader.GetValue(row, EmbeddedResources.asa(18378))));
                // Same zero fallback as the taxable builder: Calculate sees only the taxable and
                // invoice values, since no tax amount has been set yet.
                if (AmountCalculator.AreEqual(InvoiceValueReader.GetValue(ItemAmountsGetter.GetAmounts(item)), decimal.Zero))
                    InvoiceValueSetter.SetValue(ItemAmountsGetter.GetAmounts(item), LineValueCalculator.Calculate(ItemAmountsGetter.GetAmounts(item)));
                TotalValueSetter.SetValue(ItemAmountsGetter.GetAmounts(item), InvoiceValueReader.GetValue(ItemAmountsGetter.GetAmounts(item)));
                ItemNameSetter.SetValue(item, FilterBuilder.Combine(ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(18489))), EmbeddedResources.asa(18889), ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(18892)))));
                if (StringEqualityCheck.AreEqual(TextHelper.Normalize(ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(18389)))), EmbeddedResources.asa(18128)))
                {
                    SupplyTypeSetter.SetValue(item, EmbeddedResources.asa(15591));
                    SaleItemTypeSetter.SetValue(item, EmbeddedResources.asa(8655));
                }
                else
                {
                    SupplyTypeSetter.SetValue(item, EmbeddedResources.asa(18422));
                    SaleItemTypeSetter.SetValue(item, EmbeddedResources.asa(15594));
                }
                if (StringEqualityCheck.AreEqual(typeField, EmbeddedResources.asa(18442)) || StringEqualityCheck.AreEqual(typeField, EmbeddedResources.asa(18451)))
                {
                    // The rate is rounded here without division, but the amount on the next line
                    // is still divided, so rate and amount come from different scalings of the
                    // row.
                    CgstRateSetter.SetValue(ItemRatesGetter.GetRates(item), AmountCalculator.Round(ValueConverter.ToDecimal(RowReader.GetValue(row, EmbeddedResources.asa(18460))), ResourceHolder.are(9796)));
                    CgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(item), AmountCalculator.Divide(ValueConverter.ToDecimal(RowReader.GetValue(row, EmbeddedResources.asa(18469))), new decimal(ResourceHolder.are(9800))));
                    SgstRateSetter.SetValue(ItemRatesGetter.GetRates(item), AmountCalculator.Round(ValueConverter.ToDecimal(RowReader.GetValue(row, EmbeddedResources.asa(18460))), ResourceHolder.are(9804)));
                    SgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(item), AmountCalculator.Divide(ValueConverter.ToDecimal(RowReader.GetValue(row, EmbeddedResources.asa(18469))), new decimal(ResourceHolder.are(9808))));
                }
                else if (StringEqualityCheck.AreEqual(typeField, EmbeddedResources.asa(18480)))
                {
                    // Identical to the taxable builder's Igst branch: the rate is rounded and the
                    // amount is copied.
                    IgstRateSetter.SetValue(ItemRatesGetter.GetRates(item), AmountCalculator.Round(ValueConverter.ToDecimal(RowReader.GetValue(row, EmbeddedResources.asa(18460))), ResourceHolder.are(9812)));
                    IgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(item), ValueConverter.ToDecimal(RowReader.GetValue(row, EmbeddedResources.asa(18469))));
                }
                List<decimal> totals = this.GetTaxTotals(rows,
                    ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(15534))),
                    ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(18489))),
                    ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(18378))), "");
                // Same two-entry cess test as the taxable builder, with its own index entries from
                // ResourceHolder.
                if (AmountCalculator.AreNotEqual(DecimalListAccess.GetAt(totals, ResourceHolder.are(9816)), decimal.Zero) &&
                    AmountCalculator.AreNotEqual(DecimalListAccess.GetAt(totals, ResourceHolder.are(9820)), decimal.Zero))
                {
                    CessRateSetter.SetValue(ItemRatesGetter.GetRates(item), DecimalListAccess.GetAt(totals, ResourceHolder.are(9824)));
                    CessAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(item), AmountCalculator.Multiply(DecimalListAccess.GetAt(totals, ResourceHolder.are(9828)), decimal.MinusOne));
                }
                SaleItemCountSetter.SetValue(item, ResourceHolder.are(9832));
                HsnSetter.SetValue(item, ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(15534))));
                SetRateLabels(item, row, rows);
                SaleItemListAccess.Add(items, item);
            }
            return items;
        }

        /// <summary>
        /// Sets the item's rate label for a row of its row set, the rows of a voucher type or of a
        /// bill: the taxable and the exempt items and the ledger items of a bill share this step.
        /// </summary>
        private static void SetRateLabels(SaleItemDetail item, DataRow row, DataRow[] rows)
        {
            // A row with a non-zero rate leaves the remark untouched, because both this block and
            // the test below require the rate to be zero. For a zero-rate row, the copied table is
            // filtered on the rate, and the match count decides the remark. With 3 rows of which 2
            // have a zero rate, the counts differ and the remark is set empty; with all 3 at zero,
            // the fixed label is set.
            if (AmountCalculator.AreEqual(ValueConverter.ToDecimal(RowReader.GetValue(row, EmbeddedResources.asa(18460))), decimal.Zero))
            {
                // CopyToDataTable throws on an empty sequence. It is safe to call here because
                // the row set holds this row.
                DataRow[] matches = RowSelector.SelectRows(rows.CopyToDataTable(), TextJoiner.Combine(EmbeddedResources.asa(39930), ValueConverter.ToDecimal(RowReader.GetValue(row, EmbeddedResources.asa(18460)))));
                // rows.Count() on the array equals rows.Length, so this comparison asks whether
                // every row in the set matched the zero-rate filter.
                if (rows.Count() != matches.Length)
                {
                    SaleRemarkSetter.SetValue(item, "");
                }
                else
                {
                    SaleRemarkSetter.SetValue(item, EmbeddedResources.asa(32451));
                }
            }
            // Then this flag tests the tax-class field against a fixed label and checks that a
            // second field converts to 0, for a row at that same zero amount. Either this flag
            // or the fallback test with both fields at 0 sets the second label in place of the
            // first.
            bool byStandardValue =
                AmountCalculator.AreEqual(ValueConverter.ToDecimal(RowReader.GetValue(row, EmbeddedResources.asa(18460))), decimal.Zero) &&
                StringEqualityCheck.AreEqual(TextHelper.Normalize(ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(13572)))), EmbeddedResources.asa(14915)) &&
                TextHelper.GetLength(ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(17986)))) == 0;
            // The fallback test needs the rate at zero and both the tax-class field and the second
            // field empty. A zero-rate row with both fields blank gets the label, while one whose
            // tax class is some other text does not.
            if (byStandardValue ||
                (AmountCalculator.AreEqual(ValueConverter.ToDecimal(RowReader.GetValue(row, EmbeddedResources.asa(18460))), decimal.Zero) &&
                 TextHelper.GetLength(ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(13572)))) == 0 &&
                 TextHelper.GetLength(ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(17986)))) == 0))
            {
                SaleRemarkSetter.SetValue(item, EmbeddedResources.asa(32470));
            }
        }

        /// <summary>
        /// Builds items in two passes for the voucher type. The first pass reads saleTable rows
        /// selected with a different leading filter fragment; the second reads a table of
        /// LedgerDataSet with that same filter. Amounts in both passes are sign-flipped, so a
        /// stored -1,000 becomes 1,000 on the item. seenIds and excludedIds are read in both passes
        /// to decide which rows are skipped.
        /// </summary>
        private List<SaleItemDetail> GetAdjustedSaleItems(string voucherType, ref GSTEntity.Tally.SaleRegister register)
        {
            var items = SaleItemListAccess.Create();
            var seenIds = CollectionFactory.CreateArrayList();
            var excludedIds = CollectionFactory.CreateArrayList();

            DataRow[] rows = RowSelector.SelectRows(this.saleTable, FilterBuilder.Combine(EmbeddedResources.asa(18592), voucherType, EmbeddedResources.asa(7799)));

            int index = ResourceHolder.are(9840);
            for (; index < rows.Length; index += ResourceHolder.are(9864))
            {
                DataRow row = rows[index];
                // A row whose id field is already in seenIds produces no item.
                if (CollectionReader.Contains(seenIds, ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(18625)))))
                {
                    continue;
                }
                // A zero in this field drops the row. The same field is later compared as text
                // with a label to decide whether the ledger is looked up.
                if (AmountCalculator.AreEqual(ValueConverter.ToDecimal(RowReader.GetValue(row, EmbeddedResources.asa(18683))), decimal.Zero))
                {
                    continue;
                }
                // lineIndex is reset from the same ResourceHolder entry on every row, so the
                // party-name test below gets the same outcome for each kept row.
                int lineIndex = ResourceHolder.are(9844);
                SaleItemDetail item = SaleItemListAccess.CreateItem();
                // The ledger starts as the row's own ledger field. When the text test below
                // matches, the ledger is looked up by id in a ledger table of LedgerDataSet, and
                // the first match's name field replaces it; with no match the row's value stays.
                LedgerSetter.SetValue(item, ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(18660))));
                if (StringEqualityCheck.AreEqual(ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(18683))), EmbeddedResources.asa(8417)))
                {
                    DataRow[] ledgerRows = RowSelector.SelectRows(TableSource.GetTable(DataSetTablesGetter.GetTables(this.LedgerDataSet), EmbeddedResources.asa(18692)),
                        FilterBuilder.Combine(EmbeddedResources.asa(18711), ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(18728))), EmbeddedResources.asa(7799)));
                    if (ledgerRows.Length != 0)
                    {
                        LedgerSetter.SetValue(item, ValueConverter.ToText(RowReader.GetValue(ledgerRows[ResourceHolder.are(9848)], EmbeddedResources.asa(17553))));
                    }
                }
                // Taxable and invoice value are the stored amount with its sign flipped, so -2,500
                // on the row gives 2,500. A zero then falls back to LineValueCalculator, as in the
                // other builders.
                TaxableValueSetter.SetValue(ItemAmountsGetter.GetAmounts(item), AmountCalculator.Multiply(ValueConverter.ToDecimal(RowReader.GetValue(row, EmbeddedResources.asa(18735))), decimal.MinusOne));
                InvoiceValueSetter.SetValue(ItemAmountsGetter.GetAmounts(item), AmountCalculator.Multiply(ValueConverter.ToDecimal(RowReader.GetValue(row, EmbeddedResources.asa(18735))), decimal.MinusOne));
                if (AmountCalculator.AreEqual(InvoiceValueReader.GetValue(ItemAmountsGetter.GetAmounts(item)), decimal.Zero))
                {
                    InvoiceValueSetter.SetValue(ItemAmountsGetter.GetAmounts(item), LineValueCalculator.Calculate(ItemAmountsGetter.GetAmounts(item)));
                }
                TotalValueSetter.SetValue(ItemAmountsGetter.GetAmounts(item), InvoiceValueReader.GetValue(ItemAmountsGetter.GetAmounts(item)));
                ItemNameSetter.SetValue(item, FilterBuilder.Combine(ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(18489))), EmbeddedResources.asa(18889), ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(18892)))));
                // The supply type is read from a different field than in the taxable builder,
                // though it is compared with the same label.
                if (StringEqualityCheck.AreEqual(TextHelper.Normalize(ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(18766)))), EmbeddedResources.asa(18128)))
                {
                    SupplyTypeSetter.SetValue(item, EmbeddedResources.asa(15591));
                    SaleItemTypeSetter.SetValue(item, EmbeddedResources.asa(8655));
                }
                else
                {
                    SupplyTypeSetter.SetValue(item, EmbeddedResources.asa(18422));
                    SaleItemTypeSetter.SetValue(item, EmbeddedResources.asa(15594));
                }
                // Here the tax type chooses between two branches only: the first two labels fill
                // Cgst and Sgst, and any other value, empty included, fills Igst. Cgst and Sgst
                // both take the same rate field and the same sign-flipped amount, with no
                // division.
                string typeField = TextHelper.ToUpper(ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(18795))));
                if (StringEqualityCheck.AreEqual(typeField, EmbeddedResources.asa(18442)) || StringEqualityCheck.AreEqual(typeField, EmbeddedResources.asa(18451)))
                {
                    CgstRateSetter.SetValue(ItemRatesGetter.GetRates(item), ValueConverter.ToDecimal(RowReader.GetValue(row, EmbeddedResources.asa(18832))));
                    CgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(item), AmountCalculator.Multiply(ValueConverter.ToDecimal(RowReader.GetValue(row, EmbeddedResources.asa(18843))), decimal.MinusOne));
                    SgstRateSetter.SetValue(ItemRatesGetter.GetRates(item), ValueConverter.ToDecimal(RowReader.GetValue(row, EmbeddedResources.asa(18832))));
                    SgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(item), AmountCalculator.Multiply(ValueConverter.ToDecimal(RowReader.GetValue(row, EmbeddedResources.asa(18843))), decimal.MinusOne));
                }
                else
                {
                    IgstRateSetter.SetValue(ItemRatesGetter.GetRates(item), ValueConverter.ToDecimal(RowReader.GetValue(row, EmbeddedResources.asa(18832))));
                    IgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(item), AmountCalculator.Multiply(ValueConverter.ToDecimal(RowReader.GetValue(row, EmbeddedResources.asa(18843))), decimal.MinusOne));
                }
                SaleItemCountSetter.SetValue(item, ResourceHolder.are(9852));
                HsnSetter.SetValue(item, ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(18864))));
                // When the test passes, the voucher's party name is set. If the tested field is
                // longer than a ResourceHolder length, the upper-cased tax class is used, with one
                // label mapped to another; otherwise a fixed label is used.
                if (lineIndex == ResourceHolder.are(9856))
                {
                    string taxClass = TextHelper.ToUpper(ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(13572))));
                    PartyNameSetter.SetValue(VoucherMasterGetter.GetVoucher(register),
                        TextHelper.GetLength(ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(17573)))) > ResourceHolder.are(9860)
                            ? (StringEqualityCheck.AreEqual(taxClass, EmbeddedResources.asa(17625)) ? EmbeddedResources.asa(17644) : taxClass)
                            : EmbeddedResources.asa(14915));
                }
                SaleItemListAccess.Add(items, item);
            }

            // The second pass reuses rows and index for a table of LedgerDataSet and keeps the
            // same voucher-type filter fragment as the first pass.
            rows = RowSelector.SelectRows(TableSource.GetTable(DataSetTablesGetter.GetTables(this.LedgerDataSet), EmbeddedResources.asa(32827)),
                FilterBuilder.Combine(EmbeddedResources.asa(18592), voucherType, EmbeddedResources.asa(7799)));
            index = ResourceHolder.are(9868);
            for (; index < rows.Length; index += ResourceHolder.are(9920))
            {
                DataRow row = rows[index];
                SaleItemDetail item = SaleItemListAccess.CreateItem();
                // The ledger id is read as a double and must lie inside an outer range whose
                // bounds come from ResourceHolder; ids outside that range are skipped.
                var ledgerCode = ValueConverter.ToDouble(RowReader.GetValue(row, EmbeddedResources.asa(31627)));
                if (ledgerCode < ResourceHolder.dqo(9872) || ledgerCode > ResourceHolder.dqo(9880))
                {
                    continue;
                }
                // Inside the outer range, an id outside the inner range or listed in excludedIds
                // is kept only when a flag field equals a fixed label and seenIds is empty. Such a
                // row first gets a count from its own ResourceHolder entry.
                if (ledgerCode < ResourceHolder.dqo(9888) || ledgerCode > ResourceHolder.dqo(9896) ||
                    CollectionReader.Contains(excludedIds, ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(31627)))))
                {
                    if (!StringEqualityCheck.AreEqual(ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(39941))), EmbeddedResources.asa(39958)))
                    {
                        continue;
                    }
                    if (CollectionReader.Count(seenIds) != 0)
                    {
                        continue;
                    }
                    SaleItemCountSetter.SetValue(item, ResourceHolder.are(9904));
                }
                // The ledger name comes from the first row of the ledger table with this id. With
                // no match, the new item's ledger is left as created.
                DataRow[] ledgerRows = RowSelector.SelectRows(TableSource.GetTable(DataSetTablesGetter.GetTables(this.LedgerDataSet), EmbeddedResources.asa(18692)),
                    FilterBuilder.Combine(EmbeddedResources.asa(18711), ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(31627))), EmbeddedResources.asa(7799)));
                if (ledgerRows.Length != 0)
                {
                    LedgerSetter.SetValue(item, ValueConverter.ToText(RowReader.GetValue(ledgerRows[ResourceHolder.are(9908)], EmbeddedResources.asa(17553))));
                }
                // These items always take the second pair of supply and item-type labels, and no
                // tax rate or amount is set on them. Only taxable, invoice and total value are
                // filled, starting from the sign-flipped amount.
                TaxableValueSetter.SetValue(ItemAmountsGetter.GetAmounts(item), AmountCalculator.Multiply(ValueConverter.ToDecimal(RowReader.GetValue(row, EmbeddedResources.asa(32842))), decimal.MinusOne));
                SupplyTypeSetter.SetValue(item, EmbeddedResources.asa(18422));
                SaleItemTypeSetter.SetValue(item, EmbeddedResources.asa(15594));
                InvoiceValueSetter.SetValue(ItemAmountsGetter.GetAmounts(item), AmountCalculator.Multiply(ValueConverter.ToDecimal(RowReader.GetValue(row, EmbeddedResources.asa(32842))), decimal.MinusOne));
                if (AmountCalculator.AreEqual(InvoiceValueReader.GetValue(ItemAmountsGetter.GetAmounts(item)), decimal.Zero))
                {
                    InvoiceValueSetter.SetValue(ItemAmountsGetter.GetAmounts(item), LineValueCalculator.Calculate(ItemAmountsGetter.GetAmounts(item)));
                }
                TotalValueSetter.SetValue(ItemAmountsGetter.GetAmounts(item), InvoiceValueReader.GetValue(ItemAmountsGetter.GetAmounts(item)));
                SaleItemCountSetter.SetValue(item, ResourceHolder.are(9912));
                // When the flag field equals the label and seenIds is empty, the voucher's party
                // name and narration are both set to the same fixed label, and the item count
                // takes yet another ResourceHolder value.
                if (StringEqualityCheck.AreEqual(ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(39941))), EmbeddedResources.asa(39958)) &&
                    CollectionReader.Count(seenIds) == 0)
                {
                    PartyNameSetter.SetValue(VoucherMasterGetter.GetVoucher(register), EmbeddedResources.asa(14915));
                    VoucherNarrationSetter.SetNarration(VoucherMasterGetter.GetVoucher(register), EmbeddedResources.asa(14915));
                    SaleItemCountSetter.SetValue(item, ResourceHolder.are(9916));
                }
                SaleItemListAccess.Add(items, item);
            }

            return items;
        }

        /// <summary>
        /// Copies ready tax figures from saleTable rows selected with a third filter fragment.
        /// Every rate and amount is read from its own column without sign change, division or
        /// rounding. The taxable value is taken from the invoice value after its zero fallback.
        /// partyTable serves two lookups that write the voucher master's party name and narration,
        /// and partyName and narration keep the last values found across rows.
        /// </summary>
        private List<SaleItemDetail> GetSaleItemsFromTable(string voucherType, DataTable partyTable, ref GSTEntity.Tally.SaleRegister register)
        {
            var items = SaleItemListAccess.Create();
            string narration = string.Empty;
            string partyName = string.Empty;
            DataRow[] rows = RowSelector.SelectRows(this.saleTable, FilterBuilder.Combine(EmbeddedResources.asa(39973), voucherType, EmbeddedResources.asa(7799)));
            for (int index = ResourceHolder.are(9924); index < rows.Length; index += ResourceHolder.are(9948))
            {
                DataRow row = rows[index];
                int lineIndex = ResourceHolder.are(9928);
                SaleItemDetail item = SaleItemListAccess.CreateItem();
                LedgerSetter.SetValue(item, ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(19258))));
                // Total value is read from its own field before the invoice value is set, so
                // unlike in the other builders it never picks up the fallback figure.
                TotalValueSetter.SetValue(ItemAmountsGetter.GetAmounts(item), ValueConverter.ToDecimal(RowReader.GetValue(row, EmbeddedResources.asa(20355))));
                InvoiceValueSetter.SetValue(ItemAmountsGetter.GetAmounts(item), ValueConverter.ToDecimal(RowReader.GetValue(row, EmbeddedResources.asa(18922))));
                if (AmountCalculator.AreEqual(InvoiceValueReader.GetValue(ItemAmountsGetter.GetAmounts(item)), decimal.Zero))
                {
                    InvoiceValueSetter.SetValue(ItemAmountsGetter.GetAmounts(item), LineValueCalculator.Calculate(ItemAmountsGetter.GetAmounts(item)));
                }
                // Taxable value is set after the fallback, so a zero invoice field gives both
                // values the calculated figure.
                TaxableValueSetter.SetValue(ItemAmountsGetter.GetAmounts(item), InvoiceValueReader.GetValue(ItemAmountsGetter.GetAmounts(item)));
                ItemNameSetter.SetValue(item, FilterBuilder.Combine(ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(19951))), EmbeddedResources.asa(18889), ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(18892)))));
                // Supply type is copied as text from the row. The item type is chosen by comparing
                // it with one label, so any other value, empty included, gives the second item
                // type.
                SupplyTypeSetter.SetValue(item, ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(19071))));
                // The remark comes straight from a row field; SetRateLabels is not used here.
                SaleRemarkSetter.SetValue(item, ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(39992))));
                if (StringEqualityCheck.AreEqual(SaleSupplyTypeReader.GetValue(item), EmbeddedResources.asa(15591)))
                {
                    SaleItemTypeSetter.SetValue(item, EmbeddedResources.asa(8655));
                }
                else
                {
                    SaleItemTypeSetter.SetValue(item, EmbeddedResources.asa(15594));
                }
                CgstRateSetter.SetValue(ItemRatesGetter.GetRates(item), ValueConverter.ToDecimal(RowReader.GetValue(row, EmbeddedResources.asa(18947))));
                CgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(item), ValueConverter.ToDecimal(RowReader.GetValue(row, EmbeddedResources.asa(18960))));
                SgstRateSetter.SetValue(ItemRatesGetter.GetRates(item), ValueConverter.ToDecimal(RowReader.GetValue(row, EmbeddedResources.asa(18977))));
                SgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(item), ValueConverter.ToDecimal(RowReader.GetValue(row, EmbeddedResources.asa(18990))));
                IgstRateSetter.SetValue(ItemRatesGetter.GetRates(item), ValueConverter.ToDecimal(RowReader.GetValue(row, EmbeddedResources.asa(19007))));
                IgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(item), ValueConverter.ToDecimal(RowReader.GetValue(row, EmbeddedResources.asa(19020))));
                CessRateSetter.SetValue(ItemRatesGetter.GetRates(item), ValueConverter.ToDecimal(RowReader.GetValue(row, EmbeddedResources.asa(19037))));
                CessAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(item), ValueConverter.ToDecimal(RowReader.GetValue(row, EmbeddedResources.asa(40013))));
                SaleItemCountSetter.SetValue(item, ResourceHolder.are(9932));
                HsnSetter.SetValue(item, ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(32583))));
                // partyTable is filtered on a normalized key field of the row. When rows match,
                // the first one's name field becomes the voucher's party name.
                if (lineIndex == ResourceHolder.are(9936))
                {
                    DataRow[] partyRows = RowSelector.SelectRows(partyTable,
                        FilterBuilder.Combine(EmbeddedResources.asa(19313), TextHelper.Normalize(ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(40032)))), EmbeddedResources.asa(7799)));
                    // When no row matches, partyName keeps any value from an earlier row, but the
                    // voucher's party name is not written.
                    if (partyRows.Length != 0)
                    {
                        partyName = ValueConverter.ToText(RowReader.GetValue(partyRows[ResourceHolder.are(9940)], EmbeddedResources.asa(19332)));
                        PartyNameSetter.SetValue(VoucherMasterGetter.GetVoucher(register), partyName);
                    }
                }
                // While the voucher master has no party name, each row writes the voucher number,
                // party GSTIN, state and reference from its own fields. The check repeats on later
                // rows until a party name is set.
                if (TextHelper.IsEmpty(PartyNameGetter.GetPartyName(VoucherMasterGetter.GetVoucher(register))))
                {
                    SaleVoucherNumberSetter.SetValue(VoucherMasterGetter.GetVoucher(register), ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(40041))));
                    PartyGstinSetter.SetValue(VoucherMasterGetter.GetVoucher(register), ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(15626))));
                    // The second lookup uses the row's name field, normalized, as the key. When it
                    // matches, the first match's name field becomes the narration.
                    DataRow[] narrationRows = RowSelector.SelectRows(partyTable,
                        FilterBuilder.Combine(EmbeddedResources.asa(19313), TextHelper.Normalize(ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(19332)))), EmbeddedResources.asa(7799)));
                    if (narrationRows.Length != 0)
                    {
                        narration = ValueConverter.ToText(RowReader.GetValue(narrationRows[ResourceHolder.are(9944)], EmbeddedResources.asa(19332)));
                        VoucherNarrationSetter.SetNarration(VoucherMasterGetter.GetVoucher(register), narration);
                    }
                    SaleStateSetter.SetValue(VoucherMasterGetter.GetVoucher(register), ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(40060))));
                    SaleStateSetter.SetValue(VoucherMasterGetter.GetVoucher(register), ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(40083))));
                    SaleReferenceSetter.SetValue(VoucherMasterGetter.GetVoucher(register), ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(40106))));
                }
                SaleItemListAccess.Add(items, item);
            }
            return items;
        }

        /// <summary>
        /// Builds items from saleTable rows selected with a fourth filter fragment. Every item gets
        /// the first supply-type and item-type label pair, and no remark is set. This builder
        /// neither reads nor writes register.
        /// </summary>
        private List<SaleItemDetail> GetSimpleSaleItems(string voucherType, ref GSTEntity.Tally.SaleRegister register)
        {
            var items = SaleItemListAccess.Create();
            DataRow[] rows = RowSelector.SelectRows(this.saleTable, FilterBuilder.Combine(EmbeddedResources.asa(20129), voucherType, EmbeddedResources.asa(7799)));
            for (int index = ResourceHolder.are(9952); index < rows.Length; index += ResourceHolder.are(9960))
            {
                DataRow row = rows[index];
                SaleItemDetail item = SaleItemListAccess.CreateItem();
                LedgerSetter.SetValue(item, ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(20205))));
                // Taxable and invoice value are the sign-flipped amount; a zero falls back to
                // LineValueCalculator.
                TaxableValueSetter.SetValue(ItemAmountsGetter.GetAmounts(item), AmountCalculator.Multiply(ValueConverter.ToDecimal(RowReader.GetValue(row, EmbeddedResources.asa(18735))), decimal.MinusOne));
                InvoiceValueSetter.SetValue(ItemAmountsGetter.GetAmounts(item), AmountCalculator.Multiply(ValueConverter.ToDecimal(RowReader.GetValue(row, EmbeddedResources.asa(18735))), decimal.MinusOne));
                if (AmountCalculator.AreEqual(InvoiceValueReader.GetValue(ItemAmountsGetter.GetAmounts(item)), decimal.Zero))
                {
                    InvoiceValueSetter.SetValue(ItemAmountsGetter.GetAmounts(item), LineValueCalculator.Calculate(ItemAmountsGetter.GetAmounts(item)));
                }
                TotalValueSetter.SetValue(ItemAmountsGetter.GetAmounts(item), InvoiceValueReader.GetValue(ItemAmountsGetter.GetAmounts(item)));
                // The second part of the item name comes from a different field than in the other
                // builders.
                ItemNameSetter.SetValue(item, FilterBuilder.Combine(ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(18489))), EmbeddedResources.asa(18889), ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(40123)))));
                SupplyTypeSetter.SetValue(item, EmbeddedResources.asa(15591));
                SaleItemTypeSetter.SetValue(item, EmbeddedResources.asa(8655));
                // A Cgst rate above zero picks the Cgst/Sgst branch, with the Sgst rate read from
                // its own field. A rate of zero or below picks Igst, so a row with a zero Cgst
                // rate is filled as Igst even if its Igst fields are zero. Rates keep their sign,
                // and only the amounts are negated: -90 becomes 90.
                if (AmountCalculator.IsAbove(ValueConverter.ToDecimal(RowReader.GetValue(row, EmbeddedResources.asa(20222))), decimal.Zero))
                {
                    CgstRateSetter.SetValue(ItemRatesGetter.GetRates(item), ValueConverter.ToDecimal(RowReader.GetValue(row, EmbeddedResources.asa(20222))));
                    CgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(item), AmountCalculator.Multiply(ValueConverter.ToDecimal(RowReader.GetValue(row, EmbeddedResources.asa(20248))), decimal.MinusOne));
                    SgstRateSetter.SetValue(ItemRatesGetter.GetRates(item), ValueConverter.ToDecimal(RowReader.GetValue(row, EmbeddedResources.asa(20235))));
                    SgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(item), AmountCalculator.Multiply(ValueConverter.ToDecimal(RowReader.GetValue(row, EmbeddedResources.asa(20271))), decimal.MinusOne));
                }
                else
                {
                    IgstRateSetter.SetValue(ItemRatesGetter.GetRates(item), ValueConverter.ToDecimal(RowReader.GetValue(row, EmbeddedResources.asa(20294))));
                    IgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(item), AmountCalculator.Multiply(ValueConverter.ToDecimal(RowReader.GetValue(row, EmbeddedResources.asa(20307))), decimal.MinusOne));
                }
                SaleItemCountSetter.SetValue(item, ResourceHolder.are(9956));
                HsnSetter.SetValue(item, ValueConverter.ToText(RowReader.GetValue(row, EmbeddedResources.asa(18864))));
                SaleItemListAccess.Add(items, item);
            }
            return items;
        }
    }
}
