/*
 * Turns a purchase voucher XML node into a GSTEntity.Tally.PurchaseRegister and appends it to
 * PurchaseEntries. ReadPurchaseRegister reads the header fields first, then the batch-allocation
 * items through ReadItemDetails. Whether any items were found decides which tax reader runs:
 * ReadTaxDetailsFromNode groups inventory entries by ledger name, while ReadVatDetailsAlternate
 * scans entries by position in up to four passes. The readers share two helpers:
 * ParseDecimalAmount recovers a rate from a ledger name when no GSTRATE value is found, and
 * IsGstRateLabel admits a fixed set of label names. The voucher is kept only if at least one tax
 * detail comes back. ItemRateTable is the shared lookup used when the reference number is blank.
 */
using GSTEntity.Tally;
using GSTUtility;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Xml;

namespace TBUtility.Tally
{
    public partial class PurchaseRegister : TallyBase
    {
        /// <summary>
        /// Builds one detail for each ledger entry except those whose ID_ISDERIVEDFROMINVOICE value
        /// equals Tally.VALUE_YES. string.Equals here is an ordinal, case-sensitive comparison, so
        /// any other spelling or case keeps the entry. A null node list gives an empty result.
        /// </summary>
        private List<PurchaseVATClassifiactionDetail> ReadVatDetailsFromNodes(XmlNode Node)
        {
            List<PurchaseVATClassifiactionDetail> lst = new List<PurchaseVATClassifiactionDetail>();
            XmlNodeList xmlnodeLedger = Node.SelectNodes(Tally.NODE_LEDGERENTRIES_LIST);
            if (xmlnodeLedger != null)
            {
                foreach (XmlNode ledgerEntryNode in xmlnodeLedger)
                {
                    if (!string.Equals(GetNodeValueByName(ledgerEntryNode, Tally.ID_ISDERIVEDFROMINVOICE, null), Tally.VALUE_YES))
                    {
                        PurchaseVATClassifiactionDetail TIClassificationDetail = new PurchaseVATClassifiactionDetail();
                        // Each property takes the node named on its own line, whatever the
                        // property name suggests. TaxType comes from ID_TAXRATE, RateOfTax from
                        // ID_GROSSAMOUNT, AmountWithTax from NODE_AMOUNT and TaxAmount from
                        // ID_TXNAMOUNT. Unlike the other readers, this method has no rate fallback
                        // to the ledger name.
                        TIClassificationDetail.TaxType = GetNodeValueByName(ledgerEntryNode, Tally.ID_TAXRATE, null);
                        TIClassificationDetail.RateOfTax = ConvertToDecimal(GetNodeValueByName(ledgerEntryNode, Tally.ID_GROSSAMOUNT, null));
                        TIClassificationDetail.TaxClassificationName = GetNodeValueByName(ledgerEntryNode, Tally.ID_LEDGERNAME, null);
                        TIClassificationDetail.AmountWithTax = ConvertToDecimal(GetNodeValueByName(ledgerEntryNode, Tally.NODE_AMOUNT, null));
                        TIClassificationDetail.TaxAmount = ConvertToDecimal(GetNodeValueByName(ledgerEntryNode, Tally.ID_TXNAMOUNT, null));
                        lst.Add(TIClassificationDetail);
                    }
                }
            }
            return lst;
        }
        /// <summary>
        /// Reads tax details from the ledger entries of a voucher by position. A full detail comes
        /// from a named entry with non-blank VATEXPAMOUNT text, and an amount-only detail from a
        /// known GST label entry. If neither kind is found, the method returns at most one
        /// name-only detail.
        /// </summary>
        private List<PurchaseVATClassifiactionDetail> ReadPurchaseVatDetails(XmlNode Node)
        {
            bool AddedInvoice = false;
            string taxCASH = null;
            XmlNode foundNode;
            List<PurchaseVATClassifiactionDetail> lst = new List<PurchaseVATClassifiactionDetail>();
            PurchaseVATClassifiactionDetail objVATClassifiactionDetail = new PurchaseVATClassifiactionDetail();

            // The list is used without a null check. The Count test below assumes SelectNodes
            // returned a list.
            XmlNodeList xmlnodeLedger = Node.SelectNodes(Tally.NODE_LEDGERENTRIES_LIST);
            taxCASH = "";
            // The scan covers indices 3 through Count-2, so the first three ledger entries and the
            // last one never yield a detail. For example, Count 6 scans indices 3 and 4. With
            // Count 4 or less nothing is scanned, taxCASH stays empty, and the result is an empty
            // list.
            if (xmlnodeLedger.Count > 4)
            {
                for (int i = 3; i <= xmlnodeLedger.Count - 2; i++)
                {
                    foundNode = xmlnodeLedger[i].SelectSingleNode(Tally.ID_LEDGERNAME);
                    if (foundNode != null)
                    {
                        // taxCASH is overwritten for every entry that has a ledger-name node,
                        // blank ones included. After the loop it therefore holds the name of the
                        // last such entry scanned, and the final fallback depends on that value.
                        taxCASH = CopyText(foundNode.InnerText);
                        if (taxCASH.Trim().Length > 0)
                        {
                            // There are three outcomes. A VATEXPAMOUNT node with non-blank text
                            // gives a full detail. A VATEXPAMOUNT node with blank text gives
                            // nothing. A missing VATEXPAMOUNT node falls through to the GST label
                            // check.
                            foundNode = xmlnodeLedger[i].SelectSingleNode(Tally.ID_VATEXPAMOUNT);
                            if (foundNode != null)
                            {
                                if (CopyText(foundNode.InnerText).Trim().Length > 0)
                                {
                                    objVATClassifiactionDetail = new PurchaseVATClassifiactionDetail();
                                    objVATClassifiactionDetail.TaxClassificationName = taxCASH;

                                    // A missing AMOUNT or TXNAMOUNT node leaves the matching
                                    // property at its default, but the detail is still added.
                                    foundNode = xmlnodeLedger[i].SelectSingleNode(Tally.NODE_AMOUNT);
                                    if (foundNode != null)
                                    {
                                        objVATClassifiactionDetail.AmountWithTax = ConvertToDecimal(CopyText(foundNode.InnerText));
                                    }
                                    foundNode = xmlnodeLedger[i].SelectSingleNode(Tally.ID_TXNAMOUNT);
                                    if (foundNode != null)
                                    {
                                        objVATClassifiactionDetail.TaxAmount = ConvertToDecimal(CopyText(foundNode.InnerText));
                                    }

                                    // The rate is read from the GSTRATE node under the first
                                    // VATRATEDETAILS node. If that node is missing, or its value
                                    // converts to zero, the rate is parsed from the ledger name
                                    // below.
                                    foundNode = xmlnodeLedger[i].SelectSingleNode(Tally.ID_VATRATEDETAILS_LIST);
                                    if (foundNode != null)
                                    {
                                        foundNode = foundNode.SelectSingleNode(Tally.ID_GSTRATE);
                                        if (foundNode != null)
                                        {
                                            objVATClassifiactionDetail.RateOfTax = ConvertToDecimal(CopyText(foundNode.InnerText));
                                        }
                                    }
                                    // decimal.Compare equals zero only for an exact zero, so a
                                    // genuine 0 rate also triggers name parsing. A name without
                                    // the rate markers makes ParseDecimalAmount return 0, and the
                                    // rate stays 0.
                                    if (decimal.Compare(objVATClassifiactionDetail.RateOfTax, decimal.Zero) == 0)
                                    {
                                        objVATClassifiactionDetail.RateOfTax = ParseDecimalAmount(objVATClassifiactionDetail.TaxClassificationName);
                                    }

                                    lst.Add(objVATClassifiactionDetail);
                                    AddedInvoice = true;
                                }
                            }
                            else if (IsGstRateLabel(taxCASH.Trim(), xmlnodeLedger, i))
                            {
                                // This branch is reached only when the entry has no VATEXPAMOUNT
                                // node and IsGstRateLabel accepted the trimmed name. The entry's
                                // AMOUNT is stored as TaxAmount, while AmountWithTax and RateOfTax
                                // keep their defaults.
                                objVATClassifiactionDetail = new PurchaseVATClassifiactionDetail();
                                objVATClassifiactionDetail.TaxClassificationName = taxCASH;

                                foundNode = xmlnodeLedger[i].SelectSingleNode(Tally.NODE_AMOUNT);
                                if (foundNode != null)
                                {
                                    objVATClassifiactionDetail.TaxAmount = ConvertToDecimal(CopyText(foundNode.InnerText));
                                }

                                lst.Add(objVATClassifiactionDetail);
                                AddedInvoice = true;
                            }
                        }
                    }
                }
            }

            // if VAT is not found then added any Invoice
            if (AddedInvoice == false)
            {
                // The fallback uses the last ledger name read in the loop, not the first non-blank
                // one. Suppose the entry at index 3 is named and the entry at index 4 has a blank
                // name. Then taxCASH is blank here, nothing is added, and the caller drops the
                // voucher.
                if (taxCASH.Trim().Length > 0)
                {
                    objVATClassifiactionDetail = new PurchaseVATClassifiactionDetail();
                    // Unlike the details added in the loop, this name is trimmed before it is
                    // stored.
                    objVATClassifiactionDetail.TaxClassificationName = CopyText(taxCASH).Trim();
                    lst.Add(objVATClassifiactionDetail);
                    AddedInvoice = true;
                }
            }

            return lst;
        }
        /// <summary>
        /// Reads one voucher in a fixed order: date, AlterId, party name, reference number, items,
        /// then tax details. AlterId has to be set before the reference number, because it is the
        /// key for the ItemRateTable fallback. The tax reader is chosen only after the items have
        /// been read.
        /// </summary>
        private void ReadPurchaseRegister(XmlNode objXmlNode)
        {
            // Any exception in this block discards the voucher. Nothing is added to
            // PurchaseEntries and no error reaches the caller.
            try
            {
                XmlNode foundNode = null;
                GSTEntity.Tally.PurchaseRegister objPurchaseReg = new GSTEntity.Tally.PurchaseRegister();

                foundNode = objXmlNode.SelectSingleNode(Tbgeneral.NODE_DATE);
                if (foundNode != null)
                {
                    // A missing DATE node leaves Date as PurchaseMaster initialised it. A present
                    // node with empty text stores Tbgeneral.NODE_NULLVALUE instead. The same rule
                    // applies to the party name and reference number below.
                    objPurchaseReg.PurchaseMaster.Date = (CopyText(foundNode.InnerText).Length > 0 ? CopyText(foundNode.InnerText) : Tbgeneral.NODE_NULLVALUE);
                }

                foundNode = objXmlNode.SelectSingleNode(Tbgeneral.NODE_ALTERID);
                if (foundNode != null)
                {
                    // ALTERID text is converted without a blank check. Whatever ConvertToDecimal
                    // returns becomes the lookup key used for the reference number.
                    objPurchaseReg.PurchaseMaster.AlterId = ConvertToDecimal(foundNode.InnerText);
                }

                foundNode = objXmlNode.SelectSingleNode(Tbgeneral.NODE_PARTYNAME);
                if (foundNode != null)
                {
                    objPurchaseReg.PurchaseMaster.PartyName = (CopyText(foundNode.InnerText).Length > 0 ? CopyText(foundNode.InnerText) : Tbgeneral.NODE_NULLVALUE);
                }

                foundNode = objXmlNode.SelectSingleNode(Tally.NODE_REFERENCENO);
                if (foundNode != null)
                {
                    objPurchaseReg.PurchaseMaster.ReferenceNo = (CopyText(foundNode.InnerText).Length > 0 ? CopyText(foundNode.InnerText) : Tbgeneral.NODE_NULLVALUE);
                    // The lookup runs only when the stored reference trims to empty. One way this
                    // happens is text made only of spaces, which passes the Length > 0 test above
                    // and is stored as is. A missing REFERENCENO node skips the lookup entirely.
                    if (string.IsNullOrEmpty(objPurchaseReg.PurchaseMaster.ReferenceNo.Trim()))
                    {
                        // ItemRateTable is indexed by the decimal AlterId. A missing key, or a
                        // null value, leaves the reference number as it was read.
                        if (ItemRateTable[objPurchaseReg.PurchaseMaster.AlterId] != null)
                        {
                            objPurchaseReg.PurchaseMaster.ReferenceNo = Convert.ToString(ItemRateTable[objPurchaseReg.PurchaseMaster.AlterId]);
                        }
                    }
                }

                // The item list selects the tax reader. Vouchers with at least one batch
                // allocation go to ReadTaxDetailsFromNode, which depends on batch-bearing entries
                // for its ledger names. All other vouchers go to ReadVatDetailsAlternate.
                objPurchaseReg.StockCategory = ReadItemDetails(objXmlNode);
                if (objPurchaseReg.StockCategory.Count > 0)
                {
                    // The list of tax details is stored in the property named guid, and the Count
                    // test below reads it from there.
                    objPurchaseReg.guid = ReadTaxDetailsFromNode(objXmlNode);
                }
                else
                {
                    objPurchaseReg.guid = ReadVatDetailsAlternate(objXmlNode);
                }

                // A voucher that yields no tax detail is not recorded, even when its header and
                // items were read.
                if (objPurchaseReg.guid.Count > 0)
                {
                    this.PurchaseEntries.Add(objPurchaseReg);
                }
            }
            catch (Exception)
            {
            }
        }
        /// <summary>
        /// Scans inventory entries, not ledger entries, in up to four passes. Each pass runs only
        /// when the earlier passes added nothing. The passes loosen the filter step by step: first
        /// VATEXPAMOUNT or a GST label, then a non-blank TXNAMOUNT, then any named entry, and last
        /// a name-only detail.
        /// </summary>
        private List<PurchaseVATClassifiactionDetail> ReadVatDetailsAlternate(XmlNode Node)
        {
            XmlNode foundNode;
            List<PurchaseVATClassifiactionDetail> lst = new List<PurchaseVATClassifiactionDetail>();
            PurchaseVATClassifiactionDetail objVATClassifiactionDetail = null;
            // The positional ranges below count inventory entries, unlike ReadPurchaseVatDetails,
            // which counts ledger entries.
            XmlNodeList xmlnodeLedger = Node.SelectNodes(Tally.NODE_INVENTORYENTRIES_LIST);

            string taxCASH = "";
            bool AddedInvoice = false;

            // The first pass covers indices 3 through Count-2 and has no size guard. With Count 4
            // or less the upper bound is below 3, so the body never runs. For example, Count 5
            // scans only index 3.
            for (int i = 3; i <= xmlnodeLedger.Count - 2; i++)
            {
                XmlNode ledgerNode = xmlnodeLedger[i];
                if (ledgerNode != null)
                {
                    foundNode = ledgerNode.SelectSingleNode(Tally.ID_LEDGERNAME);
                    if (foundNode != null)
                    {
                        taxCASH = CopyText(foundNode.InnerText);
                        if (taxCASH.Trim().Length > 0)
                        {
                            // The three-way test works as in ReadPurchaseVatDetails. Non-blank
                            // VATEXPAMOUNT text gives a full detail, blank text gives nothing, and
                            // a missing node tries the GST label check.
                            foundNode = ledgerNode.SelectSingleNode(Tally.ID_VATEXPAMOUNT);
                            if (foundNode != null)
                            {
                                if (CopyText(foundNode.InnerText).Trim().Length > 0)
                                {
                                    objVATClassifiactionDetail = new PurchaseVATClassifiactionDetail();
                                    objVATClassifiactionDetail.TaxClassificationName = taxCASH;
                                    foundNode = ledgerNode.SelectSingleNode(Tally.NODE_AMOUNT);
                                    if (foundNode != null)
                                    {
                                        objVATClassifiactionDetail.AmountWithTax = ConvertToDecimal(CopyText(foundNode.InnerText));
                                    }
                                    foundNode = ledgerNode.SelectSingleNode(Tally.ID_TXNAMOUNT);
                                    if (foundNode != null)
                                    {
                                        objVATClassifiactionDetail.TaxAmount = ConvertToDecimal(CopyText(foundNode.InnerText));
                                    }
                                    // All VATRATEDETAILS nodes are selected but only the first one
                                    // is read. The zero-rate fallback to the ledger name then
                                    // applies as elsewhere.
                                    XmlNodeList rateDetails = ledgerNode.SelectNodes(Tally.ID_VATRATEDETAILS_LIST);
                                    if (rateDetails.Count > 0)
                                    {
                                        foundNode = rateDetails[0].SelectSingleNode(Tally.ID_GSTRATE);
                                        if (foundNode != null)
                                        {
                                            objVATClassifiactionDetail.RateOfTax = ConvertToDecimal(CopyText(foundNode.InnerText));
                                        }
                                    }
                                    if (decimal.Compare(objVATClassifiactionDetail.RateOfTax, decimal.Zero) == 0)
                                    {
                                        objVATClassifiactionDetail.RateOfTax = ParseDecimalAmount(objVATClassifiactionDetail.TaxClassificationName);
                                    }
                                    lst.Add(objVATClassifiactionDetail);
                                    AddedInvoice = true;
                                }
                            }
                            else if (IsGstRateLabel(taxCASH.Trim(), xmlnodeLedger, i))
                            {
                                // For a GST label entry, only the name and the entry's AMOUNT,
                                // stored as TaxAmount, are set. The rate is not looked up here.
                                objVATClassifiactionDetail = new PurchaseVATClassifiactionDetail();
                                objVATClassifiactionDetail.TaxClassificationName = taxCASH;

                                foundNode = xmlnodeLedger[i].SelectSingleNode(Tally.NODE_AMOUNT);
                                if (foundNode != null)
                                {
                                    objVATClassifiactionDetail.TaxAmount = ConvertToDecimal(CopyText(foundNode.InnerText));
                                }
                                lst.Add(objVATClassifiactionDetail);
                                AddedInvoice = true;
                            }
                        }
                    }
                }
            }

            // The second pass starts at index 2 and keeps any named entry whose ID_TXNAMOUNT text
            // is non-blank, without looking at VATEXPAMOUNT. For example, Count 6 scans indices 2,
            // 3 and 4.
            if (AddedInvoice == false)
            {
                for (int i = 2; i <= xmlnodeLedger.Count - 2; i++)
                {
                    XmlNode ledgerNode = xmlnodeLedger[i];
                    if (ledgerNode != null)
                    {
                        foundNode = ledgerNode.SelectSingleNode(Tally.ID_LEDGERNAME);
                        if (foundNode != null)
                        {
                            taxCASH = CopyText(foundNode.InnerText);
                            if (taxCASH.Trim().Length > 0)
                            {
                                foundNode = ledgerNode.SelectSingleNode(Tally.ID_TXNAMOUNT);
                                if (foundNode != null && CopyText(foundNode.InnerText).Trim().Length > 0)
                                {
                                    objVATClassifiactionDetail = new PurchaseVATClassifiactionDetail();
                                    objVATClassifiactionDetail.TaxClassificationName = taxCASH;
                                    foundNode = ledgerNode.SelectSingleNode(Tally.NODE_AMOUNT);
                                    if (foundNode != null)
                                    {
                                        // AMOUNT fills AmountWithTax and TXNAMOUNT fills
                                        // TaxAmount, the same mapping as a full detail in the
                                        // first pass.
                                        objVATClassifiactionDetail.AmountWithTax = ConvertToDecimal(CopyText(foundNode.InnerText));
                                    }
                                    foundNode = ledgerNode.SelectSingleNode(Tally.ID_TXNAMOUNT);
                                    if (foundNode != null)
                                    {
                                        objVATClassifiactionDetail.TaxAmount = ConvertToDecimal(CopyText(foundNode.InnerText));
                                    }
                                    XmlNodeList rateDetails = ledgerNode.SelectNodes(Tally.ID_VATRATEDETAILS_LIST);
                                    if (rateDetails.Count > 0)
                                    {
                                        foundNode = rateDetails[0].SelectSingleNode(Tally.ID_GSTRATE);
                                        if (foundNode != null)
                                        {
                                            objVATClassifiactionDetail.RateOfTax = ConvertToDecimal(CopyText(foundNode.InnerText));
                                        }
                                    }
                                    if (decimal.Compare(objVATClassifiactionDetail.RateOfTax, decimal.Zero) == 0)
                                    {
                                        objVATClassifiactionDetail.RateOfTax = ParseDecimalAmount(objVATClassifiactionDetail.TaxClassificationName);
                                    }
                                    lst.Add(objVATClassifiactionDetail);
                                    AddedInvoice = true;
                                }
                            }
                        }
                    }
                }
            }

            // The third pass keeps every named entry in the same 2 to Count-2 range, with no
            // amount test. Here NODE_AMOUNT goes into TaxAmount and AmountWithTax is left unset.
            if (AddedInvoice == false)
            {
                for (int i = 2; i <= xmlnodeLedger.Count - 2; i++)
                {
                    XmlNode ledgerNode = xmlnodeLedger[i];
                    if (ledgerNode != null)
                    {
                        foundNode = ledgerNode.SelectSingleNode(Tally.ID_LEDGERNAME);
                        if (foundNode != null)
                        {
                            taxCASH = CopyText(foundNode.InnerText);
                            if (taxCASH.Trim().Length > 0)
                            {
                                objVATClassifiactionDetail = new PurchaseVATClassifiactionDetail();
                                objVATClassifiactionDetail.TaxClassificationName = taxCASH;
                                foundNode = ledgerNode.SelectSingleNode(Tally.NODE_AMOUNT);
                                if (foundNode != null)
                                {
                                    objVATClassifiactionDetail.TaxAmount = ConvertToDecimal(CopyText(foundNode.InnerText));
                                }
                                // The rate comes from the first VATRATEDETAILS node's GSTRATE, and
                                // if that is zero, from the ledger name, as in the earlier passes.
                                XmlNodeList rateDetails = ledgerNode.SelectNodes(Tally.ID_VATRATEDETAILS_LIST);
                                if (rateDetails.Count > 0)
                                {
                                    foundNode = rateDetails[0].SelectSingleNode(Tally.ID_GSTRATE);
                                    if (foundNode != null)
                                    {
                                        objVATClassifiactionDetail.RateOfTax = ConvertToDecimal(CopyText(foundNode.InnerText));
                                    }
                                }
                                if (decimal.Compare(objVATClassifiactionDetail.RateOfTax, decimal.Zero) == 0)
                                {
                                    objVATClassifiactionDetail.RateOfTax = ParseDecimalAmount(objVATClassifiactionDetail.TaxClassificationName);
                                }
                                lst.Add(objVATClassifiactionDetail);
                                AddedInvoice = true;
                            }
                        }
                    }
                }
            }

            // if VAT is not found then added any Invoice
            if (AddedInvoice == false)
            {
                // taxCASH holds the last ledger-name text any pass read, and it is stored without
                // trimming.
                if (taxCASH.Trim().Length > 0)
                {
                    objVATClassifiactionDetail = new PurchaseVATClassifiactionDetail();
                    objVATClassifiactionDetail.TaxClassificationName = taxCASH;
                    lst.Add(objVATClassifiactionDetail);
                }
            }
            return lst;
        }

