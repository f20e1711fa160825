/*
 * Turns the source rows of one sale bill into a list of SaleItemDetail entries, with one builder
 * method for each layout the rows can come in. Each builder picks the rows for the given bill
 * number from saleTable or a LedgerDataSet table through a filter made by FilterBuilder.Combine,
 * creates an item for each row it accepts, fills the amounts, supply and item type, tax figures
 * and HSN the row carries, and appends the item to the returned list. Some layouts store amounts
 * with the opposite sign, so those builders pass them through AmountCalculator.Multiply with
 * decimal.MinusOne. Besides the list, the builders write party name, GSTIN, narration and similar
 * header fields onto the voucher master of the SaleRegister passed by ref, so a later row can
 * overwrite what an earlier row set. GetTaxTotals supports BuildSaleItemsFromLedger by finding a
 * companion row that supplies cess figures.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using GSTEntity.Tally;
using Support;

namespace TBUtility.Tally
{
    public partial class SaleRegister : TallyBase
    {
        /// <summary>
        /// Builds items in two passes that append to one list: first from saleTable rows for the
        /// bill, then from ledger rows in a LedgerDataSet table selected with the same filter
        /// prefix and bill number. Both passes flip amount signs and update the voucher master of
        /// ObjSaleRegister as a side effect, so the caller must hold the register before calling.
        /// </summary>
        private List<SaleItemDetail> BuildSaleItems(string vendorbilnumber, ref GSTEntity.Tally.SaleRegister ObjSaleRegister)
        {
            List<SaleItemDetail> lstItemDetail = SaleItemListAccess.Create();
            // arrUnderName is checked in both passes: a row whose name text is in it is skipped in
            // the first pass, and when it holds anything the special ledger rows of the second
            // pass are skipped. arrlstGrpNameLedgers pulls ledger rows that fall inside the inner
            // range into that special handling.
            ArrayList arrUnderName = CollectionFactory.CreateArrayList();
            ArrayList arrlstGrpNameLedgers = CollectionFactory.CreateArrayList();

            // The filter is built from a prefix resource, the bill number and the closing resource
            // 7799, so the bill number is inserted directly into the DataTable select expression.
            DataRow[] rowSRDetail = RowSelector.SelectRows(saleTable, FilterBuilder.Combine(EmbeddedResources.GetString(18592), vendorbilnumber, EmbeddedResources.GetString(7799)));
            int inx = ResourceHolder.GetInt(9964);
            // The loop's start index and step both come from ResourceHolder rather than literals,
            // so the rows visited depend on those stored values.
            for (; inx < rowSRDetail.Length; inx += ResourceHolder.GetInt(9988))
            {
                DataRow rowSRDetailInx = rowSRDetail[inx];
                if (!CollectionReader.Contains(arrUnderName, ValueConverter.ToText(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(18625)))))
                {
                    // A row whose column 18683 converts to zero produces no item at all, so
                    // zero-value lines never reach the list or the voucher fields set further
                    // down.
                    if (!AmountCalculator.AreEqual(ValueConverter.ToDecimal(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(18683))), decimal.Zero))
                    {
                        int itemIndex = ResourceHolder.GetInt(9968);
                        SaleItemDetail objSaleItemDetail = SaleItemListAccess.CreateItem();
                        // The ledger starts out as the row's own column 18660; the block below
                        // replaces it only for rows whose column 18683 text matches resource 8417
                        // and whose group lookup finds a row.
                        LedgerSetter.SetValue(objSaleItemDetail, ValueConverter.ToText(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(18660))));
                        if (StringEqualityCheck.AreEqual(ValueConverter.ToText(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(18683))), EmbeddedResources.GetString(8417)))
                        {
                            // Looks up the ledger-group table 18692 in LedgerDataSet by the row's
                            // column 18728; if nothing matches, the ledger set just above is kept.
                            DataRow[] rowGroup = RowSelector.SelectRows(TableSource.GetTable(DataSetTablesGetter.GetTables(LedgerDataSet), EmbeddedResources.GetString(18692)), FilterBuilder.Combine(EmbeddedResources.GetString(18711), ValueConverter.ToText(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(18728))), EmbeddedResources.GetString(7799)));
                            if (rowGroup.Length != 0)
                            {
                                LedgerSetter.SetValue(objSaleItemDetail, ValueConverter.ToText(RowReader.GetValue(rowGroup[ResourceHolder.GetInt(9972)], EmbeddedResources.GetString(17553))));
                            }
                        }

                        // Taxable and invoice value are both read from column 18735 and negated,
                        // so a stored -1180.00 becomes 1180.00 on both fields.
                        TaxableValueSetter.SetValue(ItemAmountsGetter.GetAmounts(objSaleItemDetail), AmountCalculator.Multiply(ValueConverter.ToDecimal(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(18735))), decimal.MinusOne));
                        InvoiceValueSetter.SetValue(ItemAmountsGetter.GetAmounts(objSaleItemDetail), AmountCalculator.Multiply(ValueConverter.ToDecimal(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(18735))), decimal.MinusOne));
                        // Because invoice and taxable value come from the same column, this
                        // fallback only fires when that column is zero.
                        // LineValueCalculator.Calculate is called before any tax rate or amount is
                        // set on this item, so moving it below the tax block would change what it
                        // receives.
                        if (AmountCalculator.AreEqual(InvoiceValueReader.GetValue(ItemAmountsGetter.GetAmounts(objSaleItemDetail)), decimal.Zero))
                        {
                            InvoiceValueSetter.SetValue(ItemAmountsGetter.GetAmounts(objSaleItemDetail), LineValueCalculator.Calculate(ItemAmountsGetter.GetAmounts(objSaleItemDetail)));
                        }
                        // Total value copies the invoice value after the fallback, so it always
                        // equals the final invoice value of the item.
                        TotalValueSetter.SetValue(ItemAmountsGetter.GetAmounts(objSaleItemDetail), InvoiceValueReader.GetValue(ItemAmountsGetter.GetAmounts(objSaleItemDetail)));
                        ItemNameSetter.SetValue(objSaleItemDetail, ValueConverter.ToText(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(18489))));

                        // The normalised column 18766 picks one of two fixed pairs of supply type
                        // and item type; BuildSaleItemsFromLedger and BuildSaleItemsByAmount use
                        // the same pairs with the same comparison resource 18128.
                        if (StringEqualityCheck.AreEqual(TextHelper.Normalize(ValueConverter.ToText(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(18766)))), EmbeddedResources.GetString(18128)))
                        {
                            SupplyTypeSetter.SetValue(objSaleItemDetail, EmbeddedResources.GetString(15591));
                            SaleItemTypeSetter.SetValue(objSaleItemDetail, EmbeddedResources.GetString(8655));
                        }
                        else
                        {
                            SupplyTypeSetter.SetValue(objSaleItemDetail, EmbeddedResources.GetString(18422));
                            SaleItemTypeSetter.SetValue(objSaleItemDetail, EmbeddedResources.GetString(15594));
                        }

                        // Tax types 18442 or 18451 (after upper-casing) give CGST and SGST;
                        // anything else gives IGST. Both CGST and SGST take the same rate column
                        // 18832 and the same negated amount column 18843, so a row with -90 yields
                        // 90 on each, not 45.
                        if (StringEqualityCheck.AreEqual(TextHelper.ToUpper(ValueConverter.ToText(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(18795)))), EmbeddedResources.GetString(18442)) ||
                            StringEqualityCheck.AreEqual(TextHelper.ToUpper(ValueConverter.ToText(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(18795)))), EmbeddedResources.GetString(18451)))
                        {
                            CgstRateSetter.SetValue(ItemRatesGetter.GetRates(objSaleItemDetail), ValueConverter.ToDecimal(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(18832))));
                            CgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(objSaleItemDetail), AmountCalculator.Multiply(ValueConverter.ToDecimal(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(18843))), decimal.MinusOne));
                            SgstRateSetter.SetValue(ItemRatesGetter.GetRates(objSaleItemDetail), ValueConverter.ToDecimal(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(18832))));
                            SgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(objSaleItemDetail), AmountCalculator.Multiply(ValueConverter.ToDecimal(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(18843))), decimal.MinusOne));
                        }
                        else
                        {
                            IgstRateSetter.SetValue(ItemRatesGetter.GetRates(objSaleItemDetail), ValueConverter.ToDecimal(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(18832))));
                            IgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(objSaleItemDetail), AmountCalculator.Multiply(ValueConverter.ToDecimal(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(18843))), decimal.MinusOne));
                        }

                        // The item count is a stored resource value, not a count of rows.
                        SaleItemCountSetter.SetValue(objSaleItemDetail, ResourceHolder.GetInt(9976));
                        HsnSetter.SetValue(objSaleItemDetail, ValueConverter.ToText(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(18864))));
                        // The party GSTIN is written onto the shared voucher for every item added,
                        // so the value from the last accepted row is what remains.
                        PartyGstinSetter.SetValue(VoucherMasterGetter.GetVoucher(ObjSaleRegister), ValueConverter.ToText(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(17986))));
                        if (itemIndex == ResourceHolder.GetInt(9980))
                        {
                            // When column 17573 is longer than the stored length limit, the party
                            // name is the upper-cased column 13572, except that the text in
                            // resource 17625 is replaced by resource 17644; otherwise the fixed
                            // name in resource 14915 is used.
                            PartyNameSetter.SetValue(VoucherMasterGetter.GetVoucher(ObjSaleRegister),
                                TextHelper.GetLength(ValueConverter.ToText(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(17573)))) > ResourceHolder.GetInt(9984)
                                    ? (StringEqualityCheck.AreEqual(TextHelper.ToUpper(ValueConverter.ToText(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(13572)))), EmbeddedResources.GetString(17625))
                                        ? EmbeddedResources.GetString(17644)
                                        : TextHelper.ToUpper(ValueConverter.ToText(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(13572)))))
                                    : EmbeddedResources.GetString(14915));
                        }

                        SaleItemListAccess.Add(lstItemDetail, objSaleItemDetail);
                    }
                }
            }

            // The second pass reuses rowSRDetail and inx, now reading the LedgerDataSet table
            // 32827 with the same bill filter as the first pass.
            rowSRDetail = RowSelector.SelectRows(TableSource.GetTable(DataSetTablesGetter.GetTables(LedgerDataSet), EmbeddedResources.GetString(32827)), FilterBuilder.Combine(EmbeddedResources.GetString(18592), vendorbilnumber, EmbeddedResources.GetString(7799)));
            inx = ResourceHolder.GetInt(9992);
            for (; inx < rowSRDetail.Length; inx += ResourceHolder.GetInt(10044))
            {
                DataRow rowLedger = rowSRDetail[inx];
                // The item is created before the range checks, so rows that fail them leave an
                // unused object behind and add nothing to the list.
                SaleItemDetail objLedgerItem = SaleItemListAccess.CreateItem();
                // The ledger value in column 31627 is read here as a decimal for the range tests,
                // and the same column is read as text for the arrlstGrpNameLedgers check and the
                // group lookup below.
                decimal accountValue = ValueConverter.ToDecimal(RowReader.GetValue(rowLedger, EmbeddedResources.GetString(31627)));
                // Only values within the outer range from resources 9996 and 10004 are considered;
                // everything outside it is skipped.
                if (accountValue >= ResourceHolder.GetDecimal(9996) && accountValue <= ResourceHolder.GetDecimal(10004))
                {
                    // Values outside the inner range 10012 to 10020, or whose text is in
                    // arrlstGrpNameLedgers, are kept only when column 39941 matches resource 32470
                    // and arrUnderName is empty; inner-range values that are not in the list pass
                    // straight through.
                    if (accountValue < ResourceHolder.GetDecimal(10012) || accountValue > ResourceHolder.GetDecimal(10020) ||
                        CollectionReader.Contains(arrlstGrpNameLedgers, ValueConverter.ToText(RowReader.GetValue(rowLedger, EmbeddedResources.GetString(31627)))))
                    {
                        if (!StringEqualityCheck.AreEqual(ValueConverter.ToText(RowReader.GetValue(rowLedger, EmbeddedResources.GetString(39941))), EmbeddedResources.GetString(32470)))
                        {
                            continue;
                        }
                        if (CollectionReader.Count(arrUnderName) != 0)
                        {
                            continue;
                        }
                        SaleItemCountSetter.SetValue(objLedgerItem, ResourceHolder.GetInt(10028));
                    }

                    // Same group lookup as in the first pass; without a match the ledger field
                    // keeps whatever CreateItem gave it.
                    DataRow[] rowGroup = RowSelector.SelectRows(TableSource.GetTable(DataSetTablesGetter.GetTables(LedgerDataSet), EmbeddedResources.GetString(18692)), FilterBuilder.Combine(EmbeddedResources.GetString(18711), ValueConverter.ToText(RowReader.GetValue(rowLedger, EmbeddedResources.GetString(31627))), EmbeddedResources.GetString(7799)));
                    if (rowGroup.Length != 0)
                    {
                        LedgerSetter.SetValue(objLedgerItem, ValueConverter.ToText(RowReader.GetValue(rowGroup[ResourceHolder.GetInt(10032)], EmbeddedResources.GetString(17553))));
                    }
                    // Ledger items take their amount from column 32842, negated, and always get
                    // the fixed supply and item type pair from the first pass's else branch.
                    TaxableValueSetter.SetValue(ItemAmountsGetter.GetAmounts(objLedgerItem), AmountCalculator.Multiply(ValueConverter.ToDecimal(RowReader.GetValue(rowLedger, EmbeddedResources.GetString(32842))), decimal.MinusOne));
                    SupplyTypeSetter.SetValue(objLedgerItem, EmbeddedResources.GetString(18422));
                    SaleItemTypeSetter.SetValue(objLedgerItem, EmbeddedResources.GetString(15594));
                    InvoiceValueSetter.SetValue(ItemAmountsGetter.GetAmounts(objLedgerItem), AmountCalculator.Multiply(ValueConverter.ToDecimal(RowReader.GetValue(rowLedger, EmbeddedResources.GetString(32842))), decimal.MinusOne));
                    // As in the first pass, the invoice falls back to
                    // LineValueCalculator.Calculate only when the negated amount is zero.
                    if (AmountCalculator.AreEqual(InvoiceValueReader.GetValue(ItemAmountsGetter.GetAmounts(objLedgerItem)), decimal.Zero))
                    {
                        InvoiceValueSetter.SetValue(ItemAmountsGetter.GetAmounts(objLedgerItem), LineValueCalculator.Calculate(ItemAmountsGetter.GetAmounts(objLedgerItem)));
                    }
                    TotalValueSetter.SetValue(ItemAmountsGetter.GetAmounts(objLedgerItem), InvoiceValueReader.GetValue(ItemAmountsGetter.GetAmounts(objLedgerItem)));
                    SaleItemCountSetter.SetValue(objLedgerItem, ResourceHolder.GetInt(10036));
                    // A ledger row marked with resource 32470 in column 39941 resets the voucher's
                    // party name and narration to resource 14915 when arrUnderName is empty,
                    // overwriting any party name the first pass set.
                    if (StringEqualityCheck.AreEqual(ValueConverter.ToText(RowReader.GetValue(rowLedger, EmbeddedResources.GetString(39941))), EmbeddedResources.GetString(32470)))
                    {
                        if (CollectionReader.Count(arrUnderName) == 0)
                        {
                            PartyNameSetter.SetValue(VoucherMasterGetter.GetVoucher(ObjSaleRegister), EmbeddedResources.GetString(14915));
                            VoucherNarrationSetter.SetNarration(VoucherMasterGetter.GetVoucher(ObjSaleRegister), EmbeddedResources.GetString(14915));
                            SaleItemCountSetter.SetValue(objLedgerItem, ResourceHolder.GetInt(10040));
                        }
                    }
                    SaleItemListAccess.Add(lstItemDetail, objLedgerItem);
                }
            }
            return lstItemDetail;
        }

        /// <summary>
        /// Builds one item per saleTable row for the bill from a layout that already holds the
        /// final signs and separate columns for every tax, so nothing is negated here. It also
        /// fills the voucher's party name and, while that stays empty, the voucher number, GSTIN,
        /// narration and address.
        /// </summary>
        private List<SaleItemDetail> BuildSaleItemsByVoucher(string vendorbilnumber, ref GSTEntity.Tally.SaleRegister ObjSaleRegister)
        {
            List<SaleItemDetail> lstItemDetail = SaleItemListAccess.Create();
            ArrayList arrUnderName = CollectionFactory.CreateArrayList();

            // The bill is matched through the filter prefix 32659, which differs from the one used
            // by BuildSaleItems.
            DataRow[] rowSRDetailSale = RowSelector.SelectRows(saleTable, FilterBuilder.Combine(EmbeddedResources.GetString(32659), vendorbilnumber, EmbeddedResources.GetString(7799)));
            for (int inx = ResourceHolder.GetInt(10048); inx < rowSRDetailSale.Length; inx += ResourceHolder.GetInt(10064))
            {
                DataRow rowSRDetailSaleInx = rowSRDetailSale[inx];
                if (!CollectionReader.Contains(arrUnderName, ValueConverter.ToText(RowReader.GetValue(rowSRDetailSaleInx, EmbeddedResources.GetString(20330)))))
                {
                    int itemIndex = ResourceHolder.GetInt(10052);
                    SaleItemDetail objSaleItemDetail = SaleItemListAccess.CreateItem();
                    LedgerSetter.SetValue(objSaleItemDetail, ValueConverter.ToText(RowReader.GetValue(rowSRDetailSaleInx, EmbeddedResources.GetString(19258))));
                    // Taxable and invoice value come from separate columns here; the invoice only
                    // falls back to LineValueCalculator.Calculate when its own column is zero.
                    TaxableValueSetter.SetValue(ItemAmountsGetter.GetAmounts(objSaleItemDetail), ValueConverter.ToDecimal(RowReader.GetValue(rowSRDetailSaleInx, EmbeddedResources.GetString(20355))));
                    InvoiceValueSetter.SetValue(ItemAmountsGetter.GetAmounts(objSaleItemDetail), ValueConverter.ToDecimal(RowReader.GetValue(rowSRDetailSaleInx, EmbeddedResources.GetString(18922))));
                    if (AmountCalculator.AreEqual(InvoiceValueReader.GetValue(ItemAmountsGetter.GetAmounts(objSaleItemDetail)), decimal.Zero))
                    {
                        InvoiceValueSetter.SetValue(ItemAmountsGetter.GetAmounts(objSaleItemDetail), LineValueCalculator.Calculate(ItemAmountsGetter.GetAmounts(objSaleItemDetail)));
                    }
                    TotalValueSetter.SetValue(ItemAmountsGetter.GetAmounts(objSaleItemDetail), InvoiceValueReader.GetValue(ItemAmountsGetter.GetAmounts(objSaleItemDetail)));
                    ItemNameSetter.SetValue(objSaleItemDetail, ValueConverter.ToText(RowReader.GetValue(rowSRDetailSaleInx, EmbeddedResources.GetString(18489))));
                    // The supply type is copied from the row, and the item type is derived from
                    // it: resource 15591 maps to 8655, any other value to 15594, the same pairing
                    // BuildSaleItems hard-codes.
                    SupplyTypeSetter.SetValue(objSaleItemDetail, ValueConverter.ToText(RowReader.GetValue(rowSRDetailSaleInx, EmbeddedResources.GetString(15574))));
                    SaleRemarkSetter.SetValue(objSaleItemDetail, ValueConverter.ToText(RowReader.GetValue(rowSRDetailSaleInx, EmbeddedResources.GetString(19292))));
                    if (StringEqualityCheck.AreEqual(SaleSupplyTypeReader.GetValue(objSaleItemDetail), EmbeddedResources.GetString(15591)))
                    {
                        SaleItemTypeSetter.SetValue(objSaleItemDetail, EmbeddedResources.GetString(8655));
                    }
                    else
                    {
                        SaleItemTypeSetter.SetValue(objSaleItemDetail, EmbeddedResources.GetString(15594));
                    }
                    // CGST, SGST and IGST rates and amounts each come from their own column, so a
                    // row can carry any mix of them without branching.
                    CgstRateSetter.SetValue(ItemRatesGetter.GetRates(objSaleItemDetail), ValueConverter.ToDecimal(RowReader.GetValue(rowSRDetailSaleInx, EmbeddedResources.GetString(13640))));
                    CgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(objSaleItemDetail), ValueConverter.ToDecimal(RowReader.GetValue(rowSRDetailSaleInx, EmbeddedResources.GetString(13657))));
                    SgstRateSetter.SetValue(ItemRatesGetter.GetRates(objSaleItemDetail), ValueConverter.ToDecimal(RowReader.GetValue(rowSRDetailSaleInx, EmbeddedResources.GetString(13676))));
                    SgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(objSaleItemDetail), ValueConverter.ToDecimal(RowReader.GetValue(rowSRDetailSaleInx, EmbeddedResources.GetString(13693))));
                    IgstRateSetter.SetValue(ItemRatesGetter.GetRates(objSaleItemDetail), ValueConverter.ToDecimal(RowReader.GetValue(rowSRDetailSaleInx, EmbeddedResources.GetString(13604))));
                    IgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(objSaleItemDetail), ValueConverter.ToDecimal(RowReader.GetValue(rowSRDetailSaleInx, EmbeddedResources.GetString(13621))));
                    SaleItemCountSetter.SetValue(objSaleItemDetail, ResourceHolder.GetInt(10056));
                    HsnSetter.SetValue(objSaleItemDetail, ValueConverter.ToText(RowReader.GetValue(rowSRDetailSaleInx, EmbeddedResources.GetString(32725))));
                    if (itemIndex == ResourceHolder.GetInt(10060))
                    {
                        PartyNameSetter.SetValue(VoucherMasterGetter.GetVoucher(ObjSaleRegister), ValueConverter.ToText(RowReader.GetValue(rowSRDetailSaleInx, EmbeddedResources.GetString(13572))));
                    }
                    // The voucher header fields are filled only while the party name is empty,
                    // which is checked after the party name may have been set just above; once a
                    // non-empty name is present, later rows leave these fields alone.
                    if (TextHelper.IsEmpty(PartyNameGetter.GetPartyName(VoucherMasterGetter.GetVoucher(ObjSaleRegister))))
                    {
                        SaleVoucherNumberSetter.SetValue(VoucherMasterGetter.GetVoucher(ObjSaleRegister), ValueConverter.ToText(RowReader.GetValue(rowSRDetailSaleInx, EmbeddedResources.GetString(15607))));
                        PartyGstinSetter.SetValue(VoucherMasterGetter.GetVoucher(ObjSaleRegister), ValueConverter.ToText(RowReader.GetValue(rowSRDetailSaleInx, EmbeddedResources.GetString(15626))));
                        VoucherNarrationSetter.SetNarration(VoucherMasterGetter.GetVoucher(ObjSaleRegister), ValueConverter.ToText(RowReader.GetValue(rowSRDetailSaleInx, EmbeddedResources.GetString(15647))));
                        // The address joins columns 15668 and 19396 with the separator in resource
                        // 15685.
                        SaleAddressSetter.SetValue(VoucherMasterGetter.GetVoucher(ObjSaleRegister), TextJoiner.Combine(RowReader.GetValue(rowSRDetailSaleInx, EmbeddedResources.GetString(15668)), EmbeddedResources.GetString(15685), RowReader.GetValue(rowSRDetailSaleInx, EmbeddedResources.GetString(19396))));
                    }
                    SaleItemListAccess.Add(lstItemDetail, objSaleItemDetail);
                }
            }
            return lstItemDetail;
        }

        /// <summary>
        /// Like BuildSaleItemsByVoucher, but with no exclusion list, so every selected row yields
        /// an item. The party name and narration are not copied from the row; they are looked up by
        /// name in dtSalesAcctHierarchy, and a name with no match there leaves the voucher field
        /// unchanged.
        /// </summary>
        private List<SaleItemDetail> BuildSaleItemsWithTable(string vendorbilnumber, DataTable dtSalesAcctHierarchy, ref GSTEntity.Tally.SaleRegister ObjSaleRegister)
        {
            List<SaleItemDetail> lstItemDetail = SaleItemListAccess.Create();
            // strNarration and strVoucherName are only set from a successful lookup and read right
            // after it.
            string strNarration = string.Empty;
            string strVoucherName = string.Empty;

            DataRow[] rowSRDetailSale = RowSelector.SelectRows(saleTable, FilterBuilder.Combine(EmbeddedResources.GetString(31306), vendorbilnumber, EmbeddedResources.GetString(7799)));
            for (int inx = ResourceHolder.GetInt(10068); inx < rowSRDetailSale.Length; inx += ResourceHolder.GetInt(10092))
            {
                DataRow rowSRDetailSaleInx = rowSRDetailSale[inx];
                int itemIndex = ResourceHolder.GetInt(10072);
                SaleItemDetail objSaleItemDetail = SaleItemListAccess.CreateItem();
                // The ledger comes from column 32563, unlike the ledger column used in
                // BuildSaleItemsByVoucher.
                LedgerSetter.SetValue(objSaleItemDetail, ValueConverter.ToText(RowReader.GetValue(rowSRDetailSaleInx, EmbeddedResources.GetString(32563))));
                TaxableValueSetter.SetValue(ItemAmountsGetter.GetAmounts(objSaleItemDetail), ValueConverter.ToDecimal(RowReader.GetValue(rowSRDetailSaleInx, EmbeddedResources.GetString(20355))));
                InvoiceValueSetter.SetValue(ItemAmountsGetter.GetAmounts(objSaleItemDetail), ValueConverter.ToDecimal(RowReader.GetValue(rowSRDetailSaleInx, EmbeddedResources.GetString(18922))));
                if (AmountCalculator.AreEqual(InvoiceValueReader.GetValue(ItemAmountsGetter.GetAmounts(objSaleItemDetail)), decimal.Zero))
                {
                    InvoiceValueSetter.SetValue(ItemAmountsGetter.GetAmounts(objSaleItemDetail), LineValueCalculator.Calculate(ItemAmountsGetter.GetAmounts(objSaleItemDetail)));
                }
                TotalValueSetter.SetValue(ItemAmountsGetter.GetAmounts(objSaleItemDetail), InvoiceValueReader.GetValue(ItemAmountsGetter.GetAmounts(objSaleItemDetail)));
                // The item name is the text of column 18489 joined to column 18892 with the
                // separator resource 18889 through FilterBuilder.Combine.
                ItemNameSetter.SetValue(objSaleItemDetail, FilterBuilder.Combine(ValueConverter.ToText(RowReader.GetValue(rowSRDetailSaleInx, EmbeddedResources.GetString(18489))), EmbeddedResources.GetString(18889), ValueConverter.ToText(RowReader.GetValue(rowSRDetailSaleInx, EmbeddedResources.GetString(18892)))));
                SupplyTypeSetter.SetValue(objSaleItemDetail, ValueConverter.ToText(RowReader.GetValue(rowSRDetailSaleInx, EmbeddedResources.GetString(15574))));
                SaleRemarkSetter.SetValue(objSaleItemDetail, ValueConverter.ToText(RowReader.GetValue(rowSRDetailSaleInx, EmbeddedResources.GetString(19292))));
                if (StringEqualityCheck.AreEqual(SaleSupplyTypeReader.GetValue(objSaleItemDetail), EmbeddedResources.GetString(15591)))
                {
                    SaleItemTypeSetter.SetValue(objSaleItemDetail, EmbeddedResources.GetString(8655));
                }
                else
                {
                    SaleItemTypeSetter.SetValue(objSaleItemDetail, EmbeddedResources.GetString(15594));
                }
                CgstRateSetter.SetValue(ItemRatesGetter.GetRates(objSaleItemDetail), ValueConverter.ToDecimal(RowReader.GetValue(rowSRDetailSaleInx, EmbeddedResources.GetString(13640))));
                CgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(objSaleItemDetail), ValueConverter.ToDecimal(RowReader.GetValue(rowSRDetailSaleInx, EmbeddedResources.GetString(13657))));
                SgstRateSetter.SetValue(ItemRatesGetter.GetRates(objSaleItemDetail), ValueConverter.ToDecimal(RowReader.GetValue(rowSRDetailSaleInx, EmbeddedResources.GetString(13676))));
                SgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(objSaleItemDetail), ValueConverter.ToDecimal(RowReader.GetValue(rowSRDetailSaleInx, EmbeddedResources.GetString(13693))));
                IgstRateSetter.SetValue(ItemRatesGetter.GetRates(objSaleItemDetail), ValueConverter.ToDecimal(RowReader.GetValue(rowSRDetailSaleInx, EmbeddedResources.GetString(13604))));
                IgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(objSaleItemDetail), ValueConverter.ToDecimal(RowReader.GetValue(rowSRDetailSaleInx, EmbeddedResources.GetString(13621))));
                SaleItemCountSetter.SetValue(objSaleItemDetail, ResourceHolder.GetInt(10076));
                HsnSetter.SetValue(objSaleItemDetail, ValueConverter.ToText(RowReader.GetValue(rowSRDetailSaleInx, EmbeddedResources.GetString(32725))));
                if (itemIndex == ResourceHolder.GetInt(10080))
                {
                    // The row's party column 13572 is normalised before it is placed in the
                    // hierarchy filter, so the table must hold names in the same normalised form
                    // for the lookup to match.
                    DataRow[] rowHierarchy = RowSelector.SelectRows(dtSalesAcctHierarchy, FilterBuilder.Combine(EmbeddedResources.GetString(19313), TextHelper.Normalize(ValueConverter.ToText(RowReader.GetValue(rowSRDetailSaleInx, EmbeddedResources.GetString(13572)))), EmbeddedResources.GetString(7799)));
                    if (rowHierarchy.Length != 0)
                    {
                        strVoucherName = ValueConverter.ToText(RowReader.GetValue(rowHierarchy[ResourceHolder.GetInt(10084)], EmbeddedResources.GetString(19332)));
                        PartyNameSetter.SetValue(VoucherMasterGetter.GetVoucher(ObjSaleRegister), strVoucherName);
                    }
                }
                // Voucher number, GSTIN and narration are filled only while the party name is
                // still empty, for example when the hierarchy lookup above found nothing.
                if (TextHelper.IsEmpty(PartyNameGetter.GetPartyName(VoucherMasterGetter.GetVoucher(ObjSaleRegister))))
                {
                    SaleVoucherNumberSetter.SetValue(VoucherMasterGetter.GetVoucher(ObjSaleRegister), ValueConverter.ToText(RowReader.GetValue(rowSRDetailSaleInx, EmbeddedResources.GetString(15607))));
                    PartyGstinSetter.SetValue(VoucherMasterGetter.GetVoucher(ObjSaleRegister), ValueConverter.ToText(RowReader.GetValue(rowSRDetailSaleInx, EmbeddedResources.GetString(15626))));
                    // The narration is looked up in dtSalesAcctHierarchy through the same filter
                    // prefix 19313 and read from the same column 19332 as the party name; with no
                    // match the voucher narration is left as it was.
                    DataRow[] rowNarration = RowSelector.SelectRows(dtSalesAcctHierarchy, FilterBuilder.Combine(EmbeddedResources.GetString(19313), TextHelper.Normalize(ValueConverter.ToText(RowReader.GetValue(rowSRDetailSaleInx, EmbeddedResources.GetString(15647)))), EmbeddedResources.GetString(7799)));
                    if (rowNarration.Length != 0)
                    {
                        strNarration = ValueConverter.ToText(RowReader.GetValue(rowNarration[ResourceHolder.GetInt(10088)], EmbeddedResources.GetString(19332)));
                        VoucherNarrationSetter.SetNarration(VoucherMasterGetter.GetVoucher(ObjSaleRegister), strNarration);
                    }
                }
                SaleItemListAccess.Add(lstItemDetail, objSaleItemDetail);
            }
            return lstItemDetail;
        }

        /// <summary>
        /// Builds items from rows whose upper-cased tax type is one of three values, with negated
        /// amounts, cess taken from a companion row found by GetTaxTotals, and rate labels set by
        /// SetRateLabels from the full set of selected rows.
        /// </summary>
        private List<SaleItemDetail> BuildSaleItemsFromLedger(string vendorbilnumber, ref GSTEntity.Tally.SaleRegister ObjSaleRegister)
        {
            List<SaleItemDetail> lstItemDetail = SaleItemListAccess.Create();
            DataRow[] rowSRDetail = RowSelector.SelectRows(saleTable, FilterBuilder.Combine(EmbeddedResources.GetString(39913), vendorbilnumber, EmbeddedResources.GetString(7799)));
            for (int inx = ResourceHolder.GetInt(10096); inx < rowSRDetail.Length; inx += ResourceHolder.GetInt(10120))
            {
                DataRow rowSRDetailInx = rowSRDetail[inx];
                // The tax type is upper-cased once and reused for both the filter below and the
                // CGST/SGST or IGST branch.
                string strTaxType = TextHelper.ToUpper(ValueConverter.ToText(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(18425))));
                // Rows whose tax type is not 18442, 18451 or 18480 are skipped, so every item that
                // is built falls into exactly one of the two tax branches below.
                if (!StringEqualityCheck.AreEqual(strTaxType, EmbeddedResources.GetString(18442)) &&
                    !StringEqualityCheck.AreEqual(strTaxType, EmbeddedResources.GetString(18451)) &&
                    !StringEqualityCheck.AreEqual(strTaxType, EmbeddedResources.GetString(18480)))
                {
                    continue;
                }

                SaleItemDetail objSaleItemDetail = SaleItemListAccess.CreateItem();
                // Taxable and invoice value come from column 18378, negated; for example -500
                // becomes 500.
                TaxableValueSetter.SetValue(ItemAmountsGetter.GetAmounts(objSaleItemDetail), AmountCalculator.Multiply(ValueConverter.ToDecimal(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(18378))), decimal.MinusOne));
                InvoiceValueSetter.SetValue(ItemAmountsGetter.GetAmounts(objSaleItemDetail), AmountCalculator.Multiply(ValueConverter.ToDecimal(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(18378))), decimal.MinusOne));
                if (AmountCalculator.AreEqual(InvoiceValueReader.GetValue(ItemAmountsGetter.GetAmounts(objSaleItemDetail)), decimal.Zero))
                {
                    InvoiceValueSetter.SetValue(ItemAmountsGetter.GetAmounts(objSaleItemDetail), LineValueCalculator.Calculate(ItemAmountsGetter.GetAmounts(objSaleItemDetail)));
                }
                TotalValueSetter.SetValue(ItemAmountsGetter.GetAmounts(objSaleItemDetail), InvoiceValueReader.GetValue(ItemAmountsGetter.GetAmounts(objSaleItemDetail)));
                ItemNameSetter.SetValue(objSaleItemDetail, FilterBuilder.Combine(ValueConverter.ToText(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(18489))), EmbeddedResources.GetString(18889), ValueConverter.ToText(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(18892)))));
                // Unlike BuildSaleItemsByAmount, the supply column is normalised before it is
                // compared with resource 18128.
                if (StringEqualityCheck.AreEqual(TextHelper.Normalize(ValueConverter.ToText(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(18389)))), EmbeddedResources.GetString(18128)))
                {
                    SupplyTypeSetter.SetValue(objSaleItemDetail, EmbeddedResources.GetString(15591));
                    SaleItemTypeSetter.SetValue(objSaleItemDetail, EmbeddedResources.GetString(8655));
                }
                else
                {
                    SupplyTypeSetter.SetValue(objSaleItemDetail, EmbeddedResources.GetString(18422));
                    SaleItemTypeSetter.SetValue(objSaleItemDetail, EmbeddedResources.GetString(15594));
                }

                // CGST and SGST share rate column 18460 and the negated amount column 18469; type
                // 18480 puts the same two columns on IGST instead.
                if (StringEqualityCheck.AreEqual(strTaxType, EmbeddedResources.GetString(18442)) || StringEqualityCheck.AreEqual(strTaxType, EmbeddedResources.GetString(18451)))
                {
                    CgstRateSetter.SetValue(ItemRatesGetter.GetRates(objSaleItemDetail), ValueConverter.ToDecimal(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(18460))));
                    CgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(objSaleItemDetail), AmountCalculator.Multiply(ValueConverter.ToDecimal(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(18469))), decimal.MinusOne));
                    SgstRateSetter.SetValue(ItemRatesGetter.GetRates(objSaleItemDetail), ValueConverter.ToDecimal(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(18460))));
                    SgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(objSaleItemDetail), AmountCalculator.Multiply(ValueConverter.ToDecimal(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(18469))), decimal.MinusOne));
                }
                else if (StringEqualityCheck.AreEqual(strTaxType, EmbeddedResources.GetString(18480)))
                {
                    IgstRateSetter.SetValue(ItemRatesGetter.GetRates(objSaleItemDetail), ValueConverter.ToDecimal(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(18460))));
                    IgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(objSaleItemDetail), AmountCalculator.Multiply(ValueConverter.ToDecimal(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(18469))), decimal.MinusOne));
                }

                // The HSN, item name and raw amount text of this row are handed to GetTaxTotals,
                // which searches the same row set for a matching companion row; the last argument
                // is an empty string.
                List<decimal> lstTaxTotals = GetTaxTotals(rowSRDetail, ValueConverter.ToText(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(15534))), ValueConverter.ToText(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(18489))), ValueConverter.ToText(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(18378))), "");
                // Cess is set only when both totals are non-zero; with no matching row both stay
                // zero, the test fails and the item carries no cess.
                if (AmountCalculator.AreNotEqual(DecimalListAccess.GetAt(lstTaxTotals, ResourceHolder.GetInt(10100)), decimal.Zero) &&
                    AmountCalculator.AreNotEqual(DecimalListAccess.GetAt(lstTaxTotals, ResourceHolder.GetInt(10104)), decimal.Zero))
                {
                    CessRateSetter.SetValue(ItemRatesGetter.GetRates(objSaleItemDetail), DecimalListAccess.GetAt(lstTaxTotals, ResourceHolder.GetInt(10108)));
                    // The cess amount is negated like the other amounts of this layout.
                    CessAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(objSaleItemDetail), AmountCalculator.Multiply(DecimalListAccess.GetAt(lstTaxTotals, ResourceHolder.GetInt(10112)), decimal.MinusOne));
                }
                SaleItemCountSetter.SetValue(objSaleItemDetail, ResourceHolder.GetInt(10116));
                HsnSetter.SetValue(objSaleItemDetail, ValueConverter.ToText(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(15534))));

                // SetRateLabels receives the finished item, its row and the whole row set, so it
                // runs after all amounts and rates are in place.
                SetRateLabels(objSaleItemDetail, rowSRDetailInx, rowSRDetail);

                SaleItemListAccess.Add(lstItemDetail, objSaleItemDetail);
            }
            return lstItemDetail;
        }

        /// <summary>
        /// Returns a two-element decimal list, both zero unless a row in rows satisfies the
        /// FilterContext built from the first three texts; a match fills the list from that row's
        /// rate column 18460 and amount column 18469.
        /// </summary>
        private List<decimal> GetTaxTotals(DataRow[] rows, string firstText, string secondText, string thirdText, string fourthText)
        {
            FilterContext context = new FilterContext();
            context.FirstText = firstText;
            context.SecondText = secondText;
            context.ThirdText = thirdText;
            List<decimal> lstTotals = DecimalListAccess.Create();
            // The two zero entries are added up front so callers can read either index even when
            // no row matches.
            DecimalListAccess.Add(lstTotals, decimal.Zero);
            DecimalListAccess.Add(lstTotals, decimal.Zero);

            // The search runs over the rows passed in, not over a fresh select, so the caller
            // controls which rows can match.
            DataRow[] rowMatches = rows.Where(context.Matches).Select(row => row).ToArray();
            if (rowMatches != null && rowMatches.Length != 0)
            {
                // The log entry records column 17975 of the matched row, read from the row at
                // index resource 10124.
                LogWriter.Write(TextJoiner.Combine(EmbeddedResources.GetString(40154), ValueConverter.ToText(RowReader.GetValue(rowMatches[ResourceHolder.GetInt(10124)], EmbeddedResources.GetString(17975)))));
                // Which list slot receives the rate and which receives the amount depends on the
                // stored indices 10128 and 10136, which the caller must read back consistently.
                DecimalListAccess.SetAt(lstTotals, ResourceHolder.GetInt(10128), ValueConverter.ToDecimal(RowReader.GetValue(rowMatches[ResourceHolder.GetInt(10132)], EmbeddedResources.GetString(18460))));
                DecimalListAccess.SetAt(lstTotals, ResourceHolder.GetInt(10136), ValueConverter.ToDecimal(RowReader.GetValue(rowMatches[ResourceHolder.GetInt(10140)], EmbeddedResources.GetString(18469))));
            }
            return lstTotals;
        }

        /// <summary>
        /// Builds items with negated amounts from the same bill filter as BuildSaleItemsFromLedger,
        /// choosing the tax fields from the rate columns themselves and setting remarks for rows
        /// that carry no CGST or IGST rate.
        /// </summary>
        private List<SaleItemDetail> BuildSaleItemsByAmount(string vendorbilnumber, ref GSTEntity.Tally.SaleRegister ObjSaleRegister)
        {
            List<SaleItemDetail> lstItemDetail = SaleItemListAccess.Create();
            DataRow[] rowSRDetail = RowSelector.SelectRows(saleTable, FilterBuilder.Combine(EmbeddedResources.GetString(39913), vendorbilnumber, EmbeddedResources.GetString(7799)));
            for (int inx = ResourceHolder.GetInt(10144); inx < rowSRDetail.Length; inx += ResourceHolder.GetInt(10156))
            {
                DataRow rowSRDetailInx = rowSRDetail[inx];
                SaleItemDetail objSaleItemDetail = SaleItemListAccess.CreateItem();
                // Taxable and invoice value come from column 19672, negated, and the invoice falls
                // back to LineValueCalculator.Calculate when that value is zero.
                TaxableValueSetter.SetValue(ItemAmountsGetter.GetAmounts(objSaleItemDetail), AmountCalculator.Multiply(ValueConverter.ToDecimal(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(19672))), decimal.MinusOne));
                InvoiceValueSetter.SetValue(ItemAmountsGetter.GetAmounts(objSaleItemDetail), AmountCalculator.Multiply(ValueConverter.ToDecimal(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(19672))), decimal.MinusOne));
                if (AmountCalculator.AreEqual(InvoiceValueReader.GetValue(ItemAmountsGetter.GetAmounts(objSaleItemDetail)), decimal.Zero))
                {
                    InvoiceValueSetter.SetValue(ItemAmountsGetter.GetAmounts(objSaleItemDetail), LineValueCalculator.Calculate(ItemAmountsGetter.GetAmounts(objSaleItemDetail)));
                }
                TotalValueSetter.SetValue(ItemAmountsGetter.GetAmounts(objSaleItemDetail), InvoiceValueReader.GetValue(ItemAmountsGetter.GetAmounts(objSaleItemDetail)));
                ItemNameSetter.SetValue(objSaleItemDetail, FilterBuilder.Combine(ValueConverter.ToText(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(18489))), EmbeddedResources.GetString(18889), ValueConverter.ToText(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(18892)))));
                // Unlike BuildSaleItemsFromLedger, this supply comparison uses the raw text
                // without normalising it.
                if (StringEqualityCheck.AreEqual(ValueConverter.ToText(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(18389))), EmbeddedResources.GetString(18128)))
                {
                    SupplyTypeSetter.SetValue(objSaleItemDetail, EmbeddedResources.GetString(15591));
                    SaleItemTypeSetter.SetValue(objSaleItemDetail, EmbeddedResources.GetString(8655));
                }
                else
                {
                    SupplyTypeSetter.SetValue(objSaleItemDetail, EmbeddedResources.GetString(18422));
                    SaleItemTypeSetter.SetValue(objSaleItemDetail, EmbeddedResources.GetString(15594));
                }

                // The CGST rate column, converted with ValueConverter.ToInt, decides the branches:
                // above resource 10148 it fills CGST and SGST from their own rate and amount
                // columns, and at zero it fills IGST.
                if (ValueConverter.ToInt(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(13640))) > ResourceHolder.GetInt(10148))
                {
                    CgstRateSetter.SetValue(ItemRatesGetter.GetRates(objSaleItemDetail), ValueConverter.ToDecimal(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(13640))));
                    CgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(objSaleItemDetail), AmountCalculator.Multiply(ValueConverter.ToDecimal(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(19685))), decimal.MinusOne));
                    SgstRateSetter.SetValue(ItemRatesGetter.GetRates(objSaleItemDetail), ValueConverter.ToDecimal(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(13676))));
                    SgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(objSaleItemDetail), AmountCalculator.Multiply(ValueConverter.ToDecimal(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(19700))), decimal.MinusOne));
                }
                // This is a separate if rather than an else, so whether both blocks, one or
                // neither run depends on the threshold from resource 10148.
                if (ValueConverter.ToInt(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(13640))) == 0)
                {
                    IgstRateSetter.SetValue(ItemRatesGetter.GetRates(objSaleItemDetail), ValueConverter.ToDecimal(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(13604))));
                    IgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(objSaleItemDetail), AmountCalculator.Multiply(ValueConverter.ToDecimal(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(19715))), decimal.MinusOne));
                }
                // Cess rate and negated cess amount are set for every row, whatever its tax
                // branch.
                CessRateSetter.SetValue(ItemRatesGetter.GetRates(objSaleItemDetail), ValueConverter.ToDecimal(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(19730))));
                CessAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(objSaleItemDetail), AmountCalculator.Multiply(ValueConverter.ToDecimal(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(19747))), decimal.MinusOne));
                SaleItemCountSetter.SetValue(objSaleItemDetail, ResourceHolder.GetInt(10152));
                HsnSetter.SetValue(objSaleItemDetail, ValueConverter.ToText(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(15534))));

                // blnNoRates compares the CGST and IGST rate columns as decimals, so a fractional
                // rate such as 0.25 counts as a rate here even though the ToInt test above may
                // treat it as zero.
                bool blnNoRates = AmountCalculator.AreEqual(ValueConverter.ToDecimal(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(13640))), decimal.Zero) &&
                                  AmountCalculator.AreEqual(ValueConverter.ToDecimal(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(13604))), decimal.Zero);
                if (blnNoRates)
                {
                    // Remark 32451 is the default for rate-less rows; the two checks below may
                    // overwrite it with 32470, and the last assignment wins.
                    SaleRemarkSetter.SetValue(objSaleItemDetail, EmbeddedResources.GetString(32451));
                }
                if (blnNoRates)
                {
                    // A rate-less row whose normalised party name is resource 14915 or 40199 and
                    // whose GSTIN column 17986 is empty gets remark 32470.
                    if (StringEqualityCheck.AreEqual(TextHelper.Normalize(ValueConverter.ToText(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(13572)))), EmbeddedResources.GetString(14915)) ||
                        StringEqualityCheck.AreEqual(TextHelper.Normalize(ValueConverter.ToText(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(13572)))), EmbeddedResources.GetString(40199)))
                    {
                        if (TextHelper.GetLength(TextHelper.Normalize(ValueConverter.ToText(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(17986))))) == 0)
                        {
                            SaleRemarkSetter.SetValue(objSaleItemDetail, EmbeddedResources.GetString(32470));
                        }
                    }
                }
                if (blnNoRates)
                {
                    // A rate-less row with both party name and GSTIN empty also gets remark 32470,
                    // even when the check above did not apply.
                    if (TextHelper.GetLength(TextHelper.Normalize(ValueConverter.ToText(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(13572))))) == 0 &&
                        TextHelper.GetLength(TextHelper.Normalize(ValueConverter.ToText(RowReader.GetValue(rowSRDetailInx, EmbeddedResources.GetString(17986))))) == 0)
                    {
                        SaleRemarkSetter.SetValue(objSaleItemDetail, EmbeddedResources.GetString(32470));
                    }
                }
                SaleItemListAccess.Add(lstItemDetail, objSaleItemDetail);
            }
            return lstItemDetail;
        }
    }
}
