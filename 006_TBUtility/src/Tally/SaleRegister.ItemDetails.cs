/*
 * Builds GST sale item lines and sale register records from Tally data held in two forms: the
 * DataTables `saleTable` and `LedgerDataSet.Tables["Ledger"]`, and a Tally XML export.
 * LoadItemDetails turns the rows of one voucher key into items and fills the party fields of the
 * register passed by reference. ImportVouchers walks the XML once for each expense ledger name and
 * collects each matching voucher once. It appends a register to the shared `childRegisters` list
 * and gets that register's lines from ReadItemDetails, which asks CountVoucherItems about the
 * stock master in `SourceDocument`. GetInvoiceTotalValue separately reads a payable amount from
 * namespaced invoice XML through `NamespaceManager`.
 */
using System;
using System.Linq;
using System.Text;
using GSTUtility;
using System.Data;
using System.Xml;
using System.Collections.Generic;
using GSTEntity;
using System.Collections;
using BrasatiaException;
using GSTEntity.Item;
namespace TBUtility.Tally
{
    public partial class SaleRegister : TallyBase
    {
        /// <summary>
        /// Gets the item list.
        /// </summary>
        /// <param name="ofNumberForKay">The of number for kay.</param>
        /// <param name="saleRegister">The sale register.</param>
        /// <returns>List&lt;SaleItemDetail&gt;.</returns>
        List<GSTEntity.Tally.SaleItemDetail> LoadItemDetails(string ofNumberForKay, ref GSTEntity.Tally.SaleRegister saleRegister)
        {
            // Item names already handled for this voucher; it is local, so nothing carries over
            // between calls.
            ArrayList arLIst = new ArrayList();
            List<GSTEntity.Tally.SaleItemDetail> lstItem = new List<GSTEntity.Tally.SaleItemDetail>();
            // The voucher key is placed into the filter unquoted, so it must already be a valid
            // literal for DataTable.Select. The rows come back sorted by stock item name.
            DataRow[] dtSale = saleTable.Select("VchKey=" + ofNumberForKay, "stockitemname");
            for (int sI = 0; sI < dtSale.Length; sI++)
            {
                DataRow item = dtSale[sI];
                // arLIst records each item name once handled, so an item name that repeats within
                // the voucher is not looked up again.
                if (!arLIst.Contains(item["stockitemname"].Str()))
                {
                    arLIst.Add(item["stockitemname"].Str());
                    int iA = 0;
                    // The item name is passed through EscapeFilterValue and quoted, so a name
                    // containing a quote can still be used in the filter.
                    string itemFilter = "VchKey=" + ofNumberForKay + " and stockitemname='" + EscapeFilterValue(item["stockitemname"].Str()) + "'";
                    // The Ledger table is tried first. If it has no row for this voucher and item,
                    // the sale table is used instead, and iA becomes 1.
                    DataRow[] dtItem = LedgerDataSet.Tables["Ledger"].Select(itemFilter);
                    if (dtItem.Length == 0)
                    {
                        iA = 1;
                        dtItem = saleTable.Select(itemFilter);
                    }
                    foreach (DataRow drItm in dtItem)
                    {
                        // Rows not flagged as serial are kept only when their stock item name is
                        // one of the expense ledger names; serial rows are always kept.
                        if (drItm["serialno"].Str().ToLower() != "true")
                        {
                            if (!ExpenseLedgerNames.Contains(drItm["stockitemname"].Str())) continue;
                        }
                        GSTEntity.Tally.SaleItemDetail itm = new GSTEntity.Tally.SaleItemDetail();


                        // A row that is not deemed positive takes its item name from "name"; a
                        // deemed-positive row takes it from "billofmaterialname".
                        if (!(bool)drItm["isdeemedpositive"]) itm.ItemName = drItm["name"].Str();
                        else itm.ItemName = drItm["billofmaterialname"].Str();
                        itm.BarCode = drItm["alias"].Str();
                        itm.ItemCode = drItm["masterid"].Str() + "/" + drItm["alterid"].Str().GetString("25", "");



                        itm.SaleInvoice.Qty = drItm["quantity"].Str().GetDecimal();
                        itm.SaleInvoice.AltQty = drItm["quantity"].Str().GetDecimal();
                        // A zero alternate quantity is replaced by the main quantity, so QtyType,
                        // which copies AltQty, is set from a nonzero value whenever Qty is
                        // nonzero.
                        if (itm.SaleInvoice.AltQty == 0)
                        {
                            itm.SaleInvoice.AltQty = itm.SaleInvoice.Qty;
                        }
                        itm.SaleInvoice.QtyType = itm.SaleInvoice.AltQty;
                        if (drItm["serialno"].Str().ToLower() == "true")
                        {
                            itm.ItemType = "ItemWithSerial";
                            itm.Hsn = "999799999";
                        }
                        else
                        {
                            itm.ItemType = "ItemWithoutSerial";
                            itm.Hsn = "99982000";
                        }
                        // Cess is read only when the source table has a cessrate column; otherwise
                        // both cess fields keep their defaults.
                        if (drItm.Table.Columns.Contains("cessrate"))
                        {
                            itm.TaxRate.CessRate = drItm["cessrate"].Str().GetDecimal();
                            itm.SaleInvoice.CessAmount = drItm["cessamount"].Str().GetDecimal();
                        }
                        // A positive SGST rate marks an intra-state line, and the shared
                        // taxrate/taxamount pair becomes the CGST part. For example, sgstrate 9
                        // and taxrate 9 give CGST 9 and SGST 9. With sgstrate 0 and taxrate 18,
                        // the line gets IGST 18 instead.
                        if (drItm["sgstrate"].Str().GetDecimal() > 0)
                        {
                            itm.TaxRate.CGSTRate = drItm["taxrate"].Str().GetDecimal();
                            itm.SaleInvoice.CGSTAmount = drItm["taxamount"].Str().GetDecimal();
                            itm.TaxRate.SGSTRate = drItm["sgstrate"].Str().GetDecimal();
                            itm.SaleInvoice.SGSTAmount = drItm["sgstamount"].Str().GetDecimal();
                        }
                        else
                        {
                            itm.TaxRate.IGSTRate = drItm["taxrate"].Str().GetDecimal();
                            itm.SaleInvoice.IGSTAmount = drItm["taxamount"].Str().GetDecimal();
                        }
                        // UnitId records which table supplied the row: 0 for the Ledger table and
                        // 1 for the sale table.
                        itm.UnitId = iA;
                        itm.BarCode = drItm["serialno"].Str();
                        // Only Ledger-table rows may overwrite the party fields, so values from
                        // that table take precedence.
                        if (drItm.Table.TableName == "Ledger")
                        {
                            // A mailing name that is not "cash" (after special characters are
                            // removed and the text is lowercased) is used as the party name
                            // together with the party GSTIN and place of supply.
                            if (drItm["mailingname"].Str().RemoveSpecialCharacters().ToLower() != "cash")
                            {
                                saleRegister.Ledger.PartyName = drItm["mailingname"].Str();
                                saleRegister.Ledger.GSTIN = drItm["partygstin"].Str();
                                saleRegister.Ledger.PlaceOfSupply = drItm["placeofsupply"].Str();
                            }
                            else
                            {
                                // For a cash mailing name, each field prefers the row's own value
                                // (partyname, gstin, stateofsupply) and falls back to the
                                // mailing-name-side value only when the own value is empty.
                                saleRegister.Ledger.PartyName = drItm["partyname"].Str() == "" && drItm["mailingname"].Str().RemoveSpecialCharacters().ToLower() != "" ? drItm["mailingname"].Str() : drItm["partyname"].Str();
                                saleRegister.Ledger.GSTIN = drItm["gstin"].Str() == "" && drItm["partygstin"].Str().RemoveSpecialCharacters().ToLower() != "" ? drItm["partygstin"].Str() : drItm["gstin"].Str();
                                saleRegister.Ledger.PlaceOfSupply = drItm["stateofsupply"].Str() == "" && drItm["placeofsupply"].Str().RemoveSpecialCharacters().ToLower() != "" ? drItm["placeofsupply"].Str() : drItm["stateofsupply"].Str();
                            }
                        }
                        else
                        {
                            // Sale-table rows fill only the party fields that are still empty, so
                            // they never replace data already taken from the Ledger table.
                            if (saleRegister.Ledger.PartyName.ToLower() == "") saleRegister.Ledger.PartyName = drItm["partyname"].Str();
                            if (saleRegister.Ledger.GSTIN.ToLower() == "") saleRegister.Ledger.GSTIN = drItm["gstin"].Str();
                            if (saleRegister.Ledger.PlaceOfSupply.ToLower() == "") saleRegister.Ledger.PlaceOfSupply = drItm["stateofsupply"].Str();
                        }
                        // Address is assigned on every row, so the last row processed for the
                        // voucher decides it.
                        saleRegister.Ledger.Address = drItm["address"].Str();
                        // An actual quantity of 0 gives "NA" and 1 gives "OneToOne". Any other
                        // value leaves ItemUnit unchanged here.
                        if (drItm["actualqty"].Str().GetDecimal() == 0)
                        {
                            itm.ItemUnit = "NA";
                        }
                        else if (drItm["actualqty"].Str().GetDecimal() == 1)
                        {
                            itm.ItemUnit = "OneToOne";
                        }
                        lstItem.Add(itm);
                    }
                }
            }
            return lstItem;
        }

