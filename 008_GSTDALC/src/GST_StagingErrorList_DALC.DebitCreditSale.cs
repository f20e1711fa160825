/*
 * Checks sale-side debit/credit note rows against a child staging table, then updates the child
 * rows that a grouped error query finds. For each row it trims the error text fields, builds a
 * SELECT with every value escaped, and runs it through TryInsertErrorRecord. That row's finally
 * block then commits or rolls back the shared transaction according to webex.ErrorCode. A second
 * pass runs only if ErrorCode is "TDS" after the loop. For each group it fills a DataSet from
 * Queries.GetTDSErrorquery, collects VOUCHER_RECEIPT_NO values and runs the update built by
 * Queries.UpdateErrorExeptionquery.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Data;
using System.Data.SqlClient;
using MySql.Data.MySqlClient;
using Oracle.ManagedDataAccess.Client;

using GSTUtility;
using GSTEntity;
using GSTDALC;

namespace GSTDALC
{
    public partial class GST_StagingErrorList_DALC : BaseDALC
    {
        #region Registration

        /// <summary>
        /// Returns retval from the last row or group handled, and an empty list returns false.
        /// FormType is not read. Each element must be a GST_PushCreditDebitNoteRegister, or the
        /// cast throws and the catch logs a failure for that row.
        /// </summary>
        public bool DALC_updatestagingdataforDebitCreditSale(string FormType, ref WebtelException.WebtelException webex, List<EntityPChild> objEntity)
        {
            bool retval = false;
            string query = "";

            // Oracle reads TID_SRV_CHILD and every other provider reads TID_TA_CHILD. The same
            // name is the first format argument in both passes.
            string tblName = StringHandling.UCase(providerName) == UIConstants.ORACLE ? "TID_SRV_CHILD" : "TID_TA_CHILD";
            string viewName = StringHandling.UCase(providerName) == UIConstants.ORACLE ? "T_ERROR_CHILD_INV" : StringHandling.UCase(providerName) == UIConstants.MSSQL ? "V_ERROR_CHILD_INVOICE" : "V_ERR_PUSH_CHILD_INVOICE";
            for (int count = 0; count < objEntity.Count; count++)
            {
                try
                {
                    GST_PushCreditDebitNoteRegister entity = (GST_PushCreditDebitNoteRegister)objEntity[count];
                    // Null fields become "", and non-null ones pass through Util.CheckMaxValue
                    // with 2000 and "". Only these eight fields get this step. Every other value
                    // enters the query as it is, apart from escaping.
                    entity.VALIDATION = (entity.VALIDATION == null) ? "" : Util.CheckMaxValue(entity.VALIDATION, 2000, "");
                    entity.DESCRIPTION = (entity.DESCRIPTION == null) ? "" : Util.CheckMaxValue(entity.DESCRIPTION, 2000, "");
                    entity.TYPE_OF_ERROR = (entity.TYPE_OF_ERROR == null) ? "" : Util.CheckMaxValue(entity.TYPE_OF_ERROR, 2000, "");
                    entity.SUGGESTION = (entity.SUGGESTION == null) ? "" : Util.CheckMaxValue(entity.SUGGESTION, 2000, "");
                    entity.IN_OUT_WARD = (entity.IN_OUT_WARD == null) ? "" : Util.CheckMaxValue(entity.IN_OUT_WARD, 2000, "");
                    entity.TIN_NUMBER = (entity.TIN_NUMBER == null) ? "" : Util.CheckMaxValue(entity.TIN_NUMBER, 2000, "");
                    entity.INVOICE_TYPE = (entity.INVOICE_TYPE == null) ? "" : Util.CheckMaxValue(entity.INVOICE_TYPE, 2000, "");
                    entity.INVOICE_NO = (entity.INVOICE_NO == null) ? "" : Util.CheckMaxValue(entity.INVOICE_NO, 2000, "");

                    // The array alternates SQL text at even indexes with values at odd ones and
                    // ends with a closing quote. The amount fields sit outside quotes, so their
                    // string form must be a valid SQL number. The inner SELECT matches every
                    // column except IN_OUT_WARD, which the outer WHERE applies to the derived
                    // table TBL.
                    object[] values = new object[] { "SELECT * FROM (SELECT * FROM ", tblName,
                        " Where FILE_NO ='", entity.FILE_NO,
                        "' AND ITEM_NO ='",entity.ITEM_NO,
                        "' AND CLOSING_PERIOD ='",entity.CLOSING_PERIOD,
                        "' AND INVOICE_YEAR ='",entity.INVOICE_YEAR,
                        "' AND VOCH_YEAR ='",entity.VOCH_YEAR,
                        "' AND RECEIPT_YEAR ='",entity.RECEIPT_YEAR,
                        "' AND INVOICE_MONTH ='",entity.INVOICE_MONTH,
                        "' AND VOCH_MONTH ='",entity.VOCH_MONTH,
                        "' AND RECEIPT_MONTH ='",entity.RECEIPT_MONTH,
                        "' AND INVOICE_DATE ='",entity.INVOICE_DATE,
                        "' AND VOCH_DATE ='",entity.VOCH_DATE,
                        "' AND RECEIPT_DATE ='",entity.RECEIPT_DATE,
                        "' AND INVOICE_NUMBER ='",entity.INVOICE_NUMBER,
                        "' AND VOUCHER_NUMBER ='",entity.VOUCHER_NUMBER,
                        "' AND RECEIPT_NUMBER ='",entity.RECEIPT_NUMBER,
                        "' AND INVOICE_AMOUNT =",entity.INVOICE_AMOUNT,
                        "  AND VOUCHER_AMOUNT =",entity.VOUCHER_AMOUNT,
                        "  AND RECEIPT_AMOUNT =",entity.RECEIPT_AMOUNT,
                        "  AND INVOICE_LAND_AMOUNT =",entity.INVOICE_LAND_AMOUNT,
                        "  AND VOUCHER_LAND_AMOUNT =",entity.VOUCHER_LAND_AMOUNT,
                        "  AND RECEIPT_LAND_AMOUNT =",entity.RECEIPT_LAND_AMOUNT,
                        "  AND BILLED_BY_GSTIN_NUMBER ='",entity.BILLED_BY_GSTIN_NUMBER,
                        "' AND BILLED_BY_STATE_CODE ='",entity.BILLED_BY_STATE_CODE,
                        "' AND BILLED_TO_GSTIN_NUMBER ='",entity.BILLED_TO_GSTIN_NUMBER,
                        "' AND BILLED_TO_STATE_CODE ='",entity.BILLED_TO_STATE_CODE,
                        "' AND BILLING_PARTY_CODE ='",entity.BILLING_PARTY_CODE,
                        "' AND RECEIPT_PARTY_NAME ='",entity.RECEIPT_PARTY_NAME,
                        "' AND BILLING_PARTY_GSTIN ='",entity.BILLING_PARTY_GSTIN,
                        "' AND RECEIPT_PARTY_GSTIN ='",entity.RECEIPT_PARTY_GSTIN,
                        "' AND BILLING_PARTY_CITY ='",entity.BILLING_PARTY_CITY,
                        "' AND RECEIPT_PARTY_CITY ='",entity.RECEIPT_PARTY_CITY,
                        "' AND BILLING_PARTY_STATE_CODE ='",entity.BILLING_PARTY_STATE_CODE,
                        "' AND RECEIPT_PARTY_STATE_CODE ='",entity.RECEIPT_PARTY_STATE_CODE,
                        "' AND TIN_NUMBER ='",entity.TIN_NUMBER,
                        "' AND INVOICE_TYPE ='",entity.INVOICE_TYPE,
                        "' AND VALIDATION ='",entity.VALIDATION,
                        "' AND DESCRIPTION ='",entity.DESCRIPTION,
                        "' AND TYPE_OF_ERROR ='",entity.TYPE_OF_ERROR,
                        "' AND SUGGESTION ='",entity.SUGGESTION,
                        "' AND INVOICE_NO ='",entity.INVOICE_NO,
                        "' AND VOUCHER_RECEIPT_NO ='",entity.VOUCHER_RECEIPT_NO,
                        "') TBL Where IN_OUT_WARD ='",entity.IN_OUT_WARD, "'"
                    };
                    // Starting at index 3 and stepping by 2 escapes every entity value. It leaves
                    // tblName at index 1 and all SQL text untouched; for example, index 3 holds
                    // FILE_NO and index 5 holds ITEM_NO. Adding or removing a pair must keep this
                    // alternation. Null values become "".
                    for (int i = 3; i < values.Length; i += 2)
                        values[i] = EscapeSqlLiteral(Convert.ToString(values[i]));
                    query = String.Concat(values);
                    // The boolean return of TryInsertErrorRecord alone decides retval for this
                    // row.
                    if (TryInsertErrorRecord(query, ref webex))
                    {
                        retval = true;
                    }
                    else
                    {
                        retval = false;
                        // Message id 2900 is logged on both the false-return path and the
                        // exception path.
                        Util.AddLog(webex, StringHandling.GetString(2900));
                    }
                }
                catch (Exception ex)
                {
                    retval = false;
                    Util.AddLog(webex, StringHandling.GetString(2900));
                    Util.AddErrorLog(webex, ex.Message);
                }
                finally
                {
                    // Commit depends only on ErrorCode being "TDS", not on retval. A row that
                    // failed while ErrorCode stays "TDS" is still committed, with retval false.
                    // Any other code sets ErrorFlag, forces retval to false and rolls back.
                    if (webex.ErrorCode == "TDS")
                    {
                        if (StringHandling.UCase(providerName) == UIConstants.MYSQL)
                            mySqlTransaction.Commit();
                        else if (StringHandling.UCase(providerName) == UIConstants.MSSQL)
                            sqlTransaction.Commit();
                        else if (StringHandling.UCase(providerName) == UIConstants.ORACLE)
                            oracleTransaction.Commit();
                    }
                    else
                    {
                        webex.ErrorFlag = true;
                        retval = false;
                        if (StringHandling.UCase(providerName) == UIConstants.MYSQL)
                            mySqlTransaction.Rollback();
                        else if (StringHandling.UCase(providerName) == UIConstants.MSSQL)
                            sqlTransaction.Rollback();
                        else if (StringHandling.UCase(providerName) == UIConstants.ORACLE)
                            oracleTransaction.Rollback();
                    }
                    ((dynamic)logger).Close();
                    // The logger is closed through a dynamic call and nulled after every row,
                    // whether it succeeded or failed.
                    logger = null;
                }
            }

            // The grouped update pass runs only while ErrorCode is still "TDS" after all rows.
            if (webex.ErrorCode == "TDS")
            {
                try
                {
                    // NARRATION is in the grouping key but is not a format argument. Groups that
                    // differ only by NARRATION therefore run the same query.
                    var ListNew = objEntity.Cast<GST_PushCreditDebitNoteRegister>().GroupBy(po => new { po.FILE_NO, po.NARRATION, po.FROMDATE, po.TODATE, po.PUSHCODE }).ToList();
                    foreach (var group in ListNew)
                    {
                        DataSet dsoutput = new DataSet();
                        // The format arguments fill placeholders {0} to {4} in this order:
                        // tblName, FILE_NO, FROMDATE, TODATE, PUSHCODE.
                        string Finalquery = string.Format(Queries.GetTDSErrorquery(), tblName, group.Key.FILE_NO, group.Key.FROMDATE, group.Key.TODATE, group.Key.PUSHCODE);
                        if (TryFillAdapter(Finalquery))
                        {
                            ((dynamic)dataAdapter).Fill(dsoutput);
                            ((dynamic)logger).Close();
                            dsoutput.Tables[0].TableName = tblName;
                        }
                        // When TryFillAdapter returns false, dsoutput has no tables. Tables[0]
                        // then throws, and the catch logs message id 2301 with the exception text.
                        if (dsoutput.Tables[0] != null)
                        {
                            if (dsoutput.Tables[0].Rows.Count > 0)
                            {
                                List<string> lst = dsoutput.Tables[0].Rows.Cast<DataRow>().Select(s => Convert.ToString(s[UIConstants.VOUCHER_RECEIPT_NO])).ToList();
                                // Each value is escaped and the values are joined with ',' between
                                // them, so A1 and B2 give A1','B2. This string fills {1} of the
                                // update template and tblName fills {0}.
                                string cond = string.Join("','", lst.Select(EscapeSqlLiteral).ToArray());
                                query = string.Format(Queries.UpdateErrorExeptionquery(Queries.UpdatetblPChildquery), tblName, cond);
                                if (TryInsertErrorRecord(query, ref webex))
                                {
                                    retval = true;
                                }
                                else
                                {
                                    retval = false;
                                    Util.AddLog(webex, StringHandling.GetString(2301));
                                }
                            }
                        }
                    }
                }
                catch (Exception ex)
                {
                    retval = false;
                    Util.AddLog(webex, StringHandling.GetString(2301));
                    Util.AddErrorLog(webex, ex.Message);
                }
                finally
                {
                    // This finally runs once for the whole pass and follows the same ErrorCode
                    // rule, so all group updates are committed or rolled back together.
                    if (webex.ErrorCode == "TDS")
                    {
                        if (StringHandling.UCase(providerName) == UIConstants.MYSQL)
                            mySqlTransaction.Commit();
                        else if (StringHandling.UCase(providerName) == UIConstants.MSSQL)
                            sqlTransaction.Commit();
                        else if (StringHandling.UCase(providerName) == UIConstants.ORACLE)
                            oracleTransaction.Commit();
                    }
                    else
                    {
                        webex.ErrorFlag = true;
                        retval = false;
                        if (StringHandling.UCase(providerName) == UIConstants.MYSQL)
                            mySqlTransaction.Rollback();
                        else if (StringHandling.UCase(providerName) == UIConstants.MSSQL)
                            sqlTransaction.Rollback();
                        else if (StringHandling.UCase(providerName) == UIConstants.ORACLE)
                            oracleTransaction.Rollback();
                    }
                    ((dynamic)logger).Close();
                    logger = null;
                }
            }
            // After the second pass, retval holds the last group's update result. If no group
            // returned rows, retval keeps the value left by the loop.
            return retval;
        }
        #endregion
    }
}
