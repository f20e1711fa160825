/*
 * Turns voucher rows from the shared voucherTable into PurchaseItemDetail lists for one purchase
 * voucher, using four builders that each read a different column layout. Each builder selects rows
 * by voucher id through Utility.ReturnFirstDataColumn, creates one item per row via
 * PurchaseItemFactory, negates the stored quantities and amounts, and fills GST rates, values and
 * unit type. The builders also write to the PurchaseVoucherMaster of the register passed by ref.
 * All four set the free-quantity flag, and the last two also fill the voucher number, party and
 * GSTIN header fields from the first row while the voucher number is still empty.
 * CalculateTaxAmounts serves the first two builders and FormatAmount serves the last.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using GSTBLL;
using GSTEntity;
using GSTEntity.Tally;
using GSTUtility;

namespace TBUtility.Tally
    {
    public partial class PurchaseRegister : TallyBase
        {
        #region Indian methods

        /// <summary>
        /// Builds one item per row whose VchId column equals voucherId. Taxes come from the row's
        /// TAXTYPE, RATE and AMOUNT, and the register master is touched only to set IsFreeQty.
        /// </summary>
        private List<PurchaseItemDetail> BuildItemsForLedger(string voucherId,
                                                             ref GSTEntity.Tally.PurchaseRegister purchaseRegisterMaster)
            {
            List<PurchaseItemDetail> listOfPurchaseItems = new List<PurchaseItemDetail>();
            DataRow[] resultDataRowsList = null;

            // voucherId goes through CopyText before it is placed in the filter string; the other
            // builders use it as given.
            resultDataRowsList = Utility.ReturnFirstDataColumn(voucherTable,
                                                               "Where VchId ='" + CopyText(voucherId) + "'");

            var allItem = new ArrayList();
            PurchaseItemDetail purchaseItemDetail;

            // An empty row array yields an empty list, and rows are visited in the order they are
            // returned.
            for (int i = 0; i < resultDataRowsList.Length; i++)
                {
                DataRow dataRow = resultDataRowsList[i];

                purchaseItemDetail = PurchaseItemFactory.Create();
                // The stored GODOWNQTY is negated, so a value of -5 gives a Quantity and
                // InvoiceQuantity of 5.
                purchaseItemDetail.Quantity = Convert.ToDecimal(dataRow["GODOWNQTY"]) * -1;
                purchaseItemDetail.InvoiceQuantity = Convert.ToDecimal(dataRow["GODOWNQTY"]) * -1;

                #region Unit as 1 if there is No stock

                // With no quantity, InvoiceQuantity is replaced by the item's own GetItemUnitPrice
                // result. Rate is then copied from Quantity whether or not this branch ran.
                if (purchaseItemDetail.Quantity == 0)
                    {
                    purchaseItemDetail.InvoiceQuantity = purchaseItemDetail.GetItemUnitPrice();
                    }
                purchaseItemDetail.Rate = purchaseItemDetail.Quantity;

                #endregion

                // Item names join the stock item and the godown with a dash, so "Bolt" in "Main"
                // becomes "Bolt-Main".
                purchaseItemDetail.ItemName = Convert.ToString(dataRow["STOCKITEMNAME"]) + "-" +
                                              Convert.ToString(dataRow["GODOWNNAME"]);

                #region Based On GST Percentage For Non Registered Person

                // Only an exact "GOODS" after trimming selects unit code "2". Any other text,
                // including lower case or empty, is treated as a service with code "1".
                if (Convert.ToString(dataRow["ITEMTYPE"]).Trim() == "GOODS")
                    {
                    purchaseItemDetail.UnitMeasurement = "2";
                    purchaseItemDetail.UnitTypeStr = "GOODS";
                    }
                else
                    {
                    purchaseItemDetail.UnitMeasurement = "1";
                    purchaseItemDetail.UnitTypeStr = "SERVICE";
                    }

                #endregion

                // taxType multiplies every tax amount below and is passed on to
                // CalculateTaxAmounts. It becomes 2 when ISDIFFERENTACTUALQTY is 1, which also
                // marks the whole voucher master as having free quantity; once set to 1, IsFreeQty
                // is not cleared by later rows.
                int taxType = 1;
                if (Convert.ToDecimal(dataRow["ISDIFFERENTACTUALQTY"]) == 1)
                    {
                    purchaseRegisterMaster.PurchaseVoucherMaster.IsFreeQty = 1;
                    taxType = 2;
                    }

                #region Sales

                // A CGST or SGST row fills both the central and the state part with the same rate
                // and half the amount each. AMOUNT 180 gives 90 and 90 with taxType 1, and 180 and
                // 180 with taxType 2. Rates are rounded to two places with Math.Round's default
                // to-even rule, so 9.125 becomes 9.12. Rows with any other TAXTYPE leave all GST
                // fields at their factory values.
                if (dataRow["TAXTYPE"].ToString().ToUpperInvariant() == "CGST" ||
                    dataRow["TAXTYPE"].ToString().ToUpperInvariant() == "SGST")
                    {
                    purchaseItemDetail.CGSTRate = Math.Round(Convert.ToDecimal(dataRow["RATE"]), 2);
                    purchaseItemDetail.CGSTValue = Convert.ToDecimal(dataRow["AMOUNT"]) * taxType / 2;
                    purchaseItemDetail.SGSTRate = Math.Round(Convert.ToDecimal(dataRow["RATE"]), 2);
                    purchaseItemDetail.SGSTValue = Convert.ToDecimal(dataRow["AMOUNT"]) * taxType / 2;
                    }
                else if (dataRow["TAXTYPE"].ToString().ToUpperInvariant() == "IGST")
                    {
                    purchaseItemDetail.IGSTRate = Math.Round(Convert.ToDecimal(dataRow["RATE"]), 2);
                    purchaseItemDetail.IGSTValue = Convert.ToDecimal(dataRow["AMOUNT"]) * taxType;
                    }

                #endregion

                // The search runs over every row of this voucher, not just the current one. The
                // value matched is this row's ITEMCODE, and taxType is the multiplier applied to
                // the matched AMOUNT.
                List<decimal> taxAmounts = CalculateTaxAmounts(resultDataRowsList,
                                                               Convert.ToString(dataRow["ITEMCODE"]),
                                                               Convert.ToString(dataRow["STOCKITEMNAME"]),
                                                               Convert.ToString(dataRow["GODOWNQTY"]), "",
                                                               taxType);

                // Custom duty is copied only when both the matched rate and the multiplied amount
                // are non-zero; otherwise both fields keep their factory values.
                if (taxAmounts[0] != 0)
                    {
                    if (taxAmounts[1] != 0)
                        {
                        purchaseItemDetail.CustomDutyAssVal = taxAmounts[0];
                        purchaseItemDetail.CustomDutyVal = taxAmounts[1];
                        }
                    }

                // SrlNo is 1 on every item, so items in the list are not numbered by position.
                purchaseItemDetail.SrlNo = 1;
                purchaseItemDetail.ItemCode = Convert.ToString(dataRow["ITEMCODE"]);

                // A zero RATE sets TaxOption "3". A non-zero rate sets "2" only when PARTYGSTIN
                // reads UNREGISTERED in any letter case, and otherwise leaves the factory
                // TaxOption.
                if (Convert.ToDecimal(dataRow["RATE"]) == 0)
                    {
                    purchaseItemDetail.TaxOption = "3";
                    }
                else if (Convert.ToDecimal(dataRow["RATE"]) != 0)
                    {
                    if (dataRow["PARTYGSTIN"].ToString().ToUpper() == "UNREGISTERED")
                        {
                        purchaseItemDetail.TaxOption = "2";
                        }
                    }

                purchaseItemDetail.InvoiceItemCode = CopyText(Convert.ToString(dataRow["INVOICEITEMCODE"]));
                listOfPurchaseItems.Add(purchaseItemDetail);
                }

            return listOfPurchaseItems;
            }

        /// <summary>
        /// Follows the same steps as BuildItemsForLedger, but rows are selected on the VchId1
        /// column and voucherId is used without CopyText.
        /// </summary>
        private List<PurchaseItemDetail> BuildItemsForVoucher(string voucherId,
                                                              ref GSTEntity.Tally.PurchaseRegister purchaseRegisterMaster)
            {
            List<PurchaseItemDetail> listOfPurchaseItems = new List<PurchaseItemDetail>();
            DataRow[] resultDataRowsList = null;
            resultDataRowsList = Utility.ReturnFirstDataColumn(voucherTable,
                                                               "Where VchId1 ='" + voucherId + "'");

            var allItem = new ArrayList();
            PurchaseItemDetail purchaseItemDetail;

            for (int i = 0; i < resultDataRowsList.Length; i++)
                {
                DataRow dataRow = resultDataRowsList[i];

                purchaseItemDetail = PurchaseItemFactory.Create();
                purchaseItemDetail.Quantity = Convert.ToDecimal(dataRow["GODOWNQTY"]) * -1;
                purchaseItemDetail.InvoiceQuantity = Convert.ToDecimal(dataRow["GODOWNQTY"]) * -1;

                #region Unit as 1 if there is No stock

                if (purchaseItemDetail.Quantity == 0)
                    {
                    purchaseItemDetail.InvoiceQuantity = purchaseItemDetail.GetItemUnitPrice();
                    }
                purchaseItemDetail.Rate = purchaseItemDetail.Quantity;

                #endregion

                purchaseItemDetail.ItemName = Convert.ToString(dataRow["STOCKITEMNAME"]) + "-" +
                                              Convert.ToString(dataRow["GODOWNNAME"]);

                #region Based On GST Percentage For Non Registered Person

                if (Convert.ToString(dataRow["ITEMTYPE"]).Trim() == "GOODS")
                    {
                    purchaseItemDetail.UnitMeasurement = "2";
                    purchaseItemDetail.UnitTypeStr = "GOODS";
                    }
                else
                    {
                    purchaseItemDetail.UnitMeasurement = "1";
                    purchaseItemDetail.UnitTypeStr = "SERVICE";
                    }

                #endregion

                int taxType = 1;

                if (Convert.ToDecimal(dataRow["ISDIFFERENTACTUALQTY"]) == 1)
                    {
                    purchaseRegisterMaster.PurchaseVoucherMaster.IsFreeQty = 1;
                    taxType = 2;
                    }

                #region Sales

                // Unlike BuildItemsForLedger, the amount is not halved and the rates are not
                // rounded. AMOUNT 180 with taxType 1 puts 180 in both CGSTValue and SGSTValue.
                if (dataRow["TAXTYPE"].ToString().ToUpperInvariant() == "CGST" ||
                    dataRow["TAXTYPE"].ToString().ToUpperInvariant() == "SGST")
                    {
                    purchaseItemDetail.CGSTRate = Convert.ToDecimal(dataRow["RATE"]);
                    purchaseItemDetail.CGSTValue = Convert.ToDecimal(dataRow["AMOUNT"]) * taxType;
                    purchaseItemDetail.SGSTRate = Convert.ToDecimal(dataRow["RATE"]);
                    purchaseItemDetail.SGSTValue = Convert.ToDecimal(dataRow["AMOUNT"]) * taxType;
                    }
                else if (dataRow["TAXTYPE"].ToString().ToUpperInvariant() == "IGST")
                    {
                    purchaseItemDetail.IGSTRate = Convert.ToDecimal(dataRow["RATE"]);
                    purchaseItemDetail.IGSTValue = Convert.ToDecimal(dataRow["AMOUNT"]) * taxType;
                    }

                #endregion

                List<decimal> taxAmounts = CalculateTaxAmounts(resultDataRowsList,
                                                               Convert.ToString(dataRow["ITEMCODE"]),
                                                               Convert.ToString(dataRow["STOCKITEMNAME"]),
                                                               Convert.ToString(dataRow["GODOWNQTY"]), "",
                                                               taxType);

                if (taxAmounts[0] != 0)
                    {
                    if (taxAmounts[1] != 0)
                        {
                        purchaseItemDetail.CustomDutyAssVal = taxAmounts[0];
                        purchaseItemDetail.CustomDutyVal = taxAmounts[1];
                        }
                    }

                purchaseItemDetail.SrlNo = 1;
                purchaseItemDetail.ItemCode = Convert.ToString(dataRow["ITEMCODE"]);

                if (Convert.ToDecimal(dataRow["RATE"]) == 0)
                    {
                    purchaseItemDetail.TaxOption = "3";
                    }
                else if (Convert.ToDecimal(dataRow["RATE"]) != 0)
                    {
                    if (dataRow["PARTYGSTIN"].ToString().ToUpper() == "UNREGISTERED")
                        {
                        purchaseItemDetail.TaxOption = "2";
                        }
                    }

                // INVOICEITEMCODE is stored as read, without CopyText.
                purchaseItemDetail.InvoiceItemCode = Convert.ToString(dataRow["INVOICEITEMCODE"]);
                listOfPurchaseItems.Add(purchaseItemDetail);
                }
            return listOfPurchaseItems;
            }

        /// <summary>
        /// Returns a two-element list that stays [0, 0] unless a row matches. When rows do match,
        /// only the first one is used.
        /// </summary>
        private List<decimal> CalculateTaxAmounts(DataRow[] resultDataRowsList, string stockItemName,
                                                  string amount, string rate, string invoiceQty, int qty)
            {
            List<decimal> taxAmounts = new List<decimal>();
            taxAmounts.Add(0);
            taxAmounts.Add(0);

            // A row matches when its trimmed, upper-cased STOCKITEMNAME equals the trimmed,
            // upper-cased stockItemName argument and its AMOUNT, read through Utility.GetDouble,
            // is above zero. Rows with a zero or negative amount therefore never match.
            IEnumerable<DataRow> rowQuery = resultDataRowsList.Where(
                dataRow => (dataRow["STOCKITEMNAME"].ToString().Trim().ToUpper() ==
                            stockItemName.Trim().ToUpper() && Utility.GetDouble(dataRow["AMOUNT"]) > 0));

            DataRow[] filteredDataRows = rowQuery.Select(dr => dr).ToArray();
            if (filteredDataRows != null && filteredDataRows.Length != 0)
                {
                // Writes the matched row's VCHID to the console as a trace.
                Console.WriteLine("Matched row: " + filteredDataRows[0]["VCHID"].ToString());
                // Slot 0 takes the matched RATE and slot 1 takes AMOUNT times qty, so RATE 18 and
                // AMOUNT 50 with qty 2 give [18, 100].
                taxAmounts[0] = Convert.ToDecimal(filteredDataRows[0]["RATE"]);
                taxAmounts[1] = Convert.ToDecimal(filteredDataRows[0]["AMOUNT"]) * qty;
                }
            return taxAmounts;
            }

        /// <summary>
        /// Reads a row layout that already holds split CGST, SGST, IGST and cess columns, so no tax
        /// is derived here. ledgerTable supplies GSTIN values looked up by ledger name.
        /// </summary>
        private List<PurchaseItemDetail> BuildItemsWithBillRefs(string voucherId, DataTable ledgerTable,
                                                                ref GSTEntity.Tally.PurchaseRegister purchaseRegisterMaster)
            {
            List<PurchaseItemDetail> listOfPurchaseItems = new List<PurchaseItemDetail>();

            // vehicleNo ends up holding the recipient GSTIN and vchNumber the party GSTIN; both
            // only carry lookup results into the master.
            string vehicleNo = string.Empty;
            string vchNumber = string.Empty;

            DataRow[] resultDataRowsList = Utility.ReturnFirstDataColumn(voucherTable,
                                                                         "Where VCHId ='" + voucherId + "'");

            PurchaseItemDetail purchaseItemDetail;

            for (int i = 0; i < resultDataRowsList.Length; i++)
                {
                int lineCount = 0;
                DataRow dataRow = resultDataRowsList[i];

                purchaseItemDetail = PurchaseItemFactory.Create();
                // InvoiceQuantity comes from ACTUALQTY and Quantity from BILLEDQTY, both negated.
                // A row with ACTUALQTY -12 and BILLEDQTY -10 gives 12 and 10.
                purchaseItemDetail.InvoiceItemCode = Convert.ToString(dataRow["ITEMALIAS"]);
                purchaseItemDetail.InvoiceQuantity = Convert.ToDecimal(dataRow["ACTUALQTY"]) * -1;
                purchaseItemDetail.Quantity = Convert.ToDecimal(dataRow["BILLEDQTY"]) * -1;

                #region Unit as 1 if there is No stock

                if (purchaseItemDetail.Quantity == 0)
                    {
                    // Rate is always the negated GetItemUnitPrice result, never a column value.
                    // When the billed quantity is zero, the same negated value also replaces
                    // InvoiceQuantity.
                    purchaseItemDetail.InvoiceQuantity = purchaseItemDetail.GetItemUnitPrice() * -1;
                    }
                purchaseItemDetail.Rate = purchaseItemDetail.GetItemUnitPrice() * -1;

                #endregion

                purchaseItemDetail.ItemName = Convert.ToString(dataRow["STOCKITEMNAME"]) + "-" +
                                              Convert.ToString(dataRow["GODOWNNAME"]);
                purchaseItemDetail.UnitTypeStr = Convert.ToString(dataRow["UNITTYPE"]);

                #region Based On GST Percentage For Non Registered Person

                // UNITTYPE is compared as read, without trimming, so a value with spaces or in
                // lower case falls to unit code "1".
                if (purchaseItemDetail.UnitTypeStr == "GOODS")
                    {
                    purchaseItemDetail.UnitMeasurement = "2";
                    }
                else
                    {
                    purchaseItemDetail.UnitMeasurement = "1";
                    }

                #endregion

                // IsFreeQty is set or cleared on every row, so the last row of the voucher decides
                // the master's flag.
                if (Convert.ToString(dataRow["ISFREEQTY"]).ToUpper() == "YES")
                    {
                    purchaseRegisterMaster.PurchaseVoucherMaster.IsFreeQty = 1;
                    }
                else
                    {
                    purchaseRegisterMaster.PurchaseVoucherMaster.IsFreeQty = 0;
                    }

                #region Sales

                // Each stored amount is negated while each rate is kept as read. The cess rate and
                // amount go into the custom duty fields.
                purchaseItemDetail.CGSTRate = Convert.ToDecimal(dataRow["CGSTRATE"]);
                purchaseItemDetail.CGSTValue = Convert.ToDecimal(dataRow["CGSTAMOUNT"]) * -1;
                purchaseItemDetail.SGSTRate = Convert.ToDecimal(dataRow["SGSTRATE"]);
                purchaseItemDetail.SGSTValue = Convert.ToDecimal(dataRow["SGSTAMOUNT"]) * -1;
                purchaseItemDetail.IGSTRate = Convert.ToDecimal(dataRow["IGSTRATE"]);
                purchaseItemDetail.IGSTValue = Convert.ToDecimal(dataRow["IGSTAMOUNT"]) * -1;
                purchaseItemDetail.CustomDutyAssVal = Convert.ToDecimal(dataRow["CESSRATE"]);
                purchaseItemDetail.CustomDutyVal = Convert.ToDecimal(dataRow["CESSAMOUNT"]) * -1;

                #endregion

                purchaseItemDetail.SrlNo = 1;
                purchaseItemDetail.ItemCode = Convert.ToString(dataRow["STOCKITEMCODE"]);
                purchaseItemDetail.TaxOption = Convert.ToString(dataRow["TAXOPTION"]);
                purchaseItemDetail.ReceipientType = Convert.ToString(dataRow["RECIPIENTTYPE"]);

                // lineCount is set to 0 at the top of each pass, so this lookup runs for every
                // row. RecipientGSTNo ends with the GSTIN of the last row whose party ledger is
                // found.
                if (lineCount == 0)
                    {
                    // The party ledger name is trimmed and upper-cased before it is compared with
                    // LEDGERNAME, so only ledger names stored in that form will match.
                    DataRow[] ledgerRows = Utility.ReturnFirstDataColumn(ledgerTable,
                                                                         "Where LEDGERNAME ='" +
                                                                         Convert.ToString(dataRow["PARTYLEDGERNAME"])
                                                                                .Trim().ToUpper() + "'");
                    if (ledgerRows.Length != 0)
                        {
                        vehicleNo = Convert.ToString(ledgerRows[0]["GSTIN"]);
                        purchaseRegisterMaster.PurchaseVoucherMaster.RecipientGSTNo = vehicleNo;
                        }
                    }

                // Header fields are filled only while VoucherNumber is empty. The first row with a
                // non-empty VOUCHERNUMBER fixes the number and party name, and also PartyGSTNo if
                // the supplier ledger is found. If the master arrives with a number already set,
                // none of these fields are written here.
                if (string.IsNullOrEmpty(purchaseRegisterMaster.PurchaseVoucherMaster.VoucherNumber))
                    {
                    purchaseRegisterMaster.PurchaseVoucherMaster.VoucherNumber =
                        Convert.ToString(dataRow["VOUCHERNUMBER"]);
                    purchaseRegisterMaster.PurchaseVoucherMaster.PartyName = Convert.ToString(dataRow["PARTYNAME"]);
                    DataRow[] partyRows = Utility.ReturnFirstDataColumn(ledgerTable,
                                                                        "Where LEDGERNAME ='" +
                                                                        Convert.ToString(dataRow["SUPPLIERLEDGERNAME"])
                                                                               .Trim().ToUpper() + "'");
                    if (partyRows.Length != 0)
                        {
                        vchNumber = Convert.ToString(partyRows[0]["GSTIN"]);
                        purchaseRegisterMaster.PurchaseVoucherMaster.PartyGSTNo = vchNumber;
                        }
                    }

                listOfPurchaseItems.Add(purchaseItemDetail);
                }
            return listOfPurchaseItems;
            }

        /// <summary>
        /// Builds items from a layout that carries GST percentages and values per row, plus
        /// voucher-level charges. The charges are folded into only the first row that is marked YES
        /// or NO for free quantity.
        /// </summary>
        private List<PurchaseItemDetail> BuildItemsWithTaxSplit(string voucherId,
                                                                ref GSTEntity.Tally.PurchaseRegister purchaseRegisterMaster)
            {
            List<PurchaseItemDetail> listOfPurchaseItems = new List<PurchaseItemDetail>();

            // taxLineCount counts rows that have already absorbed OTHERCHARGES and
            // ADDITIONALCHARGES. It is shared by the free and non-free branches and never exceeds
            // 1.
            int taxLineCount = 0;
            var exCodes = new ArrayList();
            var vatCodes = new ArrayList();

            DataRow[] resultDataRowsList = Utility.ReturnFirstDataColumn(voucherTable,
                                                                         "Where VCHId ='" + voucherId + "'");

            PurchaseItemDetail purchaseItemDetail;

            for (int i = 0; i < resultDataRowsList.Length; i++)
                {
                int lineCount = 0;
                DataRow dataRow = resultDataRowsList[i];

                purchaseItemDetail = PurchaseItemFactory.Create();

                // Rows whose ISFREEQTY is neither YES nor NO skip both branches, leaving
                // InvoiceQuantity and the three GST values at their factory values.
                if (Convert.ToString(dataRow["ISFREEQTY"]).ToUpper() == "NO")
                    {
                    if (taxLineCount == 0)
                        {
                        // For the first qualifying row, the charges join the taxable quantity and
                        // each tax gets its percent of the charges added. With ACTUALQTY 1000,
                        // charges of 60 and 40, CGSTPERCENT 9 and CGSTVALUE 90, InvoiceQuantity is
                        // -1100 and CGSTValue is (100*9/100+90)*-1 = -99.
                        purchaseItemDetail.InvoiceQuantity = (Convert.ToDecimal(dataRow["ACTUALQTY"]) +
                                                              Convert.ToDecimal(dataRow["OTHERCHARGES"]) +
                                                              Convert.ToDecimal(dataRow["ADDITIONALCHARGES"])) * -1;
                        purchaseItemDetail.CGSTValue = ((Convert.ToDecimal(dataRow["OTHERCHARGES"]) +
                                                         Convert.ToDecimal(dataRow["ADDITIONALCHARGES"])) *
                                                        Convert.ToDecimal(dataRow["CGSTPERCENT"]) / 100 +
                                                        Convert.ToDecimal(dataRow["CGSTVALUE"])) * -1;
                        purchaseItemDetail.SGSTValue = ((Convert.ToDecimal(dataRow["OTHERCHARGES"]) +
                                                         Convert.ToDecimal(dataRow["ADDITIONALCHARGES"])) *
                                                        Convert.ToDecimal(dataRow["SGSTPERCENT"]) / 100 +
                                                        Convert.ToDecimal(dataRow["SGSTVALUE"])) * -1;
                        purchaseItemDetail.IGSTValue = ((Convert.ToDecimal(dataRow["OTHERCHARGES"]) +
                                                         Convert.ToDecimal(dataRow["ADDITIONALCHARGES"])) *
                                                        Convert.ToDecimal(dataRow["IGSTPERCENT"]) / 100 +
                                                        Convert.ToDecimal(dataRow["IGSTVALUE"])) * -1;
                        taxLineCount += 1;
                        }
                    else if (taxLineCount > 0)
                        {
                        // Later rows carry only their own quantity and tax values, negated.
                        purchaseItemDetail.InvoiceQuantity = Convert.ToDecimal(dataRow["ACTUALQTY"]) * -1;
                        purchaseItemDetail.CGSTValue = Convert.ToDecimal(dataRow["CGSTVALUE"]) * -1;
                        purchaseItemDetail.SGSTValue = Convert.ToDecimal(dataRow["SGSTVALUE"]) * -1;
                        purchaseItemDetail.IGSTValue = Convert.ToDecimal(dataRow["IGSTVALUE"]) * -1;
                        }
                    }
                else if (Convert.ToString(dataRow["ISFREEQTY"]).ToUpper() == "YES")
                    {
                    if (taxLineCount == 0)
                        {
                        // Free-quantity rows use the same sums as the non-free branch but pass
                        // each result through FormatAmount, which drops the minus sign. The -1100
                        // and -99 of the non-free example become 1100 and 99.
                        purchaseItemDetail.InvoiceQuantity = FormatAmount((Convert.ToDecimal(dataRow["ACTUALQTY"]) +
                                                                           Convert.ToDecimal(dataRow["OTHERCHARGES"]) +
                                                                           Convert.ToDecimal(dataRow["ADDITIONALCHARGES"])) * -1);
                        purchaseItemDetail.CGSTValue = FormatAmount(((Convert.ToDecimal(dataRow["OTHERCHARGES"]) +
                                                                      Convert.ToDecimal(dataRow["ADDITIONALCHARGES"])) *
                                                                     Convert.ToDecimal(dataRow["CGSTPERCENT"]) / 100 +
                                                                     Convert.ToDecimal(dataRow["CGSTVALUE"])) * -1);
                        purchaseItemDetail.SGSTValue = FormatAmount(((Convert.ToDecimal(dataRow["OTHERCHARGES"]) +
                                                                      Convert.ToDecimal(dataRow["ADDITIONALCHARGES"])) *
                                                                     Convert.ToDecimal(dataRow["SGSTPERCENT"]) / 100 +
                                                                     Convert.ToDecimal(dataRow["SGSTVALUE"])) * -1);
                        purchaseItemDetail.IGSTValue = FormatAmount(((Convert.ToDecimal(dataRow["OTHERCHARGES"]) +
                                                                      Convert.ToDecimal(dataRow["ADDITIONALCHARGES"])) *
                                                                     Convert.ToDecimal(dataRow["IGSTPERCENT"]) / 100 +
                                                                     Convert.ToDecimal(dataRow["IGSTVALUE"])) * -1);
                        taxLineCount += 1;
                        }
                    else if (taxLineCount > 0)
                        {
                        purchaseItemDetail.InvoiceQuantity = FormatAmount(Convert.ToDecimal(dataRow["ACTUALQTY"]) * -1);
                        purchaseItemDetail.CGSTValue = FormatAmount(Convert.ToDecimal(dataRow["CGSTVALUE"]) * -1);
                        purchaseItemDetail.SGSTValue = FormatAmount(Convert.ToDecimal(dataRow["SGSTVALUE"]) * -1);
                        purchaseItemDetail.IGSTValue = FormatAmount(Convert.ToDecimal(dataRow["IGSTVALUE"]) * -1);
                        }
                    }

                purchaseItemDetail.InvoiceItemCode = Convert.ToString(dataRow["INVOICEITEMCODE"]);
                // QUANTITY drives Rate and the zero-stock test. When it is zero, the
                // InvoiceQuantity computed above is replaced by the negated GetItemUnitPrice
                // result.
                purchaseItemDetail.Quantity = Convert.ToDecimal(dataRow["QUANTITY"]) * -1;

                #region Unit as 1 if there is No stock

                if (purchaseItemDetail.Quantity == 0)
                    {
                    purchaseItemDetail.InvoiceQuantity = purchaseItemDetail.GetItemUnitPrice() * -1;
                    }
                // Rate is QUANTITY negated twice, so it equals the column value as read.
                purchaseItemDetail.Rate = purchaseItemDetail.Quantity * -1;

                #endregion

                purchaseItemDetail.ItemName = Convert.ToString(dataRow["STOCKITEMNAME"]) + "-" +
                                              Convert.ToString(dataRow["GODOWNNAME"]);
                purchaseItemDetail.UnitTypeStr = Convert.ToString(dataRow["ITEMUNITTYPE"]);

                #region Based On GST Percentage For Non Registered Person

                // ITEMUNITTYPE is compared untrimmed, and anything but an exact "GOODS" gives unit
                // code "1".
                if (purchaseItemDetail.UnitTypeStr == "GOODS")
                    {
                    purchaseItemDetail.UnitMeasurement = "2";
                    }
                else
                    {
                    purchaseItemDetail.UnitMeasurement = "1";
                    }

                #endregion

                // Unlike BuildItemsWithBillRefs, this builder only ever raises the flag, so one
                // free row marks the voucher even if later rows are not free.
                if (Convert.ToString(dataRow["ISFREEQTY"]).ToUpper() == "YES")
                    {
                    purchaseRegisterMaster.PurchaseVoucherMaster.IsFreeQty = 1;
                    }

                // Rates are copied as percentages, without the negation applied to the values.
                purchaseItemDetail.CGSTRate = Convert.ToDecimal(dataRow["CGSTPERCENT"]);
                purchaseItemDetail.SGSTRate = Convert.ToDecimal(dataRow["SGSTPERCENT"]);
                purchaseItemDetail.IGSTRate = Convert.ToDecimal(dataRow["IGSTPERCENT"]);

                purchaseItemDetail.SrlNo = 1;
                // ItemCode takes the HSN code column here rather than a stock item code.
                purchaseItemDetail.ItemCode = Convert.ToString(dataRow["HSNCODE"]);

                // lineCount is reset on every pass, so each row's PARTYGSTIN overwrites
                // RecipientGSTNo and the last row's value remains.
                if (lineCount == 0)
                    {
                    purchaseRegisterMaster.PurchaseVoucherMaster.RecipientGSTNo =
                        Convert.ToString(dataRow["PARTYGSTIN"]);
                    }

                // Supplier name, supplier GSTIN and place of supply are filled together with the
                // voucher number, and only while the master has no number yet.
                if (string.IsNullOrEmpty(purchaseRegisterMaster.PurchaseVoucherMaster.VoucherNumber))
                    {
                    purchaseRegisterMaster.PurchaseVoucherMaster.VoucherNumber =
                        Convert.ToString(dataRow["VOUCHERNUMBER"]);
                    purchaseRegisterMaster.PurchaseVoucherMaster.PartyName = Convert.ToString(dataRow["SUPPLIERNAME"]);
                    purchaseRegisterMaster.PurchaseVoucherMaster.PartyGSTNo =
                        Convert.ToString(dataRow["SUPPLIERGSTIN"]);
                    purchaseRegisterMaster.PurchaseVoucherMaster.PlaceOfSupply =
                        Convert.ToString(dataRow["PLACEOFSUPPLY"]);
                    PurchaseVoucherMaster voucherMaster = purchaseRegisterMaster.PurchaseVoucherMaster;
                    // VOUCHERDATE is turned into text and parsed with Convert.ToDateTime, which
                    // uses the current culture, so the stored text must be in a format that
                    // culture can read.
                    DateTime voucherDate =
                        Convert.ToDateTime(dataRow["VOUCHERDATE"].ToString());
                    // The key is the date written as yyyyMMdd and read as a number, i.e.
                    // year*10000 + month*100 + day, so keys sort in date order.
                    voucherMaster.VoucherDateKey = Convert.ToDecimal(voucherDate.ToString("yyyyMMdd"));
                    }

                listOfPurchaseItems.Add(purchaseItemDetail);
                }

            return listOfPurchaseItems;
            }

        /// <summary>
        /// Returns the magnitude of amount by replacing the minus sign in its text form with a
        /// space and parsing the result again. -99.50 becomes " 99.50" and then 99.50, while
        /// positive values come back unchanged. Both the text form and the parse use the current
        /// culture.
        /// </summary>
        private decimal FormatAmount(decimal amount)
            {
            return Convert.ToDecimal(Convert.ToString(amount).Replace('-', ' ').Trim());
            }

        #endregion
        }
    }