        void ImportVouchers(XmlDocument Op)
        {
            try
            {
                // The list is created lazily and then only appended to, so registers from earlier
                // calls stay in it.
                if (childRegisters == null)
                {
                    childRegisters = new List<GSTEntity.Tally.SaleRegister>();
                }
                ArrayList arList = new ArrayList();
                foreach (var item in ExpenseLedgerNames)
                {
                    if (Op != null)
                    {
                        XmlNodeList Xn = null;
                        try
                        {
                            // Each expense ledger name becomes an XPath expression and is compared
                            // with the bill allocation's OWNBILLID to find the matching Tally
                            // messages.
                            string query = BuildNameExpression(item);
                            Xn = Op.SelectNodes("//ENVELOPE/BODY/DATA/TALLYMESSAGE[VOUCHER/BILLALLOCATIONS.LIST/OWNBILLID = " + query + "]");
                        }
                        catch (Exception)
                        {
                        }
                        // If building or running the query throws, the exception is swallowed, Xn
                        // stays null, and that ledger name is skipped.
                        if (Xn != null)
                        {
                            foreach (XmlNode item2 in Xn)
                            {
                                string vKey = getNodeValue(item2, "VCHKEY");
                                // arList records each voucher key once handled, so a voucher that
                                // matches several ledger names is added only once.
                                if (!arList.Contains(vKey))
                                {
                                    arList.Add(vKey);
                                    string myOwnId = "VOUCHER/VOUCHERNUMBER";
                                    XmlNodeList dtList = null;
                                    try
                                    {
                                        // Selects the inventory entries of the voucher with this
                                        // key, excluding entries whose stock item name equals the
                                        // expression built by BuildNameExpression. These become
                                        // the register's item lines.
                                        dtList = Op.SelectNodes("//TALLYMESSAGE[VOUCHER/VCHKEY = '" + vKey + "']/VOUCHER/ALLINVENTORYENTRIES.LIST[STOCKITEMNAME != " + BuildNameExpression(myOwnId) + "]");
                                    }
                                    catch (Exception)
                                    {
                                        throw;
                                    }
                                    GSTEntity.Tally.SaleRegister obt = new GSTEntity.Tally.SaleRegister();
                                    // The key is the first letter of the voucher type name, a
                                    // colon, and the voucher number. For example, type "Credit
                                    // Note" with number 17 gives "C:17".
                                    obt.Ledger.VchKey = getNodeValue(item2, "VOUCHER/VOUCHERTYPENAME").Substring(0, 1) + ":" + getNodeValue(item2, "VOUCHER/VOUCHERNUMBER");
                                    // Only vouchers whose type name, after special characters are
                                    // removed, is neither "Sales" nor "Counter Sales" are turned
                                    // into registers. The others are still recorded in arList.
                                    if (!getNodeValue(item2, "VOUCHER/VOUCHERTYPENAME").RemoveSpecialCharacters().Equals("Sales"))
                                    {
                                        if (!getNodeValue(item2, "VOUCHER/VOUCHERTYPENAME").RemoveSpecialCharacters().Equals("Counter Sales"))
                                        {
                                            GSTEntity.Tally.SaleVoucherMaster master = obt.Ledger;
                                            DateTime voucherDate = getNodeValue(item2, "VOUCHER/DATE").Str().ConvertToDateTime();
                                            // The voucher date is stored as an eight-digit decimal
                                            // in year, month, day order, so sorting by the number
                                            // also sorts by date.
                                            master.DocDate = voucherDate.ToString("yyyyMMdd").GetDecimal();
                                            obt.Ledger.DocType = getNodeValue(item2, "VOUCHER/VOUCHERTYPENAME");
                                            obt.Ledger.DocNo = getNodeValue(item2, "VOUCHER/VOUCHERNUMBER");
                                            obt.Ledger.PartyName = getNodeValue(item2, "VOUCHER/PARTYLEDGERNAME");
                                            obt.Ledger.GSTIN = getNodeValue(item2, "VOUCHER/CORE.LIST/PARTYGSTIN");
                                            obt.Ledger.PlaceOfSupply = getNodeValue(item2, "VOUCHER/PLACEOFSUPPLY");
                                            obt.ItemDetail = ReadItemDetails(dtList);
                                            childRegisters.Add(obt);
                                        }
                                    }
                                }
                            }
                        }
                    }
                }
            }
            catch (Exception)
            {
                throw;
            }
        }

