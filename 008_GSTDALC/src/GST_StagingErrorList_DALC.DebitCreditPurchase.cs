/*
 * Writes purchase-side debit/credit note rows into a header staging table, then stamps grouped
 * header rows with a joined list of their IDs. The provider name picks both table names. Each row
 * is inserted with one TryInsertErrorRecord call, and that row's finally block commits or rolls
 * back the shared transaction and disposes the logger. A second pass runs only when webex.Message
 * equals "Error1" after the loop: for each group it reads the IDs and writes them back with an
 * UPDATE. Every quoted text value goes through EscapeSqlLiteral.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using GSTEntity;

namespace GSTDALC
{
    public partial class GST_StagingErrorList_DALC : BaseDALC
    {
        #region Create

        /// <summary>
        /// Returns the outcome of the last row or group processed, because each iteration
        /// overwrites result. An empty list returns false. FormType is not read. Each element must
        /// be a GST_PushCreditDebitNoteRegisterPurchase.
        /// </summary>
        public bool DALC_updatestagingdataforDebitCreditPurchase(string FormType, ref BrasatiaException.BrasatiaException webex, List<EntityPChild> objEntity)
        {
            bool result = false;
            string query = "";
            // Oracle uses the shorter header table name, and every other provider uses
            // IGST_PUSH_DCN_NTE_HDR.
            string strTablenameHdr = Convert.ToString(providerName).ToUpper() == "ORACLE" ? "IGST_P_DCN_NTE_HDR" : "IGST_PUSH_DCN_NTE_HDR";
            // Oracle, MSSQL and any other provider each get their own detail table name. Here it
            // is only stored as a value in the header's DET_TABLE column.
            string strTablenameDet = Convert.ToString(providerName).ToUpper() == "ORACLE" ? "IGST_P_DCN_NTE_DET" : Convert.ToString(providerName).ToUpper() == "MSSQL" ? "IGST_P_DCN_NTE_DET_PEK" : "IGST_PUSH_DCN_NTE_DET";
            for (int j = 0; j < objEntity.Count; j++)
            {
                try
                {
                    // The cast through object compiles for any element type. An element of another
                    // type throws InvalidCastException at run time, and the catch below turns that
                    // into a failed row and a rollback.
                    GST_PushCreditDebitNoteRegisterPurchase obj = (GST_PushCreditDebitNoteRegisterPurchase)(object)objEntity[j];
                    // Each hyphen is removed from these fields, so "12-34" becomes "1234". Null or
                    // empty becomes "".
                    obj.DNODT = string.IsNullOrEmpty(obj.DNODT) ? "" : obj.DNODT.Replace("-", "");
                    obj.NEWNODT = string.IsNullOrEmpty(obj.NEWNODT) ? "" : obj.NEWNODT.Replace("-", "");
                    obj.DNPDT = string.IsNullOrEmpty(obj.DNPDT) ? "" : obj.DNPDT.Replace("-", "");
                    obj.RDOCNODT = string.IsNullOrEmpty(obj.RDOCNODT) ? "" : obj.RDOCNODT.Replace("-", "");
                    obj.PURORGDNODT = string.IsNullOrEmpty(obj.PURORGDNODT) ? "" : obj.PURORGDNODT.Replace("-", "");
                    obj.SUPORGDNODT = string.IsNullOrEmpty(obj.SUPORGDNODT) ? "" : obj.SUPORGDNODT.Replace("-", "");
                    obj.IRNGEN = string.IsNullOrEmpty(obj.IRNGEN) ? "" : obj.IRNGEN.Replace("-", "");
                    obj.CANCLDT = string.IsNullOrEmpty(obj.CANCLDT) ? "" : obj.CANCLDT.Replace("-", "");
                    // Text values are escaped and quoted. The totals, YEAR, PERIOD, the flags,
                    // IRNSTATUS, CANCELSTATUS and CRETYPE are concatenated bare, so their string
                    // form must already be a valid SQL literal. The column list and the value list
                    // both hold 43 entries in matching order.
                    query = "Insert into " + strTablenameHdr + @" (DET_TABLE,DNOTENO,NEWNODT,RSN,TYPE,REASON,PCUOM,CUOMDESC,TOTINV,INV_EXCH_RATE,SACTOT,TOTASSVAL,TOTCGSTVAL,TOTSGSTVAL,TOTIGSTVAL,TOTCESVAL,TOTCESNONADVAL,
                                        CMPNO,TRANNO,DNODT,DNPDT,YEAR,PERIOD,SUPORGDNO,SAMEDIST,REV_CHARGE,EINVOICEYN,OTHERTCS,PURORGDNODT,SUPCUSTRNO,RDOCNODT,SHPGTIN,SUPORGDNODT,IRNGEN,IRNSTATUS,IRN,USERID,ACKNO,
                                        CANCLDT,CANCLREASON,RDOCNO,CANCELSTATUS,CRETYPE) VALUES('"
                        + strTablenameDet + "','" + EscapeSqlLiteral(obj.DNOTENO) + "','" + EscapeSqlLiteral(obj.NEWNODT) + "','" + EscapeSqlLiteral(obj.RSN) + "','" + EscapeSqlLiteral(obj.TYPE) + "','" + EscapeSqlLiteral(obj.REASON) + "','" + EscapeSqlLiteral(obj.PCUOM) + "','" + EscapeSqlLiteral(obj.CUOMDESC) + "',"
                        + obj.TOTINV + "," + obj.INV_EXCH_RATE + "," + obj.SACTOT + "," + obj.TOTASSVAL + "," + obj.TOTCGSTVAL + "," + obj.TOTSGSTVAL + "," + obj.TOTIGSTVAL + "," + obj.TOTCESVAL + "," + obj.TOTCESNONADVAL + ",'"
                        + EscapeSqlLiteral(obj.CMPNO) + "','" + EscapeSqlLiteral(obj.TRANNO) + "','" + EscapeSqlLiteral(obj.DNODT) + "','" + EscapeSqlLiteral(obj.DNPDT) + "',"
                        + obj.YEAR + "," + obj.PERIOD + ",'" + EscapeSqlLiteral(obj.SUPORGDNO) + "',"
                        + obj.SAMEDIST + "," + obj.REV_CHARGE + "," + obj.EINVOICEYN + "," + obj.OTHERTCS + ",'"
                        + EscapeSqlLiteral(obj.PURORGDNODT) + "','" + EscapeSqlLiteral(obj.SUPCUSTRNO) + "','" + EscapeSqlLiteral(obj.RDOCNODT) + "','" + EscapeSqlLiteral(obj.SHPGTIN) + "','" + EscapeSqlLiteral(obj.SUPORGDNODT) + "','" + EscapeSqlLiteral(obj.IRNGEN) + "',"
                        + obj.IRNSTATUS + ",'" + EscapeSqlLiteral(obj.IRN) + "','" + EscapeSqlLiteral(obj.USERID) + "','" + EscapeSqlLiteral(obj.ACKNO) + "','" + EscapeSqlLiteral(obj.CANCLDT) + "','" + EscapeSqlLiteral(obj.CANCLREASON) + "','" + EscapeSqlLiteral(obj.RDOCNO) + "',"
                        + obj.CANCELSTATUS + "," + obj.CRETYPE + ")";
                    // A false return marks the row failed, which sends the finally block to the
                    // rollback branch.
                    if (TryInsertErrorRecord(query, ref webex))
                        result = true;
                    else
                    {
                        result = false;
                        webex.Message = ("Unable to update saleable stock status");
                    }
                }
                catch (Exception ex)
                {
                    result = false;
                    webex.Message = ("Unable to update saleable stock status");
                    webex.errlist.Add(ex.ToString());
                }
                finally
                {
                    // The row is rolled back if it failed or if webex.Message is "Error1".
                    // Otherwise it is committed. Each row is settled on its own, so a rollback
                    // here cannot undo rows committed in earlier iterations.
                    if (webex.Message == ("Error1") || !result)
                    {
                        if (Convert.ToString(providerName).ToUpper() == ("MYSQL"))
                        {
                            mySqlTransaction.Rollback();
                        }
                        else if (Convert.ToString(providerName).ToUpper() == ("MSSQL"))
                        {
                            sqlTransaction.Rollback();
                        }
                        else if (Convert.ToString(providerName).ToUpper() == ("ORACLE"))
                        {
                            oracleTransaction.Rollback();
                        }
                    }
                    else
                    {
                        // Each committed row adds one entry with an empty key and the value true.
                        webex.InnerExceptionCollection.Add(new KeyValuePair<string, object>("", true));
                        result = true;
                        if (Convert.ToString(providerName).ToUpper() == ("MYSQL"))
                        {
                            mySqlTransaction.Commit();
                        }
                        else if (Convert.ToString(providerName).ToUpper() == ("MSSQL"))
                        {
                            sqlTransaction.Commit();
                        }
                        else if (Convert.ToString(providerName).ToUpper() == ("ORACLE"))
                        {
                            oracleTransaction.Commit();
                        }
                    }


                    // The logger is disposed and nulled at the end of every iteration, whatever
                    // the outcome.
                    logger.Dispose();
                    logger = null;
                }
            }

            // The ID pass runs only if webex.Message still equals "Error1". A failed row in the
            // loop overwrites the message with its own text.
            if (webex.Message == ("Error1"))
            {
                try
                {
                    // JVCMPNO is part of the grouping key but not of the queries. Groups that
                    // differ only in JVCMPNO therefore repeat the same SELECT and UPDATE.
                    foreach (var srcGroup in objEntity.Cast<GST_PushCreditDebitNoteRegisterPurchase>().GroupBy(x => new { x.CMPNO, x.JVCMPNO, x.YEAR, x.PERIOD, x.RDOCNO }).ToList())
                    {
                        DataSet dsChild = new DataSet();
                        // Selects the IDs of every header row sharing the group's CMPNO, YEAR,
                        // PERIOD and RDOCNO. YEAR and PERIOD go in unquoted.
                        string Querychield = string.Format("Select ID from {0} where CMPNO = '{1}' and YEAR = {2} and PERIOD = {3} and RDOCNO = '{4}'", strTablenameHdr, EscapeSqlLiteral(srcGroup.Key.CMPNO), srcGroup.Key.YEAR, srcGroup.Key.PERIOD, EscapeSqlLiteral(srcGroup.Key.RDOCNO));

                        if (TryFillAdapter(Querychield))
                        {
                            dataAdapter.Fill(dsChild);
                            logger.Dispose();
                            dsChild.Tables[0].TableName = strTablenameHdr;
                        }
                        // If TryFillAdapter returned false, dsChild has no tables. Indexing
                        // Tables[0] then throws IndexOutOfRangeException, and the catch below
                        // records that as a failure.
                        if (dsChild.Tables[0] != null)
                        {
                            int childrw1 = dsChild.Tables[0].Rows.Count;
                            if (childrw1 > 0)
                            {
                                List<string> line = dsChild.Tables[0].Rows.Cast<DataRow>().Select(r => Convert.ToString(r["ID"])).ToList();
                                // IDs are joined with underscores in row order, so IDs 5, 7 and 9
                                // give "5_7_9".
                                string lineId = string.Join("_", line.ToArray());

                                // Writes the same joined list to SZINM_LINE_ID on every row the
                                // SELECT matched.
                                query = string.Format("UPDATE {0} SET SZINM_LINE_ID = '{1}' where CMPNO = '{2}' and YEAR = {3} and PERIOD = {4} and RDOCNO = '{5}'", strTablenameHdr, EscapeSqlLiteral(lineId), EscapeSqlLiteral(srcGroup.Key.CMPNO), srcGroup.Key.YEAR, srcGroup.Key.PERIOD, EscapeSqlLiteral(srcGroup.Key.RDOCNO));

                                if (TryInsertErrorRecord(query, ref webex))
                                {
                                    result = true;
                                }
                                else
                                {
                                    result = false;
                                    webex.Message = ("Unable to update saleable stock status");
                                }
                            }
                        }
                    }
                }
                catch (Exception ex)
                {
                    result = false;
                    webex.Message = ("Unable to update saleable stock status");
                    webex.errlist.Add(ex.ToString());
                }
                finally
                {
                    // This finally runs once for the whole pass, so all group updates share one
                    // commit or rollback. It commits only if webex.Message has moved off "Error1"
                    // and result is true.
                    if (webex.Message == ("Error1") || !result)
                    {
                        if (Convert.ToString(providerName).ToUpper() == ("MYSQL"))
                        {
                            mySqlTransaction.Rollback();
                        }
                        else if (Convert.ToString(providerName).ToUpper() == ("MSSQL"))
                        {
                            sqlTransaction.Rollback();
                        }
                        else if (Convert.ToString(providerName).ToUpper() == ("ORACLE"))
                        {
                            oracleTransaction.Rollback();
                        }
                    }
                    else
                    {
                        webex.InnerExceptionCollection.Add(new KeyValuePair<string, object>("", true));
                        result = true;
                        if (Convert.ToString(providerName).ToUpper() == ("MYSQL"))
                        {
                            mySqlTransaction.Commit();
                        }
                        else if (Convert.ToString(providerName).ToUpper() == ("MSSQL"))
                        {
                            sqlTransaction.Commit();
                        }
                        else if (Convert.ToString(providerName).ToUpper() == ("ORACLE"))
                        {
                            oracleTransaction.Commit();
                        }
                    }


                    logger.Dispose();
                    logger = null;
                }
            }
            return result;
        }

        /// <summary>
        /// A null value becomes "" through EscapeSql. Single quotes are doubled for every provider,
        /// and MySQL also doubles backslashes. So a\b'c becomes a\\b''c on MySQL and a\b''c on the
        /// others.
        /// </summary>
        private string EscapeSqlLiteral(string value)
        {
            string escaped = EscapeSql(value);
            return Convert.ToString(providerName).ToUpper() == "MYSQL" ? escaped.Replace("\\", "\\\\") : escaped;
        }
        #endregion
    }
}