        /// <summary>
        /// Accepts a name only when it equals one of the eleven Tally.GST_RATE_LABEL constants and
        /// appears, after trimming, on exactly one entry of the whole list. The entry being tested
        /// is counted too. A label carried by two entries therefore gives a count of 2 and is
        /// rejected.
        /// </summary>
        private bool IsGstRateLabel(string ledgerName, XmlNodeList xmlnodeLedger, int index)
        {
            bool isValid = false;
            // The non-short-circuit | evaluates all eleven comparisons, with the same result as
            // ||. The comparisons are ordinal and case-sensitive, so a label that differs only in
            // case is not recognised.
            if (string.Equals(ledgerName, Tally.GST_RATE_LABEL_01) | string.Equals(ledgerName, Tally.GST_RATE_LABEL_02) | string.Equals(ledgerName, Tally.GST_RATE_LABEL_03) | string.Equals(ledgerName, Tally.GST_RATE_LABEL_04) | string.Equals(ledgerName, Tally.GST_RATE_LABEL_05) | string.Equals(ledgerName, Tally.GST_RATE_LABEL_06) | string.Equals(ledgerName, Tally.GST_RATE_LABEL_07) | string.Equals(ledgerName, Tally.GST_RATE_LABEL_08) | string.Equals(ledgerName, Tally.GST_RATE_LABEL_09) | string.Equals(ledgerName, Tally.GST_RATE_LABEL_10) | string.Equals(ledgerName, Tally.GST_RATE_LABEL_11))
            {
                XmlNode foundNode;
                int matchCount = 0;
                // The whole list is scanned, not the restricted range the callers use. A duplicate
                // among the first entries, or on the last entry, still blocks acceptance.
                for (int i = 0; i <= xmlnodeLedger.Count - 1; i++)
                {
                    foundNode = xmlnodeLedger[i].SelectSingleNode(Tally.ID_LEDGERNAME);
                    if (foundNode != null)
                    {
                        if (foundNode.InnerText.Trim().Length > 0)
                        {
                            if (string.Equals(foundNode.InnerText.Trim(), ledgerName))
                            {
                                matchCount += 1;
                            }
                        }
                    }
                }
                if (matchCount == 1)
                {
                    isValid = true;
                }
            }
            return isValid;
        }