        List<GSTEntity.Tally.SaleItemDetail> ReadItemDetails(XmlNodeList docLst)
        {
            List<GSTEntity.Tally.SaleItemDetail> lstDoc = new List<GSTEntity.Tally.SaleItemDetail>();
            // Each inventory entry becomes one item, but only if its stock item name is in
            // SaleLedgerNames.
            foreach (XmlNode XN in docLst)
            {
                GSTEntity.Tally.SaleItemDetail doc = new GSTEntity.Tally.SaleItemDetail();

                doc.ItemName = getNodeText(XN, "STOCKITEMNAME");
                if (SaleLedgerNames.Contains(doc.ItemName))
                {
                    doc.ItemName = doc.ItemName;
                    doc.ItemCode = getNodeValue(XN, "MASTERID");
                    doc.SaleInvoice.Qty = getNodeValue(XN, "BASICQUANTITY").GetDecimal();
                    doc.SaleInvoice.AltQty = getNodeValue(XN, "ALTERNATEQUANTITY").GetDecimal();
                    doc.SaleInvoice.QtyType = doc.SaleInvoice.AltQty;
                    // The service check below compares the CATEGORY value.
                    doc.ItemType = getNodeValue(XN, "CATEGORY");
                    // The HSN is chosen from ISSERIALNO and the item type from CATEGORY. The two
                    // are decided independently, so they need not agree.
                    if (getNodeValue(XN, "ISSERIALNO").RemoveSpecialCharacters() == "No")
                        doc.Hsn = "99982000";
                    else
                        doc.Hsn = "999799999";
                    // Only a CATEGORY of "service" (case-insensitive, after special characters are
                    // removed) gives ItemWithoutSerial; every other value, including an empty one,
                    // gives ItemWithSerial.
                    if (doc.ItemType.RemoveSpecialCharacters().ToLower() == "service")
                        doc.ItemType = "ItemWithoutSerial";
                    else
                        doc.ItemType = "ItemWithSerial";
                    doc.TaxRate.CGSTRate = getNodeValue(XN, "CGSTRATE").GetDecimal();
                    doc.TaxRate.SGSTRate = getNodeValue(XN, "SGSTRATE").GetDecimal();
                    doc.TaxRate.IGSTRate = getNodeValue(XN, "IGSTRATE").GetDecimal();
                    doc.SaleInvoice.CGSTAmount = getNodeValue(XN, "CGSTAMOUNT").GetDecimal();
                    doc.SaleInvoice.SGSTAmount = getNodeValue(XN, "SGSTAMOUNT").GetDecimal();
                    doc.SaleInvoice.IGSTAmount = getNodeValue(XN, "IGSTAMOUNT").GetDecimal();
                    doc.ItemUnit = getNodeValue(XN, "UNIT").Str();
                    // UnitId here holds the serialised/non-serialised value looked up from the
                    // stock item master.
                    doc.UnitId = CountVoucherItems(doc.ItemName);
                    doc.BarCode = getNodeValue(XN, "BASICALIASNAME").Str();

                    lstDoc.Add(doc);
                }
            }
            return lstDoc;
        }

