/*
 * Writes validation results back into the advance-adjustment staging tables for sales and for
 * purchases, then runs a report procedure for each company group and passes the identifiers it
 * returns to a flag-update procedure. Both public methods work in the same two phases. First comes
 * one UPDATE per entity, built as SQL text with EscapeSqlText and SqlNumber and handed to
 * TryInsertErrorRecord. Then comes one report call per group of entities with equal company
 * fields. After every record, and once after the grouping phase, a finally block commits or rolls
 * back the active provider's transaction according to webex's code, then disposes the shared
 * logger. The class's providerName, transaction, dataAdapter and logger fields carry state between
 * these steps.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using System.Data;
using System.Globalization;
using BrasatiaException;
using GSTUtility;
using MySql.Data.MySqlClient;
using GSTEntity;
using Oracle.ManagedDataAccess.Client;
using Microsoft.VisualBasic;
//
// CLASS HEADER for GST_StagingErrorList
// Class Decription:Its used to perform the all db interactivity operation of GST_StagingErrorList
//

namespace GSTDALC
{
    public partial class GST_StagingErrorList_DALC : BaseDALC
    {
        #region PushAdvanceAdjustmentSale

        /// <summary>
        /// Every entry of objEntity must be a GST_PushAdvanceAdjustmentMaster. Any other type
        /// throws InvalidCastException, which is caught and recorded in webex for that record. Each
        /// step overwrites the return value, so it reflects the last record or group processed. A
        /// finally block forces it to false whenever webex's code differs from EventLog_Val(3008).
        /// With an empty list neither loop body runs, and the value stays false.
        /// </summary>
        public bool DALC_updatestagingdataforAdvanceAdjustmentSale(string FormType, ref BrasatiaException.BrasatiaException webex, List<GSTEntity.EntityPChild> objEntity)
        {
            bool functionReturnValue = false;
            string query = "";

            // Commit or rollback happens in this loop's finally, once per record, so a record that
            // fails does not stop the loop from reaching the next one.
            for (int i = 0; i < objEntity.Count; i++)
            {
                try
                {
                    // The cast sits inside the try, so an entity of the wrong type fails only its
                    // own iteration.
                    GSTEntity.GST_PushAdvanceAdjustmentMaster _with1 = (GSTEntity.GST_PushAdvanceAdjustmentMaster)objEntity[i];

                    // Each non-empty date goes through changeDateFormat with the patterns
                    // "dd/mm/yyyy" and "yyy-mm-dd". A null or empty date becomes an empty string
                    // without that call. The entity is changed in place, so the caller's objects
                    // keep the converted text.
                    _with1.Adv_TDSDate_adv = !string.IsNullOrEmpty(_with1.Adv_TDSDate_adv) ? GlobalVariables.changeDateFormat(_with1.Adv_TDSDate_adv, "dd/mm/yyyy", "yyy-mm-dd") : "";
                    _with1.Adv_Date_adv = !string.IsNullOrEmpty(_with1.Adv_Date_adv) ? GlobalVariables.changeDateFormat(_with1.Adv_Date_adv, "dd/mm/yyyy", "yyy-mm-dd") : "";

                    // The converted TDS date, with its quotes doubled and wrapped in single
                    // quotes, becomes the argument of the conversion below.
                    string tdsDateLiteral = "'" + EscapeSqlText(_with1.Adv_TDSDate_adv) + "'";
                    // Picks the date conversion by provider name in upper case. ORACLE gets
                    // TO_DATE with 'RRRR-MM-DD', SQLSERVER gets CONVERT with style 103, and any
                    // other name gets CONVERT(..., DATETIME). For a date text d on SQL Server the
                    // result is CONVERT(datetime,'d',103).
                    string convertor = Strings.UCase(providerName) == "ORACLE" ? "TO_DATE(" + tdsDateLiteral + ",'RRRR-MM-DD')" : Strings.UCase(providerName) == "SQLSERVER" ? "CONVERT(datetime," + tdsDateLiteral + ",103)" : "CONVERT(" + tdsDateLiteral + ",DATETIME)";

                    // Text fields pass through EscapeSqlText and numeric fields through SqlNumber.
                    // A description such as O'Brien lands as O''Brien. A numeric field that is
                    // null or not a number throws FormatException before any statement runs, which
                    // sends this record to the catch below. The row to update is chosen by
                    // Record_Id.
                    query = string.Concat(new object[]
                    {
                        "UPDATE Stag_AdvanceAdjustment_Sale SET Error_Logged_On = ", convertor,
                        ", Adv_TDSDate = '", EscapeSqlText(_with1.Adv_TDSDate_adv),
                        "', Doc_Date = '", EscapeSqlText(_with1.Adv_Date_adv),
                        "', Doc_No = '", EscapeSqlText(_with1.Adv_Invnumber_docno_adv),
                        "', Doc_Value = ", SqlNumber(_with1.Adv_InvValue_Refdocuvalue_adv),
                        ", Adjusted_Amount = ", SqlNumber(_with1.Adv_Probablereceiptadjusted_adv),
                        ", Other_Amount = ", SqlNumber(_with1.Adv_Reareceiptadjusted_adv),
                        ", Cess_Amount = ", SqlNumber(_with1.CessAmtAdvAmt_adv),
                        ", Start_Index = ", SqlNumber(_with1.StartIndex),
                        ", Failed_Records = ", SqlNumber(_with1.NumberOfRecordFailed),
                        ", Company_Status = ", SqlNumber(_with1.Company_Status),
                        ", Error_Description = '", EscapeSqlText(_with1.ErrDesc_adv),
                        "' WHERE Record_Id = ", SqlNumber(_with1.Adv_Id_adv)
                    });

                    // The statement is handed to TryInsertErrorRecord; only its boolean answer
                    // decides this record's result.
                    if (TryInsertErrorRecord(query, ref webex))
                    {
                        functionReturnValue = true;
                    }
                    else
                    {
                        // A false answer marks webex with EventLog_Val(3016), and the finally then
                        // sees a code other than EventLog_Val(3008) unless ChangeFlagStatus leaves
                        // it unchanged.
                        functionReturnValue = false;
                        GlobalVariables.ChangeFlagStatus(webex, GlobalVariables.EventLog_Val(3016));
                    }
                }
                catch (Exception ex)
                {
                    // Any exception while converting, building or running this record's statement
                    // marks webex with EventLog_Val(3016) and appends the exception's message; the
                    // finally still runs afterwards.
                    functionReturnValue = false;
                    GlobalVariables.ChangeFlagStatus(webex, GlobalVariables.EventLog_Val(3016));
                    GlobalVariables.AddErrorMessage_to_webex(webex, ex.Message.ToString());
                }
                finally
                {
                    // Only webex's current code decides between commit and rollback. When it
                    // equals EventLog_Val(3008), the active provider's transaction is committed. A
                    // provider name outside the three cases commits nothing.
                    if (webex.webexerrcode == GlobalVariables.EventLog_Val(3008))
                    {
                        switch (Strings.UCase(providerName))
                        {
                            case "MYSQL":
                                {
                                    GlobalVariables.CommitTransaction(mySqlTransaction);
                                    break;
                                }
                            case "SQLSERVER":
                                {
                                    GlobalVariables.CommitTransaction(sqlTransaction);
                                    break;
                                }
                            case "ORACLE":
                                {
                                    GlobalVariables.CommitTransaction(oracleTransaction);
                                    break;
                                }
                        }
                    }
                    else
                    {
                        // Any other code sets the status to EventLog_Val(3024), forces the result
                        // to false and rolls back the provider's transaction; an unknown provider
                        // name rolls back nothing.
                        GlobalVariables.ChangeFlagStatus(webex, GlobalVariables.EventLog_Val(3024));
                        functionReturnValue = false;

                        switch (Strings.UCase(providerName))
                        {
                            case "MYSQL":
                                {
                                    GlobalVariables.RollbackTransaction(mySqlTransaction);
                                    break;
                                }
                            case "SQLSERVER":
                                {
                                    GlobalVariables.RollbackTransaction(sqlTransaction);
                                    break;
                                }
                            case "ORACLE":
                                {
                                    GlobalVariables.RollbackTransaction(oracleTransaction);
                                    break;
                                }
                            default:
                                {
                                    break;
                                }
                        }
                    }
                    // This runs on every path, including after a caught exception, so each record
                    // ends with the logger disposed and cleared.
                    logger.Dispose();
                    logger = null;
                }
            }

            // Second phase: the entities are grouped, and each group drives one report procedure
            // call and, when that call returns rows, one flag update.
            try
            {
                // Both branches give the same literal, so the same value reaches both procedures
                // and names the result table for every provider.
                string QueryAppId = Strings.UCase(providerName) == "ORACLE" ? "9999" : "9999";

                // The grouping keys are anonymous-type values that compare field by field.
                // Entities with equal company, GSTIN, option type, status and description share
                // one call, so three entities of which two match on all five fields give two
                // calls. Only GSTIN, option type, status and description are passed to the
                // procedure.
                foreach (var m in objEntity.GroupBy(entity =>
                {
                    var advance = (GSTEntity.GST_PushAdvanceAdjustmentMaster)entity;
                    // Each element is cast again here; a wrong type throws InvalidCastException,
                    // which the catch of this phase records.
                    return new { advance.Adv_Com_Returncomp, advance.Adv_GSTIN_Returncomp, advance.Stan_Tan_Compoptiontype, advance.Company_Status, advance.Description };
                }).ToList())
                {
                    DataSet ds = new DataSet();

                    // The procedure call is built as text under the same escaping rules as the
                    // UPDATE; its last argument is the fixed value 32 on the sale side.
                    string Query = string.Format("call report_Push_ADVANCEADJ_sale('{0}','{1}',{2},{3},'{4}',32);", QueryAppId, EscapeSqlText(m.Key.Adv_GSTIN_Returncomp), SqlNumber(m.Key.Stan_Tan_Compoptiontype), SqlNumber(m.Key.Company_Status), EscapeSqlText(m.Key.Description));

                    // When TryFillAdapter succeeds, the prepared dataAdapter fills ds and its
                    // first table is renamed.
                    if (TryFillAdapter(Query))
                    {
                        dataAdapter.Fill(ds);
                        logger.Dispose();
                        ds.Tables[0].TableName = QueryAppId;
                    }

                    // If TryFillAdapter returned false, ds has no tables, so reading Tables[0]
                    // throws IndexOutOfRangeException; the catch below records that as a failure
                    // and the remaining groups are skipped.
                    if (ds.Tables[0] != null)
                    {
                        if (ds.Tables[0].Rows.Count > 0)
                        {
                            var rowstuple = ds.Tables[0].Rows;
                            // Reads column index 1 of every returned row as text.
                            var LogNumbers = rowstuple.Cast<DataRow>().Select(x => x.ItemArray[1].ToString()).ToList();
                            // The values are joined with no separator: rows holding "A1" and "B2"
                            // give "A1B2", which goes as one quoted argument to the flag update.
                            string guids = string.Join("", LogNumbers);

                            // The flag update reuses query and TryInsertErrorRecord, so a failure
                            // here is recorded the same way as a failed record update.
                            query = string.Format("call update_Main_Staging_Flag_Sale('{0}','{1}');", QueryAppId, EscapeSqlText(guids));

                            if (TryInsertErrorRecord(query, ref webex))
                            {
                                functionReturnValue = true;
                            }
                            else
                            {
                                functionReturnValue = false;
                                GlobalVariables.ChangeFlagStatus(webex, GlobalVariables.EventLog_Val(3016));
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // An exception in any group ends the whole grouping phase; groups not yet reached
                // get no report call.
                functionReturnValue = false;
                GlobalVariables.ChangeFlagStatus(webex, GlobalVariables.EventLog_Val(3016));
                GlobalVariables.AddErrorMessage_to_webex(webex, ex.Message.ToString());
            }
            finally
            {
                // Runs once after all groups and applies the same commit-or-rollback rule as the
                // per-record finally, this time covering the flag updates.
                if (webex.webexerrcode == GlobalVariables.EventLog_Val(3008))
                {
                    switch (Strings.UCase(providerName))
                    {
                        case "MYSQL":
                            {
                                GlobalVariables.CommitTransaction(mySqlTransaction);
                                break;
                            }
                        case "SQLSERVER":
                            {
                                GlobalVariables.CommitTransaction(sqlTransaction);
                                break;
                            }
                        case "ORACLE":
                            {
                                GlobalVariables.CommitTransaction(oracleTransaction);
                                break;
                            }
                    }
                }
                else
                {
                    // A status other than EventLog_Val(3008), whether left by an earlier record or
                    // set in this phase, makes the whole method return false.
                    GlobalVariables.ChangeFlagStatus(webex, GlobalVariables.EventLog_Val(3024));
                    functionReturnValue = false;
                    switch (Strings.UCase(providerName))
                    {
                        case "MYSQL":
                            {
                                GlobalVariables.RollbackTransaction(mySqlTransaction);
                                break;
                            }
                        case "SQLSERVER":
                            {
                                GlobalVariables.RollbackTransaction(sqlTransaction);
                                break;
                            }
                        case "ORACLE":
                            {
                                GlobalVariables.RollbackTransaction(oracleTransaction);
                                break;
                            }
                        default:
                            {
                                break;
                            }
                    }
                }
                // The logger is disposed here once more, after the last per-record disposal.
                logger.Dispose();
                logger = null;
            }

            return functionReturnValue;
        }

        #endregion PushAdvanceAdjustmentSale

        #region PushAdvanceAdjustmentPurchase

        /// <summary>
        /// Same two phases as the sale method, for GST_PushAdvanceAdjustmentPurchaseMaster entities
        /// and Stag_AdvanceAdjustment_Purchase. Four date fields are converted, and the purchase
        /// procedures, with the fixed last argument 33, run in the second phase.
        /// </summary>
        public bool DALC_updatestagingdataforAdvanceAdjustmentPurchase(string FormType, ref BrasatiaException.BrasatiaException webex, List<GSTEntity.EntityPChild> objEntity)
        {
            bool functionReturnValue = false;
            string query = "";

            for (int i = 0; i < objEntity.Count; i++)
            {
                try
                {
                    GSTEntity.GST_PushAdvanceAdjustmentPurchaseMaster _with2 = (GSTEntity.GST_PushAdvanceAdjustmentPurchaseMaster)objEntity[i];
                    // Each of the four date fields is converted with the same patterns; empty or
                    // null ones become empty strings and the entity keeps the converted values.
                    _with2.Adv_Gstr1returnperiod_advpur = !string.IsNullOrEmpty(_with2.Adv_Gstr1returnperiod_advpur) ? GlobalVariables.changeDateFormat(_with2.Adv_Gstr1returnperiod_advpur, "dd/mm/yyyy", "yyy-mm-dd") : "";
                    _with2.CNDN_DOCDATE_adv = !string.IsNullOrEmpty(_with2.CNDN_DOCDATE_adv) ? GlobalVariables.changeDateFormat(_with2.CNDN_DOCDATE_adv, "dd/mm/yyyy", "yyy-mm-dd") : "";
                    _with2.InvDocDate_adv = !string.IsNullOrEmpty(_with2.InvDocDate_adv) ? GlobalVariables.changeDateFormat(_with2.InvDocDate_adv, "dd/mm/yyyy", "yyy-mm-dd") : "";
                    _with2.Invdocdateperiod_adv = !string.IsNullOrEmpty(_with2.Invdocdateperiod_adv) ? GlobalVariables.changeDateFormat(_with2.Invdocdateperiod_adv, "dd/mm/yyyy", "yyy-mm-dd") : "";

                    // Here CNDN_DOCDATE_adv, not a TDS date, feeds the conversion stored in
                    // Error_Logged_On.
                    string cndnDateLiteral = "'" + EscapeSqlText(_with2.CNDN_DOCDATE_adv) + "'";
                    string convertor = Strings.UCase(providerName) == "ORACLE" ? "TO_DATE(" + cndnDateLiteral + ",'RRRR-MM-DD')" : Strings.UCase(providerName) == "SQLSERVER" ? "CONVERT(datetime," + cndnDateLiteral + ",103)" : "CONVERT(" + cndnDateLiteral + ",DATETIME)";

                    // The same escaping rules apply as on the sale side; the row is picked by
                    // Record_Id taken from Adv_ID_pur_adv, and Other_Amount takes
                    // Adv_Interstate_reg_Compoptionflag_adv.
                    query = string.Concat(new object[]
                    {
                        "UPDATE Stag_AdvanceAdjustment_Purchase SET Error_Logged_On = ", convertor,
                        ", Return_Period = '", EscapeSqlText(_with2.Adv_Gstr1returnperiod_advpur),
                        "', Supplier_Id = '", EscapeSqlText(_with2.Adv_CUSTVENDGSTN_Supplierid_adv),
                        "', Doc_Period = '", EscapeSqlText(_with2.Invdocdateperiod_adv),
                        "', CNDN_Doc_Date = '", EscapeSqlText(_with2.CNDN_DOCDATE_adv),
                        "', Doc_Date = '", EscapeSqlText(_with2.InvDocDate_adv),
                        "', Doc_No = '", EscapeSqlText(_with2.Adv_Invnumber_Docno_adv),
                        "', Doc_Value = ", SqlNumber(_with2.Adv_InvAmt_Docvalue_adv),
                        ", Adjusted_Amount = ", SqlNumber(_with2.Adv_Probable_tax_pay_adj_adv),
                        ", Other_Amount = ", SqlNumber(_with2.Adv_Interstate_reg_Compoptionflag_adv),
                        ", Cess_Amount = ", SqlNumber(_with2.CessAmtAdvAmt_advpur),
                        ", Start_Index = ", SqlNumber(_with2.StartIndex),
                        ", Failed_Records = ", SqlNumber(_with2.NumberOfRecordFailed),
                        ", Company_Status = ", SqlNumber(_with2.Company_Status),
                        ", Error_Description = '", EscapeSqlText(_with2.ErrDesc_Advpur),
                        "' WHERE Record_Id = ", SqlNumber(_with2.Adv_ID_pur_adv)
                    });

                    if (TryInsertErrorRecord(query, ref webex))
                    {
                        functionReturnValue = true;
                    }
                    else
                    {
                        functionReturnValue = false;
                        GlobalVariables.ChangeFlagStatus(webex, GlobalVariables.EventLog_Val(3016));
                    }
                }
                catch (Exception ex)
                {
                    functionReturnValue = false;
                    GlobalVariables.ChangeFlagStatus(webex, GlobalVariables.EventLog_Val(3016));
                    GlobalVariables.AddErrorMessage_to_webex(webex, ex.Message.ToString());
                }
                finally
                {
                    if (webex.webexerrcode == GlobalVariables.EventLog_Val(3008))
                    {
                        switch (Strings.UCase(providerName))
                        {
                            case "MYSQL":
                                {
                                    GlobalVariables.CommitTransaction(mySqlTransaction);
                                    break;
                                }
                            case "SQLSERVER":
                                {
                                    GlobalVariables.CommitTransaction(sqlTransaction);
                                    break;
                                }
                            case "ORACLE":
                                {
                                    GlobalVariables.CommitTransaction(oracleTransaction);
                                    break;
                                }
                        }
                    }
                    else
                    {
                        GlobalVariables.ChangeFlagStatus(webex, GlobalVariables.EventLog_Val(3024));
                        functionReturnValue = false;

                        switch (Strings.UCase(providerName))
                        {
                            case "MYSQL":
                                {
                                    GlobalVariables.RollbackTransaction(mySqlTransaction);
                                    break;
                                }
                            case "SQLSERVER":
                                {
                                    GlobalVariables.RollbackTransaction(sqlTransaction);
                                    break;
                                }
                            case "ORACLE":
                                {
                                    GlobalVariables.RollbackTransaction(oracleTransaction);
                                    break;
                                }
                            default:
                                {
                                    break;
                                }
                        }
                    }
                    logger.Dispose();
                    logger = null;
                }
            }

            try
            {
                string QueryAppId = Strings.UCase(providerName) == "ORACLE" ? "9999" : "9999";

                foreach (var m in objEntity.GroupBy(entity =>
                {
                    var advance = (GSTEntity.GST_PushAdvanceAdjustmentPurchaseMaster)entity;
                    // The purchase grouping key uses the Payguid company and GSTIN fields where
                    // the sale side uses its Returncomp fields.
                    return new { advance.Adv_Com_Payguid_pur, advance.Adv_GSTIN_Payguid_pur, advance.Stan_Tan_Compoptiontype, advance.Company_Status, advance.Description };
                }).ToList())
                {
                    DataSet ds = new DataSet();

                    // Only the procedure name, the GSTIN field and the fixed last argument differ
                    // from the sale-side call.
                    string Query = string.Format("call report_Push_ADVANCEADJ_purchange('{0}','{1}',{2},{3},'{4}',33);", QueryAppId, EscapeSqlText(m.Key.Adv_GSTIN_Payguid_pur), SqlNumber(m.Key.Stan_Tan_Compoptiontype), SqlNumber(m.Key.Company_Status), EscapeSqlText(m.Key.Description));

                    if (TryFillAdapter(Query))
                    {
                        dataAdapter.Fill(ds);
                        logger.Dispose();
                        ds.Tables[0].TableName = QueryAppId;
                    }

                    if (ds.Tables[0] != null)
                    {
                        if (ds.Tables[0].Rows.Count > 0)
                        {
                            var rowstuple = ds.Tables[0].Rows;
                            // As on the sale side, column index 1 of every row is taken as text
                            // and joined without a separator.
                            var LogNumbers = rowstuple.Cast<DataRow>().Select(x => x.ItemArray[1].ToString()).ToList();
                            string guids = string.Join("", LogNumbers);

                            // The joined identifiers go to update_Main_Staging_Flag_purchase
                            // instead of the sale procedure.
                            query = string.Format("call update_Main_Staging_Flag_purchase('{0}','{1}');", QueryAppId, EscapeSqlText(guids));

                            if (TryInsertErrorRecord(query, ref webex))
                            {
                                functionReturnValue = true;
                            }
                            else
                            {
                                functionReturnValue = false;
                                GlobalVariables.ChangeFlagStatus(webex, GlobalVariables.EventLog_Val(3016));
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                functionReturnValue = false;
                GlobalVariables.ChangeFlagStatus(webex, GlobalVariables.EventLog_Val(3016));
                GlobalVariables.AddErrorMessage_to_webex(webex, ex.Message.ToString());
            }
            finally
            {
                if (webex.webexerrcode == GlobalVariables.EventLog_Val(3008))
                {
                    switch (Strings.UCase(providerName))
                    {
                        case "MYSQL":
                            {
                                GlobalVariables.CommitTransaction(mySqlTransaction);
                                break;
                            }
                        case "SQLSERVER":
                            {
                                GlobalVariables.CommitTransaction(sqlTransaction);
                                break;
                            }
                        case "ORACLE":
                            {
                                GlobalVariables.CommitTransaction(oracleTransaction);
                                break;
                            }
                    }
                }
                else
                {
                    GlobalVariables.ChangeFlagStatus(webex, GlobalVariables.EventLog_Val(3024));
                    functionReturnValue = false;
                    switch (Strings.UCase(providerName))
                    {
                        case "MYSQL":
                            {
                                GlobalVariables.RollbackTransaction(mySqlTransaction);
                                break;
                            }
                        case "SQLSERVER":
                            {
                                GlobalVariables.RollbackTransaction(sqlTransaction);
                                break;
                            }
                        case "ORACLE":
                            {
                                GlobalVariables.RollbackTransaction(oracleTransaction);
                                break;
                            }
                        default:
                            {
                                break;
                            }
                    }
                }
                logger.Dispose();
                logger = null;
            }

            return functionReturnValue;
        }

        #endregion PushAdvanceAdjustmentPurchase

        /// <summary>
        /// Doubles every single quote so the value can sit between quotes in the SQL text, turning
        /// O'Brien into O''Brien. Convert.ToString turns null into an empty string, so a null field
        /// is written as ''.
        /// </summary>
        private static string EscapeSqlText(object value)
        {
            return Convert.ToString(value).Replace("'", "''");
        }

        /// <summary>
        /// Renders a value as a SQL numeric literal: a bool becomes 1 or 0, and anything else is
        /// turned into invariant text, parsed as a decimal and printed back in invariant form.
        /// </summary>
        private static string SqlNumber(object value)
        {
            if (value is bool)
            {
                return (bool)value ? "1" : "0";
            }
            // NumberStyles.Float accepts a sign, a decimal point and an exponent, but no thousands
            // separator. A double 0.00001, whose text is 1E-05, is therefore written as 0.00001,
            // and a decimal keeps its scale, so 12.50m stays 12.50. Null becomes empty text, and
            // empty or non-numeric text throws FormatException to the caller.
            return decimal.Parse(Convert.ToString(value, CultureInfo.InvariantCulture), NumberStyles.Float, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture);
        }
    }
}
