/*
 * Turns the entries under a Tally voucher XML node into SaleItemDetail rows. ParseSaleItems walks
 * five child list kinds in a fixed order, sending three to ReadSaleEntry and two to
 * ReadExpenseEntry. Each reader keeps an entry only when its LEDGERNAME is in SaleLedgerNames or
 * ExpenseLedgerNames; otherwise it returns null and the entry is skipped. Both readers fill the
 * row through the shared helpers ReadQuantity, ReadState, ReadDecimal and ReadBillDetails, which
 * all query relative to the entry node with NamespaceManager. In these helpers a missing element
 * gives zero, an empty string or a fixed default instead of an error.
 */
using GSTBLL;
using GSTBLL.Misc;
using GSTEntity;
using GSTEntity.Report.Purchase.GSTR1;
using GSTEntity.Tally;
using GSTUtility;
using GSTUtility.Excel;
using MySql.Data.MySqlClient;
using Oracle.ManagedDataAccess.Client;
using System;
using System.Collections.Generic;
using System.Data.OleDb;
using System.Windows.Forms;
using System.Xml;

namespace TBUtility.Tally
{
    public partial class SaleRegister : TallyBase
    {
        /// <summary>
        /// Reads the sale and expense ledger entries of a voucher
        /// </summary>
        /// <param name="Nd"></param>
        /// <returns></returns>
        private List<SaleItemDetail> ParseSaleItems(XmlNode Nd)
        {
            // Rows are appended in selection order: ledger entries, all ledger entries, the two
            // expense lists, then inventory entries. An entry that appears in more than one list
            // yields one row per list, because nothing removes duplicates.
            List<SaleItemDetail> SaleItemList = new List<SaleItemDetail>();
            SaleItemDetail Item;

            var xNodeList = Nd.SelectNodes("LEDGERENTRIES.LIST", NamespaceManager);
            if (xNodeList != null)
            {
                foreach (XmlNode node in xNodeList)
                {
                    Item = ReadSaleEntry(node);
                    if (Item != null)
                    {
                        SaleItemList.Add(Item);
                    }
                }
            }

            xNodeList = Nd.SelectNodes("ALLLEDGERENTRIES.LIST", NamespaceManager);
            if (xNodeList != null)
            {
                foreach (XmlNode node in xNodeList)
                {
                    Item = ReadSaleEntry(node);
                    if (Item != null)
                    {
                        SaleItemList.Add(Item);
                    }
                }
            }

            // These two lists go through ReadExpenseEntry, so their ledgers must be in
            // ExpenseLedgerNames rather than SaleLedgerNames.
            xNodeList = Nd.SelectNodes("S.LEDGERENTRIES.LIST", NamespaceManager);
            if (xNodeList != null)
            {
                foreach (XmlNode node in xNodeList)
                {
                    Item = ReadExpenseEntry(node);
                    if (Item != null)
                    {
                        SaleItemList.Add(Item);
                    }
                }
            }

            xNodeList = Nd.SelectNodes("BASICCOSTOFESTIMATES.LIST", NamespaceManager);
            if (xNodeList != null)
            {
                foreach (XmlNode node in xNodeList)
                {
                    Item = ReadExpenseEntry(node);
                    if (Item != null)
                    {
                        SaleItemList.Add(Item);
                    }
                }
            }

            // Inventory entries use the sale reader, so they are kept only when their LEDGERNAME
            // is one of SaleLedgerNames.
            xNodeList = Nd.SelectNodes("ALLINVENTORYENTRIES.LIST", NamespaceManager);
            if (xNodeList != null)
            {
                foreach (XmlNode node in xNodeList)
                {
                    Item = ReadSaleEntry(node);
                    if (Item != null)
                    {
                        SaleItemList.Add(Item);
                    }
                }
            }
            return SaleItemList;
        }

        private SaleItemDetail ReadSaleEntry(XmlNode node)
        {
            // An element with no children is rejected before any lookup is made.
            if (node.ChildNodes.Count <= 0)
            {
                return null;
            }

            XmlNode xNode = null;
            SaleItemDetail Item = new SaleItemDetail();
            Item.LedgerType = this.SafeGet(node, "LEDGERNAME");

            // This is the only filter for sale rows: any ledger name not in the list makes the
            // caller drop the entry.
            if (!SaleLedgerNames.Contains(Item.LedgerType))
            {
                return null;
            }

            Item.DocumentType = this.SafeGet(node, "PARENT", null);
            Item.TaxableValue = this.SafeGet(node, "AMOUNT", null).To0Decimal();
            Item.Rate.TaxRate = this.SafeGet(node, "TAXRATE", null).To0Decimal();
            ReadQuantity(node, Item, "INVENTORYALLOCATIONS.LIST");
            // TaxableAmt keeps the raw AMOUNT text, while TaxableValue above holds the same text
            // parsed with To0Decimal.
            Item.TaxableAmt = this.SafeGet(node, "AMOUNT", null);
            Item.Remark = "Sale";
            // A sale entry without a state override element is classed as "Outside".
            ReadState(node, Item, "GSTOVRDNSTATENAME", "Outside");

            // Each of these reads goes through ReadDecimal, so an element that is absent leaves
            // the field at 0 instead of failing.
            Item.Amount.SGST = ReadDecimal(node, "VATAMTSALES");
            Item.Amount.CGST = ReadDecimal(node, "CGSTAMTSALES");
            Item.Amount.CST = ReadDecimal(node, "SERVTAXAMTSALES");
            Item.Amount.IGST = ReadDecimal(node, "IGSTAMTSALES");
            Item.Rate.SGST = ReadDecimal(node, "ROUNDINGAFFECTEDAMOUNT");
            Item.Rate.CGST = ReadDecimal(node, "ADDITIONALTAXAMT");
            Item.Rate.CST = ReadDecimal(node, "SUBTYPE.LIST");
            Item.Rate.IGST = ReadDecimal(node, "TAXCLASSIFICATIONNAME");

            ReadBillDetails(node, Item, "BILLTYPE", "NAME");
            return Item;
        }

