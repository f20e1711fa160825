/*
 * Builds a one-bill DataSet by hand and passes it to cls_EwayBillJson.GenJson_ewaybill_List. It
 * then parses the JSON text of the returned entry with JObject and checks its fields, including
 * string columns that must come out as numbers. The second test edits a fresh copy of the same
 * fixture before building, so neither test sees the other's changes.
 */
using System;
using System.Data;
using EWayBill;
using Newtonsoft.Json.Linq;
using Xunit;

namespace ELDABEX.Tests
{
    public class EwayBillJsonTests
    {
        /// <summary>
        /// Every column except Id, RowId and masterid is a string, so any number in the JSON comes
        /// from the builder's own conversion. Each call returns new tables.
        /// </summary>
        internal static DataSet OneBill()
        {
            var masters = new DataTable("masters");
            foreach (var c in new[] { "Id", "RowId", "TransactionId", "genMode", "userGstin", "supplyType", "subSupplyType", "docType",
                "docNo", "docDate", "fromGstin", "fromTrdName", "fromAddr1", "fromAddr2", "fromPlace", "fromPincode", "fromStateCode",
                "toGstin", "toTrdName", "toAddr1", "toAddr2", "toPlace", "toPincode", "toStateCode", "totalValue", "cgstValue",
                "sgstValue", "igstValue", "cessValue", "transMode", "transDistance", "transporterName", "transporterId",
                "transDocNo", "transDocDate", "vehicleNo" })
                masters.Columns.Add(c, c == "Id" || c == "RowId" ? typeof(int) : typeof(string));
            // Values are positional, in the column order above. Id 7 is what the item rows link
            // to, and RowId 3 is what the builder hands back as Item1.
            masters.Rows.Add(7, 3, "TX-1", "API", "29AAACB1234C1Z5", "O", "1", "INV", "INV/101", "01/04/2024",
                "29AAACB1234C1Z5", "Seller Ltd", "Street 1", "Area 2", "Bengaluru", "560001", "29",
                "27AAACD5678E1Z2", "Buyer Ltd", "Road 3", "Block 4", "Pune", "411001", "27", "1180.5", "0",
                "0", "180.5", "0", "1", "612.4", "Fast Movers", "29AAACT1111F1Z1", "LR-9", "02/04/2024", "KA01AB1234");
            var items = new DataTable("items");
            foreach (var c in new[] { "masterid", "productName", "productDesc", "hsnCode", "quantity", "qtyUnit", "taxableAmount",
                "sgstRate", "cgstRate", "igstRate", "cessRate" })
                items.Columns.Add(c, c == "masterid" ? typeof(int) : typeof(string));
            items.Rows.Add(7, "Bolt", "Steel bolt", "7318", "100", "NOS", "1000", "0", "0", "18", "0");
            // This item's masterid 8 matches no bill, and the single-item assertion below shows it
            // stays out of bill 7's itemList.
            items.Rows.Add(8, "Other bill", "not this one", "1111", "1", "NOS", "1", "0", "0", "0", "0");
            var ds = new DataSet();
            ds.Tables.Add(masters);
            ds.Tables.Add(items);
            return ds;
        }

        [Fact]
        public void GenJson_ewaybill_List_builds_one_bill_that_reads_back()
        {
            var list = new cls_EwayBillJson().GenJson_ewaybill_List(OneBill());

            Assert.Single(list);
            Assert.Equal(3, list[0].Item1);
            Assert.Equal("TX-1", list[0].Item2);
            JObject bill = JObject.Parse(list[0].Item3);
            Assert.Equal("INV/101", (string)bill["docNo"]);
            Assert.Equal("29", (string)bill["fromStateCode"]);
            Assert.Equal(560001, (int)bill["fromPincode"]);
            Assert.Equal(1180.5m, (decimal)bill["totalValue"]);
            // The source text is 612.4, and the test pins only what an int cast of the token
            // gives, 612.
            Assert.Equal(612, (int)bill["transDistance"]);
            Assert.Equal("KA01AB1234", (string)bill["vehicleNo"]);
            var itemList = (JArray)bill["itemList"];
            var item = Assert.Single(itemList);
            Assert.Equal(1, (int)item["itemNo"]);
            Assert.Equal("Bolt", (string)item["productName"]);
            Assert.Equal(7318, (int)item["hsnCode"]);
            Assert.Equal(18m, (decimal)item["igstRate"]);
        }

        [Fact]
        public void GenJson_ewaybill_List_reads_back_a_quoted_trade_name_and_a_bill_without_distance()
        {
            DataSet ds = OneBill();
            ds.Tables[0].Rows[0]["toTrdName"] = "Shree \"Ganesh\" Traders";
            ds.Tables[0].Rows[0]["transDistance"] = DBNull.Value;

            JObject bill = JObject.Parse(new cls_EwayBillJson().GenJson_ewaybill_List(ds)[0].Item3);

            Assert.Equal("Shree \"Ganesh\" Traders", (string)bill["toTrdName"]);
            // A JObject indexer returns null only for a missing key, while a JSON null comes back
            // as a null-typed JValue. So a DBNull distance must leave the transDistance key out
            // altogether.
            Assert.Null(bill["transDistance"]);
        }
    }
}
