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
		/// Builds one detail row per matching node across five separate node lists of the voucher,
		/// in a fixed order. Rows from the first list come first and rows from the last list come
		/// last, because each pass appends to the same list. The first, second and fifth passes
		/// keep only names found in ItemList. The third and fourth passes keep only names found in
		/// ExpenseList. Nothing is merged or de-duplicated, so a name that appears under two lists
		/// yields two rows. An empty voucher, or one where no list matches, returns an empty list
		/// rather than null.
		/// </summary>
		private List<GSTEntity.Tally.PurchaseItemDetail> ParsePurchaseItems(XmlNode voucher)
		{
			// Every pass appends to this single list, so later passes never replace rows added by
			// earlier ones.
			List<GSTEntity.Tally.PurchaseItemDetail> items = InstanceHolder076.bjf();
			// Reused across all passes. Each node gets a fresh instance before any field is
			// written, so no values carry over from the previous row.
			GSTEntity.Tally.PurchaseItemDetail detail;
			// First pass, over the item-style list. A null result skips the pass without failing
			// the whole voucher.
			XmlNodeList nodes = XmlNodeListSelector.cxt(voucher, EmbeddedResources.asa(36495), this.namespaceManager);
			if (nodes != null)
			{
				foreach (XmlNode xmlNode in nodes)
				{
					// Nodes that do not pass this child-count threshold are skipped before any row
					// is built. This leaves them out of the register even if their name would
					// match.
					if (NodeCounter.dob(aht.dop(xmlNode)) > ResourceHolder.are(8748))
					{
						XmlNode valueNode = null;
						detail = InstanceHolder054.bhl();
						// The name is read first because the list check below depends on it. Every
						// other read is wasted on rows that get rejected.
						InstanceHolder394.chx(detail, InstanceHolder055.bhn(this, xmlNode, EmbeddedResources.asa(21463)));
						// Only names already in ItemList become rows. A name that is absent, or
						// null because the child node was missing, drops the node silently.
						if (InstanceHolder162.bpx(this.ItemList, SingletonHolderBr.bcj(detail)))
						{
							InstanceHolder394.chx(detail, SingletonHolderBr.bcj(detail));
							// The same child is read twice, once as a number and once as raw text.
							// Both forms stay on the row, so they must stay in step if the source
							// child changes.
							SingletonHolderBq.bch(detail, InstanceHolder196.bsn(this, xmlNode, EmbeddedResources.asa(21490), null));
							InstanceHolder204.btd(detail, InstanceHolder258.bxl(InstanceHolder196.bsn(this, xmlNode, EmbeddedResources.asa(21509), null)));
							InstanceHolder183.brn(detail, InstanceHolder196.bsn(this, xmlNode, EmbeddedResources.asa(21509), null));
							InstanceHolder032.bft(ux.cor(detail), InstanceHolder258.bxl(InstanceHolder196.bsn(this, xmlNode, EmbeddedResources.asa(15215), null)));
							// When this child is missing, both fields below fall back to a value
							// derived from the row itself instead of zero. The source field
							// therefore has to be filled before this point.
							valueNode = afr.dkh(xmlNode, EmbeddedResources.asa(21518), this.namespaceManager);
							if (valueNode == null)
							{
								InstanceHolder452.cmj(ux.cor(detail), InstanceHolder010.bdz(ux.cor(detail)));
								InstanceHolder433.ckx(ux.cor(detail), InstanceHolder010.bdz(ux.cor(detail)));
							}
							else
							{
								InstanceHolder452.cmj(ux.cor(detail), InstanceHolder258.bxl(NodeTextReader.dbp(valueNode)));
								InstanceHolder433.ckx(ux.cor(detail), InstanceHolder258.bxl(NodeTextReader.dbp(valueNode)));
							}
							// A default is set here before the optional child is read. A row whose
							// child is missing still ends up with a defined value, not null.
							xp.cub(detail, EmbeddedResources.asa(15591));
							SingletonHolderAu.bap(detail, EmbeddedResources.asa(8691));
							valueNode = afr.dkh(xmlNode, EmbeddedResources.asa(36681), this.namespaceManager);
							if (valueNode == null)
							{
								xp.cub(detail, EmbeddedResources.asa(15591));
							}
							else
							{
								xp.cub(detail, InstanceHolder446.clx(NodeTextReader.dbp(valueNode)));
								// The value just read is normalized and compared against a fixed
								// token, which collapses it into one of two fixed results. Any
								// other text in the source is not kept.
								if (InstanceHolder148.bov(TextNormalizer.dnu(InstanceHolder238.bvw(InstanceHolder120.bmr(detail))), EmbeddedResources.asa(33410)))
								{
									xp.cub(detail, EmbeddedResources.asa(18422));
								}
								else
								{
									xp.cub(detail, EmbeddedResources.asa(15591));
								}
							}
							// The numeric children from here on default to decimal.Zero when
							// absent, so a missing tag and an explicit zero look the same in the
							// register.
							valueNode = afr.dkh(xmlNode, EmbeddedResources.asa(21619), this.namespaceManager);
							if (valueNode == null)
							{
								InstanceHolder386.chh(vt.cqj(detail), decimal.Zero);
							}
							else
							{
								InstanceHolder386.chh(vt.cqj(detail), InstanceHolder258.bxl(NodeTextReader.dbp(valueNode)));
							}
							// This field is derived from the one set just above, so it must come
							// after that read. Moving it earlier would derive from the default
							// instead.
							InstanceHolder321.cch(vt.cqj(detail), InstanceHolder033.bfv(vt.cqj(detail)));
							valueNode = afr.dkh(xmlNode, EmbeddedResources.asa(21789), this.namespaceManager);
							if (valueNode == null)
							{
								InstanceHolder430.ckr(vt.cqj(detail), decimal.Zero);
							}
							else
							{
								InstanceHolder430.ckr(vt.cqj(detail), InstanceHolder258.bxl(NodeTextReader.dbp(valueNode)));
							}
							valueNode = afr.dkh(xmlNode, EmbeddedResources.asa(21874), this.namespaceManager);
							if (valueNode == null)
							{
								InstanceHolder069.bir(vt.cqj(detail), decimal.Zero);
							}
							else
							{
								InstanceHolder069.bir(vt.cqj(detail), InstanceHolder258.bxl(NodeTextReader.dbp(valueNode)));
							}
							valueNode = afr.dkh(xmlNode, EmbeddedResources.asa(21959), this.namespaceManager);
							if (valueNode == null)
							{
								InstanceHolder364.cfp(ux.cor(detail), decimal.Zero);
							}
							else
							{
								// The parsed value is combined with decimal.MinusOne before
								// storing. It is stored differently from the plain reads above, so
								// totals built from these fields must allow for that difference.
								InstanceHolder364.cfp(ux.cor(detail), InstanceHolder005.bdp(InstanceHolder258.bxl(NodeTextReader.dbp(valueNode)), decimal.MinusOne));
							}
							// Derived from the field just set, so this line depends on that read
							// having run first.
							InstanceHolder237.bvt(ux.cor(detail), InstanceHolder011.beb(ux.cor(detail)));
							valueNode = afr.dkh(xmlNode, EmbeddedResources.asa(22137), this.namespaceManager);
							if (valueNode == null)
							{
								InstanceHolder408.ciz(ux.cor(detail), decimal.Zero);
							}
							else
							{
								InstanceHolder408.ciz(ux.cor(detail), InstanceHolder005.bdp(InstanceHolder258.bxl(NodeTextReader.dbp(valueNode)), decimal.MinusOne));
							}
							valueNode = afr.dkh(xmlNode, EmbeddedResources.asa(22226), this.namespaceManager);
							if (valueNode == null)
							{
								InstanceHolder025.bff(ux.cor(detail), decimal.Zero);
							}
							else
							{
								InstanceHolder025.bff(ux.cor(detail), InstanceHolder005.bdp(InstanceHolder258.bxl(NodeTextReader.dbp(valueNode)), decimal.MinusOne));
							}
							// The status is set on all three branches: missing child, matching
							// text, other text. The matching branch also keeps the raw text only
							// when it equals a second fixed token.
							valueNode = afr.dkh(xmlNode, EmbeddedResources.asa(22315), this.namespaceManager);
							if (valueNode == null)
							{
								InstanceHolder266.byb(detail, ResourceHolder.are(8752));
								// An empty string rather than null, so consumers can read this
								// field without a null check.
								InstanceHolder438.clh(detail, "");
							}
							else if (Support.StringComparer.dan(InstanceHolder238.bvw(TextNormalizer.dnu(NodeTextReader.dbp(valueNode))), ""))
							{
								if (Support.StringComparer.dan(InstanceHolder238.bvw(TextNormalizer.dnu(NodeTextReader.dbp(valueNode))), EmbeddedResources.asa(22420)))
								{
									InstanceHolder438.clh(detail, NodeTextReader.dbp(valueNode));
								}
								InstanceHolder266.byb(detail, ResourceHolder.are(8756));
							}
							else
							{
								InstanceHolder266.byb(detail, ResourceHolder.are(8760));
							}
							// The status is set again from GetVoucherStatus, keyed by the row
							// name, after the node-based branches above. This happens on every
							// row, whichever branch ran.
							InstanceHolder266.byb(detail, this.GetVoucherStatus(SingletonHolderBr.bcj(detail)));
							valueNode = afr.dkh(xmlNode, EmbeddedResources.asa(22435), this.namespaceManager);
							if (valueNode == null)
							{
								InstanceHolder460.cmz(detail, "");
							}
							else
							{
								InstanceHolder460.cmz(detail, InstanceHolder446.clx(NodeTextReader.dbp(valueNode)));
							}
							// When this child is absent, the field is set to an empty string. When
							// it is present but does not match the fixed token, the field is not
							// set at all and keeps the default from construction.
							valueNode = afr.dkh(xmlNode, EmbeddedResources.asa(22516), this.namespaceManager);
							if (valueNode == null)
							{
								InstanceHolder098.bkx(detail, "");
							}
							else if (StringEqualityCheck.dbx(InstanceHolder238.bvw(InstanceHolder446.clx(NodeTextReader.dbp(valueNode))), EmbeddedResources.asa(21130)))
							{
								InstanceHolder098.bkx(detail, EmbeddedResources.asa(22633));
							}
							// Added only after every field is filled, so a row is never visible
							// half-built in the list.
							InstanceHolder372.cgf(items, detail);
						}
					}
				}
			}
			// Second pass, over another item-style list. It repeats the first pass step for step
			// with its own fixed threshold and status values.
			nodes = XmlNodeListSelector.cxt(voucher, EmbeddedResources.asa(36750), this.namespaceManager);
			if (nodes != null)
			{
				foreach (XmlNode xmlNode2 in nodes)
				{
					if (NodeCounter.dob(aht.dop(xmlNode2)) > ResourceHolder.are(8764))
					{
						XmlNode valueNode = null;
						detail = InstanceHolder054.bhl();
						InstanceHolder394.chx(detail, InstanceHolder055.bhn(this, xmlNode2, EmbeddedResources.asa(21463)));
						// Filtered by ItemList, the same as the first pass.
						if (InstanceHolder162.bpx(this.ItemList, SingletonHolderBr.bcj(detail)))
						{
							InstanceHolder394.chx(detail, SingletonHolderBr.bcj(detail));
							SingletonHolderBq.bch(detail, InstanceHolder196.bsn(this, xmlNode2, EmbeddedResources.asa(21490), null));
							InstanceHolder204.btd(detail, InstanceHolder258.bxl(InstanceHolder196.bsn(this, xmlNode2, EmbeddedResources.asa(21509), null)));
							InstanceHolder183.brn(detail, InstanceHolder196.bsn(this, xmlNode2, EmbeddedResources.asa(21509), null));
							InstanceHolder032.bft(ux.cor(detail), InstanceHolder258.bxl(InstanceHolder196.bsn(this, xmlNode2, EmbeddedResources.asa(15215), null)));
							valueNode = afr.dkh(xmlNode2, EmbeddedResources.asa(21518), this.namespaceManager);
							if (valueNode == null)
							{
								InstanceHolder452.cmj(ux.cor(detail), InstanceHolder010.bdz(ux.cor(detail)));
								InstanceHolder433.ckx(ux.cor(detail), InstanceHolder010.bdz(ux.cor(detail)));
							}
							else
							{
								InstanceHolder452.cmj(ux.cor(detail), InstanceHolder258.bxl(NodeTextReader.dbp(valueNode)));
								InstanceHolder433.ckx(ux.cor(detail), InstanceHolder258.bxl(NodeTextReader.dbp(valueNode)));
							}
							xp.cub(detail, EmbeddedResources.asa(15591));
							SingletonHolderAu.bap(detail, EmbeddedResources.asa(8691));
							valueNode = afr.dkh(xmlNode2, EmbeddedResources.asa(36681), this.namespaceManager);
							if (valueNode == null)
							{
								xp.cub(detail, EmbeddedResources.asa(15591));
							}
							else
							{
								xp.cub(detail, InstanceHolder446.clx(NodeTextReader.dbp(valueNode)));
								if (InstanceHolder148.bov(TextNormalizer.dnu(InstanceHolder238.bvw(InstanceHolder120.bmr(detail))), EmbeddedResources.asa(33410)))
								{
									xp.cub(detail, EmbeddedResources.asa(18422));
								}
								else
								{
									xp.cub(detail, EmbeddedResources.asa(15591));
								}
							}
							valueNode = afr.dkh(xmlNode2, EmbeddedResources.asa(21619), this.namespaceManager);
							if (valueNode == null)
							{
								InstanceHolder386.chh(vt.cqj(detail), decimal.Zero);
							}
							else
							{
								InstanceHolder386.chh(vt.cqj(detail), InstanceHolder258.bxl(NodeTextReader.dbp(valueNode)));
							}
							InstanceHolder321.cch(vt.cqj(detail), InstanceHolder033.bfv(vt.cqj(detail)));
							valueNode = afr.dkh(xmlNode2, EmbeddedResources.asa(21789), this.namespaceManager);
							if (valueNode == null)
							{
								InstanceHolder430.ckr(vt.cqj(detail), decimal.Zero);
							}
							else
							{
								InstanceHolder430.ckr(vt.cqj(detail), InstanceHolder258.bxl(NodeTextReader.dbp(valueNode)));
							}
							valueNode = afr.dkh(xmlNode2, EmbeddedResources.asa(21874), this.namespaceManager);
							if (valueNode == null)
							{
								InstanceHolder069.bir(vt.cqj(detail), decimal.Zero);
							}
							else
							{
								InstanceHolder069.bir(vt.cqj(detail), InstanceHolder258.bxl(NodeTextReader.dbp(valueNode)));
							}
							valueNode = afr.dkh(xmlNode2, EmbeddedResources.asa(21959), this.namespaceManager);
							if (valueNode == null)
							{
								InstanceHolder364.cfp(ux.cor(detail), decimal.Zero);
							}
							else
							{
								InstanceHolder364.cfp(ux.cor(detail), InstanceHolder005.bdp(InstanceHolder258.bxl(NodeTextReader.dbp(valueNode)), decimal.MinusOne));
							}
							InstanceHolder237.bvt(ux.cor(detail), InstanceHolder011.beb(ux.cor(detail)));
							valueNode = afr.dkh(xmlNode2, EmbeddedResources.asa(22137), this.namespaceManager);
							if (valueNode == null)
							{
								InstanceHolder408.ciz(ux.cor(detail), decimal.Zero);
							}
							else
							{
								InstanceHolder408.ciz(ux.cor(detail), InstanceHolder005.bdp(InstanceHolder258.bxl(NodeTextReader.dbp(valueNode)), decimal.MinusOne));
							}
							valueNode = afr.dkh(xmlNode2, EmbeddedResources.asa(22226), this.namespaceManager);
							if (valueNode == null)
							{
								InstanceHolder025.bff(ux.cor(detail), decimal.Zero);
							}
							else
							{
								InstanceHolder025.bff(ux.cor(detail), InstanceHolder005.bdp(InstanceHolder258.bxl(NodeTextReader.dbp(valueNode)), decimal.MinusOne));
							}
							valueNode = afr.dkh(xmlNode2, EmbeddedResources.asa(22315), this.namespaceManager);
							if (valueNode == null)
							{
								InstanceHolder266.byb(detail, ResourceHolder.are(8768));
								InstanceHolder438.clh(detail, "");
							}
							else if (Support.StringComparer.dan(InstanceHolder238.bvw(TextNormalizer.dnu(NodeTextReader.dbp(valueNode))), ""))
							{
								if (Support.StringComparer.dan(InstanceHolder238.bvw(TextNormalizer.dnu(NodeTextReader.dbp(valueNode))), EmbeddedResources.asa(22420)))
								{
									InstanceHolder438.clh(detail, NodeTextReader.dbp(valueNode));
								}
								InstanceHolder266.byb(detail, ResourceHolder.are(8772));
							}
							else
							{
								InstanceHolder266.byb(detail, ResourceHolder.are(8776));
							}
							InstanceHolder266.byb(detail, this.GetVoucherStatus(SingletonHolderBr.bcj(detail)));
							valueNode = afr.dkh(xmlNode2, EmbeddedResources.asa(22435), this.namespaceManager);
							if (valueNode == null)
							{
								InstanceHolder460.cmz(detail, "");
							}
							else
							{
								InstanceHolder460.cmz(detail, InstanceHolder446.clx(NodeTextReader.dbp(valueNode)));
							}
							valueNode = afr.dkh(xmlNode2, EmbeddedResources.asa(22516), this.namespaceManager);
							if (valueNode == null)
							{
								InstanceHolder098.bkx(detail, "");
							}
							else if (StringEqualityCheck.dbx(InstanceHolder238.bvw(InstanceHolder446.clx(NodeTextReader.dbp(valueNode))), EmbeddedResources.asa(21130)))
							{
								InstanceHolder098.bkx(detail, EmbeddedResources.asa(22633));
							}
							// A node that appears in both of the first two lists produces two
							// rows, one from each pass.
							InstanceHolder372.cgf(items, detail);
						}
					}
				}
			}
			// Third pass, over a ledger-style list. Rows here are accepted against ExpenseList
			// instead of ItemList, and the name and amount come from different child tags.
			nodes = XmlNodeListSelector.cxt(voucher, EmbeddedResources.asa(24771), this.namespaceManager);
			if (nodes != null)
			{
				foreach (XmlNode xmlNode3 in nodes)
				{
					if (NodeCounter.dob(aht.dop(xmlNode3)) > ResourceHolder.are(8780))
					{
						XmlNode valueNode = null;
						detail = InstanceHolder054.bhl();
						InstanceHolder394.chx(detail, InstanceHolder055.bhn(this, xmlNode3, EmbeddedResources.asa(22972)));
						// Names missing from ExpenseList are dropped, even if they appear in
						// ItemList.
						if (InstanceHolder162.bpx(this.ExpenseList, SingletonHolderBr.bcj(detail)))
						{
							InstanceHolder394.chx(detail, SingletonHolderBr.bcj(detail));
							// The name text is also copied into this field. The same field is then
							// overwritten below with fixed values, so this first value does not
							// survive to the finished row.
							xp.cub(detail, InstanceHolder196.bsn(this, xmlNode3, EmbeddedResources.asa(22972), null));
							// A fixed value is used here instead of a child read, because these
							// nodes do not carry the field the item passes read.
							SingletonHolderBq.bch(detail, EmbeddedResources.asa(18128));
							InstanceHolder204.btd(detail, InstanceHolder258.bxl(InstanceHolder196.bsn(this, xmlNode3, EmbeddedResources.asa(22993), null)));
							InstanceHolder032.bft(ux.cor(detail), InstanceHolder258.bxl(InstanceHolder196.bsn(this, xmlNode3, EmbeddedResources.asa(15215), null)));
							valueNode = afr.dkh(xmlNode3, EmbeddedResources.asa(23012), this.namespaceManager);
							if (valueNode == null)
							{
								InstanceHolder452.cmj(ux.cor(detail), InstanceHolder010.bdz(ux.cor(detail)));
								InstanceHolder433.ckx(ux.cor(detail), InstanceHolder010.bdz(ux.cor(detail)));
							}
							else
							{
								InstanceHolder452.cmj(ux.cor(detail), InstanceHolder258.bxl(NodeTextReader.dbp(valueNode)));
								InstanceHolder433.ckx(ux.cor(detail), InstanceHolder258.bxl(NodeTextReader.dbp(valueNode)));
							}
							InstanceHolder183.brn(detail, EmbeddedResources.asa(18128));
							xp.cub(detail, EmbeddedResources.asa(18422));
							// A fixed category is set here for ledger rows. It is replaced by a
							// second category below when the name is also one of ItemLedgerNames.
							SingletonHolderAu.bap(detail, EmbeddedResources.asa(32429));
							valueNode = afr.dkh(xmlNode3, EmbeddedResources.asa(23121), this.namespaceManager);
							if (valueNode == null)
							{
								xp.cub(detail, EmbeddedResources.asa(18422));
							}
							else
							{
								xp.cub(detail, InstanceHolder446.clx(NodeTextReader.dbp(valueNode)));
								if (InstanceHolder148.bov(TextNormalizer.dnu(InstanceHolder238.bvw(InstanceHolder120.bmr(detail))), EmbeddedResources.asa(33410)))
								{
									xp.cub(detail, EmbeddedResources.asa(18422));
								}
								else
								{
									xp.cub(detail, EmbeddedResources.asa(15591));
								}
							}
							// This check must come after the category default above. Otherwise the
							// default would overwrite the ItemLedgerNames category.
							if (InstanceHolder162.bpx(this.ItemLedgerNames, SingletonHolderBr.bcj(detail)))
							{
								SingletonHolderAu.bap(detail, EmbeddedResources.asa(36930));
							}
							valueNode = afr.dkh(xmlNode3, EmbeddedResources.asa(23198), this.namespaceManager);
							if (valueNode == null)
							{
								InstanceHolder386.chh(vt.cqj(detail), decimal.Zero);
							}
							else
							{
								InstanceHolder386.chh(vt.cqj(detail), InstanceHolder258.bxl(NodeTextReader.dbp(valueNode)));
							}
							InstanceHolder321.cch(vt.cqj(detail), InstanceHolder033.bfv(vt.cqj(detail)));
							valueNode = afr.dkh(xmlNode3, EmbeddedResources.asa(23384), this.namespaceManager);
							if (valueNode == null)
							{
								InstanceHolder430.ckr(vt.cqj(detail), decimal.Zero);
							}
							else
							{
								InstanceHolder430.ckr(vt.cqj(detail), InstanceHolder258.bxl(NodeTextReader.dbp(valueNode)));
							}
							valueNode = afr.dkh(xmlNode3, EmbeddedResources.asa(23477), this.namespaceManager);
							if (valueNode == null)
							{
								InstanceHolder069.bir(vt.cqj(detail), decimal.Zero);
							}
							else
							{
								InstanceHolder069.bir(vt.cqj(detail), InstanceHolder258.bxl(NodeTextReader.dbp(valueNode)));
							}
							valueNode = afr.dkh(xmlNode3, EmbeddedResources.asa(23570), this.namespaceManager);
							if (valueNode == null)
							{
								InstanceHolder364.cfp(ux.cor(detail), decimal.Zero);
							}
							else
							{
								// Combined with decimal.MinusOne in the same way as in the item
								// passes, so the stored value is treated the same way here.
								InstanceHolder364.cfp(ux.cor(detail), InstanceHolder005.bdp(InstanceHolder258.bxl(NodeTextReader.dbp(valueNode)), decimal.MinusOne));
							}
							InstanceHolder237.bvt(ux.cor(detail), InstanceHolder011.beb(ux.cor(detail)));
							valueNode = afr.dkh(xmlNode3, EmbeddedResources.asa(23764), this.namespaceManager);
							if (valueNode == null)
							{
								InstanceHolder408.ciz(ux.cor(detail), decimal.Zero);
							}
							else
							{
								InstanceHolder408.ciz(ux.cor(detail), InstanceHolder005.bdp(InstanceHolder258.bxl(NodeTextReader.dbp(valueNode)), decimal.MinusOne));
							}
							valueNode = afr.dkh(xmlNode3, EmbeddedResources.asa(23861), this.namespaceManager);
							if (valueNode == null)
							{
								InstanceHolder025.bff(ux.cor(detail), decimal.Zero);
							}
							else
							{
								InstanceHolder025.bff(ux.cor(detail), InstanceHolder005.bdp(InstanceHolder258.bxl(NodeTextReader.dbp(valueNode)), decimal.MinusOne));
							}
							// Same three-way status rule as the item passes, but read from this
							// pass's own child tag and set with its own fixed values.
							valueNode = afr.dkh(xmlNode3, EmbeddedResources.asa(23958), this.namespaceManager);
							if (valueNode == null)
							{
								InstanceHolder266.byb(detail, ResourceHolder.are(8784));
								InstanceHolder438.clh(detail, "");
							}
							else if (Support.StringComparer.dan(InstanceHolder238.bvw(TextNormalizer.dnu(NodeTextReader.dbp(valueNode))), ""))
							{
								if (Support.StringComparer.dan(InstanceHolder238.bvw(TextNormalizer.dnu(NodeTextReader.dbp(valueNode))), EmbeddedResources.asa(22420)))
								{
									InstanceHolder438.clh(detail, NodeTextReader.dbp(valueNode));
								}
								InstanceHolder266.byb(detail, ResourceHolder.are(8788));
							}
							else
							{
								InstanceHolder266.byb(detail, ResourceHolder.are(8792));
							}
							// As in the item passes, the status is set once more from
							// GetVoucherStatus after the node-based branches.
							InstanceHolder266.byb(detail, this.GetVoucherStatus(SingletonHolderBr.bcj(detail)));
							valueNode = afr.dkh(xmlNode3, EmbeddedResources.asa(24071), this.namespaceManager);
							if (valueNode == null)
							{
								InstanceHolder460.cmz(detail, "");
							}
							else
							{
								InstanceHolder460.cmz(detail, InstanceHolder446.clx(NodeTextReader.dbp(valueNode)));
							}
							valueNode = afr.dkh(xmlNode3, EmbeddedResources.asa(24160), this.namespaceManager);
							if (valueNode == null)
							{
								InstanceHolder098.bkx(detail, "");
							}
							else if (InstanceHolder148.bov(InstanceHolder238.bvw(InstanceHolder446.clx(NodeTextReader.dbp(valueNode))), EmbeddedResources.asa(21130)))
							{
								InstanceHolder098.bkx(detail, EmbeddedResources.asa(36957));
							}
							// Ledger rows go into the same list as item rows. Consumers tell them
							// apart only by the fields set above.
							InstanceHolder372.cgf(items, detail);
						}
					}
				}
			}
			// Fourth pass, over a second ledger-style list. It is the same as the third pass
			// except for the source list and the threshold value.
			nodes = XmlNodeListSelector.cxt(voucher, EmbeddedResources.asa(36966), this.namespaceManager);
			if (nodes != null)
			{
				foreach (XmlNode xmlNode4 in nodes)
				{
					if (NodeCounter.dob(aht.dop(xmlNode4)) > ResourceHolder.are(8796))
					{
						XmlNode valueNode = null;
						detail = InstanceHolder054.bhl();
						InstanceHolder394.chx(detail, InstanceHolder055.bhn(this, xmlNode4, EmbeddedResources.asa(22972)));
						// Also filtered by ExpenseList.
						if (InstanceHolder162.bpx(this.ExpenseList, SingletonHolderBr.bcj(detail)))
						{
							InstanceHolder394.chx(detail, SingletonHolderBr.bcj(detail));
							xp.cub(detail, InstanceHolder196.bsn(this, xmlNode4, EmbeddedResources.asa(22972), null));
							SingletonHolderBq.bch(detail, EmbeddedResources.asa(18128));
							InstanceHolder204.btd(detail, InstanceHolder258.bxl(InstanceHolder196.bsn(this, xmlNode4, EmbeddedResources.asa(22993), null)));
							InstanceHolder032.bft(ux.cor(detail), InstanceHolder258.bxl(InstanceHolder196.bsn(this, xmlNode4, EmbeddedResources.asa(15215), null)));
							valueNode = afr.dkh(xmlNode4, EmbeddedResources.asa(23012), this.namespaceManager);
							if (valueNode == null)
							{
								InstanceHolder452.cmj(ux.cor(detail), InstanceHolder010.bdz(ux.cor(detail)));
								InstanceHolder433.ckx(ux.cor(detail), InstanceHolder010.bdz(ux.cor(detail)));
							}
							else
							{
								InstanceHolder452.cmj(ux.cor(detail), InstanceHolder258.bxl(NodeTextReader.dbp(valueNode)));
								InstanceHolder433.ckx(ux.cor(detail), InstanceHolder258.bxl(NodeTextReader.dbp(valueNode)));
							}
							InstanceHolder183.brn(detail, EmbeddedResources.asa(18128));
							xp.cub(detail, EmbeddedResources.asa(18422));
							SingletonHolderAu.bap(detail, EmbeddedResources.asa(32429));
							valueNode = afr.dkh(xmlNode4, EmbeddedResources.asa(23121), this.namespaceManager);
							if (valueNode == null)
							{
								xp.cub(detail, EmbeddedResources.asa(18422));
							}
							else
							{
								xp.cub(detail, InstanceHolder446.clx(NodeTextReader.dbp(valueNode)));
								if (InstanceHolder148.bov(TextNormalizer.dnu(InstanceHolder238.bvw(InstanceHolder120.bmr(detail))), EmbeddedResources.asa(33410)))
								{
									xp.cub(detail, EmbeddedResources.asa(18422));
								}
								else
								{
									xp.cub(detail, EmbeddedResources.asa(15591));
								}
							}
							// Same ItemLedgerNames override as in the third pass, and it also has
							// to follow the category default.
							if (InstanceHolder162.bpx(this.ItemLedgerNames, SingletonHolderBr.bcj(detail)))
							{
								SingletonHolderAu.bap(detail, EmbeddedResources.asa(36930));
							}
							valueNode = afr.dkh(xmlNode4, EmbeddedResources.asa(23198), this.namespaceManager);
							if (valueNode == null)
							{
								InstanceHolder386.chh(vt.cqj(detail), decimal.Zero);
							}
							else
							{
								InstanceHolder386.chh(vt.cqj(detail), InstanceHolder258.bxl(NodeTextReader.dbp(valueNode)));
							}
							InstanceHolder321.cch(vt.cqj(detail), InstanceHolder033.bfv(vt.cqj(detail)));
							valueNode = afr.dkh(xmlNode4, EmbeddedResources.asa(23384), this.namespaceManager);
							if (valueNode == null)
							{
								InstanceHolder430.ckr(vt.cqj(detail), decimal.Zero);
							}
							else
							{
								InstanceHolder430.ckr(vt.cqj(detail), InstanceHolder258.bxl(NodeTextReader.dbp(valueNode)));
							}
							valueNode = afr.dkh(xmlNode4, EmbeddedResources.asa(23477), this.namespaceManager);
							if (valueNode == null)
							{
								InstanceHolder069.bir(vt.cqj(detail), decimal.Zero);
							}
							else
							{
								InstanceHolder069.bir(vt.cqj(detail), InstanceHolder258.bxl(NodeTextReader.dbp(valueNode)));
							}
							valueNode = afr.dkh(xmlNode4, EmbeddedResources.asa(23570), this.namespaceManager);
							if (valueNode == null)
							{
								InstanceHolder364.cfp(ux.cor(detail), decimal.Zero);
							}
							else
							{
								InstanceHolder364.cfp(ux.cor(detail), InstanceHolder005.bdp(InstanceHolder258.bxl(NodeTextReader.dbp(valueNode)), decimal.MinusOne));
							}
							InstanceHolder237.bvt(ux.cor(detail), InstanceHolder011.beb(ux.cor(detail)));
							valueNode = afr.dkh(xmlNode4, EmbeddedResources.asa(23764), this.namespaceManager);
							if (valueNode == null)
							{
								InstanceHolder408.ciz(ux.cor(detail), decimal.Zero);
							}
							else
							{
								InstanceHolder408.ciz(ux.cor(detail), InstanceHolder005.bdp(InstanceHolder258.bxl(NodeTextReader.dbp(valueNode)), decimal.MinusOne));
							}
							valueNode = afr.dkh(xmlNode4, EmbeddedResources.asa(23861), this.namespaceManager);
							if (valueNode == null)
							{
								InstanceHolder025.bff(ux.cor(detail), decimal.Zero);
							}
							else
							{
								InstanceHolder025.bff(ux.cor(detail), InstanceHolder005.bdp(InstanceHolder258.bxl(NodeTextReader.dbp(valueNode)), decimal.MinusOne));
							}
							valueNode = afr.dkh(xmlNode4, EmbeddedResources.asa(23958), this.namespaceManager);
							if (valueNode == null)
							{
								InstanceHolder266.byb(detail, ResourceHolder.are(8800));
								InstanceHolder438.clh(detail, "");
							}
							else if (Support.StringComparer.dan(InstanceHolder238.bvw(TextNormalizer.dnu(NodeTextReader.dbp(valueNode))), ""))
							{
								if (Support.StringComparer.dan(InstanceHolder238.bvw(TextNormalizer.dnu(NodeTextReader.dbp(valueNode))), EmbeddedResources.asa(22420)))
								{
									InstanceHolder438.clh(detail, NodeTextReader.dbp(valueNode));
								}
								InstanceHolder266.byb(detail, ResourceHolder.are(8804));
							}
							else
							{
								InstanceHolder266.byb(detail, ResourceHolder.are(8808));
							}
							InstanceHolder266.byb(detail, this.GetVoucherStatus(SingletonHolderBr.bcj(detail)));
							valueNode = afr.dkh(xmlNode4, EmbeddedResources.asa(24071), this.namespaceManager);
							if (valueNode == null)
							{
								InstanceHolder460.cmz(detail, "");
							}
							else
							{
								InstanceHolder460.cmz(detail, InstanceHolder446.clx(NodeTextReader.dbp(valueNode)));
							}
							valueNode = afr.dkh(xmlNode4, EmbeddedResources.asa(24160), this.namespaceManager);
							if (valueNode == null)
							{
								InstanceHolder098.bkx(detail, "");
							}
							else if (InstanceHolder148.bov(InstanceHolder238.bvw(InstanceHolder446.clx(NodeTextReader.dbp(valueNode))), EmbeddedResources.asa(21130)))
							{
								InstanceHolder098.bkx(detail, EmbeddedResources.asa(36957));
							}
							InstanceHolder372.cgf(items, detail);
						}
					}
				}
			}
			// Fifth pass, back over an item-style list and filtered by ItemList. It mixes the
			// first pass's field reads with the third pass's match check and match value.
			nodes = XmlNodeListSelector.cxt(voucher, EmbeddedResources.asa(37102), this.namespaceManager);
			if (nodes != null)
			{
				foreach (XmlNode xmlNode5 in nodes)
				{
					if (NodeCounter.dob(aht.dop(xmlNode5)) > ResourceHolder.are(8812))
					{
						XmlNode valueNode = null;
						detail = InstanceHolder054.bhl();
						InstanceHolder394.chx(detail, InstanceHolder055.bhn(this, xmlNode5, EmbeddedResources.asa(21463)));
						if (InstanceHolder162.bpx(this.ItemList, SingletonHolderBr.bcj(detail)))
						{
							InstanceHolder394.chx(detail, SingletonHolderBr.bcj(detail));
							SingletonHolderBq.bch(detail, InstanceHolder196.bsn(this, xmlNode5, EmbeddedResources.asa(21490), null));
							InstanceHolder204.btd(detail, InstanceHolder258.bxl(InstanceHolder196.bsn(this, xmlNode5, EmbeddedResources.asa(21509), null)));
							InstanceHolder183.brn(detail, InstanceHolder196.bsn(this, xmlNode5, EmbeddedResources.asa(21509), null));
							InstanceHolder032.bft(ux.cor(detail), InstanceHolder258.bxl(InstanceHolder196.bsn(this, xmlNode5, EmbeddedResources.asa(15215), null)));
							valueNode = afr.dkh(xmlNode5, EmbeddedResources.asa(21518), this.namespaceManager);
							if (valueNode == null)
							{
								InstanceHolder452.cmj(ux.cor(detail), InstanceHolder010.bdz(ux.cor(detail)));
								InstanceHolder433.ckx(ux.cor(detail), InstanceHolder010.bdz(ux.cor(detail)));
							}
							else
							{
								InstanceHolder452.cmj(ux.cor(detail), InstanceHolder258.bxl(NodeTextReader.dbp(valueNode)));
								InstanceHolder433.ckx(ux.cor(detail), InstanceHolder258.bxl(NodeTextReader.dbp(valueNode)));
							}
							xp.cub(detail, EmbeddedResources.asa(15591));
							SingletonHolderAu.bap(detail, EmbeddedResources.asa(8691));
							valueNode = afr.dkh(xmlNode5, EmbeddedResources.asa(36681), this.namespaceManager);
							if (valueNode == null)
							{
								xp.cub(detail, EmbeddedResources.asa(15591));
							}
							else
							{
								xp.cub(detail, InstanceHolder446.clx(NodeTextReader.dbp(valueNode)));
								if (InstanceHolder148.bov(TextNormalizer.dnu(InstanceHolder238.bvw(InstanceHolder120.bmr(detail))), EmbeddedResources.asa(33410)))
								{
									xp.cub(detail, EmbeddedResources.asa(18422));
								}
								else
								{
									xp.cub(detail, EmbeddedResources.asa(15591));
								}
							}
							valueNode = afr.dkh(xmlNode5, EmbeddedResources.asa(21619), this.namespaceManager);
							if (valueNode == null)
							{
								InstanceHolder386.chh(vt.cqj(detail), decimal.Zero);
							}
							else
							{
								InstanceHolder386.chh(vt.cqj(detail), InstanceHolder258.bxl(NodeTextReader.dbp(valueNode)));
							}
							InstanceHolder321.cch(vt.cqj(detail), InstanceHolder033.bfv(vt.cqj(detail)));
							valueNode = afr.dkh(xmlNode5, EmbeddedResources.asa(21789), this.namespaceManager);
							if (valueNode == null)
							{
								InstanceHolder430.ckr(vt.cqj(detail), decimal.Zero);
							}
							else
							{
								InstanceHolder430.ckr(vt.cqj(detail), InstanceHolder258.bxl(NodeTextReader.dbp(valueNode)));
							}
							valueNode = afr.dkh(xmlNode5, EmbeddedResources.asa(21874), this.namespaceManager);
							if (valueNode == null)
							{
								InstanceHolder069.bir(vt.cqj(detail), decimal.Zero);
							}
							else
							{
								InstanceHolder069.bir(vt.cqj(detail), InstanceHolder258.bxl(NodeTextReader.dbp(valueNode)));
							}
							valueNode = afr.dkh(xmlNode5, EmbeddedResources.asa(21959), this.namespaceManager);
							if (valueNode == null)
							{
								InstanceHolder364.cfp(ux.cor(detail), decimal.Zero);
							}
							else
							{
								InstanceHolder364.cfp(ux.cor(detail), InstanceHolder005.bdp(InstanceHolder258.bxl(NodeTextReader.dbp(valueNode)), decimal.MinusOne));
							}
							InstanceHolder237.bvt(ux.cor(detail), InstanceHolder011.beb(ux.cor(detail)));
							valueNode = afr.dkh(xmlNode5, EmbeddedResources.asa(22137), this.namespaceManager);
							if (valueNode == null)
							{
								InstanceHolder408.ciz(ux.cor(detail), decimal.Zero);
							}
							else
							{
								InstanceHolder408.ciz(ux.cor(detail), InstanceHolder005.bdp(InstanceHolder258.bxl(NodeTextReader.dbp(valueNode)), decimal.MinusOne));
							}
							valueNode = afr.dkh(xmlNode5, EmbeddedResources.asa(22226), this.namespaceManager);
							if (valueNode == null)
							{
								InstanceHolder025.bff(ux.cor(detail), decimal.Zero);
							}
							else
							{
								InstanceHolder025.bff(ux.cor(detail), InstanceHolder005.bdp(InstanceHolder258.bxl(NodeTextReader.dbp(valueNode)), decimal.MinusOne));
							}
							valueNode = afr.dkh(xmlNode5, EmbeddedResources.asa(22315), this.namespaceManager);
							if (valueNode == null)
							{
								InstanceHolder266.byb(detail, ResourceHolder.are(8816));
								InstanceHolder438.clh(detail, "");
							}
							else if (Support.StringComparer.dan(InstanceHolder238.bvw(TextNormalizer.dnu(NodeTextReader.dbp(valueNode))), ""))
							{
								if (Support.StringComparer.dan(InstanceHolder238.bvw(TextNormalizer.dnu(NodeTextReader.dbp(valueNode))), EmbeddedResources.asa(22420)))
								{
									InstanceHolder438.clh(detail, NodeTextReader.dbp(valueNode));
								}
								InstanceHolder266.byb(detail, ResourceHolder.are(8820));
							}
							else
							{
								InstanceHolder266.byb(detail, ResourceHolder.are(8824));
							}
							InstanceHolder266.byb(detail, this.GetVoucherStatus(SingletonHolderBr.bcj(detail)));
							valueNode = afr.dkh(xmlNode5, EmbeddedResources.asa(22435), this.namespaceManager);
							if (valueNode == null)
							{
								InstanceHolder460.cmz(detail, "");
							}
							else
							{
								InstanceHolder460.cmz(detail, InstanceHolder446.clx(NodeTextReader.dbp(valueNode)));
							}
							valueNode = afr.dkh(xmlNode5, EmbeddedResources.asa(22516), this.namespaceManager);
							if (valueNode == null)
							{
								InstanceHolder098.bkx(detail, "");
							}
							else if (InstanceHolder148.bov(InstanceHolder238.bvw(InstanceHolder446.clx(NodeTextReader.dbp(valueNode))), EmbeddedResources.asa(21130)))
							{
								InstanceHolder098.bkx(detail, EmbeddedResources.asa(36957));
							}
							InstanceHolder372.cgf(items, detail);
						}
					}
				}
			}
			// Row order follows pass order and then node order within each list. No sorting
			// happens here.
			return items;
		}
	}
}
