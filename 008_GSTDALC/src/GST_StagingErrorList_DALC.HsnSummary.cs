/*
 * Writes HSN summary validation failures into staging error lists for sales (GSTR1 tables) and
 * purchases (GSTR3B tables), then stamps each matching staging batch with its gathered error
 * codes. Each public method runs in two phases: first it loops over the entities, inserting one
 * error row per record and committing or rolling back the provider transaction after each one;
 * then it groups the records by GSTIN, version, file id, return type and period. For each group it
 * reads back the error codes and writes them as one comma-joined ERROR_STATUS. Both phases use the
 * shared webex result object, the provider-specific transaction fields and the logger from
 * BaseDALC.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using BrasatiaException;
using GSTUtility;
using System.Data.SqlClient;
using GSTEntity;
using static GSTEntity.GSTEnum;
using Oracle.ManagedDataAccess.Client;
using MySql.Data.MySqlClient;
using System.Data.Common;
using static GSTUtility.GSTDBConstants;
namespace GSTDALC
{
    public partial class GST_StagingErrorList_DALC : BaseDALC
    {
        #region updatestagingdataforHSNSummarySale
        /// <summary>
        /// DALC_updatestagingdataforHSNSummarySale
        /// This method is used to update the status details in the staging table of oracle/mysql/mssql
        /// </summary>
        /// <param name="FormType"></param>
        /// <param name="webex"></param>
        /// <param name="objEntity"></param>
        /// <returns></returns>
        public bool DALC_updatestagingdataforHSNSummarySale(String FormType, ref BrasatiaException.BrasatiaException webex, List<EntityPChild> objEntity)
        {
            // The returned flag is overwritten at every step, so only the last assignment decides
            // the result. For example, if record 1 fails and record 2 succeeds, status ends up
            // true unless the finally block for record 2, or the later grouping phase, sets it
            // back to false.
            bool status = false;
            string Query = "";

            // Each record gets its own try/catch/finally, so an exception on one record is logged
            // into webex and the loop moves on to the next record instead of aborting.
            for (int i = 0; i < objEntity.Count; i++)
            {
                try
                {
                    // The element is cloned through GeneralUtilities and cast to the sales HSN
                    // type, so the ERROR_CODE rewrite below changes the copy and not the caller's
                    // list item. A list element of any other type makes the cast throw, which the
                    // catch below handles.
                    GST_PushHSNSummaryMaster m = (GST_PushHSNSummaryMaster)GeneralUtilities.getInstance().CloneObject(objEntity[i]);
                    // The error code is escaped once here because it is placed into the SQL below
                    // without a second EscapeLiteral call. A blank or whitespace-only code becomes
                    // an empty string, which is written as ''.
                    m.ERROR_CODE = !StringUtilities.getInstance().IsEmptyTrim(m.ERROR_CODE) ? EscapeLiteral(m.ERROR_CODE) : "";
                    // Every branch of this provider check yields "0", so the ID column is given
                    // the literal 0 for MySQL, SQL Server and Oracle alike.
                    String _RecordId = StringUtilities.getInstance().IsEqual(rConnect.getInstance().getconnection(providerName), ORACLE_MOD) ? "0" : StringUtilities.getInstance().IsEqual(rConnect.getInstance().getconnection(providerName), MSSQL_MOD) ? "0" : "0";

                    // The INSERT ... SELECT has no FROM clause and inserts a single row built from
                    // literals. Text fields are passed through EscapeLiteral and wrapped in single
                    // quotes, while the rates, amounts and DATABASERECORDID are appended unquoted
                    // as numbers. HSN goes to REFERENCE_ID1, the description to ERROR_DESCRIPTION,
                    // UQC to REFERENCE_ID2, and the source record id to REFERENCE_ID.
                    Query = "INSERT INTO " + TABLE_GSTR1_STAGING_ERROR_LIST + " (ID,ERROR_STAGE,ERROR_TYPE, " +
                                            "REFERENCE_ID1,ERROR_DESCRIPTION,REFERENCE_ID2,HSN_VOLUME_UNIT,ERROR_CODE, " +
                                            "STGSALESSUMMARY_CGSTRATE, STGSALESSUMMARY_CESSRATE, STGSALESSUMMARY_CGSTAMOUNT, " +
                                            "STGSALESSUMMARY_CESSAMOUNT, STGSALESSUMMARY_IGSTAMOUNT, STGSALESSUMMARY_TAXABLEAMOUNT, " +
                                            "STGSALESSUMMARY_SGSTRATE, STGSALESSUMMARY_IGSTRATE, STGSALESSUMMARY_SGSTAMOUNT, " +
                                            "STGSALESSUMMARY_CESSTYPE, REFERENCE_ID) SELECT "
                                            + _RecordId
                                            + ", 'Invalid HSN Summary Data', 'E', '" + EscapeLiteral(m.HSN)
                                            + "', '" + EscapeLiteral(m.HSN_DESCRIPTION)
                                            + "', '" + EscapeLiteral(m.UQC)
                                            + "', '" + EscapeLiteral(m.HSNVOLUMEUNIT)
                                            + "', '" + m.ERROR_CODE
                                            + "', " + m.CGSTRATE
                                            + ", " + m.CESSRATE
                                            + ", " + m.CGSTAMT
                                            + ", " + m.CESSAMT
                                            + ", " + m.IGSTAMT
                                            + ", " + m.TAXABLEVALUE
                                            + ", " + m.SGSTRATE
                                            + ", " + m.IGSTRATE
                                            + ", " + m.SGSTAMT
                                            + ", '" + EscapeLiteral(m.CESSUNIT)
                                            + "', " + m.DATABASERECORDID;

                    // The outcome of TryInsertErrorRecord sets status for this record. On failure,
                    // the common error message is also recorded in webex.
                    if (TryInsertErrorRecord(Query, ref webex))
                    {
                        status = true;
                    }
                    else
                    {
                        status = false;
                        BrasatiaException.BrasatiaException.getInstance().SetResultMessage(webex, DALC_COMMON_ERRORMSG_01);
                    }
                }
                catch (Exception ex)
                {
                    // Any exception, such as a failed cast or clone, marks the run as failed. The
                    // exception is passed to ExceptionUtility, which records it against webex.
                    status = false;
                    BrasatiaException.BrasatiaException.getInstance().SetResultMessage(webex, DALC_COMMON_ERRORMSG_01);
                    ExceptionUtility.getInstance().ProcessException(webex, ex);
                }
                finally
                {
                    // The commit or rollback is decided from webex after every record, not once at
                    // the end. Once webex carries an error from an earlier record, each later
                    // record takes the rollback path as well.
                    if (StringUtilities.getInstance().IsEqual(GeneralUtilities.getInstance().HasError(webex), DALC_EXECUTION_SUCCESS))
                    {
                        // The transaction field is chosen by the configured provider string. If
                        // the provider matches none of MYSQL_MOD, MSSQL_MOD or ORACLE_MOD, neither
                        // a commit nor a rollback is issued.
                        if (StringUtilities.getInstance().IsEqual(rConnect.getInstance().getconnection(providerName), MYSQL_MOD))
                        {
                            rTransaction.getInstance().CommitToTran(mySqlTransaction);
                        }
                        else if (StringUtilities.getInstance().IsEqual(rConnect.getInstance().getconnection(providerName), MSSQL_MOD))
                        {
                            rTransaction.getInstance().CommitToTran(sqlTransaction);
                        }
                        else if (StringUtilities.getInstance().IsEqual(rConnect.getInstance().getconnection(providerName), ORACLE_MOD))
                        {
                            rTransaction.getInstance().CommitToTran(oracleTransaction);
                        }
                    }
                    else
                    {
                        // On the failure path, webex is marked with DALC_EXECUTION_FAIL and status
                        // is forced to false, overriding a success set by the insert above.
                        GeneralUtilities.getInstance().SetExecuted(webex, DALC_EXECUTION_FAIL);
                        status = false;
                        if (StringUtilities.getInstance().IsEqual(rConnect.getInstance().getconnection(providerName), MYSQL_MOD))
                        {
                            rTransaction.getInstance().RollBackToTransanction(mySqlTransaction);
                        }
                        else if (StringUtilities.getInstance().IsEqual(rConnect.getInstance().getconnection(providerName), MSSQL_MOD))
                        {
                            rTransaction.getInstance().RollBackToTransanction(sqlTransaction);
                        }
                        else if (StringUtilities.getInstance().IsEqual(rConnect.getInstance().getconnection(providerName), ORACLE_MOD))
                        {
                            rTransaction.getInstance().RollBackToTransanction(oracleTransaction);
                        }
                    }
                    // The logger is closed and cleared after every record, whether that record
                    // succeeded or failed.
                    logger.Close();
                    logger = null;
                }
            }
            // The second phase runs once after all inserts. It has its own catch and finally, so a
            // failure here is committed or rolled back separately from the per-record work.
            try
            {
                // Both branches of the Oracle check pick TABLE_GSTR1_STAGINGERRORLST, so the same
                // table is read and updated for every provider.
                String _TableName = StringUtilities.getInstance().IsEqual(rConnect.getInstance().getconnection(providerName), ORACLE_MOD) ? TABLE_GSTR1_STAGINGERRORLST : TABLE_GSTR1_STAGINGERRORLST;
                #region foreach
                // Records are grouped by the five key fields, so each distinct batch gets one
                // SELECT and at most one UPDATE. For example, four records across two GSTINs with
                // the same version, file id, return type and period produce two groups. The GSTIN
                // comes from the nested GST_STAGING_INWARD object, so that object must be set on
                // every element.
                foreach (var m in objEntity.Cast<GST_PushHSNSummaryMaster>().GroupBy(t => new
                {
                    GSTIN = t.GST_STAGING_INWARD.GSTR1_SUPPLIER_GSTIN,
                    VERSION = t.VERSION,
                    FILE_DATAID = t.FILE_DATAID,
                    RETURNTYPE = t.RETURNTYPE,
                    Returnperiod = t.RETURNPERIOD
                }).ToList())
                {
                    // A new DataSet is created for each group, so codes from one batch never leak
                    // into the next.
                    DataSet ds = new DataSet();
                    // The inner query keeps rows that match the HSN error stage, one of the listed
                    // error types, validation type 'RA', or any non-null error code. The outer
                    // WHERE then limits them to this group's batch. The string key fields are
                    // escaped and quoted, while FILE_DATAID and RETURNTYPE are inserted unquoted.
                    String strQuery = String.Format("SELECT ERROR_CODE FROM " +
                       "(SELECT * FROM {0}  WHERE ((ERROR_STAGE IN ('Invalid HSN Summary Data') OR  " +
                       "ERROR_TYPE IN ('Rule Violation','Mathematical Error',NULL,'')) OR VALIDATIONTYPE='RA') OR " +
                       "ERROR_CODE IS NOT NULL) X " +
                       "WHERE GSTIN='{1}' AND FILE_DATAID={2} AND RETURNTYPE={3} " +
                       "AND RETURNPERIOD='{4}'  AND VERSION = '{5}' ",
                       _TableName,
                       EscapeLiteral(m.Key.GSTIN),
                       m.Key.FILE_DATAID,
                       m.Key.RETURNTYPE,
                       EscapeLiteral(m.Key.Returnperiod),
                       EscapeLiteral(m.Key.VERSION)
                   );
                    // The fill runs only when TryFillAdapter reports success. The first result
                    // table is then renamed to the staging table name.
                    if (TryFillAdapter(strQuery))
                    {
                        dataAdapter.Fill(ds);
                        logger.Close();
                        ds.Tables[0].TableName = _TableName;
                    }

                    // The update is skipped when the batch has no matching rows, which leaves that
                    // batch's ERROR_STATUS unchanged.
                    if (ds.Tables[0] != null)
                    {
                        if (ds.Tables[0].Rows.Count > 0)
                        {
                            IEnumerable<DataRow> rows = ds.Tables[0].AsEnumerable();
                            // Each ERROR_CODE is read with "as String", so a DBNull value becomes
                            // null instead of throwing.
                            List<String> ErrorCodes = (from dataRow in rows
                                                       select dataRow["ERROR_CODE"] as String).ToList();
                            // String.Join treats null entries as empty strings. For example, codes
                            // "E1", null and "E2" give "E1,,E2", in the order the database
                            // returned them.
                            String strErrorCodes = String.Join(",", ErrorCodes.ToArray());

                            // The joined codes are written to every row of the same batch, using
                            // the same five key values as the SELECT, so all rows of a batch share
                            // one ERROR_STATUS.
                            Query = String.Format("UPDATE {0} SET ERROR_STATUS = '{1}' WHERE GSTIN='{2}' AND FILE_DATAID={3} AND RETURNTYPE={4} AND RETURNPERIOD='{5}' AND VERSION = '{6}'", _TableName, EscapeLiteral(strErrorCodes), EscapeLiteral(m.Key.GSTIN), m.Key.FILE_DATAID, m.Key.RETURNTYPE, EscapeLiteral(m.Key.Returnperiod), EscapeLiteral(m.Key.VERSION));
                            // The UPDATE goes through the same TryInsertErrorRecord helper that
                            // runs the INSERTs. Its result overwrites status, so the last group
                            // processed decides the return value unless the finally block forces
                            // it to false.
                            if (TryInsertErrorRecord(Query, ref webex))
                            {
                                status = true;
                            }
                            else
                            {
                                status = false;
                                BrasatiaException.BrasatiaException.getInstance().SetResultMessage(webex, DALC_COMMON_ERRORMSG_01);
                            }
                        }
                    }
                }
                #endregion
            }
            catch (Exception ex)
            {
                status = false;
                BrasatiaException.BrasatiaException.getInstance().SetResultMessage(webex, DALC_COMMON_ERRORMSG_01);
                ExceptionUtility.getInstance().ProcessException(webex, ex);
            }
            finally
            {
                // This final commit or rollback covers the grouping-phase updates and follows the
                // same webex check and provider dispatch as the per-record block.
                if (StringUtilities.getInstance().IsEqual(GeneralUtilities.getInstance().HasError(webex), DALC_EXECUTION_SUCCESS))
                {
                    if (StringUtilities.getInstance().IsEqual(rConnect.getInstance().getconnection(providerName), MYSQL_MOD))
                    {
                        rTransaction.getInstance().CommitToTran(mySqlTransaction);
                    }
                    else if (StringUtilities.getInstance().IsEqual(rConnect.getInstance().getconnection(providerName), MSSQL_MOD))
                    {
                        rTransaction.getInstance().CommitToTran(sqlTransaction);
                    }
                    else if (StringUtilities.getInstance().IsEqual(rConnect.getInstance().getconnection(providerName), ORACLE_MOD))
                    {
                        rTransaction.getInstance().CommitToTran(oracleTransaction);
                    }
                }
                else
                {
                    // Any error left in webex, including one from an earlier record insert, sends
                    // this phase down the rollback path and makes the method return false.
                    GeneralUtilities.getInstance().SetExecuted(webex, DALC_EXECUTION_FAIL);
                    status = false;
                    if (StringUtilities.getInstance().IsEqual(rConnect.getInstance().getconnection(providerName), MYSQL_MOD))
                    {
                        rTransaction.getInstance().RollBackToTransanction(mySqlTransaction);
                    }
                    else if (StringUtilities.getInstance().IsEqual(rConnect.getInstance().getconnection(providerName), MSSQL_MOD))
                    {
                        rTransaction.getInstance().RollBackToTransanction(sqlTransaction);
                    }
                    else if (StringUtilities.getInstance().IsEqual(rConnect.getInstance().getconnection(providerName), ORACLE_MOD))
                    {
                        rTransaction.getInstance().RollBackToTransanction(oracleTransaction);
                    }
                }
                // The logger is closed and cleared once more after the grouping phase.
                logger.Close();
                logger = null;
            }
            // The caller should treat true only as "the last step succeeded". Per-record failures
            // are reported through webex, not through this flag.
            return status;
        }
        #endregion

        #region updatestagingdataforHSNSummaryPurchase
        /// <summary>
        /// DALC_updatestagingdataforHSNSummaryPurchase
        /// This method is used to update the status details in the staging table of oracle/mysql/mssql
        /// </summary>
        /// <param name="FormType"></param>
        /// <param name="webex"></param>
        /// <param name="objEntity"></param>
        /// <returns></returns>
        public bool DALC_updatestagingdataforHSNSummaryPurchase(String FormType, ref BrasatiaException.BrasatiaException webex, List<EntityPChild> objEntity)
        {
            // Follows the same two-phase flow as the sales method, but with the purchase HSN
            // entity type and the GSTR3B staging tables.
            bool status = false;
            string Query = "";

            for (int i = 0; i < objEntity.Count; i++)
            {
                try
                {
                    // The cast here requires every element to be a purchase HSN record. A sales
                    // HSN entity passed in makes the cast throw, and the per-record catch records
                    // that record as failed.
                    GST_PushHSNSummaryPurchaseMaster m = (GST_PushHSNSummaryPurchaseMaster)GeneralUtilities.getInstance().CloneObject(objEntity[i]);

                    // As on the sales side, the code is escaped here and then quoted without a
                    // second escape. A blank code is stored as an empty string.
                    m.ERROR_CODE = !StringUtilities.getInstance().IsEmptyTrim(m.ERROR_CODE) ? EscapeLiteral(m.ERROR_CODE) : "";

                    // All three provider branches give "0" for the ID column.
                    String _RecordId = StringUtilities.getInstance().IsEqual(rConnect.getInstance().getconnection(providerName), ORACLE_MOD) ? "0" : StringUtilities.getInstance().IsEqual(rConnect.getInstance().getconnection(providerName), MSSQL_MOD) ? "0" : "0";

                    // The column list, constant stage text 'Invalid HSN Summary Data' and type 'E'
                    // match the sales insert exactly; only the target table differs. Purchase
                    // records therefore also fill the STGSALESSUMMARY_* columns.
                    Query = "INSERT INTO " + TABLE_GSTR3B_STAGING_ERROR_LIST + " (ID,ERROR_STAGE,ERROR_TYPE, " +
                                            "REFERENCE_ID1,ERROR_DESCRIPTION,REFERENCE_ID2,HSN_VOLUME_UNIT,ERROR_CODE, " +
                                            "STGSALESSUMMARY_CGSTRATE, STGSALESSUMMARY_CESSRATE, STGSALESSUMMARY_CGSTAMOUNT, " +
                                            "STGSALESSUMMARY_CESSAMOUNT, STGSALESSUMMARY_IGSTAMOUNT, STGSALESSUMMARY_TAXABLEAMOUNT, " +
                                            "STGSALESSUMMARY_SGSTRATE, STGSALESSUMMARY_IGSTRATE, STGSALESSUMMARY_SGSTAMOUNT, " +
                                            "STGSALESSUMMARY_CESSTYPE, REFERENCE_ID) SELECT "
                                            + _RecordId
                                            + ", 'Invalid HSN Summary Data', 'E', '" + EscapeLiteral(m.HSN)
                                            + "', '" + EscapeLiteral(m.HSN_DESCRIPTION)
                                            + "', '" + EscapeLiteral(m.UQC)
                                            + "', '" + EscapeLiteral(m.HSNVOLUMEUNIT)
                                            + "', '" + m.ERROR_CODE
                                            + "', " + m.CGSTRATE
                                            + ", " + m.CESSRATE
                                            + ", " + m.CGSTAMT
                                            + ", " + m.CESSAMT
                                            + ", " + m.IGSTAMT
                                            + ", " + m.TAXABLEVALUE
                                            + ", " + m.SGSTRATE
                                            + ", " + m.IGSTRATE
                                            + ", " + m.SGSTAMT
                                            + ", '" + EscapeLiteral(m.CESSUNIT)
                                            + "', " + m.DATABASERECORDID;

                    // Sets status for this purchase record and, on failure, adds the common error
                    // message to webex.
                    if (TryInsertErrorRecord(Query, ref webex))
                    {
                        status = true;
                    }
                    else
                    {
                        status = false;
                        BrasatiaException.BrasatiaException.getInstance().SetResultMessage(webex, DALC_COMMON_ERRORMSG_01);
                    }
                }
                catch (Exception ex)
                {
                    status = false;
                    BrasatiaException.BrasatiaException.getInstance().SetResultMessage(webex, DALC_COMMON_ERRORMSG_01);
                    ExceptionUtility.getInstance().ProcessException(webex, ex);
                }
                finally
                {
                    // As in the sales loop, the commit or rollback follows the state of webex
                    // after each record. After a single failure, later records are rolled back
                    // too.
                    if (StringUtilities.getInstance().IsEqual(GeneralUtilities.getInstance().HasError(webex), DALC_EXECUTION_SUCCESS))
                    {
                        if (StringUtilities.getInstance().IsEqual(rConnect.getInstance().getconnection(providerName), MYSQL_MOD))
                        {
                            rTransaction.getInstance().CommitToTran(mySqlTransaction);
                        }
                        else if (StringUtilities.getInstance().IsEqual(rConnect.getInstance().getconnection(providerName), MSSQL_MOD))
                        {
                            rTransaction.getInstance().CommitToTran(sqlTransaction);
                        }
                        else if (StringUtilities.getInstance().IsEqual(rConnect.getInstance().getconnection(providerName), ORACLE_MOD))
                        {
                            rTransaction.getInstance().CommitToTran(oracleTransaction);
                        }
                    }
                    else
                    {
                        // Here status is cleared before SetExecuted, while the sales method does
                        // it after. The order has no effect on the outcome, since neither call
                        // reads status.
                        status = false;
                        GeneralUtilities.getInstance().SetExecuted(webex, DALC_EXECUTION_FAIL);
                        if (StringUtilities.getInstance().IsEqual(rConnect.getInstance().getconnection(providerName), MYSQL_MOD))
                        {
                            rTransaction.getInstance().RollBackToTransanction(mySqlTransaction);
                        }
                        else if (StringUtilities.getInstance().IsEqual(rConnect.getInstance().getconnection(providerName), MSSQL_MOD))
                        {
                            rTransaction.getInstance().RollBackToTransanction(sqlTransaction);
                        }
                        else if (StringUtilities.getInstance().IsEqual(rConnect.getInstance().getconnection(providerName), ORACLE_MOD))
                        {
                            rTransaction.getInstance().RollBackToTransanction(oracleTransaction);
                        }
                    }
                    logger.Close();
                    logger = null;
                }
            }

            try
            {
                // Both branches of the Oracle check pick TABLE_GSTR3B_STAGINGERRORLST.
                String _TableName = StringUtilities.getInstance().IsEqual(rConnect.getInstance().getconnection(providerName), ORACLE_MOD) ? TABLE_GSTR3B_STAGINGERRORLST : TABLE_GSTR3B_STAGINGERRORLST;

                #region foreach
                // Grouping for purchases also reads the GSTIN from
                // GST_STAGING_INWARD.GSTR1_SUPPLIER_GSTIN, so that nested object must be populated
                // on purchase records as well.
                foreach (var m in objEntity.Cast<GST_PushHSNSummaryPurchaseMaster>().GroupBy(t => new
                {
                    GSTIN = t.GST_STAGING_INWARD.GSTR1_SUPPLIER_GSTIN,
                    VERSION = t.VERSION,
                    FILE_DATAID = t.FILE_DATAID,
                    RETURNTYPE = t.RETURNTYPE,
                    Returnperiod = t.RETURNPERIOD
                }).ToList())
                {
                    DataSet ds = new DataSet();
                    // The filter matches the sales version, with the same stage text, error types
                    // and 'RA' validation type, but runs against the GSTR3B staging table.
                    String strQuery = String.Format("SELECT ERROR_CODE FROM " +
                       "(SELECT * FROM {0}  WHERE ((ERROR_STAGE IN ('Invalid HSN Summary Data') OR  " +
                       "ERROR_TYPE IN ('Rule Violation','Mathematical Error',NULL,'')) OR VALIDATIONTYPE='RA') OR " +
                       "ERROR_CODE IS NOT NULL) X " +
                       "WHERE GSTIN='{1}' AND FILE_DATAID={2} AND RETURNTYPE={3} " +
                       "AND RETURNPERIOD='{4}'  AND VERSION = '{5}' ",
                       _TableName,
                       EscapeLiteral(m.Key.GSTIN),
                       m.Key.FILE_DATAID,
                       m.Key.RETURNTYPE,
                       EscapeLiteral(m.Key.Returnperiod),
                       EscapeLiteral(m.Key.VERSION)
                   );
                    // The rows are loaded only if the adapter is prepared, and the result table is
                    // then renamed to the staging table name.
                    if (TryFillAdapter(strQuery))
                    {
                        dataAdapter.Fill(ds);
                        logger.Close();
                        ds.Tables[0].TableName = _TableName;
                    }

                    if (ds.Tables[0] != null)
                    {
                        if (ds.Tables[0].Rows.Count > 0)
                        {
                            IEnumerable<DataRow> rows = ds.Tables[0].AsEnumerable();
                            List<String> ErrorCodes = (from dataRow in rows
                                                       select dataRow["ERROR_CODE"] as String).ToList();
                            String strErrorCodes = String.Join(",", ErrorCodes.ToArray());

                            // Sets ERROR_STATUS on every row of the purchase batch to the
                            // comma-joined codes, keyed by the same five values used in the
                            // SELECT.
                            Query = String.Format("UPDATE {0} SET ERROR_STATUS = '{1}' WHERE GSTIN='{2}' AND FILE_DATAID={3} AND RETURNTYPE={4} AND RETURNPERIOD='{5}' AND VERSION = '{6}'", _TableName, EscapeLiteral(strErrorCodes), EscapeLiteral(m.Key.GSTIN), m.Key.FILE_DATAID, m.Key.RETURNTYPE, EscapeLiteral(m.Key.Returnperiod), EscapeLiteral(m.Key.VERSION));
                            if (TryInsertErrorRecord(Query, ref webex))
                            {
                                status = true;
                            }
                            else
                            {
                                status = false;
                                BrasatiaException.BrasatiaException.getInstance().SetResultMessage(webex, DALC_COMMON_ERRORMSG_01);
                            }
                        }
                    }
                }
                #endregion
            }
            catch (Exception ex)
            {
                status = false;
                BrasatiaException.BrasatiaException.getInstance().SetResultMessage(webex, DALC_COMMON_ERRORMSG_01);
                ExceptionUtility.getInstance().ProcessException(webex, ex);
            }
            finally
            {
                // Commits the purchase grouping updates only when webex still reports success;
                // otherwise it rolls back through the provider's transaction field.
                if (StringUtilities.getInstance().IsEqual(GeneralUtilities.getInstance().HasError(webex), DALC_EXECUTION_SUCCESS))
                {
                    if (StringUtilities.getInstance().IsEqual(rConnect.getInstance().getconnection(providerName), MYSQL_MOD))
                    {
                        rTransaction.getInstance().CommitToTran(mySqlTransaction);
                    }
                    else if (StringUtilities.getInstance().IsEqual(rConnect.getInstance().getconnection(providerName), MSSQL_MOD))
                    {
                        rTransaction.getInstance().CommitToTran(sqlTransaction);
                    }
                    else if (StringUtilities.getInstance().IsEqual(rConnect.getInstance().getconnection(providerName), ORACLE_MOD))
                    {
                        rTransaction.getInstance().CommitToTran(oracleTransaction);
                    }
                }
                else
                {
                    GeneralUtilities.getInstance().SetExecuted(webex, DALC_EXECUTION_FAIL);
                    status = false;
                    if (StringUtilities.getInstance().IsEqual(rConnect.getInstance().getconnection(providerName), MYSQL_MOD))
                    {
                        rTransaction.getInstance().RollBackToTransanction(mySqlTransaction);
                    }
                    else if (StringUtilities.getInstance().IsEqual(rConnect.getInstance().getconnection(providerName), MSSQL_MOD))
                    {
                        rTransaction.getInstance().RollBackToTransanction(sqlTransaction);
                    }
                    else if (StringUtilities.getInstance().IsEqual(rConnect.getInstance().getconnection(providerName), ORACLE_MOD))
                    {
                        rTransaction.getInstance().RollBackToTransanction(oracleTransaction);
                    }
                }
                logger.Close();
                logger = null;
            }
            // Returns the last recorded status. Failures on individual records are found in webex,
            // not in this value.
            return status;
        }
        #endregion
    }
}
