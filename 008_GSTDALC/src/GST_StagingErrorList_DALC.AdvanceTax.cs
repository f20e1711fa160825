/*
 * Writes advance-tax sale and purchase records into staging error tables inside the transaction
 * that the base class holds for the configured provider, then runs follow-up updates for each
 * invoice group. Each public method sends every record to TryInsertErrorRecord as a concatenated
 * name/value string. It then groups the records by invoice, GSTIN and bill/dispatch keys and
 * issues UPDATE statements whose literals go through EscapeStagingLiteral. Whether
 * mySqlTransaction, sqlTransaction or oracleTransaction is committed or rolled back depends on
 * GSTUtil.clsas(webex) compared with "1100" and on the provider string from GSTUtil.lasldks. The
 * shared logger is closed and cleared after each of those decisions.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using Microsoft.VisualBasic.CompilerServices;
using GSTEntity;
using WebtelException;
using System.Data.SqlClient;
using MySql.Data.MySqlClient;
using WebGSTUtil;
using GSTUtility;

namespace GSTDALC
{
    public partial class GST_StagingErrorList_DALC : BaseDALC
    {
        /// <summary>
        /// Runs in three stages: the insert loop, one commit-or-rollback, then the grouped
        /// no_modify updates and a second commit-or-rollback. webex is passed by reference, so the
        /// caller sees the last value any stage assigned. FormType is not read.
        /// </summary>
        public bool DALC_updatestagingdataforAdvanceTaxSale(string FormType, ref WebtelException.WebtelException webex, List<EntityPChild> objEntity)
        {
            // Every insert and update outcome reassigns this flag, so it holds the latest result.
            // The return value also takes in the rollback branches, which force it to 1.
            int ErrFlag = 0;
            string sqlCommand = "";
            for (int i = 0; i < objEntity.Count; i++)
            {
                try
                {
                    // The `as` cast yields null for an element of any other EntityPChild type. The
                    // next line then throws, and the catch below marks that element as failed
                    // while the loop goes on to the next one.
                    GST_PushAdvanceTaxRegister objEntity1 = objEntity[i] as GST_PushAdvanceTaxRegister;
                    // VB CompareString treats null and "" as equal, so both become "". Otherwise
                    // single quotes are swapped for backticks, for example "a'b" becomes "a`b".
                    // Only these five fields are cleaned; the other values go into the command as
                    // they are.
                    objEntity1.txpcode = (Operators.CompareString(objEntity1.txpcode, null, false) == 0 ? "" : objEntity1.txpcode.Replace("'", "`"));
                    objEntity1.rknrefno = (Operators.CompareString(objEntity1.rknrefno, null, false) == 0 ? "" : objEntity1.rknrefno.Replace("'", "`"));
                    objEntity1.ipaddress = (Operators.CompareString(objEntity1.ipaddress, null, false) == 0 ? "" : objEntity1.ipaddress.Replace("'", "`"));
                    objEntity1.exportccountry = (Operators.CompareString(objEntity1.exportccountry, null, false) == 0 ? "" : objEntity1.exportccountry.Replace("'", "`"));
                    objEntity1.isd = (Operators.CompareString(objEntity1.isd, null, false) == 0 ? "" : objEntity1.isd.Replace("'", "`"));
                    string serverManagerCondition;
                    // Gives "1" when the provider string is "SQL", "2" when it is "Oracle", and
                    // "3" for any other value, MySQL included.
                    serverManagerCondition = (Operators.CompareString(GSTUtil.lasldks(GSTUtil.AssignVariables(providerName)), "SQL", false) == 0 ? "1" : (Operators.CompareString(GSTUtil.lasldks(GSTUtil.AssignVariables(providerName)), "Oracle", false) == 0 ? "2" : "3"));
                    // The pairs are joined with no separators, for example
                    // "conntype3v_rknError..." for a MySQL provider. string.Concat writes null
                    // members as empty text, so a null field simply leaves its value out after its
                    // name.
                    sqlCommand = string.Concat(new object[] {
                        "conntype",
                        serverManagerCondition,
                        "v_rknError",
                        objEntity1.rknError,
                        "v_errCode",
                        objEntity1.errCode,
                        "v_risp18",
                        objEntity1.risp18,
                        "v_invdt",
                        objEntity1.invdt,
                        "v_ProcessFlag",
                        objEntity1.ProcessFlag,
                        "v_mgstin",
                        objEntity1.erp_gstin,
                        "v_mCompname",
                        objEntity1.compname,
                        "v_mbranch",
                        objEntity1.branch,
                        "v_txpcode",
                        objEntity1.txpcode,
                        "v_rknrefno",
                        objEntity1.rknrefno,
                        "v_rid",
                        objEntity1.rid,
                        "v_ipaddress",
                        objEntity1.ipaddress,
                        "v_srcGSTIN",
                        objEntity1.srcGSTIN,
                        "v_invno",
                        objEntity1.invno,
                        "v_irn_num",
                        objEntity1.irn_num,
                        "v_invsrname",
                        objEntity1.invsrname,
                        "v_invval",
                        objEntity1.invval,
                        "v_exportccountry",
                        objEntity1.exportccountry,
                        "v_expref",
                        objEntity1.expref,
                        "v_irnno",
                        objEntity1.irnno,
                        "v_irndt",
                        objEntity1.irndt,
                        "v_irnstat",
                        objEntity1.irnstat,
                        "v_transID",
                        objEntity1.transID,
                        "v_doctype",
                        objEntity1.doctype,
                        "v_isd",
                        objEntity1.isd,
                        "v_autobillto",
                        objEntity1.autobillto,
                        "v_autodispatchfr",
                        objEntity1.autodispatchfr
                    });

                    // The bool result only sets ErrFlag. Because a later success sets it back to
                    // 0, a failure earlier in the loop is remembered only through webex.
                    if (TryInsertErrorRecord(sqlCommand, ref webex))
                    {
                        ErrFlag = 0;
                    }
                    else
                    {
                        ErrFlag = 1;
                        // Replacing webex here means the clsas check after the loop reads this
                        // 1009 object, not whatever TryInsertErrorRecord left behind.
                        webex = new WebtelException.WebtelException(1009, System.Reflection.MethodBase.GetCurrentMethod(), "ERROR", "");
                    }
                }
                catch (Exception ex)
                {
                    // The exception is logged and swallowed so that the remaining elements are
                    // still attempted.
                    ErrFlag = 1;
                    webex = new WebtelException.WebtelException(1009, System.Reflection.MethodBase.GetCurrentMethod(), "ERROR", "");
                    base.LogException(webex, ex.ToString());
                }
            }
            // The commit-or-rollback decision rests on webex alone, not on ErrFlag. If the
            // provider string matches none of the three connection types, neither a commit nor a
            // rollback is made.
            if (Microsoft.VisualBasic.CompilerServices.Operators.CompareString(GSTUtil.clsas(webex), Convert.ToString(1100), false) == 0)
            {
                if (Operators.CompareString(GSTUtil.lasldks(GSTUtil.AssignVariables(providerName)), Convert.ToString(ConnectionType.MySQL), false) == 0)
                {
                    ObjDalHelper.CommitTransaction(mySqlTransaction);
                }
                else if (Operators.CompareString(GSTUtil.lasldks(GSTUtil.AssignVariables(providerName)), Convert.ToString(ConnectionType.SQL), false) == 0)
                {
                    ObjDalHelper.CommitTransaction(sqlTransaction);
                }
                else if (Operators.CompareString(GSTUtil.lasldks(GSTUtil.AssignVariables(providerName)), Convert.ToString(ConnectionType.Oracle), false) == 0)
                {
                    ObjDalHelper.CommitTransaction(oracleTransaction);
                }
            }
            else
            {
                // On this path webex is replaced by a 405 object and the result is forced to
                // failure before the matching transaction is rolled back.
                webex = new WebtelException.WebtelException(405);
                ErrFlag = 1;
                if (Operators.CompareString(GSTUtil.lasldks(GSTUtil.AssignVariables(providerName)), Convert.ToString(ConnectionType.MySQL), false) == 0)
                {
                    ObjDalHelper.RollBackTransaction(mySqlTransaction);
                }
                else if (Operators.CompareString(GSTUtil.lasldks(GSTUtil.AssignVariables(providerName)), Convert.ToString(ConnectionType.SQL), false) == 0)
                {
                    ObjDalHelper.RollBackTransaction(sqlTransaction);
                }
                else if (Operators.CompareString(GSTUtil.lasldks(GSTUtil.AssignVariables(providerName)), Convert.ToString(ConnectionType.Oracle), false) == 0)
                {
                    ObjDalHelper.RollBackTransaction(oracleTransaction);
                }
            }
            ((dynamic)logger).Close();
            // The logger is cleared after each transaction decision, here and in the finally block
            // below.
            logger = null;
            try
            {
                string getFTPPath;

                getFTPPath = "";
                // The group key includes autoorganisationId, but the UPDATE below does not filter
                // on it. Groups that differ only in that field therefore issue the same statement.
                var objEntityGroup = objEntity.Cast<GST_PushAdvanceTaxRegister>().GroupBy(p => new {
                    p.invno,
                    p.erp_gstin,
                    p.autobill,
                    p.autodispatch,
                    p.autoorganisationId
                }).ToList();
                // Unlike the insert loop, this loop stops at the first failed update, so later
                // groups are not touched.
                foreach (var objgrp in objEntityGroup)
                {
                    // getFTPPath is never reassigned, so no_modify is written from the same
                    // literal for every group. Only rows with a non-empty taxcode and the exact
                    // errorFrom text given here are affected.
                    sqlCommand = string.Format("update gst_stagingerrorlist set no_modify='{0}' where invno='{1}' and autobill='{2}' and autodispatch='{3}' and gstin='{4}' and taxcode!='' and errorFrom='AdvanteTaxSale'", EscapeStagingLiteral(getFTPPath), EscapeStagingLiteral(objgrp.Key.invno), EscapeStagingLiteral(Convert.ToString(objgrp.Key.autobill)), EscapeStagingLiteral(Convert.ToString(objgrp.Key.autodispatch)), EscapeStagingLiteral(objgrp.Key.erp_gstin));

                    if (TryInsertErrorRecord(sqlCommand, ref webex))
                    {
                        ErrFlag = 0;
                    }
                    else
                    {
                        ErrFlag = 1;
                        webex = new WebtelException.WebtelException(1009, System.Reflection.MethodBase.GetCurrentMethod(), "ERROR", "");
                        break;
                    }
                }
            }
            catch (Exception ex)
            {
                ErrFlag = 1;
                webex = new WebtelException.WebtelException(1009, System.Reflection.MethodBase.GetCurrentMethod(), "ERROR", "");
                base.LogException(webex, ex.ToString());
            }
            finally
            {
                // Repeats the commit-or-rollback rule for the update stage. It runs even when the
                // try block threw, so a caught exception that replaced webex leads to this
                // decision as well.
                if (Operators.CompareString(GSTUtil.clsas(webex), Convert.ToString(1100), false) == 0)
                {
                    if (Operators.CompareString(GSTUtil.lasldks(GSTUtil.AssignVariables(providerName)), Convert.ToString(ConnectionType.MySQL), false) == 0)
                    {
                        ObjDalHelper.CommitTransaction(mySqlTransaction);
                    }
                    else if (Operators.CompareString(GSTUtil.lasldks(GSTUtil.AssignVariables(providerName)), Convert.ToString(ConnectionType.SQL), false) == 0)
                    {
                        ObjDalHelper.CommitTransaction(sqlTransaction);
                    }
                    else if (Operators.CompareString(GSTUtil.lasldks(GSTUtil.AssignVariables(providerName)), Convert.ToString(ConnectionType.Oracle), false) == 0)
                    {
                        ObjDalHelper.CommitTransaction(oracleTransaction);
                    }
                }
                else
                {
                    webex = new WebtelException.WebtelException(405);
                    ErrFlag = 1;
                    if (Operators.CompareString(GSTUtil.lasldks(GSTUtil.AssignVariables(providerName)), Convert.ToString(ConnectionType.MySQL), false) == 0)
                    {
                        ObjDalHelper.RollBackTransaction(mySqlTransaction);
                    }
                    else if (Operators.CompareString(GSTUtil.lasldks(GSTUtil.AssignVariables(providerName)), Convert.ToString(ConnectionType.SQL), false) == 0)
                    {
                        ObjDalHelper.RollBackTransaction(sqlTransaction);
                    }
                    else if (Operators.CompareString(GSTUtil.lasldks(GSTUtil.AssignVariables(providerName)), Convert.ToString(ConnectionType.Oracle), false) == 0)
                    {
                        ObjDalHelper.RollBackTransaction(oracleTransaction);
                    }
                }
                ((dynamic)logger).Close();
                logger = null;
            }
            // True only when the last assignment to ErrFlag, including the forced 1 in either
            // rollback branch, left it at 0.
            return ErrFlag == 0;
        }

        /// <summary>
        /// Same shape as the sale method, but the commit-or-rollback runs in each record's finally
        /// block, so each insert is settled on its own. The update stage writes the joined rule
        /// numbers into gst_importregister_flat. FormType is not read.
        /// </summary>
        public bool DALC_updatestagingdataforAdvanceTaxPurchase(string FormType, ref WebtelException.WebtelException webex, List<EntityPChild> objEntity)
        {
            int ErrFlag = 0;
            string sqlCommand = "";
            // A fresh DataSet is made for each group in the update stage, so the tables from one
            // group's lookup never carry over to the next.
            DataSet ds;
            for (int i = 0; i < objEntity.Count; i++)
            {
                try
                {
                    // A non-matching element type gives null here, and the catch treats it as a
                    // failed record, as in the sale method.
                    GST_PushAdvanceTaxRegisterPurchase objEntity1 = objEntity[i] as GST_PushAdvanceTaxRegisterPurchase;
                    // Null or empty becomes "", and quotes become backticks. Here hsnsc and
                    // expiryAdva are cleaned in place of exportccountry and isd.
                    objEntity1.txpcode = (Operators.CompareString(objEntity1.txpcode, null, false) == 0 ? "" : objEntity1.txpcode.Replace("'", "`"));
                    objEntity1.rknrefno = (Operators.CompareString(objEntity1.rknrefno, null, false) == 0 ? "" : objEntity1.rknrefno.Replace("'", "`"));
                    objEntity1.ipaddress = (Operators.CompareString(objEntity1.ipaddress, null, false) == 0 ? "" : objEntity1.ipaddress.Replace("'", "`"));
                    objEntity1.hsnsc = (Operators.CompareString(objEntity1.hsnsc, null, false) == 0 ? "" : objEntity1.hsnsc.Replace("'", "`"));
                    objEntity1.expiryAdva = (Operators.CompareString(objEntity1.expiryAdva, null, false) == 0 ? "" : objEntity1.expiryAdva.Replace("'", "`"));
                    // The provider code is worked out inline, with the same mapping as in the sale
                    // method: "SQL" gives "1", "Oracle" gives "2", anything else gives "3". Unlike
                    // the sale list, this list adds ledname, hsnsc, expiryAdva and
                    // autoorganisationId, and leaves out the export, IRN status, transID and isd
                    // fields.
                    sqlCommand = string.Concat(new object[] {
                        "conntype",
                        (Operators.CompareString(GSTUtil.lasldks(GSTUtil.AssignVariables(providerName)), "SQL", false) == 0 ? "1" : (Operators.CompareString(GSTUtil.lasldks(GSTUtil.AssignVariables(providerName)), "Oracle", false) == 0 ? "2" : "3")),
                        "v_rknError",
                        objEntity1.rknError,
                        "v_errCode",
                        objEntity1.errCode,
                        "v_risp18",
                        objEntity1.risp18,
                        "v_invdt",
                        objEntity1.invdt,
                        "v_ProcessFlag",
                        objEntity1.ProcessFlag,
                        "v_mgstin",
                        objEntity1.erp_gstin,
                        "v_mCompname",
                        objEntity1.compname,
                        "v_mbranch",
                        objEntity1.branch,
                        "v_txpcode",
                        objEntity1.txpcode,
                        "v_rknrefno",
                        objEntity1.rknrefno,
                        "v_rid",
                        objEntity1.rid,
                        "v_ipaddress",
                        objEntity1.ipaddress,
                        "v_srcGSTIN",
                        objEntity1.srcGSTIN,
                        "v_ledname",
                        objEntity1.ledname,
                        "v_invno",
                        objEntity1.invno,
                        "v_invsrname",
                        objEntity1.invsrname,
                        "v_invval",
                        objEntity1.invval,
                        "v_hsnsc",
                        objEntity1.hsnsc,
                        "v_expiryAdva",
                        objEntity1.expiryAdva,
                        "v_irnno",
                        objEntity1.irnno,
                        "v_irndt",
                        objEntity1.irndt,
                        "v_doctype",
                        objEntity1.doctype,
                        "v_autobillto",
                        objEntity1.autobillto,
                        "v_autodispatchfr",
                        objEntity1.autodispatchfr,
                        "v_autoorganisationId",
                        objEntity1.autoorganisationId
                    });

                    if (TryInsertErrorRecord(sqlCommand, ref webex))
                    {
                        ErrFlag = 0;
                    }
                    else
                    {
                        ErrFlag = 1;
                        webex = new WebtelException.WebtelException(1009, System.Reflection.MethodBase.GetCurrentMethod(), "ERROR", "");
                    }
                }
                catch (Exception ex)
                {
                    ErrFlag = 1;
                    webex = new WebtelException.WebtelException(1009, System.Reflection.MethodBase.GetCurrentMethod(), "ERROR", "");
                    base.LogException(webex, ex.ToString());
                }
                finally
                {
                    // Runs after every element, whether it succeeded or failed, so one bad record
                    // rolls back only the work that had not yet been committed at that point.
                    if (Operators.CompareString(GSTUtil.clsas(webex), Convert.ToString(1100), false) == 0)
                    {
                        if (Operators.CompareString(GSTUtil.lasldks(GSTUtil.AssignVariables(providerName)), Convert.ToString(ConnectionType.MySQL), false) == 0)
                        {
                            ObjDalHelper.CommitTransaction(mySqlTransaction);
                        }
                        else if (Operators.CompareString(GSTUtil.lasldks(GSTUtil.AssignVariables(providerName)), Convert.ToString(ConnectionType.SQL), false) == 0)
                        {
                            ObjDalHelper.CommitTransaction(sqlTransaction);
                        }
                        else if (Operators.CompareString(GSTUtil.lasldks(GSTUtil.AssignVariables(providerName)), Convert.ToString(ConnectionType.Oracle), false) == 0)
                        {
                            ObjDalHelper.CommitTransaction(oracleTransaction);
                        }
                    }
                    else
                    {
                        // A rollback replaces webex with 405. Later iterations then start with
                        // that value unless TryInsertErrorRecord assigns a new one through its ref
                        // argument.
                        webex = new WebtelException.WebtelException(405);
                        ErrFlag = 1;
                        if (Operators.CompareString(GSTUtil.lasldks(GSTUtil.AssignVariables(providerName)), Convert.ToString(ConnectionType.MySQL), false) == 0)
                        {
                            ObjDalHelper.RollBackTransaction(mySqlTransaction);
                        }
                        else if (Operators.CompareString(GSTUtil.lasldks(GSTUtil.AssignVariables(providerName)), Convert.ToString(ConnectionType.SQL), false) == 0)
                        {
                            ObjDalHelper.RollBackTransaction(sqlTransaction);
                        }
                        else if (Operators.CompareString(GSTUtil.lasldks(GSTUtil.AssignVariables(providerName)), Convert.ToString(ConnectionType.Oracle), false) == 0)
                        {
                            ObjDalHelper.RollBackTransaction(oracleTransaction);
                        }
                    }
                    ((dynamic)logger).Close();
                    // The logger is closed and cleared after each record. Any stage that uses it
                    // afterwards depends on it having been set up again.
                    logger = null;
                }
            }
            try
            {
                // mulErrCode is only read right after it is reassigned from a non-empty row set,
                // so a value from one group is never written to another.
                string mulErrCode = "";
                // These are the same five grouping keys as in the sale method. The SELECT and
                // UPDATE below again leave out autoorganisationId.
                var objEntityGroup = objEntity.Cast<GST_PushAdvanceTaxRegisterPurchase>().GroupBy(p => new { p.invno, p.erp_gstin, p.autobill, p.autodispatch, p.autoorganisationId }).ToList();

                foreach (var objgrp in objEntityGroup)
                {
                    ds = new DataSet();
                    // The lookup is ordered by ruleNo and returns every matching rule, so the list
                    // joined below holds all codes for the group.
                    string selectQuery = string.Format("select ruleNo from gst_validation_uie where invno = '{0}' and autobill = '{1}' and autodispatch = '{2}' and gstin = '{3}' order by ruleNo", EscapeStagingLiteral(objgrp.Key.invno), EscapeStagingLiteral(Convert.ToString(objgrp.Key.autobill)), EscapeStagingLiteral(Convert.ToString(objgrp.Key.autodispatch)), EscapeStagingLiteral(objgrp.Key.erp_gstin));
                    // Only a successful preparation fills ds. Otherwise ds has no tables.
                    if (TryFillAdapter(selectQuery))
                    {
                        ((dynamic)dataAdapter).Fill(ds);
                        ((dynamic)logger).Close();
                        // The table is renamed only on the fill path. The code after this reads it
                        // by index, not by name.
                        ds.Tables[0].TableName = "gst_validation_uie";
                    }
                    if (ds.Tables[0] != null)
                    {
                        // A group with no matching rules writes nothing to
                        // gst_importregister_flat.
                        if (ds.Tables[0].Rows.Count > 0)
                        {
                            List<string> ruleList = ds.Tables[0].Select().Select(r => Convert.ToString(r["ruleNo"])).ToList();
                            // Example: rules 3, 7 and 12 come back in that order and are joined to
                            // "3,7,12".
                            mulErrCode = string.Join(",", ruleList.ToArray());
                            // That list is stored as "3,7,12:M" together with the database's
                            // current timestamp. current_timestamp() with parentheses is written
                            // in MySQL syntax, whatever the provider.
                            sqlCommand = string.Format("update gst_importregister_flat set erpErrorCode = '{0}:M',ERPSyncTime = current_timestamp() where invno = '{1}' and autobill = '{2}' and autodispatch = '{3}' and gstin = '{4}'", EscapeStagingLiteral(mulErrCode), EscapeStagingLiteral(objgrp.Key.invno), EscapeStagingLiteral(Convert.ToString(objgrp.Key.autobill)), EscapeStagingLiteral(Convert.ToString(objgrp.Key.autodispatch)), EscapeStagingLiteral(objgrp.Key.erp_gstin));
                            // Failures here do not break the loop, so every group is still
                            // attempted. ErrFlag ends up showing the last group's result.
                            if (TryInsertErrorRecord(sqlCommand, ref webex))
                            {
                                ErrFlag = 0;
                            }
                            else
                            {
                                ErrFlag = 1;
                                webex = new WebtelException.WebtelException(1009, System.Reflection.MethodBase.GetCurrentMethod(), "ERROR", "");
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrFlag = 1;
                webex = new WebtelException.WebtelException(1009, System.Reflection.MethodBase.GetCurrentMethod(), "ERROR", "");
                base.LogException(webex, ex.ToString());
            }
            finally
            {
                // The final settlement covers the rule-code updates. It relies on webex, which may
                // still hold a 405 or 1009 object from the insert stage.
                if (Operators.CompareString(GSTUtil.clsas(webex), Convert.ToString(1100), false) == 0)
                {
                    if (Operators.CompareString(GSTUtil.lasldks(GSTUtil.AssignVariables(providerName)), Convert.ToString(ConnectionType.MySQL), false) == 0)
                    {
                        ObjDalHelper.CommitTransaction(mySqlTransaction);
                    }
                    else if (Operators.CompareString(GSTUtil.lasldks(GSTUtil.AssignVariables(providerName)), Convert.ToString(ConnectionType.SQL), false) == 0)
                    {
                        ObjDalHelper.CommitTransaction(sqlTransaction);
                    }
                    else if (Operators.CompareString(GSTUtil.lasldks(GSTUtil.AssignVariables(providerName)), Convert.ToString(ConnectionType.Oracle), false) == 0)
                    {
                        ObjDalHelper.CommitTransaction(oracleTransaction);
                    }
                }
                else
                {
                    webex = new WebtelException.WebtelException(405);
                    ErrFlag = 1;
                    if (Operators.CompareString(GSTUtil.lasldks(GSTUtil.AssignVariables(providerName)), Convert.ToString(ConnectionType.MySQL), false) == 0)
                    {
                        ObjDalHelper.RollBackTransaction(mySqlTransaction);
                    }
                    else if (Operators.CompareString(GSTUtil.lasldks(GSTUtil.AssignVariables(providerName)), Convert.ToString(ConnectionType.SQL), false) == 0)
                    {
                        ObjDalHelper.RollBackTransaction(sqlTransaction);
                    }
                    else if (Operators.CompareString(GSTUtil.lasldks(GSTUtil.AssignVariables(providerName)), Convert.ToString(ConnectionType.Oracle), false) == 0)
                    {
                        ObjDalHelper.RollBackTransaction(oracleTransaction);
                    }
                }
                ((dynamic)logger).Close();
                logger = null;
            }
            // Returns true only if the last assignment to ErrFlag, whether from an update, a catch
            // or a rollback branch, was 0.
            return ErrFlag == 0;
        }

        /// <summary>
        /// Prepares a value for use inside single-quoted SQL literals built with string.Format,
        /// choosing the escaping rule by the configured provider.
        /// </summary>
        private string EscapeStagingLiteral(string value)
        {
            // A null value is turned into "" first, so a null key produces an empty literal
            // instead of an exception.
            value = value ?? "";
            if (Operators.CompareString(GSTUtil.lasldks(GSTUtil.AssignVariables(providerName)), Convert.ToString(ConnectionType.MySQL), false) == 0)
            {
                // For MySQL, MySqlHelper.EscapeString escapes quotes and backslashes with a
                // backslash, so "a'b" becomes "a\'b".
                return MySqlHelper.EscapeString(value);
            }
            // For every other provider, each single quote is doubled, so "a'b" becomes "a''b".
            // Backslashes are left as they are.
            return value.Replace("'", "''");
        }
    }
}
