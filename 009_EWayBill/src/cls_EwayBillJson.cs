/*
 * Turns the rows of ADO.NET DataSets, and lists of request objects, into e-way bill JSON text by
 * joining strings, without a serializer. Each builder walks its input in order and writes one JSON
 * object per master row or list entry. Keys and quoting are fixed in code, and JsonEsc escapes the
 * free-text columns such as names, addresses and remarks. The bill builders read bills from
 * Tables[0] and take each bill's items from Tables[1], where masterid matches the bill's Id,
 * nesting them as an itemList array. GenJson_Transporter and GenJson_ewaybill return one
 * StringBuilder holding a wrapper object with an array; the list, cancel and vehicle builders
 * return one JSON text per row or entry. The class has no fields and only reads its inputs, so the
 * methods share no state and may be called in any order.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Text;
using GSTUtility;

namespace EWayBill
{
    /// <summary>
    /// Holds no fields, so an instance carries nothing from one call to the next; every method
    /// works only from its arguments and builds its own output.
    /// </summary>
    public class cls_EwayBillJson
    {
        // The value as the text of a JSON string, without its quotes.
        private static string JsonEsc(object value)
        {
            // JsonConvert.ToString on a string returns a complete JSON string literal with its
            // surrounding double quotes. For example, the text He said "hi" comes back with the
            // inner quotes escaped as \" and the whole wrapped in quotes. The value goes through
            // value.ToString() first, so a DBNull cell becomes the empty string, while a null
            // reference throws before the converter is reached.
            string quoted = Newtonsoft.Json.JsonConvert.ToString(value.ToString());
            // Drops the first and last characters, the quotes the converter added, and keeps only
            // the escaped body. For the empty string the literal is two characters long and
            // Substring(1, 0) gives an empty result, so every caller writes its own quotes around
            // what this returns.
            return quoted.Substring(1, quoted.Length - 2);
        }

        /// <summary>
        /// Builds one JSON object with an optional gstin member and a transporter_details array
        /// holding one object per row of Tables[0]. If the DataSet is null, has no tables, or its
        /// first table has no rows, the guard fails and an empty StringBuilder comes back, so
        /// callers can test Length before sending. The columns Transporterid, TransporterName,
        /// MobileNo, Email, Address1, Address2, Place, PinCode and StateCode must all exist,
        /// because DataRow's string indexer throws for an unknown column name.
        /// </summary>
        public StringBuilder GenJson_Transporter(string ctin, DataSet ds_trans)
        {
            StringBuilder sb_data = new StringBuilder();
            // The conditions are evaluated left to right and stop at the first false one, so
            // Tables[0] is only indexed once Tables.Count shows that a table exists.
            if (ds_trans != null && ds_trans.Tables.Count > 0 && ds_trans.Tables[0] != null
                && ds_trans.Tables[0].Rows.Count > 0)
            {
                // Counts down as rows are written, so the loop knows which row is last and must
                // close without a trailing comma. With three rows the counter reads 2, 1 and 0
                // after each decrement, so only the third object gets a bare closing brace.
                int mast_count = ds_trans.Tables[0].Rows.Count;
                sb_data.Append(" {" + Environment.NewLine);
                // ctin is placed between quotes exactly as given, without escaping. When it is
                // null the gstin member is left out and the object opens directly with the
                // transporter_details array.
                if (ctin != null)
                {
                    sb_data.Append("   \"gstin\": \"" + ctin + "\"," + Environment.NewLine);
                }
                sb_data.Append(" \"transporter_details\":[" + Environment.NewLine);
                foreach (DataRow dr in ds_trans.Tables[0].Rows)
                {
                    // Decremented before the row is written, so the comparison at the end of this
                    // iteration already shows whether any rows remain after this one.
                    mast_count--;
                    // The members of each transporter object follow in a fixed order, and every
                    // member except StateCode ends with its own comma.
                    sb_data.Append("                            {" + Environment.NewLine);
                    if (dr["Transporterid"] != null)
                    {
                        // Transporterid and TransporterName are copied as the cell text without
                        // escaping; a DBNull cell puts an empty string between the quotes.
                        sb_data.Append("                               \"transId\": \""
                            + dr["Transporterid"].ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr["TransporterName"] != null)
                    {
                        sb_data.Append("                               \"transName\": \""
                            + dr["TransporterName"].ToString() + "\"," + Environment.NewLine);
                    }
                    // MobileNo is written as an unquoted JSON number, so a DBNull cell is skipped
                    // entirely. The quoted members around it instead turn DBNull into an empty
                    // string.
                    if (dr["MobileNo"] != null && dr["MobileNo"] != DBNull.Value)
                    {
                        sb_data.Append("                               \"transMob\": "
                            + dr["MobileNo"].ToString() + "," + Environment.NewLine);
                    }
                    // Email is quoted and copied as the cell text, with no escaping.
                    if (dr["Email"] != null)
                    {
                        sb_data.Append("                               \"transEmail\": \""
                            + dr["Email"].ToString() + "\"," + Environment.NewLine);
                    }
                    // The address lines go through JsonEsc because they are free text that can
                    // hold quotes, backslashes or line breaks; the surrounding quotes come from
                    // this line, not from the helper.
                    if (dr["Address1"] != null)
                    {
                        sb_data.Append("                               \"transBusAddr1\": \""
                            + JsonEsc(dr["Address1"]) + "\"," + Environment.NewLine);
                    }
                    if (dr["Address2"] != null)
                    {
                        sb_data.Append("                               \"transBusAddr2\": \""
                            + JsonEsc(dr["Address2"]) + "\"," + Environment.NewLine);
                    }
                    // Place is quoted but, unlike the two address lines above it, is not passed
                    // through JsonEsc.
                    if (dr["Place"] != null)
                    {
                        sb_data.Append("                               \"transBusPlace\": \""
                            + dr["Place"].ToString() + "\"," + Environment.NewLine);
                    }
                    // PinCode is an unquoted number like MobileNo, so it is omitted when the cell
                    // is DBNull; a pin stored as 123456 is written as "transBusPincode": 123456.
                    if (dr["PinCode"] != null && dr["PinCode"] != DBNull.Value)
                    {
                        sb_data.Append("                               \"transBusPincode\": "
                            + dr["PinCode"].ToString() + "," + Environment.NewLine);
                    }
                    // StateCode is the final member of each transporter object, so it carries no
                    // trailing comma; any member added after it needs a comma added here.
                    if (dr["StateCode"] != null)
                    {
                        sb_data.Append("                               \"transStateCode\": "
                            + dr["StateCode"].ToString() + Environment.NewLine);
                    }


                    // The closing brace gets a comma only while rows remain, so the array's
                    // elements are separated and no comma follows the last one.
                    if (mast_count != 0)
                    {
                        sb_data.Append("                           }," + Environment.NewLine);
                    }
                    else
                    {
                        sb_data.Append("                           }" + Environment.NewLine);
                    }
                }
                // Closes the array and then the wrapper object. Both are written only inside the
                // guard, so an empty result contains no brackets at all.
                sb_data.Append("                         ]" + Environment.NewLine);
                sb_data.Append(" }" + Environment.NewLine);
            }
            return sb_data;
        }

        /// <summary>
        /// Builds one wrapper object with a fixed version string and a billLists array. It writes
        /// one bill object per row of Tables[0] and nests that bill's rows from Tables[1] as
        /// itemList. The guard indexes Tables[1] directly, so the DataSet must hold at least two
        /// tables or the indexer throws. A null DataSet, zero tables or zero master rows gives an
        /// empty StringBuilder.
        /// </summary>
        public StringBuilder GenJson_ewaybill(DataSet ds_ewaybill)
        {
            StringBuilder sb_data = new StringBuilder();
            if (ds_ewaybill != null && ds_ewaybill.Tables.Count > 0 && ds_ewaybill.Tables[0] != null
                && ds_ewaybill.Tables[1] != null && ds_ewaybill.Tables[0].Rows.Count > 0)
            {
                // Does the same job as the counter in GenJson_Transporter: it reaches zero on the
                // last master row, so only that bill object closes without a comma.
                int mast_count = ds_ewaybill.Tables[0].Rows.Count;
                sb_data.Append(" {" + Environment.NewLine);
                // The version value is a literal written into every payload this method builds;
                // nothing in the DataSet changes it.
                sb_data.Append("\"version\":\"1.0.1118\"," + Environment.NewLine);
                sb_data.Append(" \"billLists\":[" + Environment.NewLine);
                foreach (DataRow dr in ds_ewaybill.Tables[0].Rows)
                {
                    mast_count--;
                    sb_data.Append("                            {" + Environment.NewLine);
                    // Every master column read below must exist in Tables[0]. A DBNull cell in a
                    // quoted member comes out as an empty string.
                    if (dr["genMode"] != null)
                    {
                        sb_data.Append("                               \"genMode\": \""
                            + dr["genMode"].ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr["userGstin"] != null)
                    {
                        sb_data.Append("                               \"userGstin\": \""
                            + dr["userGstin"].ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr["supplyType"] != null)
                    {
                        sb_data.Append("                               \"supplyType\": \""
                            + dr["supplyType"].ToString() + "\"," + Environment.NewLine);
                    }
                    // subSupplyType is written without quotes here, as a number, while the V1_2
                    // and V1_3 builders quote it; the cell's ToString text is copied as it is.
                    if (dr["subSupplyType"] != null)
                    {
                        sb_data.Append("                               \"subSupplyType\": "
                            + dr["subSupplyType"].ToString() + "," + Environment.NewLine);
                    }
                    if (dr["docType"] != null)
                    {
                        sb_data.Append("                               \"docType\": \""
                            + dr["docType"].ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr["docNo"] != null)
                    {
                        sb_data.Append("                               \"docNo\": \""
                            + dr["docNo"].ToString() + "\"," + Environment.NewLine);
                    }
                    // docDate is copied as the cell's ToString text, so its format depends on the
                    // column type: a string column passes through unchanged, while a DateTime
                    // column is formatted by the current culture.
                    if (dr["docDate"] != null)
                    {
                        sb_data.Append("                               \"docDate\": \""
                            + dr["docDate"].ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr["fromGstin"] != null)
                    {
                        sb_data.Append("                               \"fromGstin\": \""
                            + dr["fromGstin"].ToString() + "\"," + Environment.NewLine);
                    }
                    // The trade names and both address lines of the from and to parties pass
                    // through JsonEsc; the place, GSTIN and code columns are copied without
                    // escaping.
                    if (dr["fromTrdName"] != null)
                    {
                        sb_data.Append("                               \"fromTrdName\": \""
                            + JsonEsc(dr["fromTrdName"]) + "\"," + Environment.NewLine);
                    }
                    if (dr["fromAddr1"] != null)
                    {
                        sb_data.Append("                               \"fromAddr1\": \""
                            + JsonEsc(dr["fromAddr1"]) + "\"," + Environment.NewLine);
                    }
                    if (dr["fromAddr2"] != null)
                    {
                        sb_data.Append("                               \"fromAddr2\": \""
                            + JsonEsc(dr["fromAddr2"]) + "\"," + Environment.NewLine);
                    }
                    if (dr["fromPlace"] != null)
                    {
                        sb_data.Append("                               \"fromPlace\": \""
                            + dr["fromPlace"].ToString() + "\"," + Environment.NewLine);
                    }
                    // Pincodes are unquoted numbers in this payload, while the state codes just
                    // below are written as quoted strings.
                    if (dr["fromPincode"] != null)
                    {
                        sb_data.Append("                               \"fromPincode\": "
                            + dr["fromPincode"].ToString() + "," + Environment.NewLine);
                    }
                    if (dr["fromStateCode"] != null)
                    {
                        sb_data.Append("                               \"fromStateCode\": \""
                            + dr["fromStateCode"].ToString() + "\"," + Environment.NewLine);
                    }
                    // The actual state codes sit beside fromStateCode and toStateCode and are
                    // quoted here. The V1_2 and V1_3 builders write the same columns as numbers
                    // under the shorter keys actFromStateCode and actToStateCode.
                    if (dr["actualFromStateCode"] != null)
                    {
                        sb_data.Append("                               \"actualFromStateCode\": \""
                            + dr["actualFromStateCode"].ToString() + "\"," + Environment.NewLine);
                    }
                    // The to-party block mirrors the from-party block member for member, with the
                    // same quoting and the same escaping of names and addresses.
                    if (dr["toGstin"] != null)
                    {
                        sb_data.Append("                               \"toGstin\": \""
                            + dr["toGstin"].ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr["toTrdName"] != null)
                    {
                        sb_data.Append("                               \"toTrdName\": \""
                            + JsonEsc(dr["toTrdName"]) + "\"," + Environment.NewLine);
                    }
                    if (dr["toAddr1"] != null)
                    {
                        sb_data.Append("                               \"toAddr1\": \""
                            + JsonEsc(dr["toAddr1"]) + "\"," + Environment.NewLine);
                    }
                    if (dr["toAddr2"] != null)
                    {
                        sb_data.Append("                               \"toAddr2\": \""
                            + JsonEsc(dr["toAddr2"]) + "\"," + Environment.NewLine);
                    }
                    if (dr["toPlace"] != null)
                    {
                        sb_data.Append("                               \"toPlace\": \""
                            + dr["toPlace"].ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr["toPincode"] != null)
                    {
                        sb_data.Append("                               \"toPincode\": "
                            + dr["toPincode"].ToString() + "," + Environment.NewLine);
                    }
                    if (dr["toStateCode"] != null)
                    {
                        sb_data.Append("                               \"toStateCode\": \""
                            + dr["toStateCode"].ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr["actualToStateCode"] != null)
                    {
                        sb_data.Append("                               \"actualToStateCode\": \""
                            + dr["actualToStateCode"].ToString() + "\"," + Environment.NewLine);
                    }
                    // The value members from totalValue through cessValue are written as unquoted
                    // numbers taken from the cell's ToString text.
                    if (dr["totalValue"] != null)
                    {
                        sb_data.Append("                               \"totalValue\": "
                            + dr["totalValue"].ToString() + "," + Environment.NewLine);
                    }
                    if (dr["cgstValue"] != null)
                    {
                        sb_data.Append("                               \"cgstValue\": "
                            + dr["cgstValue"].ToString() + "," + Environment.NewLine);
                    }
                    if (dr["sgstValue"] != null)
                    {
                        sb_data.Append("                               \"sgstValue\": "
                            + dr["sgstValue"].ToString() + "," + Environment.NewLine);
                    }
                    if (dr["igstValue"] != null)
                    {
                        sb_data.Append("                               \"igstValue\": "
                            + dr["igstValue"].ToString() + "," + Environment.NewLine);
                    }
                    if (dr["cessValue"] != null)
                    {
                        sb_data.Append("                               \"cessValue\": "
                            + dr["cessValue"].ToString() + "," + Environment.NewLine);
                    }
                    // TotNonAdvolVal and OthValue keep their column names, capitals included, as
                    // JSON keys; V1_3 maps the same columns to cessNonAdvolValue and otherValue.
                    if (dr["TotNonAdvolVal"] != null)
                    {
                        sb_data.Append("                                \"TotNonAdvolVal\": "
                            + dr["TotNonAdvolVal"].ToString() + "," + Environment.NewLine);
                    }
                    if (dr["OthValue"] != null)
                    {
                        sb_data.Append("                                \"OthValue\": "
                            + dr["OthValue"].ToString() + "," + Environment.NewLine);
                    }
                    // transMode is a bare number in this payload; the V1_2 and V1_3 builders put
                    // it in quotes.
                    if (dr["transMode"] != null)
                    {
                        sb_data.Append("                               \"transMode\": "
                            + dr["transMode"].ToString() + "," + Environment.NewLine);
                    }
                    if (dr["transDistance"] != null && dr["transDistance"] != DBNull.Value)
                    {
                        sb_data.Append("                               \"transDistance\": "
                            + Convert.ToDouble(dr["transDistance"]).ToString("#0") + "," + Environment.NewLine);
                    }
                    // The transporter and transport-document members are quoted strings copied
                    // straight from the row.
                    if (dr["transporterName"] != null)
                    {
                        sb_data.Append("                               \"transporterName\": \""
                            + dr["transporterName"].ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr["transporterId"] != null)
                    {
                        sb_data.Append("                               \"transporterId\": \""
                            + dr["transporterId"].ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr["transDocNo"] != null)
                    {
                        sb_data.Append("                               \"transDocNo\": \""
                            + dr["transDocNo"].ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr["transDocDate"] != null)
                    {
                        sb_data.Append("                               \"transDocDate\": \""
                            + dr["transDocDate"].ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr["vehicleNo"] != null)
                    {
                        sb_data.Append("                               \"vehicleNo\": \""
                            + dr["vehicleNo"].ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr["vehicleType"] != null)
                    {
                        sb_data.Append("                               \"vehicleType\": \""
                            + dr["vehicleType"].ToString() + "\"," + Environment.NewLine);
                    }
                    // totInvValue is quoted here even though the other totals are numbers; the
                    // V1_2 and V1_3 builders write it unquoted.
                    if (dr["totInvValue"] != null)
                    {
                        sb_data.Append("                               \"totInvValue\": \""
                            + dr["totInvValue"].ToString() + "\"," + Environment.NewLine);
                    }
                    // mainHsnCode is quoted at bill level, while the item-level hsnCode further
                    // down is written bare.
                    if (dr["mainHsnCode"] != null)
                    {
                        sb_data.Append("                               \"mainHsnCode\": \""
                            + dr["mainHsnCode"].ToString() + "\"," + Environment.NewLine);
                    }
                    // The TransactionType column goes out under the key TransType. Its indentation
                    // differs from the other members, which changes only whitespace.
                    if (dr["TransactionType"] != null)
                    {
                        sb_data.Append("  \"TransType\":\""
                            + dr["TransactionType"].ToString() + "\"," + Environment.NewLine);
                    }

                    // INVOICE ITEM
                    if (ds_ewaybill.Tables[1].Rows.Count > 0)
                    {
                        // Picks the items whose masterid equals this bill's Id, converted to long
                        // so the filter compares numbers: an Id of 42 gives the expression
                        // masterid=42. Convert.ToInt64 throws on a DBNull Id, so each master row
                        // needs one, and Tables[1] needs a masterid column for the expression to
                        // evaluate.
                        DataRow[] item_rows = ds_ewaybill.Tables[1].Select("masterid=" +
                            Convert.ToInt64(dr["Id"]));
                        // The item counter works like the master counter and reaches zero on the
                        // last matching item, which closes without a comma. When no item matches,
                        // no itemList member is written at all.
                        int item_count = item_rows.Length;
                        if (item_count > 0)
                        {
                            // itemNo numbers the items from 1 in the order Select returns them, so
                            // a bill with three items gets 1, 2 and 3; the numbering starts again
                            // for each bill.
                            int itemNo = 1;
                            sb_data.Append(" \"itemList\":[" + Environment.NewLine);
                            foreach (DataRow dritem in item_rows)
                            {
                                // ITEM DETAILS
                                item_count--;
                                sb_data.Append(" {" + Environment.NewLine);
                                sb_data.Append("                               \"itemNo\": " + itemNo.ToString() +
                                    "," + Environment.NewLine);
                                itemNo++;
                                if (dritem["productName"] != null)
                                {
                                    sb_data.Append("                               \"productName\": \""
                                        + dritem["productName"].ToString() + "\"," + Environment.NewLine);
                                }
                                if (dritem["productDesc"] != null)
                                {
                                    sb_data.Append("                               \"productDesc\": \""
                                        + dritem["productDesc"].ToString() + "\"," + Environment.NewLine);
                                }
                                if (dritem["hsnCode"] != null)
                                {
                                    // hsnCode, quantity, taxableAmount and the four rates are
                                    // unquoted numbers. qtyUnit, productName and productDesc are
                                    // quoted, and the product text is copied without escaping.
                                    sb_data.Append("                               \"hsnCode\": "
                                        + dritem["hsnCode"].ToString() + "," + Environment.NewLine);
                                }
                                if (dritem["quantity"] != null)
                                {
                                    sb_data.Append("                               \"quantity\": "
                                        + dritem["quantity"].ToString() + "," + Environment.NewLine);
                                }
                                if (dritem["qtyUnit"] != null)
                                {
                                    sb_data.Append("                               \"qtyUnit\": \""
                                        + dritem["qtyUnit"].ToString() + "\"," + Environment.NewLine);
                                }
                                if (dritem["taxableAmount"] != null)
                                {
                                    sb_data.Append("                               \"taxableAmount\": "
                                        + dritem["taxableAmount"].ToString() + "," + Environment.NewLine);
                                }
                                if (dritem["sgstRate"] != null)
                                {
                                    sb_data.Append("                               \"sgstRate\": "
                                        + dritem["sgstRate"].ToString() + "," + Environment.NewLine);
                                }
                                if (dritem["cgstRate"] != null)
                                {
                                    sb_data.Append("                               \"cgstRate\": "
                                        + dritem["cgstRate"].ToString() + "," + Environment.NewLine);
                                }
                                if (dritem["igstRate"] != null)
                                {
                                    sb_data.Append("                               \"igstRate\": "
                                        + dritem["igstRate"].ToString() + "," + Environment.NewLine);
                                }
                                if (dritem["cessRate"] != null)
                                {
                                    sb_data.Append("                               \"cessRate\": "
                                        + dritem["cessRate"].ToString() + "," + Environment.NewLine);
                                }
                                // The CessNonAdvol column feeds the last item member, written
                                // under the lower-case key cessNonAdvol with no trailing comma.
                                if (dritem["CessNonAdvol"] != null)
                                {
                                    sb_data.Append("                               \"cessNonAdvol\": "
                                        + dritem["CessNonAdvol"].ToString() + Environment.NewLine);
                                }

                                // An item closes with a comma while more matching items follow,
                                // and with a bare brace on the last one.
                                if (item_count != 0)
                                {
                                    sb_data.Append("                           }," + Environment.NewLine);
                                }
                                else
                                {
                                    sb_data.Append("                           }" + Environment.NewLine);
                                }
                            }
                            // Closes itemList. The bill's own closing brace follows below whether
                            // or not any items were written.
                            sb_data.Append("                         ]" + Environment.NewLine);
                        }

                    }
                    // After its items, the bill object closes with a comma unless this is the last
                    // master row.
                    if (mast_count != 0)
                    {
                        sb_data.Append("                           }," + Environment.NewLine);
                    }
                    else
                    {
                        sb_data.Append("                           }" + Environment.NewLine);
                    }
                }
                // Closes billLists and the wrapper object; as in GenJson_Transporter, both are
                // written only when the guard passed.
                sb_data.Append("                         ]" + Environment.NewLine);
                sb_data.Append(" }" + Environment.NewLine);
            }
            return sb_data;
        }

        /// <summary>
        /// Builds one standalone JSON object per master row instead of one combined document. Each
        /// object is returned with that row's RowId and TransactionId, so the caller can match a
        /// result back to its source row. The guard and the item lookup follow GenJson_ewaybill,
        /// but there is no version wrapper or billLists array. The actual state codes,
        /// TotNonAdvolVal, OthValue, totInvValue, mainHsnCode and TransactionType are not written,
        /// and vehicleType is a fixed literal. A failed guard returns an empty list.
        /// </summary>
        public List<Tuple<int, string, string>> GenJson_ewaybill_List(DataSet ds_ewaybill)
        {
            List<System.Tuple<int, string, string>> list_sb = new List<Tuple<int, string, string>>();
            // Like GenJson_ewaybill's guard, this indexes Tables[1], so at least two tables must
            // be present before it can return normally.
            if (ds_ewaybill != null && ds_ewaybill.Tables.Count > 0 && ds_ewaybill.Tables[0] != null
                && ds_ewaybill.Tables[1] != null && ds_ewaybill.Tables[0].Rows.Count > 0)
            {
                // Select with an empty filter and an empty sort returns every row of Tables[0] as
                // an array, taken before the loop body runs.
                foreach (DataRow dr in ds_ewaybill.Tables[0].Select("", ""))
                {
                    // A fresh builder per row keeps each bill's text separate, since each tuple
                    // holds only its own object.
                    System.Text.StringBuilder sb_data = new System.Text.StringBuilder();
                    sb_data.Append("{" + Environment.NewLine);
                    // genMode and userGstin are written as in GenJson_ewaybill; the V1_2 and V1_3
                    // builders leave both out.
                    if (dr["genMode"] != null)
                    {
                        sb_data.Append("  \"genMode\": \""
                            + dr["genMode"].ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr["userGstin"] != null)
                    {
                        sb_data.Append("  \"userGstin\": \""
                            + dr["userGstin"].ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr["supplyType"] != null)
                    {
                        sb_data.Append("  \"supplyType\": \""
                            + dr["supplyType"].ToString() + "\"," + Environment.NewLine);
                    }
                    // subSupplyType stays unquoted in this builder, matching GenJson_ewaybill.
                    if (dr["subSupplyType"] != null)
                    {
                        sb_data.Append("  \"subSupplyType\": "
                            + dr["subSupplyType"].ToString() + "," + Environment.NewLine);
                    }
                    if (dr["docType"] != null)
                    {
                        sb_data.Append("  \"docType\": \""
                            + dr["docType"].ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr["docNo"] != null)
                    {
                        sb_data.Append("  \"docNo\": \""
                            + dr["docNo"].ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr["docDate"] != null)
                    {
                        sb_data.Append("  \"docDate\": \""
                            + dr["docDate"].ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr["fromGstin"] != null)
                    {
                        sb_data.Append("  \"fromGstin\": \""
                            + dr["fromGstin"].ToString() + "\"," + Environment.NewLine);
                    }
                    // The same columns as in GenJson_ewaybill go through JsonEsc here: both trade
                    // names and the four address lines.
                    if (dr["fromTrdName"] != null)
                    {
                        sb_data.Append("  \"fromTrdName\": \""
                            + JsonEsc(dr["fromTrdName"]) + "\"," + Environment.NewLine);
                    }
                    if (dr["fromAddr1"] != null)
                    {
                        sb_data.Append("  \"fromAddr1\": \""
                            + JsonEsc(dr["fromAddr1"]) + "\"," + Environment.NewLine);
                    }
                    if (dr["fromAddr2"] != null)
                    {
                        sb_data.Append("  \"fromAddr2\": \""
                            + JsonEsc(dr["fromAddr2"]) + "\"," + Environment.NewLine);
                    }
                    if (dr["fromPlace"] != null)
                    {
                        sb_data.Append("  \"fromPlace\": \""
                            + dr["fromPlace"].ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr["fromPincode"] != null)
                    {
                        sb_data.Append("  \"fromPincode\": "
                            + dr["fromPincode"].ToString() + "," + Environment.NewLine);
                    }
                    if (dr["fromStateCode"] != null)
                    {
                        sb_data.Append("  \"fromStateCode\": \""
                            + dr["fromStateCode"].ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr["toGstin"] != null)
                    {
                        sb_data.Append("  \"toGstin\": \""
                            + dr["toGstin"].ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr["toTrdName"] != null)
                    {
                        sb_data.Append("  \"toTrdName\": \""
                            + JsonEsc(dr["toTrdName"]) + "\"," + Environment.NewLine);
                    }
                    if (dr["toAddr1"] != null)
                    {
                        sb_data.Append("  \"toAddr1\": \""
                            + JsonEsc(dr["toAddr1"]) + "\"," + Environment.NewLine);
                    }
                    if (dr["toAddr2"] != null)
                    {
                        sb_data.Append("  \"toAddr2\": \""
                            + JsonEsc(dr["toAddr2"]) + "\"," + Environment.NewLine);
                    }
                    if (dr["toPlace"] != null)
                    {
                        sb_data.Append("  \"toPlace\": \""
                            + dr["toPlace"].ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr["toPincode"] != null)
                    {
                        sb_data.Append("  \"toPincode\": "
                            + dr["toPincode"].ToString() + "," + Environment.NewLine);
                    }
                    if (dr["toStateCode"] != null)
                    {
                        sb_data.Append("  \"toStateCode\": \""
                            + dr["toStateCode"].ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr["totalValue"] != null)
                    {
                        sb_data.Append("  \"totalValue\": "
                            + dr["totalValue"].ToString() + "," + Environment.NewLine);
                    }
                    if (dr["cgstValue"] != null)
                    {
                        sb_data.Append("  \"cgstValue\": "
                            + dr["cgstValue"].ToString() + "," + Environment.NewLine);
                    }
                    if (dr["sgstValue"] != null)
                    {
                        sb_data.Append("  \"sgstValue\": "
                            + dr["sgstValue"].ToString() + "," + Environment.NewLine);
                    }
                    if (dr["igstValue"] != null)
                    {
                        sb_data.Append("  \"igstValue\": "
                            + dr["igstValue"].ToString() + "," + Environment.NewLine);
                    }
                    if (dr["cessValue"] != null)
                    {
                        sb_data.Append("  \"cessValue\": "
                            + dr["cessValue"].ToString() + "," + Environment.NewLine);
                    }
                    if (dr["transMode"] != null)
                    {
                        sb_data.Append("  \"transMode\": "
                            + dr["transMode"].ToString() + "," + Environment.NewLine);
                    }
                    // The distance uses the same "#0" rounding and DBNull skip as
                    // GenJson_ewaybill, and it stays an unquoted number.
                    if (dr["transDistance"] != null && dr["transDistance"] != DBNull.Value)
                    {
                        sb_data.Append("  \"transDistance\": "
                            + Convert.ToDouble(dr["transDistance"]).ToString("#0") + "," + Environment.NewLine);
                    }
                    if (dr["transporterName"] != null)
                    {
                        sb_data.Append("  \"transporterName\": \""
                            + dr["transporterName"].ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr["transporterId"] != null)
                    {
                        sb_data.Append("  \"transporterId\": \""
                            + dr["transporterId"].ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr["transDocNo"] != null)
                    {
                        sb_data.Append("  \"transDocNo\": \""
                            + dr["transDocNo"].ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr["transDocDate"] != null)
                    {
                        sb_data.Append("  \"transDocDate\": \""
                            + dr["transDocDate"].ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr["vehicleNo"] != null)
                    {
                        sb_data.Append("  \"vehicleNo\": \""
                            + dr["vehicleNo"].ToString() + "\"," + Environment.NewLine);
                    }
                    // vehicleType is written as the literal "R" for every row, and any vehicleType
                    // column in the table is never read here.
                    sb_data.Append("  \"vehicleType\": \"R\","
                        + Environment.NewLine);

                    // INVOICE ITEM
                    if (ds_ewaybill.Tables[1].Rows.Count > 0)
                    {
                        // Items are matched exactly as in GenJson_ewaybill, with masterid compared
                        // against this row's Id converted to long.
                        DataRow[] item_rows = ds_ewaybill.Tables[1].Select("masterid=" +
                            Convert.ToInt64(dr["Id"]));
                        int item_count = item_rows.Length;
                        if (item_count > 0)
                        {
                            // Items are numbered from 1 for each bill, following the order of the
                            // selected rows.
                            int itemNo = 1;
                            sb_data.Append(" \"itemList\":[" + Environment.NewLine);
                            foreach (DataRow dritem in item_rows)
                            {
                                // ITEM DETAILS
                                item_count--;
                                sb_data.Append("      {" + Environment.NewLine);
                                sb_data.Append("      \"itemNo\": " + itemNo.ToString() +
                                    "," + Environment.NewLine);
                                itemNo++;
                                if (dritem["productName"] != null)
                                {
                                    sb_data.Append("      \"productName\": \""
                                        + dritem["productName"].ToString() + "\"," + Environment.NewLine);
                                }
                                if (dritem["productDesc"] != null)
                                {
                                    sb_data.Append("      \"productDesc\": \""
                                        + dritem["productDesc"].ToString() + "\"," + Environment.NewLine);
                                }
                                if (dritem["hsnCode"] != null)
                                {
                                    sb_data.Append("      \"hsnCode\": "
                                        + dritem["hsnCode"].ToString() + "," + Environment.NewLine);
                                }
                                if (dritem["quantity"] != null)
                                {
                                    sb_data.Append("      \"quantity\": "
                                        + dritem["quantity"].ToString() + "," + Environment.NewLine);
                                }
                                if (dritem["qtyUnit"] != null)
                                {
                                    sb_data.Append("      \"qtyUnit\": \""
                                        + dritem["qtyUnit"].ToString() + "\"," + Environment.NewLine);
                                }
                                if (dritem["taxableAmount"] != null)
                                {
                                    sb_data.Append("      \"taxableAmount\": "
                                        + dritem["taxableAmount"].ToString() + "," + Environment.NewLine);
                                }
                                if (dritem["sgstRate"] != null)
                                {
                                    sb_data.Append("      \"sgstRate\": "
                                        + dritem["sgstRate"].ToString() + "," + Environment.NewLine);
                                }
                                if (dritem["cgstRate"] != null)
                                {
                                    sb_data.Append("      \"cgstRate\": "
                                        + dritem["cgstRate"].ToString() + "," + Environment.NewLine);
                                }
                                if (dritem["igstRate"] != null)
                                {
                                    sb_data.Append("      \"igstRate\": "
                                        + dritem["igstRate"].ToString() + "," + Environment.NewLine);
                                }
                                if (dritem["cessRate"] != null)
                                {
                                    // cessRate is the last member of each item in this builder and
                                    // so carries no trailing comma; no CessNonAdvol member is
                                    // written.
                                    sb_data.Append("      \"cessRate\": "
                                        + dritem["cessRate"].ToString() + Environment.NewLine);
                                }

                                if (item_count != 0)
                                {
                                    sb_data.Append("      }," + Environment.NewLine);
                                }
                                else
                                {
                                    // The last item's brace and the array's closing bracket use
                                    // shorter indentation than the other items; only whitespace
                                    // differs, not structure.
                                    sb_data.Append("  }" + Environment.NewLine);
                                }
                            }
                            sb_data.Append("  ]" + Environment.NewLine);
                        }

                    }

                    // Closes this bill's object with no comma after it, because each bill's text
                    // stands alone in the returned list.
                    sb_data.Append("}" + Environment.NewLine);

                    // Stores RowId, TransactionId and the JSON text, in that order. Both
                    // identifiers go through UtilityFunction helpers before being stored, and
                    // Tables[0] must have the columns RowId and TransactionId.
                    list_sb.Add(new Tuple<int, string, string>(UtilityFunction.DBNullToint(dr["RowId"]),
                        UtilityFunction.DBNullToStr(dr["TransactionId"]), sb_data.ToString()));
                }
            }
            return list_sb;
        }

        /// <summary>
        /// Writes one JSON object per CancelOfEwayBill entry into a string array of the same length
        /// and order, so sb_data[i] belongs to the i-th entry. Unlike UpdateVehicleNo, no object
        /// gets a trailing comma, so each string is a complete object on its own. A null or empty
        /// list returns a zero-length array.
        /// </summary>
        public string[] CancelEwayBill(List<CancelOfEwayBill> CancelEwayBill)
        {
            // Starts as a zero-length array and is replaced only when entries exist, so the method
            // returns an array and never null.
            string[] sb_data = new string[0];
            if (CancelEwayBill != null && CancelEwayBill.Count > 0)
            {
                int i = 0;
                StringBuilder sb_ewaydetails = new StringBuilder();
                sb_data = new string[CancelEwayBill.Count];
                foreach (CancelOfEwayBill dr in CancelEwayBill)
                {
                    // Each entry starts a new builder, so no text from one object carries into the
                    // next.
                    sb_ewaydetails = new StringBuilder();
                    sb_ewaydetails.Append("                            {" + Environment.NewLine);
                    // EwbNo is written quoted here, while UpdateVehicleNo writes it as a bare
                    // number under the key ewbno.
                    if (dr.ewbNo != null)
                    {
                        sb_ewaydetails.Append("                               \"EwbNo\": \""
                            + dr.ewbNo.ToString() + "\"," + Environment.NewLine);
                    }
                    // cancelRsnCode is also quoted, as whatever text its ToString produces.
                    if (dr.cancelRsnCode != null)
                    {
                        sb_ewaydetails.Append("                               \"cancelRsnCode\": \""
                            + dr.cancelRsnCode.ToString() + "\"," + Environment.NewLine);
                    }
                    // The cancellation remark is free text and goes through JsonEsc; as the last
                    // member it has no trailing comma.
                    if (dr.cancelRmrk != null)
                    {
                        sb_ewaydetails.Append("                               \"cancelRmrk\": \""
                            + JsonEsc(dr.cancelRmrk) + "\"" + Environment.NewLine);
                    }
                    sb_ewaydetails.Append("                            }" + Environment.NewLine);
                    // i advances once per entry, so each string sits at the same index as the
                    // entry it came from.
                    sb_data[i] = sb_ewaydetails.ToString();
                    i++;
                }
            }
            return sb_data;
        }

        /// <summary>
        /// Writes one JSON object per UpdateEwayBillVehicleNo entry, in list order, and returns
        /// them in an array of the same length. Every object except the last ends with a comma, so
        /// joining the strings in order gives a comma-separated run that can sit inside a JSON
        /// array. A null or empty list returns a zero-length array.
        /// </summary>
        public string[] UpdateVehicleNo(List<UpdateEwayBillVehicleNo> EwayVehicleNoList)
        {
            string[] sb_data = new string[0];
            int i = 0;
            if (EwayVehicleNoList != null && EwayVehicleNoList.Count > 0)
            {
                sb_data = new string[EwayVehicleNoList.Count];
                foreach (UpdateEwayBillVehicleNo dr in EwayVehicleNoList)
                {
                    StringBuilder sb_ewaydetails = new StringBuilder();
                    sb_ewaydetails.Append("                            {" + Environment.NewLine);
                    if (dr.EwbNo != null)
                    {
                        // ewbno, transMode, fromState and reason are written without quotes, so
                        // their ToString text appears as a bare JSON number. vehicleType,
                        // vehicleNo, the document fields and fromPlace are quoted.
                        sb_ewaydetails.Append("                               \"ewbno\": "
                            + dr.EwbNo.ToString() + "," + Environment.NewLine);
                    }
                   
                    if (dr.TransMode != null)
                    {
                        sb_ewaydetails.Append("                               \"transMode\": "
                            + dr.TransMode.ToString() + "," + Environment.NewLine);
                    }
                    if (dr.VehicleType != null)
                    {
                        sb_ewaydetails.Append("                               \"vehicleType\": \""
                            + dr.VehicleType.ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr.VehicleNo != null)
                    {
                        sb_ewaydetails.Append("                               \"vehicleNo\": \""
                            + dr.VehicleNo.ToString() + "\"," + Environment.NewLine);
                    }
                    // The transport document fields are renamed in the output: TransDocNo becomes
                    // docNo and TransDocDate becomes docDate.
                    if (dr.TransDocNo != null)
                    {
                        sb_ewaydetails.Append("                               \"docNo\": \""
                            + dr.TransDocNo.ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr.TransDocDate != null)
                    {
                        sb_ewaydetails.Append("                               \"docDate\": \""
                            + dr.TransDocDate.ToString() + "\"," + Environment.NewLine);
                    }
                    // fromPlace is quoted and copied without escaping, unlike the remark at the
                    // end.
                    if (dr.FromPlace != null)
                    {
                        sb_ewaydetails.Append("                               \"fromPlace\": \""
                            + dr.FromPlace.ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr.FromState != null)
                    {
                        sb_ewaydetails.Append("                               \"fromState\": "
                            + dr.FromState.ToString() + "," + Environment.NewLine);
                    }                   
                    // ReasonCode is written under the key reason, and ReasonRem under the key
                    // remark.
                    if (dr.ReasonCode != null)
                    {
                        sb_ewaydetails.Append("                               \"reason\": "
                            + dr.ReasonCode.ToString() + "," + Environment.NewLine);
                    }
                    // The remark is the last member and the only one passed through JsonEsc; it
                    // carries no comma before the closing brace.
                    if (dr.ReasonRem != null)
                    {
                        sb_ewaydetails.Append("                               \"remark\": \""
                            + JsonEsc(dr.ReasonRem) + "\"" + Environment.NewLine);
                    }
                    // Compares the index with Count - 1 to find the final entry: with three
                    // entries, indices 0 and 1 close with a brace and comma, and index 2 closes
                    // with a bare brace.
                    if (i < (EwayVehicleNoList.Count - 1))
                    {
                        sb_ewaydetails.Append("                           }," + Environment.NewLine);
                    }
                    else
                    {
                        sb_ewaydetails.Append("                           }" + Environment.NewLine);
                    }
                    sb_data[i] = sb_ewaydetails.ToString();
                    i++;
                }
            }
            return sb_data;
        }

        /// <summary>
        /// Builds one standalone object per master row, returned with RowId and TransactionId as in
        /// GenJson_ewaybill_List, but in a different shape. genMode, userGstin and itemNo are not
        /// written, and subSupplyType, transMode and transDistance are quoted. The state codes are
        /// written unquoted from UtilityFunction.DBNullToint, with the actual codes under
        /// actFromStateCode and actToStateCode. vehicleNo is upper-cased, and each item ends with a
        /// fixed cessAdvol member.
        /// </summary>
        public List<Tuple<int, string,string>> GenJson_ewaybill_ListV1_2(DataSet ds_ewaybill)
        {
            List<System.Tuple<int, string,string>> list_sb = new List<Tuple<int, string, string>>();
            // The same two-table requirement as the other bill builders applies, because this
            // guard indexes Tables[1].
            if (ds_ewaybill != null && ds_ewaybill.Tables.Count > 0 && ds_ewaybill.Tables[0] != null
                && ds_ewaybill.Tables[1] != null && ds_ewaybill.Tables[0].Rows.Count > 0)
            {
                // Takes every row of Tables[0] as an array through an empty filter and sort, and
                // gives each its own builder below.
                foreach (DataRow dr in ds_ewaybill.Tables[0].Select("", ""))
                {
                    System.Text.StringBuilder sb_data = new System.Text.StringBuilder();
                    sb_data.Append("{" + Environment.NewLine);
                    if (dr["supplyType"] != null)
                    {
                        sb_data.Append("  \"supplyType\":\""
                            + dr["supplyType"].ToString() + "\"," + Environment.NewLine);
                    }
                    // subSupplyType is quoted in this payload, while GenJson_ewaybill and
                    // GenJson_ewaybill_List write it bare.
                    if (dr["subSupplyType"] != null)
                    {
                        sb_data.Append("  \"subSupplyType\":\""
                            + dr["subSupplyType"].ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr["docType"] != null)
                    {
                        sb_data.Append("  \"docType\":\""
                            + dr["docType"].ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr["docNo"] != null)
                    {
                        sb_data.Append("  \"docNo\":\""
                            + dr["docNo"].ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr["docDate"] != null)
                    {
                        sb_data.Append("  \"docDate\":\""
                            + dr["docDate"].ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr["fromGstin"] != null)
                    {
                        sb_data.Append("  \"fromGstin\":\""
                            + dr["fromGstin"].ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr["fromTrdName"] != null)
                    {
                        sb_data.Append("  \"fromTrdName\":\""
                            + JsonEsc(dr["fromTrdName"]) + "\"," + Environment.NewLine);
                    }
                    if (dr["fromAddr1"] != null)
                    {
                        sb_data.Append("  \"fromAddr1\":\""
                            + JsonEsc(dr["fromAddr1"]) + "\"," + Environment.NewLine);
                    }
                    if (dr["fromAddr2"] != null)
                    {
                        sb_data.Append("  \"fromAddr2\":\""
                            + JsonEsc(dr["fromAddr2"]) + "\"," + Environment.NewLine);
                    }
                    if (dr["fromPlace"] != null)
                    {
                        sb_data.Append("  \"fromPlace\":\""
                            + dr["fromPlace"].ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr["fromPincode"] != null)
                    {
                        sb_data.Append("  \"fromPincode\":"
                            + dr["fromPincode"].ToString() + "," + Environment.NewLine);
                    }
                    // The four state codes are written unquoted from the result of
                    // UtilityFunction.DBNullToint rather than from the cell's own text.
                    if (dr["fromStateCode"] != null)
                    {
                        sb_data.Append("  \"fromStateCode\":"
                            + UtilityFunction.DBNullToint(dr["fromStateCode"]) + "," + Environment.NewLine);
                    }
                    // The actualFromStateCode column is written under the shorter key
                    // actFromStateCode, and actualToStateCode further down under actToStateCode.
                    if (dr["actualFromStateCode"] != null)
                    {
                        sb_data.Append("  \"actFromStateCode\":"
                            + UtilityFunction.DBNullToint(dr["actualFromStateCode"]) + "," + Environment.NewLine);
                    }
                    if (dr["toGstin"] != null)
                    {
                        sb_data.Append("  \"toGstin\":\""
                            + dr["toGstin"].ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr["toTrdName"] != null)
                    {
                        sb_data.Append("  \"toTrdName\":\""
                            + JsonEsc(dr["toTrdName"]) + "\"," + Environment.NewLine);
                    }
                    if (dr["toAddr1"] != null)
                    {
                        sb_data.Append("  \"toAddr1\":\""
                            + JsonEsc(dr["toAddr1"]) + "\"," + Environment.NewLine);
                    }
                    if (dr["toAddr2"] != null)
                    {
                        sb_data.Append("  \"toAddr2\":\""
                            + JsonEsc(dr["toAddr2"]) + "\"," + Environment.NewLine);
                    }
                    if (dr["toPlace"] != null)
                    {
                        sb_data.Append("  \"toPlace\":\""
                            + dr["toPlace"].ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr["toPincode"] != null)
                    {
                        sb_data.Append("  \"toPincode\":"
                            + dr["toPincode"].ToString() + "," + Environment.NewLine);
                    }
                    if (dr["toStateCode"] != null)
                    {
                        sb_data.Append("  \"toStateCode\":"
                            + UtilityFunction.DBNullToint(dr["toStateCode"]) + "," + Environment.NewLine);
                    }
                    if (dr["actualToStateCode"] != null)
                    {
                        sb_data.Append("  \"actToStateCode\":"
                            + UtilityFunction.DBNullToint(dr["actualToStateCode"]) + "," + Environment.NewLine);
                    }
                    // The totals are joined to the string as objects, which calls their ToString,
                    // so the text matches what the other builders produce with an explicit
                    // ToString.
                    if (dr["totalValue"] != null)
                    {
                        sb_data.Append("  \"totalValue\":"
                            + dr["totalValue"] + "," + Environment.NewLine);
                    }
                    if (dr["cgstValue"] != null)
                    {
                        sb_data.Append("  \"cgstValue\":"
                            + dr["cgstValue"] + "," + Environment.NewLine);
                    }
                    if (dr["sgstValue"] != null)
                    {
                        sb_data.Append("  \"sgstValue\":"
                            + dr["sgstValue"] + "," + Environment.NewLine);
                    }
                    if (dr["igstValue"] != null)
                    {
                        sb_data.Append("  \"igstValue\":"
                            + dr["igstValue"] + "," + Environment.NewLine);
                    }
                    if (dr["cessValue"] != null)
                    {
                        sb_data.Append("  \"cessValue\":"
                            + dr["cessValue"] + "," + Environment.NewLine);
                    }
                    // transMode is quoted in this payload, while GenJson_ewaybill and
                    // GenJson_ewaybill_List write it bare.
                    if (dr["transMode"] != null)
                    {
                        sb_data.Append("  \"transMode\":\""
                            + dr["transMode"].ToString() + "\"," + Environment.NewLine);
                    }
                    // The distance is rounded to a whole number as in the other builders but
                    // written as a quoted string: 123.6 becomes "transDistance":"124".
                    if (dr["transDistance"] != null && dr["transDistance"] != DBNull.Value)
                    {
                        sb_data.Append("  \"transDistance\":\""
                            + Convert.ToDouble(dr["transDistance"]).ToString("#0") + "\"," + Environment.NewLine);
                    }
                    if (dr["transporterName"] != null)
                    {
                        sb_data.Append("  \"transporterName\":\""
                            + dr["transporterName"].ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr["transporterId"] != null)
                    {
                        sb_data.Append("  \"transporterId\":\""
                            + dr["transporterId"].ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr["transDocNo"] != null)
                    {
                        sb_data.Append("  \"transDocNo\":\""
                            + dr["transDocNo"].ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr["transDocDate"] != null)
                    {
                        sb_data.Append("  \"transDocDate\":\""
                            + dr["transDocDate"].ToString() + "\"," + Environment.NewLine);
                    }
                    // vehicleNo is upper-cased with ToUpper, which follows the current culture's
                    // casing rules, so a number typed in lower case reaches the payload in
                    // capitals.
                    if (dr["vehicleNo"] != null)
                    {
                        sb_data.Append("  \"vehicleNo\":\""
                            + (dr["vehicleNo"].ToString()).ToUpper() + "\"," + Environment.NewLine);
                    }
                    if (dr["vehicleType"] != null)
                    {
                        sb_data.Append("  \"vehicleType\":\""
                            + dr["vehicleType"].ToString() + "\"," + Environment.NewLine);
                    }
                    // subSupplyDesc takes its text from the Remarks column through JsonEsc, so
                    // Tables[0] must also have a Remarks column.
                    if (dr["subSupplyType"] != null)
                    {
                        sb_data.Append("  \"subSupplyDesc\":\""
                            + JsonEsc(dr["Remarks"]) + "\"," + Environment.NewLine);
                    }
                    // totInvValue is unquoted here and is the last bill member written before the
                    // item list.
                    if (dr["totInvValue"] != null)
                    {
                        sb_data.Append("  \"totInvValue\":"
                            + dr["totInvValue"] + "," + Environment.NewLine);
                    }

                    // INVOICE ITEM
                    if (ds_ewaybill.Tables[1].Rows.Count > 0)
                    {
                        // Items are matched by masterid against this row's Id exactly as in the
                        // other bill builders.
                        DataRow[] item_rows = ds_ewaybill.Tables[1].Select("masterid=" +
                            Convert.ToInt64(dr["Id"]));
                        int item_count = item_rows.Length;
                        if (item_count > 0)
                        {
                            sb_data.Append(" \"itemList\":[" + Environment.NewLine);
                            foreach (DataRow dritem in item_rows)
                            {
                                // ITEM DETAILS
                                item_count--;
                                sb_data.Append("      {" + Environment.NewLine);
                                if (dritem["productName"] != null)
                                {
                                    sb_data.Append("      \"productName\":\""
                                        + dritem["productName"].ToString() + "\"," + Environment.NewLine);
                                }
                                if (dritem["productDesc"] != null)
                                {
                                    sb_data.Append("      \"productDesc\":\""
                                        + dritem["productDesc"].ToString() + "\"," + Environment.NewLine);
                                }
                                if (dritem["hsnCode"] != null)
                                {
                                    sb_data.Append("      \"hsnCode\":"
                                        + dritem["hsnCode"].ToString() + "," + Environment.NewLine);
                                }
                                if (dritem["quantity"] != null)
                                {
                                    sb_data.Append("      \"quantity\":"
                                        + dritem["quantity"] + "," + Environment.NewLine);
                                }
                                if (dritem["qtyUnit"] != null)
                                {
                                    sb_data.Append("      \"qtyUnit\":\""
                                        + dritem["qtyUnit"].ToString() + "\"," + Environment.NewLine);
                                }
                                if (dritem["taxableAmount"] != null)
                                {
                                    sb_data.Append("      \"taxableAmount\":"
                                        + dritem["taxableAmount"] + "," + Environment.NewLine);
                                }
                                if (dritem["sgstRate"] != null)
                                {
                                    sb_data.Append("      \"sgstRate\":"
                                        + dritem["sgstRate"] + "," + Environment.NewLine);
                                }
                                if (dritem["cgstRate"] != null)
                                {
                                    sb_data.Append("      \"cgstRate\":"
                                        + dritem["cgstRate"] + "," + Environment.NewLine);
                                }
                                if (dritem["igstRate"] != null)
                                {
                                    sb_data.Append("      \"igstRate\":"
                                        + dritem["igstRate"] + "," + Environment.NewLine);
                                }
                                if (dritem["cessRate"] != null)
                                {
                                    sb_data.Append("      \"cessRate\":"
                                        + dritem["cessRate"] + "," + Environment.NewLine);
                                }                               
                                // Every item ends with a constant cessAdvol of 0.000, written as
                                // the last member without a comma, so each member before it keeps
                                // its trailing comma.
                                sb_data.Append("      \"cessAdvol\":0.000" + Environment.NewLine);

                                if (item_count != 0)
                                {
                                    sb_data.Append("      }," + Environment.NewLine);
                                }
                                else
                                {
                                    sb_data.Append("  }" + Environment.NewLine);
                                }
                            }
                            sb_data.Append("  ]" + Environment.NewLine);
                        }

                    }

                    sb_data.Append("}" + Environment.NewLine);

                    // Each tuple holds RowId, TransactionId and the finished JSON text, in the
                    // same layout as the other list builders.
                    list_sb.Add(new Tuple<int, string,string>(UtilityFunction.DBNullToint(dr["RowId"]),
                        UtilityFunction.DBNullToStr(dr["TransactionId"]), sb_data.ToString()));
                }
            }
            return list_sb;
        }

        /// <summary>
        /// Builds the V1_2 layout with these changes. transMode is blanked when a transporter is
        /// named but no vehicle is given. TotNonAdvolVal and OthValue are written as
        /// cessNonAdvolValue and otherValue. The dispatch-from and ship-to GSTINs and trade names
        /// and transactionType are added. subSupplyDesc depends on its own Remarks column. Each
        /// item ends with cessNonAdvol from the item row instead of a fixed cessAdvol.
        /// </summary>
        public List<Tuple<int, string, string>> GenJson_ewaybill_ListV1_3(DataSet ds_ewaybill)
        {
            List<System.Tuple<int, string, string>> list_sb = new List<Tuple<int, string, string>>();
            if (ds_ewaybill != null && ds_ewaybill.Tables.Count > 0 && ds_ewaybill.Tables[0] != null
                && ds_ewaybill.Tables[1] != null && ds_ewaybill.Tables[0].Rows.Count > 0)
            {
                // Every master row is taken through an empty filter and sort, and each gets its
                // own builder and tuple.
                foreach (DataRow dr in ds_ewaybill.Tables[0].Select("", ""))
                {
                    System.Text.StringBuilder sb_data = new System.Text.StringBuilder();
                    sb_data.Append("{" + Environment.NewLine);
                    if (dr["supplyType"] != null)
                    {
                        sb_data.Append("  \"supplyType\":\""
                            + dr["supplyType"].ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr["subSupplyType"] != null)
                    {
                        sb_data.Append("  \"subSupplyType\":\""
                            + dr["subSupplyType"].ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr["docType"] != null)
                    {
                        sb_data.Append("  \"docType\":\""
                            + dr["docType"].ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr["docNo"] != null)
                    {
                        sb_data.Append("  \"docNo\":\""
                            + dr["docNo"].ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr["docDate"] != null)
                    {
                        sb_data.Append("  \"docDate\":\""
                            + dr["docDate"].ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr["fromGstin"] != null)
                    {
                        sb_data.Append("  \"fromGstin\":\""
                            + dr["fromGstin"].ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr["fromTrdName"] != null)
                    {
                        sb_data.Append("  \"fromTrdName\":\""
                            + JsonEsc(dr["fromTrdName"]) + "\"," + Environment.NewLine);
                    }
                    if (dr["fromAddr1"] != null)
                    {
                        sb_data.Append("  \"fromAddr1\":\""
                            + JsonEsc(dr["fromAddr1"]) + "\"," + Environment.NewLine);
                    }
                    if (dr["fromAddr2"] != null)
                    {
                        sb_data.Append("  \"fromAddr2\":\""
                            + JsonEsc(dr["fromAddr2"]) + "\"," + Environment.NewLine);
                    }
                    if (dr["fromPlace"] != null)
                    {
                        sb_data.Append("  \"fromPlace\":\""
                            + dr["fromPlace"].ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr["fromPincode"] != null)
                    {
                        sb_data.Append("  \"fromPincode\":"
                            + dr["fromPincode"].ToString() + "," + Environment.NewLine);
                    }
                    // The state codes follow V1_2: unquoted integers from
                    // UtilityFunction.DBNullToint, with the actual codes under shortened keys.
                    if (dr["fromStateCode"] != null)
                    {
                        sb_data.Append("  \"fromStateCode\":"
                            + UtilityFunction.DBNullToint(dr["fromStateCode"]) + "," + Environment.NewLine);
                    }
                    if (dr["actualFromStateCode"] != null)
                    {
                        sb_data.Append("  \"actFromStateCode\":"
                            + UtilityFunction.DBNullToint(dr["actualFromStateCode"]) + "," + Environment.NewLine);
                    }
                    if (dr["toGstin"] != null)
                    {
                        sb_data.Append("  \"toGstin\":\""
                            + dr["toGstin"].ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr["toTrdName"] != null)
                    {
                        sb_data.Append("  \"toTrdName\":\""
                            + JsonEsc(dr["toTrdName"]) + "\"," + Environment.NewLine);
                    }
                    if (dr["toAddr1"] != null)
                    {
                        sb_data.Append("  \"toAddr1\":\""
                            + JsonEsc(dr["toAddr1"]) + "\"," + Environment.NewLine);
                    }
                    if (dr["toAddr2"] != null)
                    {
                        sb_data.Append("  \"toAddr2\":\""
                            + JsonEsc(dr["toAddr2"]) + "\"," + Environment.NewLine);
                    }
                    if (dr["toPlace"] != null)
                    {
                        sb_data.Append("  \"toPlace\":\""
                            + dr["toPlace"].ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr["toPincode"] != null)
                    {
                        sb_data.Append("  \"toPincode\":"
                            + dr["toPincode"].ToString() + "," + Environment.NewLine);
                    }
                    if (dr["toStateCode"] != null)
                    {
                        sb_data.Append("  \"toStateCode\":"
                            + UtilityFunction.DBNullToint(dr["toStateCode"]) + "," + Environment.NewLine);
                    }
                    if (dr["actualToStateCode"] != null)
                    {
                        sb_data.Append("  \"actToStateCode\":"
                            + UtilityFunction.DBNullToint(dr["actualToStateCode"]) + "," + Environment.NewLine);
                    }
                    if (dr["totalValue"] != null)
                    {
                        sb_data.Append("  \"totalValue\":"
                            + dr["totalValue"] + "," + Environment.NewLine);
                    }
                    if (dr["cgstValue"] != null)
                    {
                        sb_data.Append("  \"cgstValue\":"
                            + dr["cgstValue"] + "," + Environment.NewLine);
                    }
                    if (dr["sgstValue"] != null)
                    {
                        sb_data.Append("  \"sgstValue\":"
                            + dr["sgstValue"] + "," + Environment.NewLine);
                    }
                    if (dr["igstValue"] != null)
                    {
                        sb_data.Append("  \"igstValue\":"
                            + dr["igstValue"] + "," + Environment.NewLine);
                    }
                    if (dr["cessValue"] != null)
                    {
                        sb_data.Append("  \"cessValue\":"
                            + dr["cessValue"] + "," + Environment.NewLine);
                    }
                    // When transporterId holds text and vehicleNo is empty, transMode is written
                    // as an empty string instead of the column value. For example, a named
                    // transporter with a blank vehicle number gives "transMode":"", while a row
                    // with a vehicle number keeps its transMode. Both cells are read through
                    // ToString, so a DBNull transporterId counts as empty and the row falls
                    // through to the transMode column.
                    if((dr["transporterId"].ToString()).Length > 0 && ((dr["vehicleNo"].ToString()).Length == 0))
                    {
                        sb_data.Append("  \"transMode\":\"\"," + Environment.NewLine);
                    }
                    else if (dr["transMode"] != null)
                    {
                        sb_data.Append("  \"transMode\":\""
                            + dr["transMode"].ToString() + "\"," + Environment.NewLine);
                    }
                    // The distance keeps V1_2's form: rounded by "#0", quoted, and skipped on
                    // DBNull.
                    if (dr["transDistance"] != null && dr["transDistance"] != DBNull.Value)
                    {
                        sb_data.Append("  \"transDistance\":\""
                            + Convert.ToDouble(dr["transDistance"]).ToString("#0") + "\"," + Environment.NewLine);
                    }
                    if (dr["transporterName"] != null)
                    {
                        sb_data.Append("  \"transporterName\":\""
                            + dr["transporterName"].ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr["transporterId"] != null)
                    {
                        sb_data.Append("  \"transporterId\":\""
                            + dr["transporterId"].ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr["transDocNo"] != null)
                    {
                        sb_data.Append("  \"transDocNo\":\""
                            + dr["transDocNo"].ToString() + "\"," + Environment.NewLine);
                    }
                    if (dr["transDocDate"] != null)
                    {
                        sb_data.Append("  \"transDocDate\":\""
                            + dr["transDocDate"].ToString() + "\"," + Environment.NewLine);
                    }
                    // vehicleNo is upper-cased as in V1_2, so the empty-vehicle test above still
                    // applies to the original cell text.
                    if (dr["vehicleNo"] != null)
                    {
                        sb_data.Append("  \"vehicleNo\":\""
                            + (dr["vehicleNo"].ToString()).ToUpper() + "\"," + Environment.NewLine);
                    }
                    if (dr["vehicleType"] != null)
                    {
                        sb_data.Append("  \"vehicleType\":\""
                            + dr["vehicleType"].ToString() + "\"," + Environment.NewLine);
                    }

                    // TotNonAdvolVal and OthValue are written unquoted under the payload keys
                    // cessNonAdvolValue and otherValue.
                    if (dr["TotNonAdvolVal"] != null)
                    {
                        sb_data.Append("  \"cessNonAdvolValue\": "
                            + dr["TotNonAdvolVal"].ToString() + "," + Environment.NewLine);
                    }
                    if (dr["OthValue"] != null)
                    {
                        sb_data.Append("  \"otherValue\": "
                            + dr["OthValue"].ToString() + "," + Environment.NewLine);
                    }
                    // Here subSupplyDesc depends on the Remarks column itself and is escaped
                    // through JsonEsc.
                    if (dr["Remarks"] != null)
                    {
                        sb_data.Append("  \"subSupplyDesc\":\""
                            + JsonEsc(dr["Remarks"]) + "\"," + Environment.NewLine);
                    }
                    // The dispatch-from and ship-to pairs each write a GSTIN copied as it is and a
                    // trade name escaped through JsonEsc; all four columns must exist in
                    // Tables[0].
                    if (dr["DispatchFromGSTIN"] != null)
                    {
                        sb_data.Append("  \"dispatchFromGSTIN\":\""
                            + (dr["DispatchFromGSTIN"].ToString()) + "\"," + Environment.NewLine);
                    }
                    if (dr["DispatchFromTradeName"] != null)
                    {
                        sb_data.Append("  \"dispatchFromTradeName\":\""
                            + JsonEsc(dr["DispatchFromTradeName"]) + "\"," + Environment.NewLine);
                    }
                    if (dr["ShipToGSTIN"] != null)
                    {
                        sb_data.Append("  \"shipToGSTIN\":\""
                            + (dr["ShipToGSTIN"].ToString()) + "\"," + Environment.NewLine);
                    }
                    if (dr["ShipToTradeName"] != null)
                    {
                        sb_data.Append("  \"shipToTradeName\":\""
                            + JsonEsc(dr["ShipToTradeName"]) + "\"," + Environment.NewLine);
                    }
                    // transactionType uses a lower-case key here, while GenJson_ewaybill writes
                    // the same column under TransType.
                    if (dr["TransactionType"] != null)
                    {
                        sb_data.Append("  \"transactionType\":\""
                            + (dr["TransactionType"].ToString()) + "\"," + Environment.NewLine);
                    }
                    // totInvValue remains an unquoted number and the last bill member before any
                    // item list.
                    if (dr["totInvValue"] != null)
                    {
                        sb_data.Append("  \"totInvValue\":"
                            + dr["totInvValue"] + "," + Environment.NewLine);
                    }

                    // INVOICE ITEM
                    if (ds_ewaybill.Tables[1].Rows.Count > 0)
                    {
                        // Items are selected by masterid equal to this row's Id as a long, the
                        // same lookup the other bill builders use.
                        DataRow[] item_rows = ds_ewaybill.Tables[1].Select("masterid=" +
                            Convert.ToInt64(dr["Id"]));
                        int item_count = item_rows.Length;
                        if (item_count > 0)
                        {
                            sb_data.Append(" \"itemList\":[" + Environment.NewLine);
                            foreach (DataRow dritem in item_rows)
                            {
                                // ITEM DETAILS
                                item_count--;
                                sb_data.Append("      {" + Environment.NewLine);
                                if (dritem["productName"] != null)
                                {
                                    sb_data.Append("      \"productName\":\""
                                        + dritem["productName"].ToString() + "\"," + Environment.NewLine);
                                }
                                if (dritem["productDesc"] != null)
                                {
                                    sb_data.Append("      \"productDesc\":\""
                                        + dritem["productDesc"].ToString() + "\"," + Environment.NewLine);
                                }
                                if (dritem["hsnCode"] != null)
                                {
                                    sb_data.Append("      \"hsnCode\":"
                                        + dritem["hsnCode"].ToString() + "," + Environment.NewLine);
                                }
                                if (dritem["quantity"] != null)
                                {
                                    sb_data.Append("      \"quantity\":"
                                        + dritem["quantity"] + "," + Environment.NewLine);
                                }
                                if (dritem["qtyUnit"] != null)
                                {
                                    sb_data.Append("      \"qtyUnit\":\""
                                        + dritem["qtyUnit"].ToString() + "\"," + Environment.NewLine);
                                }
                                if (dritem["taxableAmount"] != null)
                                {
                                    sb_data.Append("      \"taxableAmount\":"
                                        + dritem["taxableAmount"] + "," + Environment.NewLine);
                                }
                                if (dritem["sgstRate"] != null)
                                {
                                    sb_data.Append("      \"sgstRate\":"
                                        + dritem["sgstRate"] + "," + Environment.NewLine);
                                }
                                if (dritem["cgstRate"] != null)
                                {
                                    sb_data.Append("      \"cgstRate\":"
                                        + dritem["cgstRate"] + "," + Environment.NewLine);
                                }
                                if (dritem["igstRate"] != null)
                                {
                                    sb_data.Append("      \"igstRate\":"
                                        + dritem["igstRate"] + "," + Environment.NewLine);
                                }
                                if (dritem["cessRate"] != null)
                                {
                                    sb_data.Append("      \"cessRate\":"
                                        + dritem["cessRate"] + "," + Environment.NewLine);
                                }
                                // Each item ends with cessNonAdvol taken from the item row, with
                                // no comma after it, in place of V1_2's fixed cessAdvol.
                                if (dritem["CessNonAdvol"] != null)
                                {
                                    sb_data.Append("      \"cessNonAdvol\": "
                                        + dritem["CessNonAdvol"].ToString() + Environment.NewLine);
                                }
                                // The item closes with a comma while more matching items follow;
                                // the last closes with a shorter-indented bare brace.
                                if (item_count != 0)
                                {
                                    sb_data.Append("      }," + Environment.NewLine);
                                }
                                else
                                {
                                    sb_data.Append("  }" + Environment.NewLine);
                                }
                            }
                            sb_data.Append("  ]" + Environment.NewLine);
                        }

                    }

                    // Closes the bill object, which stands alone in the list with no separator
                    // after it.
                    sb_data.Append("}" + Environment.NewLine);

                    // Pairs the JSON text with the row's RowId and TransactionId, both read
                    // through UtilityFunction helpers, in the same tuple order as the other list
                    // builders.
                    list_sb.Add(new Tuple<int, string, string>(UtilityFunction.DBNullToint(dr["RowId"]),
                        UtilityFunction.DBNullToStr(dr["TransactionId"]), sb_data.ToString()));
                }
            }
            return list_sb;
        }
    }
}
