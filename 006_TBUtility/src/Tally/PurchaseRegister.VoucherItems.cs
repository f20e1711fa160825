/*
 * Turns one purchase voucher XML node into a list of purchase line details. It runs five passes,
 * each selecting a different node set under the voucher with this.namespaceManager and reading
 * line fields through resource-keyed lookups. The first, second and fifth passes keep only nodes
 * whose stock-item value is in ItemList and read name, quantity and HSN from the node. The third
 * and fourth passes keep only nodes whose value is in ExpenseList, fill name and HSN from a fixed
 * resource, and may change ITC eligibility through ItemLedgerNames. Each kept line gets rates,
 * signed tax amounts, invoice and total values, a supply type from GetVoucherStatus and an invoice
 * item code, and is appended to one shared list in pass order, then node order.
 */
using GSTEntity.Tally;
using Support;
using System;
using System.Collections.Generic;
using System.Xml;
namespace TBUtility.Tally
{
	public partial class PurchaseRegister : TallyBase
	{
		/// <summary>
		/// Builds the result from scratch on each call and keeps nothing between calls. If the
		/// voucher has none of the five node sets, or every node fails its filters, the caller gets
		/// the list from PurchaseItemListAccess.Create with nothing added. Every pass needs
		/// this.namespaceManager for its XPath lookups, and ItemList, ExpenseList and
		/// ItemLedgerNames for its filters, so those members must be filled before this method is
		/// called.
		/// </summary>
		private List<GSTEntity.Tally.PurchaseItemDetail> ParsePurchaseItems(XmlNode voucher)
		{
			// One list collects lines from all five passes. Each pass only appends to it, so the
			// passes add up and none of them clears or reorders what an earlier pass added.
			List<GSTEntity.Tally.PurchaseItemDetail> items = PurchaseItemListAccess.Create();
			// detail is declared once and shared by all passes. Each node reassigns it from
			// PurchaseItemFactory.Create before any setter runs, so the setters for one node work
			// only on that node's line.
			GSTEntity.Tally.PurchaseItemDetail detail;
			// First pass, for stock-item lines. The null check below lets a voucher without this
			// node set skip the pass and go on to the next one.
			XmlNodeList nodes = XmlNodeAccess.SelectNodes(voucher, EmbeddedResources.asa(36495), this.namespaceManager);
			if (nodes != null)
			{
				foreach (XmlNode xmlNode in nodes)
				{
					// A node becomes a line only if its child count is strictly greater than this
					// pass's ResourceHolder threshold. Near-empty entries are skipped with no
					// error.
					if (XmlNodeAccess.Count(XmlNodeAccess.GetChildNodes(xmlNode)) > ResourceHolder.are(8748))
					{
						XmlNode valueNode = null;
						detail = PurchaseItemFactory.Create();
						// The ledger value is parsed first because the filter on the next line
						// reads the stock-item value back from detail. Moving this parse below the
						// filter would test a field that is not yet set.
						LedgerSetter.SetValue(detail, TallyValueParser.ParseValue(this, xmlNode, EmbeddedResources.asa(21463)));
						// Only nodes whose stock-item value is already in ItemList become lines.
						// Every other node is dropped silently, with no log and no exception.
						if (StringListReader.Contains(this.ItemList, PurchaseStockItemReader.GetValue(detail)))
						{
							// Copies the stock-item value into the ledger field, so both fields
							// hold the same text on a kept line.
							LedgerSetter.SetValue(detail, PurchaseStockItemReader.GetValue(detail));
							ItemNameSetter.SetValue(detail, TallyValueParser.ParseValue(this, xmlNode, EmbeddedResources.asa(21490), null));
							// Quantity is stored as a decimal converted from the parsed text. HSN
							// on the next line keeps the parsed text as it is.
							PurchaseQuantitySetter.SetValue(detail, ValueConverter.ToDecimal(TallyValueParser.ParseValue(this, xmlNode, EmbeddedResources.asa(21509), null)));
							HsnSetter.SetValue(detail, TallyValueParser.ParseValue(this, xmlNode, EmbeddedResources.asa(21509), null));
							// The taxable value has to be set before the invoice-value lookup.
							// When that node is missing, LineValueCalculator.Calculate works from
							// the amounts object that now holds the taxable value.
							TaxableValueSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), ValueConverter.ToDecimal(TallyValueParser.ParseValue(this, xmlNode, EmbeddedResources.asa(15215), null)));
							// If the invoice-value node exists, its converted text becomes both
							// the invoice value and the total value. For example, a node reading
							// 1180 gives 1180 for both, whatever the taxable value is. If the node
							// is missing, both values come from Calculate.
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode, EmbeddedResources.asa(21518), this.namespaceManager);
							if (valueNode == null)
							{
								// Calculate runs before any tax amount is read further down, so
								// its input is the amounts as they stand at this point. Moving
								// this call below the tax-amount reads would change what it
								// computes from.
								InvoiceValueSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), LineValueCalculator.Calculate(ItemAmountsGetter.GetAmounts(detail)));
								TotalValueSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), LineValueCalculator.Calculate(ItemAmountsGetter.GetAmounts(detail)));
							}
							else
							{
								InvoiceValueSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), ValueConverter.ToDecimal(XmlNodeAccess.GetText(valueNode)));
								TotalValueSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), ValueConverter.ToDecimal(XmlNodeAccess.GetText(valueNode)));
							}
							// Sets up-front defaults so the line carries a unit type and an ITC
							// eligibility even when the lookups below find nothing.
							PurchaseUnitTypeSetter.SetValue(detail, EmbeddedResources.asa(15591));
							PurchaseItcEligibilitySetter.SetValue(detail, EmbeddedResources.asa(8691));
							// If the unit-type node is missing, the default from above stays. If
							// it is present, the final unit type depends on the line's transaction
							// type: the asa(18422) value when that type, upper-cased and
							// normalized, equals the asa(33410) resource, and the asa(15591) value
							// otherwise.
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode, EmbeddedResources.asa(36681), this.namespaceManager);
							if (valueNode == null)
							{
								PurchaseUnitTypeSetter.SetValue(detail, EmbeddedResources.asa(15591));
							}
							else
							{
								PurchaseUnitTypeSetter.SetValue(detail, ValueConverter.ToText(XmlNodeAccess.GetText(valueNode)));
								// The transaction type is read from detail, not from this node.
								// This method sets no transaction type itself, so the comparison
								// sees whatever the line already carries.
								if (StringEqualityCheck.AreEqual(TextHelper.Normalize(TextHelper.ToUpper(PurchaseTransTypeReader.GetValue(detail))), EmbeddedResources.asa(33410)))
								{
									PurchaseUnitTypeSetter.SetValue(detail, EmbeddedResources.asa(18422));
								}
								else
								{
									PurchaseUnitTypeSetter.SetValue(detail, EmbeddedResources.asa(15591));
								}
							}
							// Each rate is zero when its node is missing. A missing node therefore
							// reads as a zero rate rather than leaving the field unset.
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode, EmbeddedResources.asa(21619), this.namespaceManager);
							if (valueNode == null)
							{
								CgstRateSetter.SetValue(ItemRatesGetter.GetRates(detail), decimal.Zero);
							}
							else
							{
								CgstRateSetter.SetValue(ItemRatesGetter.GetRates(detail), ValueConverter.ToDecimal(XmlNodeAccess.GetText(valueNode)));
							}
							// The SGST rate is copied from the CGST rate just stored, so this step
							// must stay after the CGST lookup. For example, a CGST node of 9 gives
							// both rates 9, and no node gives both 0.
							SgstRateSetter.SetValue(ItemRatesGetter.GetRates(detail), PurchaseCgstRateReader.GetValue(ItemRatesGetter.GetRates(detail)));
							// The IGST rate is read from its own node and is never derived from
							// CGST. It is zero when the node is missing.
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode, EmbeddedResources.asa(21789), this.namespaceManager);
							if (valueNode == null)
							{
								IgstRateSetter.SetValue(ItemRatesGetter.GetRates(detail), decimal.Zero);
							}
							else
							{
								IgstRateSetter.SetValue(ItemRatesGetter.GetRates(detail), ValueConverter.ToDecimal(XmlNodeAccess.GetText(valueNode)));
							}
							// The cess rate follows the same rule: it is read from its own node,
							// or set to zero when the node is missing.
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode, EmbeddedResources.asa(21874), this.namespaceManager);
							if (valueNode == null)
							{
								CessRateSetter.SetValue(ItemRatesGetter.GetRates(detail), decimal.Zero);
							}
							else
							{
								CessRateSetter.SetValue(ItemRatesGetter.GetRates(detail), ValueConverter.ToDecimal(XmlNodeAccess.GetText(valueNode)));
							}
							// Tax amounts are converted from the node text and multiplied by minus
							// one, which flips their sign. Text that converts to -90 is stored as
							// 90, text that converts to 90 is stored as -90, and a missing node
							// stores zero.
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode, EmbeddedResources.asa(21959), this.namespaceManager);
							if (valueNode == null)
							{
								CgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), decimal.Zero);
							}
							else
							{
								CgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), AmountCalculator.Multiply(ValueConverter.ToDecimal(XmlNodeAccess.GetText(valueNode)), decimal.MinusOne));
							}
							// The SGST amount is copied from the CGST amount after its sign flip,
							// so this step must come after the CGST step. For example, a CGST node
							// of -90 gives both amounts 90.
							SgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), PurchaseCgstAmountReader.GetValue(ItemAmountsGetter.GetAmounts(detail)));
							// The IGST amount uses the same minus-one sign flip as CGST but is
							// read from its own node rather than copied.
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode, EmbeddedResources.asa(22137), this.namespaceManager);
							if (valueNode == null)
							{
								IgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), decimal.Zero);
							}
							else
							{
								IgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), AmountCalculator.Multiply(ValueConverter.ToDecimal(XmlNodeAccess.GetText(valueNode)), decimal.MinusOne));
							}
							// The cess amount is sign-flipped in the same way and is zero when its
							// node is missing.
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode, EmbeddedResources.asa(22226), this.namespaceManager);
							if (valueNode == null)
							{
								CessAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), decimal.Zero);
							}
							else
							{
								CessAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), AmountCalculator.Multiply(ValueConverter.ToDecimal(XmlNodeAccess.GetText(valueNode)), decimal.MinusOne));
							}
							// A missing tax-nature node clears the tax nature to an empty string
							// and sets a ResourceHolder supply-type value. A present node picks
							// between two other ResourceHolder values by comparing its
							// upper-cased, normalized text.
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode, EmbeddedResources.asa(22315), this.namespaceManager);
							if (valueNode == null)
							{
								SupplyTypeSetter.SetValue(detail, ResourceHolder.are(8752));
								PurchaseTaxNatureSetter.SetValue(detail, "");
							}
							else if (StringEqualityCheck.AreEqual(TextHelper.ToUpper(TextHelper.Normalize(XmlNodeAccess.GetText(valueNode))), ""))
							{
								if (StringEqualityCheck.AreEqual(TextHelper.ToUpper(TextHelper.Normalize(XmlNodeAccess.GetText(valueNode))), EmbeddedResources.asa(22420)))
								{
									PurchaseTaxNatureSetter.SetValue(detail, XmlNodeAccess.GetText(valueNode));
								}
								SupplyTypeSetter.SetValue(detail, ResourceHolder.are(8756));
							}
							else
							{
								SupplyTypeSetter.SetValue(detail, ResourceHolder.are(8760));
							}
							// This runs after the tax-nature branch, so the supply type the line
							// ends up with is the one GetVoucherStatus returns for its stock-item
							// value.
							SupplyTypeSetter.SetValue(detail, this.GetVoucherStatus(PurchaseStockItemReader.GetValue(detail)));
							// A missing invoice item code is stored as an empty string rather than
							// null.
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode, EmbeddedResources.asa(22435), this.namespaceManager);
							if (valueNode == null)
							{
								PurchaseInvoiceItemCodeSetter.SetValue(detail, "");
							}
							else
							{
								PurchaseInvoiceItemCodeSetter.SetValue(detail, ValueConverter.ToText(XmlNodeAccess.GetText(valueNode)));
							}
							// The unit is set in only two cases: an empty string when the node is
							// missing, and the asa(22633) resource when the upper-cased text
							// matches asa(21130). Any other text leaves the unit as
							// PurchaseItemFactory.Create left it.
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode, EmbeddedResources.asa(22516), this.namespaceManager);
							if (valueNode == null)
							{
								PurchaseUnitSetter.SetValue(detail, "");
							}
							else if (StringEqualityCheck.AreEqual(TextHelper.ToUpper(ValueConverter.ToText(XmlNodeAccess.GetText(valueNode))), EmbeddedResources.asa(21130)))
							{
								PurchaseUnitSetter.SetValue(detail, EmbeddedResources.asa(22633));
							}
							// Only lines that passed the child-count check and the ItemList filter
							// reach this point. They are appended in the order their nodes were
							// selected.
							PurchaseItemListAccess.Add(items, detail);
						}
					}
				}
			}
			// Second pass, over another stock-item node set. It repeats the first pass step for
			// step with its own child-count threshold, so a change to field handling must be made
			// in each pass that should share it.
			nodes = XmlNodeAccess.SelectNodes(voucher, EmbeddedResources.asa(36750), this.namespaceManager);
			if (nodes != null)
			{
				foreach (XmlNode xmlNode2 in nodes)
				{
					// Uses its own ResourceHolder threshold, separate from the first pass. The two
					// limits can be tuned apart.
					if (XmlNodeAccess.Count(XmlNodeAccess.GetChildNodes(xmlNode2)) > ResourceHolder.are(8764))
					{
						XmlNode valueNode = null;
						detail = PurchaseItemFactory.Create();
						// As in the first pass, the ledger value is parsed before the ItemList
						// filter on the next line reads the stock-item value back from detail.
						LedgerSetter.SetValue(detail, TallyValueParser.ParseValue(this, xmlNode2, EmbeddedResources.asa(21463)));
						if (StringListReader.Contains(this.ItemList, PurchaseStockItemReader.GetValue(detail)))
						{
							LedgerSetter.SetValue(detail, PurchaseStockItemReader.GetValue(detail));
							ItemNameSetter.SetValue(detail, TallyValueParser.ParseValue(this, xmlNode2, EmbeddedResources.asa(21490), null));
							PurchaseQuantitySetter.SetValue(detail, ValueConverter.ToDecimal(TallyValueParser.ParseValue(this, xmlNode2, EmbeddedResources.asa(21509), null)));
							HsnSetter.SetValue(detail, TallyValueParser.ParseValue(this, xmlNode2, EmbeddedResources.asa(21509), null));
							// The taxable value is set here so that the Calculate fallback below
							// has it available.
							TaxableValueSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), ValueConverter.ToDecimal(TallyValueParser.ParseValue(this, xmlNode2, EmbeddedResources.asa(15215), null)));
							// The invoice-value node overrides the computed value for both invoice
							// and total. Calculate is used only when the node is missing.
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode2, EmbeddedResources.asa(21518), this.namespaceManager);
							if (valueNode == null)
							{
								InvoiceValueSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), LineValueCalculator.Calculate(ItemAmountsGetter.GetAmounts(detail)));
								TotalValueSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), LineValueCalculator.Calculate(ItemAmountsGetter.GetAmounts(detail)));
							}
							else
							{
								InvoiceValueSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), ValueConverter.ToDecimal(XmlNodeAccess.GetText(valueNode)));
								TotalValueSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), ValueConverter.ToDecimal(XmlNodeAccess.GetText(valueNode)));
							}
							// Defaults for unit type and ITC eligibility match the first pass, so
							// the two passes produce lines with the same defaults.
							PurchaseUnitTypeSetter.SetValue(detail, EmbeddedResources.asa(15591));
							PurchaseItcEligibilitySetter.SetValue(detail, EmbeddedResources.asa(8691));
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode2, EmbeddedResources.asa(36681), this.namespaceManager);
							if (valueNode == null)
							{
								PurchaseUnitTypeSetter.SetValue(detail, EmbeddedResources.asa(15591));
							}
							else
							{
								PurchaseUnitTypeSetter.SetValue(detail, ValueConverter.ToText(XmlNodeAccess.GetText(valueNode)));
								// The unit type is decided from the line's transaction type, not
								// from the text just read. The asa(18422) value is used on a match
								// with asa(33410), and the asa(15591) value otherwise.
								if (StringEqualityCheck.AreEqual(TextHelper.Normalize(TextHelper.ToUpper(PurchaseTransTypeReader.GetValue(detail))), EmbeddedResources.asa(33410)))
								{
									PurchaseUnitTypeSetter.SetValue(detail, EmbeddedResources.asa(18422));
								}
								else
								{
									PurchaseUnitTypeSetter.SetValue(detail, EmbeddedResources.asa(15591));
								}
							}
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode2, EmbeddedResources.asa(21619), this.namespaceManager);
							if (valueNode == null)
							{
								CgstRateSetter.SetValue(ItemRatesGetter.GetRates(detail), decimal.Zero);
							}
							else
							{
								CgstRateSetter.SetValue(ItemRatesGetter.GetRates(detail), ValueConverter.ToDecimal(XmlNodeAccess.GetText(valueNode)));
							}
							// The SGST rate mirrors the CGST rate and depends on the CGST step
							// above having run.
							SgstRateSetter.SetValue(ItemRatesGetter.GetRates(detail), PurchaseCgstRateReader.GetValue(ItemRatesGetter.GetRates(detail)));
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode2, EmbeddedResources.asa(21789), this.namespaceManager);
							if (valueNode == null)
							{
								IgstRateSetter.SetValue(ItemRatesGetter.GetRates(detail), decimal.Zero);
							}
							else
							{
								IgstRateSetter.SetValue(ItemRatesGetter.GetRates(detail), ValueConverter.ToDecimal(XmlNodeAccess.GetText(valueNode)));
							}
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode2, EmbeddedResources.asa(21874), this.namespaceManager);
							if (valueNode == null)
							{
								CessRateSetter.SetValue(ItemRatesGetter.GetRates(detail), decimal.Zero);
							}
							else
							{
								CessRateSetter.SetValue(ItemRatesGetter.GetRates(detail), ValueConverter.ToDecimal(XmlNodeAccess.GetText(valueNode)));
							}
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode2, EmbeddedResources.asa(21959), this.namespaceManager);
							if (valueNode == null)
							{
								CgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), decimal.Zero);
							}
							else
							{
								// The sign is flipped with minus one here as well. A node
								// converting to 45 stores -45 as the CGST amount.
								CgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), AmountCalculator.Multiply(ValueConverter.ToDecimal(XmlNodeAccess.GetText(valueNode)), decimal.MinusOne));
							}
							// The SGST amount copies the already-flipped CGST amount, so -45 on
							// the CGST line also gives -45 here.
							SgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), PurchaseCgstAmountReader.GetValue(ItemAmountsGetter.GetAmounts(detail)));
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode2, EmbeddedResources.asa(22137), this.namespaceManager);
							if (valueNode == null)
							{
								IgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), decimal.Zero);
							}
							else
							{
								IgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), AmountCalculator.Multiply(ValueConverter.ToDecimal(XmlNodeAccess.GetText(valueNode)), decimal.MinusOne));
							}
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode2, EmbeddedResources.asa(22226), this.namespaceManager);
							if (valueNode == null)
							{
								CessAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), decimal.Zero);
							}
							else
							{
								CessAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), AmountCalculator.Multiply(ValueConverter.ToDecimal(XmlNodeAccess.GetText(valueNode)), decimal.MinusOne));
							}
							// The tax-nature handling matches the first pass. A missing node
							// clears the tax nature and picks this pass's own ResourceHolder
							// supply-type value.
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode2, EmbeddedResources.asa(22315), this.namespaceManager);
							if (valueNode == null)
							{
								SupplyTypeSetter.SetValue(detail, ResourceHolder.are(8768));
								PurchaseTaxNatureSetter.SetValue(detail, "");
							}
							else if (StringEqualityCheck.AreEqual(TextHelper.ToUpper(TextHelper.Normalize(XmlNodeAccess.GetText(valueNode))), ""))
							{
								if (StringEqualityCheck.AreEqual(TextHelper.ToUpper(TextHelper.Normalize(XmlNodeAccess.GetText(valueNode))), EmbeddedResources.asa(22420)))
								{
									PurchaseTaxNatureSetter.SetValue(detail, XmlNodeAccess.GetText(valueNode));
								}
								SupplyTypeSetter.SetValue(detail, ResourceHolder.are(8772));
							}
							else
							{
								SupplyTypeSetter.SetValue(detail, ResourceHolder.are(8776));
							}
							// GetVoucherStatus is called with the stock-item value after the
							// branch above, and it gives the supply type the line keeps.
							SupplyTypeSetter.SetValue(detail, this.GetVoucherStatus(PurchaseStockItemReader.GetValue(detail)));
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode2, EmbeddedResources.asa(22435), this.namespaceManager);
							if (valueNode == null)
							{
								PurchaseInvoiceItemCodeSetter.SetValue(detail, "");
							}
							else
							{
								PurchaseInvoiceItemCodeSetter.SetValue(detail, ValueConverter.ToText(XmlNodeAccess.GetText(valueNode)));
							}
							// The unit rules match the first pass: an empty string when the node
							// is missing, and asa(22633) when the upper-cased text matches
							// asa(21130).
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode2, EmbeddedResources.asa(22516), this.namespaceManager);
							if (valueNode == null)
							{
								PurchaseUnitSetter.SetValue(detail, "");
							}
							else if (StringEqualityCheck.AreEqual(TextHelper.ToUpper(ValueConverter.ToText(XmlNodeAccess.GetText(valueNode))), EmbeddedResources.asa(21130)))
							{
								PurchaseUnitSetter.SetValue(detail, EmbeddedResources.asa(22633));
							}
							// Appends after the first pass's lines. When a stock item appears in
							// both node sets, the list holds a line for each.
							PurchaseItemListAccess.Add(items, detail);
						}
					}
				}
			}
			// Third pass, for expense lines. The ledger value comes from a different key, the
			// filter uses ExpenseList instead of ItemList, and the item name and HSN come from a
			// fixed resource instead of the node.
			nodes = XmlNodeAccess.SelectNodes(voucher, EmbeddedResources.asa(24771), this.namespaceManager);
			if (nodes != null)
			{
				foreach (XmlNode xmlNode3 in nodes)
				{
					// Applies the same child-count guard as the stock passes, using this pass's
					// own threshold.
					if (XmlNodeAccess.Count(XmlNodeAccess.GetChildNodes(xmlNode3)) > ResourceHolder.are(8780))
					{
						XmlNode valueNode = null;
						detail = PurchaseItemFactory.Create();
						// The expense ledger value is read with the asa(22972) key. The stock-item
						// value read back from detail must then be in ExpenseList for the line to
						// be kept.
						LedgerSetter.SetValue(detail, TallyValueParser.ParseValue(this, xmlNode3, EmbeddedResources.asa(22972)));
						// The filter list is ExpenseList, so a name that appears only in ItemList
						// never produces an expense line.
						if (StringListReader.Contains(this.ExpenseList, PurchaseStockItemReader.GetValue(detail)))
						{
							LedgerSetter.SetValue(detail, PurchaseStockItemReader.GetValue(detail));
							PurchaseUnitTypeSetter.SetValue(detail, TallyValueParser.ParseValue(this, xmlNode3, EmbeddedResources.asa(22972), null));
							// Item name and HSN later in this pass both use the asa(18128)
							// resource, so every expense line carries the same fixed text in those
							// fields.
							ItemNameSetter.SetValue(detail, EmbeddedResources.asa(18128));
							// The quantity key here differs from the one the stock passes use. The
							// parsed text is converted to decimal.
							PurchaseQuantitySetter.SetValue(detail, ValueConverter.ToDecimal(TallyValueParser.ParseValue(this, xmlNode3, EmbeddedResources.asa(22993), null)));
							// The taxable value uses the same key as in the stock passes and is
							// set before the invoice-value fallback reads the amounts.
							TaxableValueSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), ValueConverter.ToDecimal(TallyValueParser.ParseValue(this, xmlNode3, EmbeddedResources.asa(15215), null)));
							// The invoice-value node key differs from the stock passes, but the
							// rule is the same: node text when present, Calculate over the current
							// amounts when missing.
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode3, EmbeddedResources.asa(23012), this.namespaceManager);
							if (valueNode == null)
							{
								InvoiceValueSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), LineValueCalculator.Calculate(ItemAmountsGetter.GetAmounts(detail)));
								TotalValueSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), LineValueCalculator.Calculate(ItemAmountsGetter.GetAmounts(detail)));
							}
							else
							{
								InvoiceValueSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), ValueConverter.ToDecimal(XmlNodeAccess.GetText(valueNode)));
								TotalValueSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), ValueConverter.ToDecimal(XmlNodeAccess.GetText(valueNode)));
							}
							HsnSetter.SetValue(detail, EmbeddedResources.asa(18128));
							PurchaseUnitTypeSetter.SetValue(detail, EmbeddedResources.asa(18422));
							// Expense lines start with ITC eligibility asa(32429), unlike the
							// asa(8691) default in the stock passes.
							PurchaseItcEligibilitySetter.SetValue(detail, EmbeddedResources.asa(32429));
							// Here a missing node keeps asa(18422), where the stock passes fall
							// back to asa(15591). A present node still decides between asa(18422)
							// and asa(15591) by the transaction type.
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode3, EmbeddedResources.asa(23121), this.namespaceManager);
							if (valueNode == null)
							{
								PurchaseUnitTypeSetter.SetValue(detail, EmbeddedResources.asa(18422));
							}
							else
							{
								PurchaseUnitTypeSetter.SetValue(detail, ValueConverter.ToText(XmlNodeAccess.GetText(valueNode)));
								if (StringEqualityCheck.AreEqual(TextHelper.Normalize(TextHelper.ToUpper(PurchaseTransTypeReader.GetValue(detail))), EmbeddedResources.asa(33410)))
								{
									PurchaseUnitTypeSetter.SetValue(detail, EmbeddedResources.asa(18422));
								}
								else
								{
									PurchaseUnitTypeSetter.SetValue(detail, EmbeddedResources.asa(15591));
								}
							}
							// After the unit-type step, a stock-item value found in
							// ItemLedgerNames changes ITC eligibility from the expense default to
							// asa(36930). Names not in that list keep asa(32429).
							if (StringListReader.Contains(this.ItemLedgerNames, PurchaseStockItemReader.GetValue(detail)))
							{
								PurchaseItcEligibilitySetter.SetValue(detail, EmbeddedResources.asa(36930));
							}
							// The rate and amount lookups use expense-specific keys, but each
							// keeps the same rule: zero when missing, and amounts multiplied by
							// minus one.
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode3, EmbeddedResources.asa(23198), this.namespaceManager);
							if (valueNode == null)
							{
								CgstRateSetter.SetValue(ItemRatesGetter.GetRates(detail), decimal.Zero);
							}
							else
							{
								CgstRateSetter.SetValue(ItemRatesGetter.GetRates(detail), ValueConverter.ToDecimal(XmlNodeAccess.GetText(valueNode)));
							}
							// The SGST rate copies the CGST rate, so a CGST node of 2.5 gives 2.5
							// for both.
							SgstRateSetter.SetValue(ItemRatesGetter.GetRates(detail), PurchaseCgstRateReader.GetValue(ItemRatesGetter.GetRates(detail)));
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode3, EmbeddedResources.asa(23384), this.namespaceManager);
							if (valueNode == null)
							{
								IgstRateSetter.SetValue(ItemRatesGetter.GetRates(detail), decimal.Zero);
							}
							else
							{
								IgstRateSetter.SetValue(ItemRatesGetter.GetRates(detail), ValueConverter.ToDecimal(XmlNodeAccess.GetText(valueNode)));
							}
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode3, EmbeddedResources.asa(23477), this.namespaceManager);
							if (valueNode == null)
							{
								CessRateSetter.SetValue(ItemRatesGetter.GetRates(detail), decimal.Zero);
							}
							else
							{
								CessRateSetter.SetValue(ItemRatesGetter.GetRates(detail), ValueConverter.ToDecimal(XmlNodeAccess.GetText(valueNode)));
							}
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode3, EmbeddedResources.asa(23570), this.namespaceManager);
							if (valueNode == null)
							{
								CgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), decimal.Zero);
							}
							else
							{
								// The CGST amount is sign-flipped, so a node converting to -18
								// stores 18.
								CgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), AmountCalculator.Multiply(ValueConverter.ToDecimal(XmlNodeAccess.GetText(valueNode)), decimal.MinusOne));
							}
							// The SGST amount copies that flipped value and also stores 18.
							SgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), PurchaseCgstAmountReader.GetValue(ItemAmountsGetter.GetAmounts(detail)));
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode3, EmbeddedResources.asa(23764), this.namespaceManager);
							if (valueNode == null)
							{
								IgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), decimal.Zero);
							}
							else
							{
								IgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), AmountCalculator.Multiply(ValueConverter.ToDecimal(XmlNodeAccess.GetText(valueNode)), decimal.MinusOne));
							}
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode3, EmbeddedResources.asa(23861), this.namespaceManager);
							if (valueNode == null)
							{
								CessAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), decimal.Zero);
							}
							else
							{
								CessAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), AmountCalculator.Multiply(ValueConverter.ToDecimal(XmlNodeAccess.GetText(valueNode)), decimal.MinusOne));
							}
							// The tax-nature node uses its expense-specific key. A missing node
							// clears the tax nature and picks this pass's ResourceHolder value.
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode3, EmbeddedResources.asa(23958), this.namespaceManager);
							if (valueNode == null)
							{
								SupplyTypeSetter.SetValue(detail, ResourceHolder.are(8784));
								PurchaseTaxNatureSetter.SetValue(detail, "");
							}
							else if (StringEqualityCheck.AreEqual(TextHelper.ToUpper(TextHelper.Normalize(XmlNodeAccess.GetText(valueNode))), ""))
							{
								if (StringEqualityCheck.AreEqual(TextHelper.ToUpper(TextHelper.Normalize(XmlNodeAccess.GetText(valueNode))), EmbeddedResources.asa(22420)))
								{
									PurchaseTaxNatureSetter.SetValue(detail, XmlNodeAccess.GetText(valueNode));
								}
								SupplyTypeSetter.SetValue(detail, ResourceHolder.are(8788));
							}
							else
							{
								SupplyTypeSetter.SetValue(detail, ResourceHolder.are(8792));
							}
							// The final supply type comes from GetVoucherStatus for the expense
							// ledger's stock-item value.
							SupplyTypeSetter.SetValue(detail, this.GetVoucherStatus(PurchaseStockItemReader.GetValue(detail)));
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode3, EmbeddedResources.asa(24071), this.namespaceManager);
							if (valueNode == null)
							{
								PurchaseInvoiceItemCodeSetter.SetValue(detail, "");
							}
							else
							{
								PurchaseInvoiceItemCodeSetter.SetValue(detail, ValueConverter.ToText(XmlNodeAccess.GetText(valueNode)));
							}
							// A unit that matches asa(21130) becomes asa(36957) here, where the
							// first two stock passes use asa(22633).
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode3, EmbeddedResources.asa(24160), this.namespaceManager);
							if (valueNode == null)
							{
								PurchaseUnitSetter.SetValue(detail, "");
							}
							else if (StringEqualityCheck.AreEqual(TextHelper.ToUpper(ValueConverter.ToText(XmlNodeAccess.GetText(valueNode))), EmbeddedResources.asa(21130)))
							{
								PurchaseUnitSetter.SetValue(detail, EmbeddedResources.asa(36957));
							}
							// Expense lines are appended after all lines from the first two
							// passes.
							PurchaseItemListAccess.Add(items, detail);
						}
					}
				}
			}
			// Fourth pass, over another expense node set. It matches the third pass step for step,
			// including the ExpenseList filter and the ItemLedgerNames override.
			nodes = XmlNodeAccess.SelectNodes(voucher, EmbeddedResources.asa(36966), this.namespaceManager);
			if (nodes != null)
			{
				foreach (XmlNode xmlNode4 in nodes)
				{
					// Has its own ResourceHolder child-count threshold, separate from the third
					// pass's.
					if (XmlNodeAccess.Count(XmlNodeAccess.GetChildNodes(xmlNode4)) > ResourceHolder.are(8796))
					{
						XmlNode valueNode = null;
						detail = PurchaseItemFactory.Create();
						LedgerSetter.SetValue(detail, TallyValueParser.ParseValue(this, xmlNode4, EmbeddedResources.asa(22972)));
						// Keeps only nodes whose stock-item value is in ExpenseList; the rest are
						// dropped silently.
						if (StringListReader.Contains(this.ExpenseList, PurchaseStockItemReader.GetValue(detail)))
						{
							LedgerSetter.SetValue(detail, PurchaseStockItemReader.GetValue(detail));
							PurchaseUnitTypeSetter.SetValue(detail, TallyValueParser.ParseValue(this, xmlNode4, EmbeddedResources.asa(22972), null));
							ItemNameSetter.SetValue(detail, EmbeddedResources.asa(18128));
							PurchaseQuantitySetter.SetValue(detail, ValueConverter.ToDecimal(TallyValueParser.ParseValue(this, xmlNode4, EmbeddedResources.asa(22993), null)));
							TaxableValueSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), ValueConverter.ToDecimal(TallyValueParser.ParseValue(this, xmlNode4, EmbeddedResources.asa(15215), null)));
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode4, EmbeddedResources.asa(23012), this.namespaceManager);
							if (valueNode == null)
							{
								InvoiceValueSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), LineValueCalculator.Calculate(ItemAmountsGetter.GetAmounts(detail)));
								TotalValueSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), LineValueCalculator.Calculate(ItemAmountsGetter.GetAmounts(detail)));
							}
							else
							{
								InvoiceValueSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), ValueConverter.ToDecimal(XmlNodeAccess.GetText(valueNode)));
								TotalValueSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), ValueConverter.ToDecimal(XmlNodeAccess.GetText(valueNode)));
							}
							HsnSetter.SetValue(detail, EmbeddedResources.asa(18128));
							PurchaseUnitTypeSetter.SetValue(detail, EmbeddedResources.asa(18422));
							// Starts each expense line with asa(32429) eligibility. The
							// ItemLedgerNames check below may replace it.
							PurchaseItcEligibilitySetter.SetValue(detail, EmbeddedResources.asa(32429));
							// Unit type is asa(18422) when the node is missing, and otherwise
							// follows the transaction-type comparison.
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode4, EmbeddedResources.asa(23121), this.namespaceManager);
							if (valueNode == null)
							{
								PurchaseUnitTypeSetter.SetValue(detail, EmbeddedResources.asa(18422));
							}
							else
							{
								PurchaseUnitTypeSetter.SetValue(detail, ValueConverter.ToText(XmlNodeAccess.GetText(valueNode)));
								if (StringEqualityCheck.AreEqual(TextHelper.Normalize(TextHelper.ToUpper(PurchaseTransTypeReader.GetValue(detail))), EmbeddedResources.asa(33410)))
								{
									PurchaseUnitTypeSetter.SetValue(detail, EmbeddedResources.asa(18422));
								}
								else
								{
									PurchaseUnitTypeSetter.SetValue(detail, EmbeddedResources.asa(15591));
								}
							}
							// A stock-item value found in ItemLedgerNames switches ITC eligibility
							// to asa(36930).
							if (StringListReader.Contains(this.ItemLedgerNames, PurchaseStockItemReader.GetValue(detail)))
							{
								PurchaseItcEligibilitySetter.SetValue(detail, EmbeddedResources.asa(36930));
							}
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode4, EmbeddedResources.asa(23198), this.namespaceManager);
							if (valueNode == null)
							{
								CgstRateSetter.SetValue(ItemRatesGetter.GetRates(detail), decimal.Zero);
							}
							else
							{
								CgstRateSetter.SetValue(ItemRatesGetter.GetRates(detail), ValueConverter.ToDecimal(XmlNodeAccess.GetText(valueNode)));
							}
							// The SGST rate must be copied after the CGST rate is stored, so the
							// CGST lookup above has to stay first.
							SgstRateSetter.SetValue(ItemRatesGetter.GetRates(detail), PurchaseCgstRateReader.GetValue(ItemRatesGetter.GetRates(detail)));
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode4, EmbeddedResources.asa(23384), this.namespaceManager);
							if (valueNode == null)
							{
								IgstRateSetter.SetValue(ItemRatesGetter.GetRates(detail), decimal.Zero);
							}
							else
							{
								IgstRateSetter.SetValue(ItemRatesGetter.GetRates(detail), ValueConverter.ToDecimal(XmlNodeAccess.GetText(valueNode)));
							}
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode4, EmbeddedResources.asa(23477), this.namespaceManager);
							if (valueNode == null)
							{
								CessRateSetter.SetValue(ItemRatesGetter.GetRates(detail), decimal.Zero);
							}
							else
							{
								CessRateSetter.SetValue(ItemRatesGetter.GetRates(detail), ValueConverter.ToDecimal(XmlNodeAccess.GetText(valueNode)));
							}
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode4, EmbeddedResources.asa(23570), this.namespaceManager);
							if (valueNode == null)
							{
								CgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), decimal.Zero);
							}
							else
							{
								// A node converting to 0 stores 0 after the minus-one multiply,
								// the same value a missing node gives.
								CgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), AmountCalculator.Multiply(ValueConverter.ToDecimal(XmlNodeAccess.GetText(valueNode)), decimal.MinusOne));
							}
							SgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), PurchaseCgstAmountReader.GetValue(ItemAmountsGetter.GetAmounts(detail)));
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode4, EmbeddedResources.asa(23764), this.namespaceManager);
							if (valueNode == null)
							{
								IgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), decimal.Zero);
							}
							else
							{
								IgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), AmountCalculator.Multiply(ValueConverter.ToDecimal(XmlNodeAccess.GetText(valueNode)), decimal.MinusOne));
							}
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode4, EmbeddedResources.asa(23861), this.namespaceManager);
							if (valueNode == null)
							{
								CessAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), decimal.Zero);
							}
							else
							{
								CessAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), AmountCalculator.Multiply(ValueConverter.ToDecimal(XmlNodeAccess.GetText(valueNode)), decimal.MinusOne));
							}
							// Handles tax nature and supply type the same way as the third pass,
							// using this pass's own ResourceHolder values.
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode4, EmbeddedResources.asa(23958), this.namespaceManager);
							if (valueNode == null)
							{
								SupplyTypeSetter.SetValue(detail, ResourceHolder.are(8800));
								PurchaseTaxNatureSetter.SetValue(detail, "");
							}
							else if (StringEqualityCheck.AreEqual(TextHelper.ToUpper(TextHelper.Normalize(XmlNodeAccess.GetText(valueNode))), ""))
							{
								if (StringEqualityCheck.AreEqual(TextHelper.ToUpper(TextHelper.Normalize(XmlNodeAccess.GetText(valueNode))), EmbeddedResources.asa(22420)))
								{
									PurchaseTaxNatureSetter.SetValue(detail, XmlNodeAccess.GetText(valueNode));
								}
								SupplyTypeSetter.SetValue(detail, ResourceHolder.are(8804));
							}
							else
							{
								SupplyTypeSetter.SetValue(detail, ResourceHolder.are(8808));
							}
							// GetVoucherStatus again gives the supply type the line keeps.
							SupplyTypeSetter.SetValue(detail, this.GetVoucherStatus(PurchaseStockItemReader.GetValue(detail)));
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode4, EmbeddedResources.asa(24071), this.namespaceManager);
							if (valueNode == null)
							{
								PurchaseInvoiceItemCodeSetter.SetValue(detail, "");
							}
							else
							{
								PurchaseInvoiceItemCodeSetter.SetValue(detail, ValueConverter.ToText(XmlNodeAccess.GetText(valueNode)));
							}
							// Uses the same unit rules as the third pass, mapping a match on
							// asa(21130) to asa(36957).
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode4, EmbeddedResources.asa(24160), this.namespaceManager);
							if (valueNode == null)
							{
								PurchaseUnitSetter.SetValue(detail, "");
							}
							else if (StringEqualityCheck.AreEqual(TextHelper.ToUpper(ValueConverter.ToText(XmlNodeAccess.GetText(valueNode))), EmbeddedResources.asa(21130)))
							{
								PurchaseUnitSetter.SetValue(detail, EmbeddedResources.asa(36957));
							}
							// Appends this pass's expense lines after the third pass's lines.
							PurchaseItemListAccess.Add(items, detail);
						}
					}
				}
			}
			// Fifth pass, back to stock-item lines with the ItemList filter. It matches the first
			// two passes except that a unit matching asa(21130) becomes asa(36957).
			nodes = XmlNodeAccess.SelectNodes(voucher, EmbeddedResources.asa(37102), this.namespaceManager);
			if (nodes != null)
			{
				foreach (XmlNode xmlNode5 in nodes)
				{
					// Uses its own child-count threshold, like every other pass.
					if (XmlNodeAccess.Count(XmlNodeAccess.GetChildNodes(xmlNode5)) > ResourceHolder.are(8812))
					{
						XmlNode valueNode = null;
						detail = PurchaseItemFactory.Create();
						LedgerSetter.SetValue(detail, TallyValueParser.ParseValue(this, xmlNode5, EmbeddedResources.asa(21463)));
						// Only stock-item values already in ItemList make it past this check.
						if (StringListReader.Contains(this.ItemList, PurchaseStockItemReader.GetValue(detail)))
						{
							LedgerSetter.SetValue(detail, PurchaseStockItemReader.GetValue(detail));
							ItemNameSetter.SetValue(detail, TallyValueParser.ParseValue(this, xmlNode5, EmbeddedResources.asa(21490), null));
							PurchaseQuantitySetter.SetValue(detail, ValueConverter.ToDecimal(TallyValueParser.ParseValue(this, xmlNode5, EmbeddedResources.asa(21509), null)));
							HsnSetter.SetValue(detail, TallyValueParser.ParseValue(this, xmlNode5, EmbeddedResources.asa(21509), null));
							// The taxable value must be set before the invoice-value fallback
							// below.
							TaxableValueSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), ValueConverter.ToDecimal(TallyValueParser.ParseValue(this, xmlNode5, EmbeddedResources.asa(15215), null)));
							// A present invoice-value node sets both invoice and total value from
							// its text, so 500 gives 500 for each.
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode5, EmbeddedResources.asa(21518), this.namespaceManager);
							if (valueNode == null)
							{
								InvoiceValueSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), LineValueCalculator.Calculate(ItemAmountsGetter.GetAmounts(detail)));
								TotalValueSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), LineValueCalculator.Calculate(ItemAmountsGetter.GetAmounts(detail)));
							}
							else
							{
								InvoiceValueSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), ValueConverter.ToDecimal(XmlNodeAccess.GetText(valueNode)));
								TotalValueSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), ValueConverter.ToDecimal(XmlNodeAccess.GetText(valueNode)));
							}
							// Uses the stock-pass defaults: asa(15591) unit type and asa(8691)
							// eligibility.
							PurchaseUnitTypeSetter.SetValue(detail, EmbeddedResources.asa(15591));
							PurchaseItcEligibilitySetter.SetValue(detail, EmbeddedResources.asa(8691));
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode5, EmbeddedResources.asa(36681), this.namespaceManager);
							if (valueNode == null)
							{
								PurchaseUnitTypeSetter.SetValue(detail, EmbeddedResources.asa(15591));
							}
							else
							{
								PurchaseUnitTypeSetter.SetValue(detail, ValueConverter.ToText(XmlNodeAccess.GetText(valueNode)));
								if (StringEqualityCheck.AreEqual(TextHelper.Normalize(TextHelper.ToUpper(PurchaseTransTypeReader.GetValue(detail))), EmbeddedResources.asa(33410)))
								{
									PurchaseUnitTypeSetter.SetValue(detail, EmbeddedResources.asa(18422));
								}
								else
								{
									PurchaseUnitTypeSetter.SetValue(detail, EmbeddedResources.asa(15591));
								}
							}
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode5, EmbeddedResources.asa(21619), this.namespaceManager);
							if (valueNode == null)
							{
								CgstRateSetter.SetValue(ItemRatesGetter.GetRates(detail), decimal.Zero);
							}
							else
							{
								CgstRateSetter.SetValue(ItemRatesGetter.GetRates(detail), ValueConverter.ToDecimal(XmlNodeAccess.GetText(valueNode)));
							}
							// The SGST rate copies the CGST rate stored just above.
							SgstRateSetter.SetValue(ItemRatesGetter.GetRates(detail), PurchaseCgstRateReader.GetValue(ItemRatesGetter.GetRates(detail)));
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode5, EmbeddedResources.asa(21789), this.namespaceManager);
							if (valueNode == null)
							{
								IgstRateSetter.SetValue(ItemRatesGetter.GetRates(detail), decimal.Zero);
							}
							else
							{
								IgstRateSetter.SetValue(ItemRatesGetter.GetRates(detail), ValueConverter.ToDecimal(XmlNodeAccess.GetText(valueNode)));
							}
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode5, EmbeddedResources.asa(21874), this.namespaceManager);
							if (valueNode == null)
							{
								CessRateSetter.SetValue(ItemRatesGetter.GetRates(detail), decimal.Zero);
							}
							else
							{
								CessRateSetter.SetValue(ItemRatesGetter.GetRates(detail), ValueConverter.ToDecimal(XmlNodeAccess.GetText(valueNode)));
							}
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode5, EmbeddedResources.asa(21959), this.namespaceManager);
							if (valueNode == null)
							{
								CgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), decimal.Zero);
							}
							else
							{
								// The CGST amount is sign-flipped; a node converting to -27 stores
								// 27.
								CgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), AmountCalculator.Multiply(ValueConverter.ToDecimal(XmlNodeAccess.GetText(valueNode)), decimal.MinusOne));
							}
							// The SGST amount copies the flipped CGST amount, so it also stores
							// 27.
							SgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), PurchaseCgstAmountReader.GetValue(ItemAmountsGetter.GetAmounts(detail)));
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode5, EmbeddedResources.asa(22137), this.namespaceManager);
							if (valueNode == null)
							{
								IgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), decimal.Zero);
							}
							else
							{
								IgstAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), AmountCalculator.Multiply(ValueConverter.ToDecimal(XmlNodeAccess.GetText(valueNode)), decimal.MinusOne));
							}
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode5, EmbeddedResources.asa(22226), this.namespaceManager);
							if (valueNode == null)
							{
								CessAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), decimal.Zero);
							}
							else
							{
								CessAmountSetter.SetValue(ItemAmountsGetter.GetAmounts(detail), AmountCalculator.Multiply(ValueConverter.ToDecimal(XmlNodeAccess.GetText(valueNode)), decimal.MinusOne));
							}
							// A missing tax-nature node clears the tax nature and sets this pass's
							// own ResourceHolder supply-type value.
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode5, EmbeddedResources.asa(22315), this.namespaceManager);
							if (valueNode == null)
							{
								SupplyTypeSetter.SetValue(detail, ResourceHolder.are(8816));
								PurchaseTaxNatureSetter.SetValue(detail, "");
							}
							else if (StringEqualityCheck.AreEqual(TextHelper.ToUpper(TextHelper.Normalize(XmlNodeAccess.GetText(valueNode))), ""))
							{
								if (StringEqualityCheck.AreEqual(TextHelper.ToUpper(TextHelper.Normalize(XmlNodeAccess.GetText(valueNode))), EmbeddedResources.asa(22420)))
								{
									PurchaseTaxNatureSetter.SetValue(detail, XmlNodeAccess.GetText(valueNode));
								}
								SupplyTypeSetter.SetValue(detail, ResourceHolder.are(8820));
							}
							else
							{
								SupplyTypeSetter.SetValue(detail, ResourceHolder.are(8824));
							}
							// The supply type is taken from GetVoucherStatus after the branch
							// above.
							SupplyTypeSetter.SetValue(detail, this.GetVoucherStatus(PurchaseStockItemReader.GetValue(detail)));
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode5, EmbeddedResources.asa(22435), this.namespaceManager);
							if (valueNode == null)
							{
								PurchaseInvoiceItemCodeSetter.SetValue(detail, "");
							}
							else
							{
								PurchaseInvoiceItemCodeSetter.SetValue(detail, ValueConverter.ToText(XmlNodeAccess.GetText(valueNode)));
							}
							// A missing unit node gives an empty string. A match on asa(21130)
							// gives asa(36957). Any other text leaves the unit as created.
							valueNode = XmlNodeAccess.SelectSingleNode(xmlNode5, EmbeddedResources.asa(22516), this.namespaceManager);
							if (valueNode == null)
							{
								PurchaseUnitSetter.SetValue(detail, "");
							}
							else if (StringEqualityCheck.AreEqual(TextHelper.ToUpper(ValueConverter.ToText(XmlNodeAccess.GetText(valueNode))), EmbeddedResources.asa(21130)))
							{
								PurchaseUnitSetter.SetValue(detail, EmbeddedResources.asa(36957));
							}
							// The fifth pass's lines go last in the list.
							PurchaseItemListAccess.Add(items, detail);
						}
					}
				}
			}
			// Returns lines in pass order, then node order. Nothing is sorted or merged, so the
			// same stock item selected by several node sets appears once per match.
			return items;
		}
	}
}