        /// <summary>
        /// Used for vouchers that have batch allocations. It first collects the distinct ledger
        /// names of batch-bearing inventory entries and checks whether any entry carries the
        /// invoice flag. The flag then selects one of two matching strategies. If the last name
        /// processed matched nothing, every collected name also gets a name-only detail.
        /// </summary>
        private List<PurchaseVATClassifiactionDetail> ReadTaxDetailsFromNode(XmlNode Node)
        {
            string taxCASH = "";
            XmlNode foundNode;
            List<PurchaseVATClassifiactionDetail> lst = new List<PurchaseVATClassifiactionDetail>();
            PurchaseVATClassifiactionDetail objVATClassifiactionDetail = new PurchaseVATClassifiactionDetail();
            XmlNodeList xmlnodeInventory = Node.SelectNodes(Tally.NODE_INVENTORYENTRIES_LIST);
            Hashtable objHastable = new Hashtable();
            bool AddedInvoice = false;
            bool isFlagged = false;

            // The first pass collects distinct non-blank ledger names from entries that have batch
            // allocations. It sets isFlagged if any entry, with or without batches, has the
            // invoice flag value.
            for (int i = 0; i <= xmlnodeInventory.Count - 1; i++)
            {
                XmlNode entryNode = xmlnodeInventory[i];
                if (entryNode != null)
                {
                    if (entryNode.SelectNodes(Tally.NODE_BATCHALLOCATIONS_LIST).Count > 0)
                    {
                        foundNode = entryNode.SelectSingleNode(Tally.ID_LEDGERNAME);
                        if (foundNode != null)
                        {
                            // If a batch-bearing entry has no ledger-name node, taxCASH keeps the
                            // previous entry's name and offers it again. The ContainsKey check
                            // prevents that from creating a duplicate.
                            taxCASH = CopyText(foundNode.InnerText);
                        }
                        if (CopyText(taxCASH).Trim().Length > 0)
                        {
                            // Names are stored untrimmed as both key and value. Keys compare as
                            // exact strings, so "A" and "A " become two separate names.
                            if (!objHastable.ContainsKey(taxCASH))
                            {
                                objHastable.Add(taxCASH, taxCASH);
                            }
                        }
                    }
                    foundNode = entryNode.SelectSingleNode(Tally.NODE_INVOICEFLAG);
                    if (foundNode != null)
                    {
                        // The flag is compared after trimming, using an ordinal, case-sensitive
                        // comparison.
                        if (string.Equals(CopyText(foundNode.InnerText).Trim(), Tally.VALUE_INVOICEFLAG))
                        {
                            isFlagged = true;
                        }
                    }
                }
            }

            AddedInvoice = false;
            if (isFlagged)
            {
                // Hashtable enumeration order is not insertion order, so the order of the output
                // list need not follow the document.
                foreach (string ledgerName in objHastable.Keys)
                {
                    // AddedInvoice is reset for every name. After both branches it reflects only
                    // the name enumerated last, and that value decides the fallback at the end.
                    AddedInvoice = false;
                    for (int j = 0; j <= xmlnodeInventory.Count - 1; j++)
                    {
                        XmlNode entryNode = xmlnodeInventory[j];
                        if (entryNode != null)
                        {
                            foundNode = entryNode.SelectSingleNode(Tally.ID_ISDERIVEDFROMINVOICE);
                            if (foundNode != null)
                            {
                                // An entry qualifies only if it is derived, has no batch
                                // allocation, has no invoice flag, carries both TAXDETAIL and
                                // TAXSUBDETAIL, and has a non-negative AMOUNT. Its own ledger name
                                // is never compared with ledgerName. Each qualifying entry is
                                // therefore reported once per collected name: two names and three
                                // qualifying entries give six details.
                                if (string.Equals(CopyText(foundNode.InnerText).Trim(), Tally.VALUE_DERIVED))
                                {
                                    foundNode = entryNode.SelectSingleNode(Tally.NODE_BATCHALLOCATIONS_LIST);
                                    if (foundNode == null)
                                    {
                                        foundNode = entryNode.SelectSingleNode(Tally.NODE_INVOICEFLAG);
                                        if (foundNode == null)
                                        {
                                            foundNode = entryNode.SelectSingleNode(Tally.NODE_TAXDETAIL);
                                            if (foundNode != null)
                                            {
                                                foundNode = entryNode.SelectSingleNode(Tally.NODE_TAXSUBDETAIL);
                                                if (foundNode != null)
                                                {
                                                    foundNode = entryNode.SelectSingleNode(Tally.NODE_AMOUNT);
                                                    if (foundNode != null)
                                                    {
                                                        // The sign test uses ConvertToDouble, but the stored
                                                        // value uses ConvertToDecimal of the same text.
                                                        if (ConvertToDouble(CopyText(foundNode.InnerText)) >= 0)
                                                        {
                                                            objVATClassifiactionDetail = new PurchaseVATClassifiactionDetail();
                                                            // The detail takes the collected batch-entry name,
                                                            // not the name of the derived entry it was built
                                                            // from.
                                                            objVATClassifiactionDetail.TaxClassificationName = ledgerName;
                                                            objVATClassifiactionDetail.AmountWithTax = ConvertToDecimal(CopyText(foundNode.InnerText));
                                                            foundNode = entryNode.SelectSingleNode(Tally.ID_TXNAMOUNT);
                                                            if (foundNode != null)
                                                            {
                                                                objVATClassifiactionDetail.TaxAmount = ConvertToDecimal(CopyText(foundNode.InnerText));
                                                            }
                                                            XmlNodeList rateDetails = entryNode.SelectNodes(Tally.ID_VATRATEDETAILS_LIST);
                                                            if (rateDetails.Count > 0)
                                                            {
                                                                foundNode = rateDetails[0].SelectSingleNode(Tally.ID_GSTRATE);
                                                                if (foundNode != null)
                                                                {
                                                                    objVATClassifiactionDetail.RateOfTax = ConvertToDecimal(CopyText(foundNode.InnerText));
                                                                }
                                                            }
                                                            if (decimal.Compare(objVATClassifiactionDetail.RateOfTax, decimal.Zero) == 0)
                                                            {
                                                                objVATClassifiactionDetail.RateOfTax = ParseDecimalAmount(objVATClassifiactionDetail.TaxClassificationName);
                                                            }
                                                            lst.Add(objVATClassifiactionDetail);
                                                            AddedInvoice = true;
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
                }
            }
            else
            {
                // Without the invoice flag, entries are matched to ledgerName by exact ledger-name
                // text. Only entries with at least one RATEDETAILS node are considered, and all
                // others are skipped.
                foreach (string ledgerName in objHastable.Keys)
                {
                    AddedInvoice = false;
                    for (int k = 0; k <= xmlnodeInventory.Count - 1; k++)
                    {
                        XmlNode entryNode = xmlnodeInventory[k];
                        if (entryNode != null)
                        {
                            XmlNodeList rateList = entryNode.SelectNodes(Tally.NODE_RATEDETAILS_LIST);
                            if (rateList.Count > 0)
                            {
                                if (rateList[0] != null)
                                {
                                    // Non-blank text in the first rate-details node yields a
                                    // detail that has only a name and a rate. Both amount
                                    // properties stay unset.
                                    if (CopyText(rateList[0].InnerText).Trim().Length > 0)
                                    {
                                        foundNode = entryNode.SelectSingleNode(Tally.ID_LEDGERNAME);
                                        if (foundNode != null)
                                        {
                                            if (string.Equals(ledgerName, CopyText(foundNode.InnerText)))
                                            {
                                                objVATClassifiactionDetail = new PurchaseVATClassifiactionDetail();
                                                objVATClassifiactionDetail.TaxClassificationName = ledgerName;
                                                XmlNodeList rateDetails = entryNode.SelectNodes(Tally.ID_VATRATEDETAILS_LIST);
                                                if (rateDetails.Count > 0)
                                                {
                                                    foundNode = rateDetails[0].SelectSingleNode(Tally.ID_GSTRATE);
                                                    if (foundNode != null)
                                                    {
                                                        objVATClassifiactionDetail.RateOfTax = ConvertToDecimal(CopyText(foundNode.InnerText));
                                                    }
                                                }
                                                if (decimal.Compare(objVATClassifiactionDetail.RateOfTax, decimal.Zero) == 0)
                                                {
                                                    objVATClassifiactionDetail.RateOfTax = ParseDecimalAmount(objVATClassifiactionDetail.TaxClassificationName);
                                                }
                                                lst.Add(objVATClassifiactionDetail);
                                                AddedInvoice = true;
                                            }
                                        }
                                    }
                                    else
                                    {
                                        // Blank rate-details text yields a full detail with
                                        // AMOUNT, TXNAMOUNT and rate, but only for an entry with
                                        // the same name that has no batch allocations.
                                        foundNode = entryNode.SelectSingleNode(Tally.ID_LEDGERNAME);
                                        if (foundNode != null)
                                        {
                                            if (string.Equals(ledgerName, CopyText(foundNode.InnerText)))
                                            {
                                                if (entryNode.SelectNodes(Tally.NODE_BATCHALLOCATIONS_LIST).Count == 0)
                                                {
                                                    objVATClassifiactionDetail = new PurchaseVATClassifiactionDetail();
                                                    objVATClassifiactionDetail.TaxClassificationName = ledgerName;
                                                    foundNode = entryNode.SelectSingleNode(Tally.NODE_AMOUNT);
                                                    if (foundNode != null)
                                                    {
                                                        objVATClassifiactionDetail.AmountWithTax = ConvertToDecimal(CopyText(foundNode.InnerText));
                                                    }
                                                    foundNode = entryNode.SelectSingleNode(Tally.ID_TXNAMOUNT);
                                                    if (foundNode != null)
                                                    {
                                                        objVATClassifiactionDetail.TaxAmount = ConvertToDecimal(CopyText(foundNode.InnerText));
                                                    }
                                                    XmlNodeList rateDetails = entryNode.SelectNodes(Tally.ID_VATRATEDETAILS_LIST);
                                                    if (rateDetails.Count > 0)
                                                    {
                                                        foundNode = rateDetails[0].SelectSingleNode(Tally.ID_GSTRATE);
                                                        if (foundNode != null)
                                                        {
                                                            objVATClassifiactionDetail.RateOfTax = ConvertToDecimal(CopyText(foundNode.InnerText));
                                                        }
                                                    }
                                                    if (decimal.Compare(objVATClassifiactionDetail.RateOfTax, decimal.Zero) == 0)
                                                    {
                                                        objVATClassifiactionDetail.RateOfTax = ParseDecimalAmount(objVATClassifiactionDetail.TaxClassificationName);
                                                    }
                                                    lst.Add(objVATClassifiactionDetail);
                                                    AddedInvoice = true;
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

            // if VAT is not found then added any Invoice
            if (AddedInvoice == false)
            {
                // If no names were collected, this loop adds nothing and the method returns an
                // empty list, so ReadPurchaseRegister drops the voucher. Otherwise each collected
                // name gets a name-only detail, added after any details already in the list.
                foreach (string ledgerName in objHastable.Keys)
                {
                    if (ledgerName.Trim().Length > 0)
                    {
                        objVATClassifiactionDetail = new PurchaseVATClassifiactionDetail();
                        objVATClassifiactionDetail.TaxClassificationName = ledgerName;
                        lst.Add(objVATClassifiactionDetail);
                    }
                }
            }
            return lst;
        }

        /// <summary>
        /// Extracts the number between Tally.RATE_PREFIX and Tally.RATE_SUFFIX in a ledger name and
        /// returns 0 whenever that fails. Callers use it only when the GSTRATE value is zero or
        /// missing.
        /// </summary>
        private decimal ParseDecimalAmount(string text)
        {
            decimal result = default(decimal);
            try
            {
                // Both markers must appear somewhere in the text, otherwise 0 is returned without
                // parsing. A null text throws here and is also turned into 0 by the catch.
                if (text.Contains(Tally.RATE_PREFIX))
                {
                    if (text.Contains(Tally.RATE_SUFFIX))
                    {
                        // This keeps everything after the first prefix, then trims it. The +1
                        // skips exactly one character past where the prefix starts, so the cut
                        // lands right after the prefix only when the prefix is a single character.
                        text = text.Substring(text.IndexOf(Tally.RATE_PREFIX) + 1, text.Length - text.IndexOf(Tally.RATE_PREFIX) - 1).Trim();
                        // Cuts the text at the first suffix after the prefix. Take markers P and
                        // S: "TaxP12S" leaves "12S", then "12", which is passed to
                        // ConvertToDecimal. For "S TaxP12", no suffix follows the prefix, IndexOf
                        // gives -1, Substring throws, and the catch returns 0.
                        text = text.Substring(0, text.IndexOf(Tally.RATE_SUFFIX));
                        result = ConvertToDecimal(text);
                    }
                }
            }
            catch (Exception)
            {
            }
            return result;
        }

        /// <summary>
        /// One item per batch allocation. Every inventory entry and every batch within each entry
        /// is read.
        /// </summary>
        private List<GSTEntity.Tally.PurchaseItemDetail> ReadItemDetails(XmlNode Node)
        {
            // StockItemName comes from the batch name and UOM from the actual-quantity text. The
            // caller only checks whether the resulting list is empty.
            XmlNode batchNode = null;
            XmlNode foundNode;
            List<PurchaseItemDetail> lst = new List<PurchaseItemDetail>();
            PurchaseItemDetail objItemDetail = new PurchaseItemDetail();
            XmlNodeList xmlnodeInventory = Node.SelectNodes(Tally.NODE_INVENTORYENTRIES_LIST);
            for (int i = 0; i <= xmlnodeInventory.Count - 1; i++)
            {
                XmlNode xmlnodeInvRow = xmlnodeInventory[i];
                if (xmlnodeInvRow != null)
                {
                    XmlNodeList xmlnodeBatchAllocation = xmlnodeInvRow.SelectNodes(Tally.NODE_BATCHALLOCATIONS_LIST);

                    // Entries without batch allocations add nothing. An empty result is what sends
                    // ReadPurchaseRegister to ReadVatDetailsAlternate.
                    if (xmlnodeBatchAllocation.Count > 0)
                    {
                        for (int j = 0; j <= xmlnodeBatchAllocation.Count - 1; j++)
                        {
                            batchNode = xmlnodeBatchAllocation[j];
                            if (batchNode != null)
                            {
                                objItemDetail = new PurchaseItemDetail();
                                foundNode = batchNode.SelectSingleNode(Tally.NODE_BATCHNAME);
                                if (foundNode != null)
                                {
                                    // Empty batch-name text stores Tbgeneral.NODE_NULLVALUE, while
                                    // a missing node leaves StockItemName at its default. UOM
                                    // below follows the same rule.
                                    objItemDetail.StockItemName = (CopyText(foundNode.InnerText).Length > 0 ? CopyText(foundNode.InnerText) : Tbgeneral.NODE_NULLVALUE);
                                }
                                foundNode = batchNode.SelectSingleNode(Tally.NODE_ACTUALQUANTIY);
                                if (foundNode != null)
                                {
                                    // The ACTUALQUANTIY text is stored unparsed in UOM, quantity
                                    // and unit together as written.
                                    objItemDetail.UOM = (CopyText(foundNode.InnerText).Length > 0 ? CopyText(foundNode.InnerText) : Tbgeneral.NODE_NULLVALUE);
                                }

                                objItemDetail.guid = "";
                                // Every item gets an empty guid and the same
                                // Tally.VALUE_STOCKGROUP, whatever entry or batch it came from.
                                objItemDetail.StockGroup = Tally.VALUE_STOCKGROUP;
                                lst.Add(objItemDetail);
                            }
                        }
                    }
                }
            }
            return lst;
        }

        /// <summary>
        /// Returns its argument unchanged, null included, since the assignment cannot throw.
        /// Callers that call Trim or Length on the result need non-null input.
        /// </summary>
        private string CopyText(string text)
        {
            string result = "";
            try
            {
                result = text;
            }
            catch
            {
            }
            return result;
        }
    }
}