        /// <summary>
        /// Checks the stock item master in SourceDocument: a SERIALEXCLUSIONONTRANSACTIONS child on
        /// the item with this name means Serial, otherwise NonSerial. Any exception from the query
        /// also yields NonSerial, so the method never throws.
        /// </summary>
        int CountVoucherItems(string stockName)
        {
            try
            {
                string query = BuildNameExpression(stockName);
                if (SourceDocument.SelectNodes("//STOCKITEM[NAME=" + query + "]/SERIALEXCLUSIONONTRANSACTIONS").Count > 0) return (int)GST.SerialisedNonSerialised.Serial;
                return (int)GST.SerialisedNonSerialised.NonSerial;
            }
            catch (Exception)
            {
                return (int)GST.SerialisedNonSerialised.NonSerial;
            }
        }

        /// <summary>
        /// Gets the invoice total value.
        /// </summary>
        /// <param name="XN">The xn.</param>
        /// <returns>decimal.</returns>
        public decimal GetInvoiceTotalValue(XmlNode XN)
        {
            decimal invoiceTotalValue = 0;
            // The "ac" prefix is resolved through NamespaceManager. The first LegalMonetaryTotal
            // under the node wins, and its PayableAmount is returned at once.
            XmlNodeList lXN = XN.SelectNodes(@".//ac:LegalMonetaryTotal", NamespaceManager);
            if (lXN != null)
            {
                if (lXN.Count > 0)
                {
                    invoiceTotalValue = getNodeValue(lXN.Item(0), ".//ac:PayableAmount").GetDecimal();
                    return invoiceTotalValue;
                }
            }
            // Fallback: searching from the parent's descendants finds a LegalMonetaryTotal that is
            // a sibling of XN or sits under a sibling.
            lXN = XN.SelectNodes(@"..//ac:LegalMonetaryTotal", NamespaceManager);
            if (lXN != null)
            {
                if (lXN.Count > 0) invoiceTotalValue = getNodeValue(lXN.Item(0), ".//ac:PayableAmount").GetDecimal();
            }

            // Returns 0 when no LegalMonetaryTotal is found by either search.
            return invoiceTotalValue;
        }

    }
}