        private SaleItemDetail ReadExpenseEntry(XmlNode node)
        {
            if (node.ChildNodes.Count <= 0)
            {
                return null;
            }

            SaleItemDetail Item = new SaleItemDetail();
            Item.LedgerType = this.SafeGet(node, "LEDGERNAME");

            if (!ExpenseLedgerNames.Contains(Item.LedgerType))
            {
                return null;
            }

            // Expense rows get fixed DocumentType and TaxableAmt text rather than values from the
            // node.
            Item.DocumentType = "GODOWN EX";
            Item.TaxableValue = this.SafeGet(node, "AMOUNT", null).To0Decimal();
            Item.Rate.TaxRate = this.SafeGet(node, "TAXRATE", null).To0Decimal();
            ReadQuantity(node, Item, "INVENTORYALLOCATIONS.LIST");
            Item.TaxableAmt = "GODOWN EX";
            Item.Remark = "Expense";
            // The default differs from the sale reader: an expense entry without a state override
            // is classed as "Local".
            ReadState(node, Item, "GSTOVRDNSTATENAME", "Local");

            Item.Amount.SGST = ReadDecimal(node, "VATAMT");
            Item.Amount.CGST = ReadDecimal(node, "CGSTAMT");
            Item.Amount.CST = ReadDecimal(node, "SERVAMT");
            Item.Amount.IGST = ReadDecimal(node, "IGSTAMT");
            Item.Rate.SGST = ReadDecimal(node, "ADDLTAXAMT");
            Item.Rate.CGST = ReadDecimal(node, "ADDITIONALTAXAMT");
            Item.Rate.CST = ReadDecimal(node, "NORMALSHIFTORREGULAR");
            Item.Rate.IGST = ReadDecimal(node, "CLASS");

            ReadBillDetails(node, Item, "BILLTYPE", "NAME");
            return Item;
        }

        private void ReadQuantity(XmlNode node, SaleItemDetail Item, string path)
        {
            // Only the first match is used, and its InnerText joins all descendant text. For
            // example, a body of "5" sets both values to 5. When the element is absent, both
            // values copy Rate.Value.
            XmlNode xNode = node.SelectSingleNode(path, NamespaceManager);
            if (xNode == null)
            {
                Item.Rate.ActualValue = Item.Rate.Value;
                Item.Rate.BilledValue = Item.Rate.Value;
            }
            else
            {
                Item.Rate.ActualValue = xNode.InnerText.To0Decimal();
                Item.Rate.BilledValue = xNode.InnerText.To0Decimal();
            }
        }

        /// <summary>
        /// The result is a Local/Outside class stored in VehicleNo. Present text is trimmed and
        /// compared case-insensitively: " tamil nadu " gives "Local", while "Kerala" or empty text
        /// gives "Outside".
        /// </summary>
        private void ReadState(XmlNode node, SaleItemDetail Item, string path, string defaultValue)
        {
            XmlNode xNode = node.SelectSingleNode(path, NamespaceManager);
            if (xNode == null)
            {
                Item.VehicleNo = defaultValue;
            }
            else
            {
                Item.VehicleNo = xNode.InnerText.ToString();
                if (Item.VehicleNo.ToUpper().Trim() == "TAMIL NADU")
                {
                    Item.VehicleNo = "Local";
                }
                else
                {
                    Item.VehicleNo = "Outside";
                }
            }
        }

        private decimal ReadDecimal(XmlNode node, string path)
        {
            // An absent element returns 0. Otherwise the first match's InnerText is parsed with
            // To0Decimal.
            XmlNode xNode = node.SelectSingleNode(path, NamespaceManager);
            if (xNode == null)
            {
                return decimal.Zero;
            }
            return xNode.InnerText.To0Decimal();
        }

        private void ReadBillDetails(XmlNode node, SaleItemDetail Item, string billPath, string namePath)
        {
            // BillNo is cleared only when the element is missing. Blank text or "NEWREF" in any
            // case leaves the earlier BillNo unchanged. Any other text, such as "Agst Ref", is
            // stored untrimmed.
            XmlNode xNode = node.SelectSingleNode(billPath, NamespaceManager);
            if (xNode == null)
            {
                Item.BillNo = "";
            }
            else if (xNode.InnerText.Trim().ToUpper() != "")
            {
                if (xNode.InnerText.Trim().ToUpper() != "NEWREF")
                {
                    Item.BillNo = xNode.InnerText;
                }
            }

            // The item count is derived from the ledger name alone, so rows with the same ledger
            // get the same count.
            Item.ItemCount = CountVoucherItems(Item.LedgerType);

            // A missing name element gives an empty customer name rather than null.
            xNode = node.SelectSingleNode(namePath, NamespaceManager);
            if (xNode == null)
            {
                Item.CustomerName = "";
            }
            else
            {
                Item.CustomerName = xNode.InnerText.ToString();
            }
        }
    }
}
