/*
 * Turns sales XML into SaleRegister entities. ParseSaleRegister reads party fields from a ledger
 * node and collects item lines with ParseSaleItems2. It then calls ParseGroupedVatDetails when
 * items were found, or ParseLedgerVatDetails otherwise, and keeps the register in childRegisters
 * only if at least one VAT classification came back. The VAT parsers walk a node list, selected by
 * a Wordings path, at a fixed stride and build SaleVATClassifiactionDetail objects from each
 * node's children; when no classification value is present they fall back to ParseDecimalAmount,
 * which reads a rate out of the ledger name. HasMatchingLedgerEntries decides whether an entry
 * that lacks the s17 node still counts, and SafeText passes node text through unchanged.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Xml;
using System.Windows.Forms;
using GSTUtility;
using GSTBLL;
using GSTEntity;
using GSTEntity.Tally;
using WebControl;

namespace TBUtility.Tally
{
    public partial class SaleRegister : TallyBase
    {
        #region Private Methods

        /// <summary>
        /// Visits every node under s10 with no stride and maps its children one-to-one onto a
        /// SaleVATClassifiactionDetail. Unlike the other parsers it reads fields through
        /// CheckXmlNode and takes Classification straight from s13, with no fallback to
        /// ParseDecimalAmount. It returns an empty list when the selection is null or matches
        /// nothing.
        /// </summary>
        private List<SaleVATClassifiactionDetail> ParseVatClassifications(XmlNode xnSales)
        {
            List<SaleVATClassifiactionDetail> lstSaleVATClassifiactionDetaillist = new List<SaleVATClassifiactionDetail>();
            XmlNodeList xnlGroupList = xnSales.SelectNodes(Wordings.s10);
            // The null check makes the method return the empty list instead of throwing when
            // nothing is selected.
            if (xnlGroupList != null)
            {
                foreach (XmlNode xnGroup in xnlGroupList)
                {
                    // A node whose s11 value equals s19 is skipped entirely, so it adds no entry
                    // and no amounts to the result.
                    if (CheckXmlNode(xnGroup, Wordings.s11) == Wordings.s19)
                        continue;

                    SaleVATClassifiactionDetail objSaleVATClassifiactionDetail = new SaleVATClassifiactionDetail();
                    objSaleVATClassifiactionDetail.Description = CheckXmlNode(xnGroup, Wordings.s12);
                    // Classification and both amounts go through Text.ConverttoDec to become
                    // decimals, while Id keeps the s14 text exactly as read.
                    objSaleVATClassifiactionDetail.Classification = Text.ConverttoDec(CheckXmlNode(xnGroup, Wordings.s13));
                    objSaleVATClassifiactionDetail.Id = CheckXmlNode(xnGroup, Wordings.s14);
                    objSaleVATClassifiactionDetail.AmountDR = Text.ConverttoDec(CheckXmlNode(xnGroup, Wordings.s15));
                    objSaleVATClassifiactionDetail.AmountCR = Text.ConverttoDec(CheckXmlNode(xnGroup, Wordings.s16));

                    lstSaleVATClassifiactionDetaillist.Add(objSaleVATClassifiactionDetail);
                }
            }
            return lstSaleVATClassifiactionDetaillist;
        }

        /// <summary>
        /// Walks the s10 nodes at stride 7, reading index 0, 7, 14 and so on while the index is at
        /// most Count minus 8. With 8 nodes only index 0 is read, with 15 nodes 0 and 7, and with
        /// fewer than 8 none. A visited node with a non-blank s14 name yields an entry when its s17
        /// node is non-blank, or when s17 is missing and HasMatchingLedgerEntries accepts the name.
        /// If nothing is added, one bare entry named after the last name read is returned.
        /// </summary>
        private List<SaleVATClassifiactionDetail> ParseSaleVatDetails(XmlNode xnSales)
        {
            // Tracks whether any entry was added. It is set from the comparison with "1" after
            // each Add and checked after the loop to decide on the bare fallback entry.
            bool IsWithoutAmountDr = Numeral.ConvertToInt("0") == 1;
            string StrSaleDebitName = null;

            List<SaleVATClassifiactionDetail> lstSaleVATClassifiactionDetaillist = new List<SaleVATClassifiactionDetail>();
            SaleVATClassifiactionDetail objSaleVATClassifiactionDetail = new SaleVATClassifiactionDetail();

            XmlNodeList xnlGroupList = xnSales.SelectNodes(Wordings.s10);

            // StrSaleDebitName keeps the s14 text of the last visited node that had an s14 node,
            // whether or not that node produced an entry. The fallback after the loop relies on
            // this last value.
            StrSaleDebitName = "";

            // Count is read directly, so this method expects SelectNodes to return a list.
            if (xnlGroupList.Count > Numeral.ConvertToInt("0"))
            {
                for (int i = Numeral.ConvertToInt("0"); i <= xnlGroupList.Count - Numeral.ConvertToInt("8"); i = i + Numeral.ConvertToInt("7"))
                {
                    // Only the node at index i is read; the nodes lying between strides are never
                    // looked at.
                    XmlNode objDebitNode = xnlGroupList[i].SelectSingleNode(Wordings.s14);

                    if (objDebitNode != null)
                    {
                        StrSaleDebitName = SafeText(objDebitNode.InnerText);

                        // Blank or whitespace-only names are skipped. An accepted name is stored
                        // untrimmed as Id.
                        if (StrSaleDebitName.Trim().Length > Numeral.ConvertToInt("0"))
                        {
                            objDebitNode = xnlGroupList[i].SelectSingleNode(Wordings.s17);

                            if (objDebitNode != null)
                            {
                                // An s17 node that exists but is blank yields no entry, and it
                                // does not reach the HasMatchingLedgerEntries branch either,
                                // because that branch runs only when s17 is absent.
                                if (SafeText(objDebitNode.InnerText).Trim().Length > Numeral.ConvertToInt("0"))
                                {
                                    objSaleVATClassifiactionDetail = new SaleVATClassifiactionDetail();
                                    objSaleVATClassifiactionDetail.Id = StrSaleDebitName;

                                    objDebitNode = xnlGroupList[i].SelectSingleNode(Wordings.s15);

                                    if (objDebitNode != null)
                                    {
                                        objSaleVATClassifiactionDetail.AmountDR = Text.ConverttoDec(SafeText(objDebitNode.InnerText));
                                    }

                                    objDebitNode = xnlGroupList[i].SelectSingleNode(Wordings.s16);

                                    if (objDebitNode != null)
                                    {
                                        objSaleVATClassifiactionDetail.AmountCR = Text.ConverttoDec(SafeText(objDebitNode.InnerText));
                                    }

                                    // Classification comes from the s18 child of the s20 node.
                                    // When either node is missing, ParseDecimalAmount is asked to
                                    // read a rate out of the name held in Id.
                                    objDebitNode = xnlGroupList[i].SelectSingleNode(Wordings.s20);

                                    if (objDebitNode != null)
                                    {
                                        objDebitNode = objDebitNode.SelectSingleNode(Wordings.s18);

                                        if (objDebitNode != null)
                                        {
                                            objSaleVATClassifiactionDetail.Classification = Text.ConverttoDec(SafeText(objDebitNode.InnerText));
                                        }
                                    }

                                    // A zero Classification, whether from a missing node or an
                                    // explicit 0, triggers the name-based fallback. If that also
                                    // finds nothing, the entry keeps 0.
                                    if (objSaleVATClassifiactionDetail.Classification == decimal.Zero)
                                    {
                                        objSaleVATClassifiactionDetail.Classification = ParseDecimalAmount(objSaleVATClassifiactionDetail.Id);
                                    }

                                    lstSaleVATClassifiactionDetaillist.Add(objSaleVATClassifiactionDetail);
                                    IsWithoutAmountDr = Numeral.ConvertToInt("1") == 1;
                                }
                            }
                            else if (HasMatchingLedgerEntries(StrSaleDebitName.Trim(), xnlGroupList, i))
                            {
                                // Reached only when s17 is missing and HasMatchingLedgerEntries
                                // finds exactly one occurrence of the name from this index on.
                                // Here the s15 value is stored in AmountCR, and AmountDR and
                                // Classification are not assigned.
                                objSaleVATClassifiactionDetail = new SaleVATClassifiactionDetail();
                                objSaleVATClassifiactionDetail.Id = StrSaleDebitName;

                                objDebitNode = xnlGroupList[i].SelectSingleNode(Wordings.s15);

                                if (objDebitNode != null)
                                {
                                    objSaleVATClassifiactionDetail.AmountCR = Text.ConverttoDec(SafeText(objDebitNode.InnerText));
                                }

                                lstSaleVATClassifiactionDetaillist.Add(objSaleVATClassifiactionDetail);
                                IsWithoutAmountDr = Numeral.ConvertToInt("1") == 1;
                            }
                        }
                    }
                }
            }
            // Runs only if the loop added no entry. The single entry then carries only the trimmed
            // last name, with no amounts or classification. If the last name read is blank, the
            // method returns an empty list.
            if (!IsWithoutAmountDr)
            {
                if (StrSaleDebitName.Trim().Length > Numeral.ConvertToInt("0"))
                {
                    objSaleVATClassifiactionDetail = new SaleVATClassifiactionDetail();
                    objSaleVATClassifiactionDetail.Id = SafeText(StrSaleDebitName).Trim();

                    lstSaleVATClassifiactionDetaillist.Add(objSaleVATClassifiactionDetail);
                    IsWithoutAmountDr = Numeral.ConvertToInt("1") == 1;
                }
            }
            return lstSaleVATClassifiactionDetaillist;
        }

        /// <summary>
        /// Builds one GSTEntity.Tally.SaleRegister from a ledger node and appends it to
        /// childRegisters when it has at least one VAT classification. Party fields are filled
        /// first, then the item lines, whose count selects the VAT parser. Any exception is
        /// rethrown unchanged, and because the Add is the last step, a failed parse leaves
        /// childRegisters untouched.
        /// </summary>
        private void ParseSaleRegister(XmlNode xnLegder)
        {
            try
            {
                XmlNode objXmlNode = null;
                GSTEntity.Tally.SaleRegister objSaleRegister = new GSTEntity.Tally.SaleRegister();

                objXmlNode = xnLegder.SelectSingleNode(Wordings.s21);
                if (objXmlNode != null)
                {
                    // Empty text is replaced by s22. A missing s21 node leaves Address at whatever
                    // the new entity starts with.
                    objSaleRegister.Party.Address = SafeText(objXmlNode.InnerText).Length > Numeral.ConvertToInt("0") ? SafeText(objXmlNode.InnerText) : Wordings.s22;
                }

                objXmlNode = xnLegder.SelectSingleNode(Wordings.s23);
                if (objXmlNode != null)
                {
                    // Amount is assigned only when the s23 node exists; otherwise the entity's
                    // initial value stays.
                    objSaleRegister.Party.Amount = Text.ConverttoDec(SafeText(objXmlNode.InnerText));
                }

                objXmlNode = xnLegder.SelectSingleNode(Wordings.s24);
                objXmlNode = xnLegder.SelectSingleNode(Wordings.s25);
                objXmlNode = xnLegder.SelectSingleNode(Wordings.s26);
                if (objXmlNode != null)
                {
                    // StateName follows the same rule as Address: empty text becomes s22, and a
                    // missing node leaves the initial value.
                    objSaleRegister.Party.StateName = SafeText(objXmlNode.InnerText).Length > Numeral.ConvertToInt("0") ? SafeText(objXmlNode.InnerText) : Wordings.s22;
                }

                objXmlNode = xnLegder.SelectSingleNode(Wordings.s28);
                if (objXmlNode != null)
                {
                    objSaleRegister.Party.Gstno = SafeText(objXmlNode.InnerText).Length > Numeral.ConvertToInt("0") ? SafeText(objXmlNode.InnerText) : Wordings.s22;

                    // The classifierMap lookup by Party.Name happens only when s28 exists and its
                    // value is blank after trimming; a match replaces Gstno with that entry's
                    // string form. A non-blank s22 substitute skips the lookup.
                    if (string.IsNullOrEmpty(objSaleRegister.Party.Gstno.Trim()))
                    {
                        if (classifierMap[objSaleRegister.Party.Name] != null)
                        {
                            objSaleRegister.Party.Gstno = classifierMap[objSaleRegister.Party.Name].ToString();
                        }
                    }
                }

                // The item count decides the VAT parser. ParseGroupedVatDetails groups by names of
                // nodes that carry s30 children, and ParseLedgerVatDetails scans the ledger
                // entries directly.
                objSaleRegister.SaleItemDetails = ParseSaleItems2(xnLegder);
                if (objSaleRegister.SaleItemDetails.Count > Numeral.ConvertToInt("0"))
                {
                    objSaleRegister.VatClassifications = ParseGroupedVatDetails(xnLegder);
                }
                else
                {
                    objSaleRegister.VatClassifications = ParseLedgerVatDetails(xnLegder);
                }

                // Registers with no VAT classification are dropped, so a ledger node for which the
                // chosen parser returns an empty list leaves no entry in childRegisters.
                if (objSaleRegister.VatClassifications.Count > Numeral.ConvertToInt("0"))
                {
                    childRegisters.Add(objSaleRegister);
                }
            }
            catch (Exception) { throw; }
        }

        /// <summary>
        /// Makes up to three passes over the s29 nodes at stride 14, visiting 0, 14, 28 and so on
        /// while the index is at most Count minus 15; with 29 nodes that is 0 and 14. Each pass
        /// runs only if all earlier passes added nothing, and each loosens the test for which
        /// entries count. A final bare entry is tried after that.
        /// </summary>
        private List<SaleVATClassifiactionDetail> ParseLedgerVatDetails(XmlNode xnSales)
        {
            XmlNode objXmlNode;
            List<SaleVATClassifiactionDetail> lstSaleVATClassifiactionDetaillist = new List<SaleVATClassifiactionDetail>();
            SaleVATClassifiactionDetail objSaleVATClassifiactionDetail2 = null;
            // Reads the s29 list, the same selection that ParseGroupedVatDetails and
            // ParseSaleItems2 use.
            XmlNodeList xnlGroupList = xnSales.SelectNodes(Wordings.s29);

            string StrSaleDebitName = "";
            // Shared by all passes: once any pass adds an entry, the later passes and the final
            // fallback are skipped.
            bool IsGSTTransaction = false;

            // Pass one follows the rules of ParseSaleVatDetails. It accepts entries with a
            // non-blank s17 node, or with s17 absent when HasMatchingLedgerEntries passes.
            for (int i = Numeral.ConvertToInt("0"); i <= xnlGroupList.Count - Numeral.ConvertToInt("15"); i = i + Numeral.ConvertToInt("14"))
            {
                XmlNode objChildNode = xnlGroupList[i];

                if (objChildNode != null)
                {
                    objXmlNode = objChildNode.SelectSingleNode(Wordings.s14);

                    if (objXmlNode != null)
                    {
                        StrSaleDebitName = SafeText(objXmlNode.InnerText);

                        if (StrSaleDebitName.Trim().Length > Numeral.ConvertToInt("0"))
                        {
                            objXmlNode = objChildNode.SelectSingleNode(Wordings.s17);

                            if (objXmlNode != null)
                            {
                                if (SafeText(objXmlNode.InnerText).Trim().Length > Numeral.ConvertToInt("0"))
                                {
                                    objSaleVATClassifiactionDetail2 = new SaleVATClassifiactionDetail();
                                    objSaleVATClassifiactionDetail2.Id = StrSaleDebitName;

                                    objXmlNode = objChildNode.SelectSingleNode(Wordings.s15);

                                    if (objXmlNode != null)
                                    {
                                        objSaleVATClassifiactionDetail2.AmountDR = Text.ConverttoDec(SafeText(objXmlNode.InnerText));
                                    }

                                    objXmlNode = objChildNode.SelectSingleNode(Wordings.s16);

                                    if (objXmlNode != null)
                                    {
                                        objSaleVATClassifiactionDetail2.AmountCR = Text.ConverttoDec(SafeText(objXmlNode.InnerText));
                                    }

                                    // Only the first s20 node is consulted for the classification;
                                    // any later s20 nodes on the entry are ignored.
                                    XmlNodeList xnlClassifications = objChildNode.SelectNodes(Wordings.s20);
                                    if (xnlClassifications.Count > Numeral.ConvertToInt("0"))
                                    {
                                        objXmlNode = xnlClassifications[Numeral.ConvertToInt("0")].SelectSingleNode(Wordings.s18);
                                        if (objXmlNode != null)
                                        {
                                            objSaleVATClassifiactionDetail2.Classification = Text.ConverttoDec(SafeText(objXmlNode.InnerText));
                                        }
                                    }

                                    if (objSaleVATClassifiactionDetail2.Classification == decimal.Zero)
                                    {
                                        objSaleVATClassifiactionDetail2.Classification = ParseDecimalAmount(objSaleVATClassifiactionDetail2.Id);
                                    }

                                    lstSaleVATClassifiactionDetaillist.Add(objSaleVATClassifiactionDetail2);
                                    IsGSTTransaction = Numeral.ConvertToInt("1") == 1;
                                }
                            }
                            else if (HasMatchingLedgerEntries(StrSaleDebitName.Trim(), xnlGroupList, i))
                            {
                                // As in ParseSaleVatDetails, an entry accepted through
                                // HasMatchingLedgerEntries gets the s15 value in AmountCR, and
                                // AmountDR and Classification are not assigned.
                                objSaleVATClassifiactionDetail2 = new SaleVATClassifiactionDetail();
                                objSaleVATClassifiactionDetail2.Id = StrSaleDebitName;

                                objXmlNode = xnlGroupList[i].SelectSingleNode(Wordings.s15);

                                if (objXmlNode != null)
                                {
                                    objSaleVATClassifiactionDetail2.AmountCR = Text.ConverttoDec(SafeText(objXmlNode.InnerText));
                                }

                                lstSaleVATClassifiactionDetaillist.Add(objSaleVATClassifiactionDetail2);
                                IsGSTTransaction = Numeral.ConvertToInt("1") == 1;
                            }
                        }
                    }
                }
            }

            // Pass two runs only if pass one added nothing. It accepts any entry with a non-blank
            // name and a non-blank s16 node, and fills AmountDR from s15, AmountCR from s16 and
            // the classification.
            if (!IsGSTTransaction)
            {
                for (int i = Numeral.ConvertToInt("0"); i <= xnlGroupList.Count - Numeral.ConvertToInt("15"); i = i + Numeral.ConvertToInt("14"))
                {
                    XmlNode objChildNode = xnlGroupList[i];

                    if (objChildNode != null)
                    {
                        objXmlNode = objChildNode.SelectSingleNode(Wordings.s14);

                        if (objXmlNode != null)
                        {
                            StrSaleDebitName = SafeText(objXmlNode.InnerText);

                            if (StrSaleDebitName.Trim().Length > Numeral.ConvertToInt("0"))
                            {
                                objXmlNode = objChildNode.SelectSingleNode(Wordings.s16);

                                if (objXmlNode != null && SafeText(objXmlNode.InnerText).Trim().Length > Numeral.ConvertToInt("0"))
                                {
                                    objSaleVATClassifiactionDetail2 = new SaleVATClassifiactionDetail();
                                    objSaleVATClassifiactionDetail2.Id = StrSaleDebitName;

                                    objXmlNode = objChildNode.SelectSingleNode(Wordings.s15);

                                    if (objXmlNode != null)
                                    {
                                        objSaleVATClassifiactionDetail2.AmountDR = Text.ConverttoDec(SafeText(objXmlNode.InnerText));
                                    }

                                    objXmlNode = objChildNode.SelectSingleNode(Wordings.s16);

                                    if (objXmlNode != null)
                                    {
                                        objSaleVATClassifiactionDetail2.AmountCR = Text.ConverttoDec(SafeText(objXmlNode.InnerText));
                                    }

                                    XmlNodeList xnlClassifications = objChildNode.SelectNodes(Wordings.s20);
                                    if (xnlClassifications.Count > Numeral.ConvertToInt("0"))
                                    {
                                        objXmlNode = xnlClassifications[Numeral.ConvertToInt("0")].SelectSingleNode(Wordings.s18);
                                        if (objXmlNode != null)
                                        {
                                            objSaleVATClassifiactionDetail2.Classification = Text.ConverttoDec(SafeText(objXmlNode.InnerText));
                                        }
                                    }

                                    if (objSaleVATClassifiactionDetail2.Classification == decimal.Zero)
                                    {
                                        objSaleVATClassifiactionDetail2.Classification = ParseDecimalAmount(objSaleVATClassifiactionDetail2.Id);
                                    }

                                    lstSaleVATClassifiactionDetaillist.Add(objSaleVATClassifiactionDetail2);
                                    IsGSTTransaction = Numeral.ConvertToInt("1") == 1;
                                }
                            }
                        }
                    }
                }
            }

            // Pass three runs only if the first two added nothing. Every visited entry with a
            // non-blank name is added, with s15 in AmountCR and the classification taken from
            // s20/s18 or from the name.
            if (!IsGSTTransaction)
            {
                for (int i = Numeral.ConvertToInt("0"); i <= xnlGroupList.Count - Numeral.ConvertToInt("15"); i = i + Numeral.ConvertToInt("14"))
                {
                    XmlNode objChildNode = xnlGroupList[i];

                    if (objChildNode != null)
                    {
                        objXmlNode = objChildNode.SelectSingleNode(Wordings.s14);

                        if (objXmlNode != null)
                        {
                            StrSaleDebitName = SafeText(objXmlNode.InnerText);

                            if (StrSaleDebitName.Trim().Length > Numeral.ConvertToInt("0"))
                            {
                                objSaleVATClassifiactionDetail2 = new SaleVATClassifiactionDetail();
                                objSaleVATClassifiactionDetail2.Id = StrSaleDebitName;

                                objXmlNode = objChildNode.SelectSingleNode(Wordings.s15);

                                if (objXmlNode != null)
                                {
                                    objSaleVATClassifiactionDetail2.AmountCR = Text.ConverttoDec(SafeText(objXmlNode.InnerText));
                                }

                                XmlNodeList xnlClassifications = objChildNode.SelectNodes(Wordings.s20);
                                if (xnlClassifications.Count > Numeral.ConvertToInt("0"))
                                {
                                    objXmlNode = xnlClassifications[Numeral.ConvertToInt("0")].SelectSingleNode(Wordings.s18);
                                    if (objXmlNode != null)
                                    {
                                        objSaleVATClassifiactionDetail2.Classification = Text.ConverttoDec(SafeText(objXmlNode.InnerText));
                                    }
                                }

                                if (objSaleVATClassifiactionDetail2.Classification == decimal.Zero)
                                {
                                    objSaleVATClassifiactionDetail2.Classification = ParseDecimalAmount(objSaleVATClassifiactionDetail2.Id);
                                }

                                lstSaleVATClassifiactionDetaillist.Add(objSaleVATClassifiactionDetail2);
                                IsGSTTransaction = Numeral.ConvertToInt("1") == 1;
                            }
                        }
                    }
                }
            }

            // Runs only when none of the three passes added an entry. It uses the name left by the
            // last node that had an s14 node, and stores it untrimmed.
            if (!IsGSTTransaction)
            {
                if (StrSaleDebitName.Trim().Length > Numeral.ConvertToInt("0"))
                {
                    objSaleVATClassifiactionDetail2 = new SaleVATClassifiactionDetail();
                    objSaleVATClassifiactionDetail2.Id = StrSaleDebitName;
                    lstSaleVATClassifiactionDetaillist.Add(objSaleVATClassifiactionDetail2);

                }
            }
            return lstSaleVATClassifiactionDetaillist;

        }

        /// <summary>
        /// Returns true only when SelectedLedger equals one of the eleven names s46 to s56 and that
        /// name appears exactly once among the s14 texts of the nodes visited from StartIndex
        /// onward at stride 7. The node at StartIndex is itself counted, so when a caller passes
        /// the current entry's own name, any second match further on yields false. The comparison
        /// is exact and case-sensitive against the trimmed node text.
        /// </summary>
        private bool HasMatchingLedgerEntries(string SelectedLedger, XmlNodeList xnlGroupList, int StartIndex)
        {
            bool IsGSTFormRequired = Numeral.ConvertToInt("0") == 1;
            IsGSTFormRequired = Numeral.ConvertToInt("0") == 1;
            if (
                SelectedLedger == Wordings.s46 ||
                SelectedLedger == Wordings.s47 ||
                SelectedLedger == Wordings.s48 ||
                SelectedLedger == Wordings.s49 ||
                SelectedLedger == Wordings.s50 ||
                SelectedLedger == Wordings.s51 ||
                SelectedLedger == Wordings.s52 ||
                SelectedLedger == Wordings.s53 ||
                SelectedLedger == Wordings.s54 ||
                SelectedLedger == Wordings.s55 ||
                SelectedLedger == Wordings.s56
                )
            {
                int StartCount = Numeral.ConvertToInt("0");
                // j runs StartIndex, StartIndex plus 7 and so on while j is at most Count minus 8.
                // For example, StartIndex 0 with 22 nodes visits 0, 7 and 14.
                for (int j = StartIndex; j <= xnlGroupList.Count - Numeral.ConvertToInt("8"); j = j + Numeral.ConvertToInt("7"))
                {
                    XmlNode objDebit = xnlGroupList[j].SelectSingleNode(Wordings.s14);

                    if (objDebit != null)
                    {
                        if (objDebit.InnerText.Trim().Length > Numeral.ConvertToInt("0"))
                        {
                            if (objDebit.InnerText.Trim() == SelectedLedger)
                            {
                                StartCount = StartCount + Numeral.ConvertToInt("1");
                            }
                        }
                    }
                }

                // Zero matches, or two or more, leave the result false.
                if (StartCount == Numeral.ConvertToInt("1"))
                {
                    IsGSTFormRequired = Numeral.ConvertToInt("1") == 1;
                }
            }
            return IsGSTFormRequired;
        }

        /// <summary>
        /// First collects in a Hashtable the distinct s14 names of s29 nodes, read at stride 14,
        /// that have s30 children, and notes whether any visited node's s31 text equals s43. That
        /// flag picks one of two entry-building branches. If both leave the list empty, one bare
        /// entry per collected name is returned. Hashtable enumeration follows hashing, not
        /// insertion, so output order can differ from node order.
        /// </summary>
        private List<SaleVATClassifiactionDetail> ParseGroupedVatDetails(XmlNode xnSales)
        {
            string StrSaleDebitName = null;
            XmlNode objDebitNode;
            List<SaleVATClassifiactionDetail> lstSaleVATClassifiactionDetaillist = new List<SaleVATClassifiactionDetail>();
            SaleVATClassifiactionDetail objSaleVATClassifiactionDetail = new SaleVATClassifiactionDetail();

            XmlNodeList xnlGroupList = xnSales.SelectNodes(Wordings.s29);
            // Each key is also stored as its own value. The ContainsKey check avoids the
            // ArgumentException that Hashtable.Add throws on a duplicate key, so two nodes with
            // the same name give one key.
            Hashtable htGSTRates = new Hashtable();
            bool IsRCMTransaction = Numeral.ConvertToInt("0") == 1;
            for (int i = Numeral.ConvertToInt("0"); i <= xnlGroupList.Count - Numeral.ConvertToInt("15"); i = i + Numeral.ConvertToInt("14"))
            {
                XmlNode xnChild = xnlGroupList[i];
                if (xnChild != null)
                {
                    if (xnChild.SelectNodes(Wordings.s30).Count > Numeral.ConvertToInt("0"))
                    {
                        objDebitNode = xnChild.SelectSingleNode(Wordings.s14);
                        if (objDebitNode != null)
                        {
                            // If a node with s30 children has no s14 node, StrSaleDebitName keeps
                            // the name read for an earlier node, and the checks below apply to
                            // that earlier name.
                            StrSaleDebitName = SafeText(objDebitNode.InnerText);
                        }

                        if (SafeText(StrSaleDebitName).Trim().Length > Numeral.ConvertToInt("0"))
                        {
                            if (!htGSTRates.ContainsKey(StrSaleDebitName))
                            {
                                htGSTRates.Add(StrSaleDebitName, StrSaleDebitName);
                            }
                        }
                    }
                    // The s31 test runs for every visited node, not only for those with s30
                    // children, and one match anywhere sets the flag for the whole list.
                    objDebitNode = xnChild.SelectSingleNode(Wordings.s31);
                    if (objDebitNode != null)
                    {
                        if (SafeText(objDebitNode.InnerText).Trim() == Wordings.s43)
                        {
                            IsRCMTransaction = Numeral.ConvertToInt("1") == 1;
                        }
                    }
                }
            }
            // Only the first key the Hashtable yields is used. If no names were collected,
            // MoveNext returns false and this branch adds nothing.
            if (IsRCMTransaction)
            {
                IEnumerator ienum = htGSTRates.Keys.GetEnumerator();
                if (ienum.MoveNext())
                {
                    string StrSaleGSTName = (string)ienum.Current;
                    // The entry loop runs for the first collected name only. In the reverse-charge
                    // branch the entry is not compared with StrSaleGSTName, so each matching
                    // entry is added once, labelled with that name.
                    for (int i = Numeral.ConvertToInt("0"); i <= xnlGroupList.Count - Numeral.ConvertToInt("15"); i = i + Numeral.ConvertToInt("14"))
                    {
                        XmlNode xnChild = xnlGroupList[i];
                        if (xnChild != null)
                        {
                            objDebitNode = xnChild.SelectSingleNode(Wordings.s11);
                            if (objDebitNode != null)
                            {
                                // A node qualifies only if its s11 text equals s44, it has no s30
                                // and no s31 node, and it has both an s32 and an s33 node.
                                if (SafeText(objDebitNode.InnerText).Trim() == Wordings.s44)
                                {
                                    objDebitNode = xnChild.SelectSingleNode(Wordings.s30);
                                    if (objDebitNode == null)
                                    {
                                        objDebitNode = xnChild.SelectSingleNode(Wordings.s31);
                                        if (objDebitNode == null)
                                        {
                                            objDebitNode = xnChild.SelectSingleNode(Wordings.s32);
                                            if (objDebitNode != null)
                                            {
                                                objDebitNode = xnChild.SelectSingleNode(Wordings.s33);
                                                if (objDebitNode != null)
                                                {
                                                    objDebitNode = xnChild.SelectSingleNode(Wordings.s15);
                                                    if (objDebitNode != null)
                                                    {
                                                        objDebitNode = xnChild.SelectSingleNode(Wordings.s15);
                                                        if (objDebitNode != null)
                                                        {
                                                            if (Convert.ToDouble(SafeText(objDebitNode.InnerText)) >= Convert.ToDouble(30))
                                                            {
                                                                objSaleVATClassifiactionDetail = new SaleVATClassifiactionDetail();
                                                                objSaleVATClassifiactionDetail.Id = StrSaleGSTName;
                                                                objSaleVATClassifiactionDetail.AmountDR = Text.ConverttoDec(SafeText(objDebitNode.InnerText));
                                                                objDebitNode = xnChild.SelectSingleNode(Wordings.s16);
                                                                if (objDebitNode != null)
                                                                {
                                                                    objSaleVATClassifiactionDetail.AmountCR = Text.ConverttoDec(SafeText(objDebitNode.InnerText));
                                                                }
                                                                XmlNodeList xnlClassifications = xnChild.SelectNodes(Wordings.s20);
                                                                if (xnlClassifications.Count > Numeral.ConvertToInt("0"))
                                                                {
                                                                    objDebitNode = xnlClassifications[Numeral.ConvertToInt("0")].SelectSingleNode(Wordings.s18);
                                                                    if (objDebitNode != null)
                                                                    {
                                                                        objSaleVATClassifiactionDetail.Classification = Text.ConverttoDec(SafeText(objDebitNode.InnerText));
                                                                    }
                                                                }
                                                                if (objSaleVATClassifiactionDetail.Classification == decimal.Zero)
                                                                {
                                                                    objSaleVATClassifiactionDetail.Classification = ParseDecimalAmount(objSaleVATClassifiactionDetail.Id);
                                                                }

                                                                lstSaleVATClassifiactionDetaillist.Add(objSaleVATClassifiactionDetail);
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
            }
            else
            {
                // For each collected name every visited node is examined, so a node yields entries
                // only for the name equal to its own s14 text. That comparison is exact and
                // untrimmed.
                IEnumerator ienum = htGSTRates.Keys.GetEnumerator();

                while (ienum.MoveNext())
                {
                    string StrSaleGSTName = (string)ienum.Current;
                    for (int i = Numeral.ConvertToInt("0"); i <= xnlGroupList.Count - Numeral.ConvertToInt("15"); i = i + Numeral.ConvertToInt("14"))
                    {
                        XmlNode objChildNode = xnlGroupList[i];
                        if (objChildNode != null)
                        {
                            XmlNodeList xnlChildGroupList = objChildNode.SelectNodes(Wordings.s45);
                            // Nodes without s45 children are skipped in this branch. The text of
                            // the first s45 node picks between the two rules below.
                            if (xnlChildGroupList.Count > Numeral.ConvertToInt("0"))
                            {
                                if (xnlChildGroupList[Numeral.ConvertToInt("0")] != null)
                                {
                                    if (SafeText(xnlChildGroupList[Numeral.ConvertToInt("0")].InnerText).Trim().Length > Numeral.ConvertToInt("0"))
                                    {
                                        objDebitNode = objChildNode.SelectSingleNode(Wordings.s14);
                                        if (objDebitNode != null)
                                        {
                                            if (StrSaleGSTName == SafeText(objDebitNode.InnerText))
                                            {
                                                // Non-blank s45 text: only Id and Classification are
                                                // assigned on this entry, so it carries no amounts.
                                                objSaleVATClassifiactionDetail = new SaleVATClassifiactionDetail();
                                                objSaleVATClassifiactionDetail.Id = StrSaleGSTName;
                                                objDebitNode = objChildNode.SelectSingleNode(Wordings.s15);
                                                objDebitNode = objChildNode.SelectSingleNode(Wordings.s16);
                                                XmlNodeList xnlClassifications = objChildNode.SelectNodes(Wordings.s20);
                                                if (xnlClassifications.Count > Numeral.ConvertToInt("0"))
                                                {
                                                    objDebitNode = xnlClassifications[Numeral.ConvertToInt("0")].SelectSingleNode(Wordings.s18);
                                                    if (objDebitNode != null)
                                                    {
                                                        objSaleVATClassifiactionDetail.Classification = Text.ConverttoDec(SafeText(objDebitNode.InnerText));
                                                    }
                                                }
                                                if (objSaleVATClassifiactionDetail.Classification == decimal.Zero)
                                                {
                                                    objSaleVATClassifiactionDetail.Classification = ParseDecimalAmount(objSaleVATClassifiactionDetail.Id);
                                                }
                                                lstSaleVATClassifiactionDetaillist.Add(objSaleVATClassifiactionDetail);
                                            }
                                        }
                                    }
                                    else
                                    {
                                        // Blank s45 text: the node must also have no s30 children,
                                        // and then gets AmountDR from s15, AmountCR from s16 and
                                        // the classification.
                                        objDebitNode = objChildNode.SelectSingleNode(Wordings.s14);
                                        if (objDebitNode != null)
                                        {
                                            if (StrSaleGSTName == SafeText(objDebitNode.InnerText))
                                            {
                                                if (objChildNode.SelectNodes(Wordings.s30).Count == 0)
                                                {
                                                    objSaleVATClassifiactionDetail = new SaleVATClassifiactionDetail();
                                                    objSaleVATClassifiactionDetail.Id = StrSaleGSTName;
                                                    objDebitNode = objChildNode.SelectSingleNode(Wordings.s15);
                                                    if (objDebitNode != null)
                                                    {
                                                        objSaleVATClassifiactionDetail.AmountDR = Text.ConverttoDec(SafeText(objDebitNode.InnerText));
                                                    }
                                                    objDebitNode = objChildNode.SelectSingleNode(Wordings.s16);
                                                    if (objDebitNode != null)
                                                    {
                                                        objSaleVATClassifiactionDetail.AmountCR = Text.ConverttoDec(SafeText(objDebitNode.InnerText));
                                                    }
                                                    XmlNodeList xnlClassifications = objChildNode.SelectNodes(Wordings.s20);
                                                    if (xnlClassifications.Count > Numeral.ConvertToInt("0"))
                                                    {
                                                        objDebitNode = xnlClassifications[Numeral.ConvertToInt("0")].SelectSingleNode(Wordings.s18);
                                                        if (objDebitNode != null)
                                                        {
                                                            objSaleVATClassifiactionDetail.Classification = Text.ConverttoDec(SafeText(objDebitNode.InnerText));
                                                        }
                                                    }
                                                    if (objSaleVATClassifiactionDetail.Classification == decimal.Zero)
                                                    {
                                                        objSaleVATClassifiactionDetail.Classification = ParseDecimalAmount(objSaleVATClassifiactionDetail.Id);
                                                    }
                                                    lstSaleVATClassifiactionDetaillist.Add(objSaleVATClassifiactionDetail);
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
            // Fallback when both branches added nothing. Every collected key is non-blank by
            // construction, so each one becomes an entry holding only its name, in Hashtable
            // order.
            if (lstSaleVATClassifiactionDetaillist.Count == Numeral.ConvertToInt("0"))
            {
                IEnumerator ienum = htGSTRates.Keys.GetEnumerator();
                while (ienum.MoveNext())
                {
                    string StrSaleGSTName = (string)ienum.Current;
                    if (StrSaleGSTName.Trim().Length > Numeral.ConvertToInt("0"))
                    {
                        objSaleVATClassifiactionDetail = new SaleVATClassifiactionDetail();
                        objSaleVATClassifiactionDetail.Id = StrSaleGSTName;
                        lstSaleVATClassifiactionDetaillist.Add(objSaleVATClassifiactionDetail);
                    }
                }
            }
            return lstSaleVATClassifiactionDetaillist;
        }

        /// <summary>
        /// When both s35 and s36 occur, takes the text starting two characters after the first s35,
        /// trims it, and cuts it at the first s36. For example, with s35 at index 10 in a
        /// 30-character string, the slice starts at 12 and is 18 characters long. Any exception is
        /// swallowed and 0 is returned; this covers s36 occurring only before s35, where IndexOf
        /// gives -1 and Substring throws, and a null description. A missing marker also yields 0.
        /// </summary>
        private decimal ParseDecimalAmount(string StrLegderVATDescription)
        {
            decimal DblVATValue;
            DblVATValue = 0;
            try
            {
                if (StrLegderVATDescription.Contains(Wordings.s35))
                {
                    if (StrLegderVATDescription.Contains(Wordings.s36))
                    {
                        StrLegderVATDescription = StrLegderVATDescription.Substring(StrLegderVATDescription.IndexOf(Wordings.s35) + Numeral.ConvertToInt("2"), StrLegderVATDescription.Length - StrLegderVATDescription.IndexOf(Wordings.s35) - Numeral.ConvertToInt("2")).Trim();
                        StrLegderVATDescription = StrLegderVATDescription.Substring(Numeral.ConvertToInt("0"), StrLegderVATDescription.IndexOf(Wordings.s36));

                        DblVATValue = Text.ConverttoDec(StrLegderVATDescription);
                    }
                }
            }
            catch (Exception)
            {
            }
            return DblVATValue;
        }

        /// <summary>
        /// Builds one SaleItemDetail per selected s30 node. It visits s29 nodes at stride 14 while
        /// the index is at most Count minus 18, and within each the s30 nodes at stride 7 while the
        /// index is at most their Count minus 8. With 32 s29 nodes that is 0 and 14, and an s29
        /// node with fewer than 8 s30 children adds no items. ParseSaleRegister uses the returned
        /// count to choose the VAT parser.
        /// </summary>
        private List<SaleItemDetail> ParseSaleItems2(XmlNode xnLegder)
        {
            XmlNode objDebitNode = null;
            XmlNode objXmlNode;
            List<SaleItemDetail> lstSaleItemDetaillist = new List<SaleItemDetail>();
            SaleItemDetail objSaleItemDetail = new SaleItemDetail();
            XmlNodeList xnlGroupList = xnLegder.SelectNodes(Wordings.s29);

            for (int i = Numeral.ConvertToInt("0"); i <= xnlGroupList.Count - Numeral.ConvertToInt("18"); i = i + Numeral.ConvertToInt("14"))
            {
                XmlNode xnChild = xnlGroupList[i];

                if (xnChild != null)
                {
                    XmlNodeList xnlHSN = xnChild.SelectNodes(Wordings.s30);

                    if (xnlHSN.Count > Numeral.ConvertToInt("0"))
                    {

                        for (int j = Numeral.ConvertToInt("0"); j <= xnlHSN.Count - Numeral.ConvertToInt("8"); j = j + Numeral.ConvertToInt("7"))
                        {
                            objDebitNode = xnlHSN[j];
                            if (objDebitNode != null)
                            {
                                objSaleItemDetail = new SaleItemDetail();

                                objXmlNode = objDebitNode.SelectSingleNode(Wordings.s37);
                                if (objXmlNode != null)
                                {
                                    // Hsnsac, Batchcode and Itemname each take s22 when their text
                                    // is empty, and stay unassigned when their node is missing.
                                    objSaleItemDetail.Hsnsac = SafeText(objXmlNode.InnerText).Length > Numeral.ConvertToInt("0") ? SafeText(objXmlNode.InnerText) : Wordings.s22;
                                }

                                objXmlNode = objDebitNode.SelectSingleNode(Wordings.s38);
                                if (objXmlNode != null)
                                {
                                    objSaleItemDetail.Batchcode = SafeText(objXmlNode.InnerText).Length > Numeral.ConvertToInt("0") ? SafeText(objXmlNode.InnerText) : Wordings.s22;
                                }

                                objXmlNode = objDebitNode.SelectSingleNode(Wordings.s39);
                                if (objXmlNode != null)
                                {
                                    objSaleItemDetail.Itemname = SafeText(objXmlNode.InnerText).Length > Numeral.ConvertToInt("0") ? SafeText(objXmlNode.InnerText) : Wordings.s22;
                                }

                                double DblAmount = Numeral.ConvertToDouble("0");

                                objXmlNode = objDebitNode.SelectSingleNode(Wordings.s15);
                                if (objXmlNode != null)
                                {
                                    DblAmount = DblAmount + (SafeText(objXmlNode.InnerText).Length > Numeral.ConvertToInt("0") ? Convert.ToDouble(SafeText(objXmlNode.InnerText)) : Numeral.ConvertToDouble("0"));
                                }

                                // Adds the s41 value of every s40 child of the same s30 node to
                                // the running total, with the same zero-or-throw rule for its
                                // text.
                                System.Collections.IEnumerator ienum = xnlHSN[j].SelectNodes(Wordings.s40).GetEnumerator();

                                while (ienum.MoveNext())
                                {
                                    XmlNode xnSubChild = (XmlNode)ienum.Current;
                                    if (xnSubChild != null)
                                    {
                                        objXmlNode = xnSubChild.SelectSingleNode(Wordings.s41);
                                        if (objXmlNode != null)
                                        {
                                            DblAmount = DblAmount + (SafeText(objXmlNode.InnerText).Length > Numeral.ConvertToInt("0") ? Convert.ToDouble(SafeText(objXmlNode.InnerText)) : Numeral.ConvertToDouble("0"));
                                        }
                                    }
                                }

                                // Batchcode is reset to an empty string here, replacing whatever
                                // s38 supplied, and NOCGU is set to s42 for every item.
                                objSaleItemDetail.Batchcode = "";

                                objSaleItemDetail.NOCGU = Wordings.s42;

                                lstSaleItemDetaillist.Add(objSaleItemDetail);
                            }
                        }
                    }
                }
            }
            return lstSaleItemDetaillist;
        }

        #endregion Private Methods
        #region xml
        /// <summary>
        /// Returns ar unchanged, because a plain assignment cannot throw. A null input therefore
        /// comes back as null, and callers that call Trim or Length on the result need non-null
        /// text.
        /// </summary>
        private string SafeText(string ar)
        {
            string @as = "";
            try
            {
                @as = ar;
            }
            catch
            {
            }
            return @as;
        }
        #endregion
    }
}
