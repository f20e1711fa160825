/*
 * Runs a batch of purchase insert-or-update statements inside one MySQL transaction, where each
 * parent statement may be followed by child statements that take the parent's generated id as
 * their first value. Each GST_GenericInsertQuery supplies a table name, a column list, the value
 * text and up to three ON DUPLICATE KEY UPDATE pairs, and Qrytype chooses how many pairs are used.
 * Progress and failures are written as messages into the shared BrasatiaError object through bcp.
 * The finally block reads those messages back to choose between commit and rollback. The work uses
 * the instance fields mysqlcon and MySqlCmd, and only the MySQL database type does anything.
 */
using System;
using System.Collections.Generic;
using System.Data;
using GSTUtility;
using BrasatiaException;
using System.Data.Common;
using MySql.Data.MySqlClient;
using Oracle.ManagedDataAccess.Client;
using System.Data.OleDb;
using GSTEntity;
using GSTEntity.Reports;
using GSTEntity.Reports.Sales;
using GSTEntity.Configuration;
using GSTEntity.AccountMaster;
using GSTEntity.AccountMaster.Receipt;
using GSTEntity.AccountMaster.Payment;
using GSTEntity.AccountMaster.Journal;
using GSTEntity.AccountMaster.Creditnote;
using GSTEntity.AccountMaster.Debitnote;
using GSTEntity.AccountMaster.Report;
using GSTEntity.Common;
using GSTEntity.TransportationMaster;

namespace GSTDALC
{
    public partial class PurchageRegisterMaster2B_DALC : BaseDALC
    {
        /// <summary>
        /// Returns false for an empty list, for any database type other than MySQL, and after a
        /// rollback. Otherwise it returns whatever success was last set to, because each processed
        /// entry overwrites it.
        /// </summary>
        public Boolean Get2BInsertPurchaseDynamicQrydata(List<GST_GenericInsertQuery> InsQueryList, ref BrasatiaException.BrasatiaException webexception)
        {
            Boolean success = false;
            // The caller's error object becomes the shared BrasatiaError, so every message logged
            // below is written into it and read back by the checks further down.
            BrasatiaError = webexception;
            // Despite its name, ErrorCode holds the scalar returned after the parent insert, and a
            // value above zero is used as the parent key for the child rows.
            long ErrorCode = 0;
            long LastInsertID = 0;
            if (AppDatabasetype == DatabaseType.MySQL)
            {
                try
                {
                    // Statements run only when both the connection and the transaction start, but
                    // the finally block below runs either way.
                    if (OpenMYSQLConnection(mysqlcon))
                    {
                        if (StartTrans(mysqlcon))
                        {
                            bcp.PrintErrorMessage(BrasatiaError, "Enter into Try to Update or Insert INVOICE Table. ");
                            foreach (GST_GenericInsertQuery Genericdsinv in InsQueryList)
                            {
                                if (Genericdsinv != null)
                                {
                                    // Null entries and entries with TransID 0 are skipped without
                                    // logging, yet they still reach the break check at the end of
                                    // the loop body.
                                    if (Genericdsinv.TransID != 0)
                                    {
                                        // Reset per entry so that a key from the previous entry
                                        // cannot be mistaken for a successful insert of this one.
                                        ErrorCode = 0;
                                        MySqlCmd = new MySqlCommand();
                                        MySqlCmd.CommandType = CommandType.Text;
                                        // Qrytypes 1 and 2 build identical text, 3 adds a second
                                        // update pair and 4 adds a third.
                                        if (Genericdsinv.Qrytype == 1)
                                        {
                                            // Qryvalue is wrapped in a single pair of quotes, so
                                            // with several columns it must carry its own
                                            // separators: Qryvalue a','b becomes VALUES ('a','b').
                                            MySqlCmd.CommandText = "INSERT INTO  `" + Genericdsinv.Qrytblname + "` (" + Genericdsinv.Qrycolname + ") VALUES ('" + Genericdsinv.Qryvalue + "') ON DUPLICATE KEY UPDATE " + Genericdsinv.Qryduplicateupdatetocalmonthtab + " = '" + Genericdsinv.Qryupdatevalue + "'";
                                        }
                                        else if (Genericdsinv.Qrytype == 2)
                                        {
                                            MySqlCmd.CommandText = "INSERT INTO  `" + Genericdsinv.Qrytblname + "` (" + Genericdsinv.Qrycolname + ") VALUES ('" + Genericdsinv.Qryvalue + "') ON DUPLICATE KEY UPDATE " + Genericdsinv.Qryduplicateupdatetocalmonthtab + " = '" + Genericdsinv.Qryupdatevalue + "'";
                                        }
                                        else if (Genericdsinv.Qrytype == 3)
                                        {
                                            MySqlCmd.CommandText = "INSERT INTO  `" + Genericdsinv.Qrytblname + "` (" + Genericdsinv.Qrycolname + ") VALUES ('" + Genericdsinv.Qryvalue + "') ON DUPLICATE KEY UPDATE " + Genericdsinv.Qryduplicateupdatetocalmonthtab + " = '" + Genericdsinv.Qryupdatevalue + "' , " + Genericdsinv.Qryduplicateupdatetocalmonthtab1 + " = '" + Genericdsinv.Qryupdatevalue1 + "'";
                                        }
                                        else if (Genericdsinv.Qrytype == 4)
                                        {
                                            MySqlCmd.CommandText = "INSERT INTO  `" + Genericdsinv.Qrytblname + "` (" + Genericdsinv.Qrycolname + ") VALUES ('" + Genericdsinv.Qryvalue + "') ON DUPLICATE KEY UPDATE " + Genericdsinv.Qryduplicateupdatetocalmonthtab + " = '" + Genericdsinv.Qryupdatevalue + "'," + Genericdsinv.Qryduplicateupdatetocalmonthtab1 + " = '" + Genericdsinv.Qryupdatevalue1 + "'," + Genericdsinv.Qryduplicateupdatetocalmonthtab2 + " = '" + Genericdsinv.Qryupdatevalue2 + "'";
                                        }

                                        // ChkForScalarInsert writes the scalar read through SELECT
                                        // LAST_INSERT_ID() into ErrorCode by ref, and the branch
                                        // below depends on that value.
                                        bool isSuccess = ChkForScalarInsert(ExecuteScalar(mysqlcon, MySqlCmd, "SELECT LAST_INSERT_ID()"), ref ErrorCode);
                                        if (ErrorCode > 0)
                                        {
                                            // Child statements run only when the entry has a
                                            // non-empty SubInsQueryList.
                                            if (GetListCount(Genericdsinv.SubInsQueryList) > 0)
                                            {
                                                // Once any child fails this flag stays set, so a
                                                // later successful child cannot turn success back to
                                                // true for this entry.
                                                bool subFailed = false;
                                                foreach (GST_GenericInsertQuery subGenericdsinv in Genericdsinv.SubInsQueryList)
                                                {
                                                    if (subGenericdsinv != null)
                                                    {
                                                        if (subGenericdsinv.TransID != 0)
                                                        {
                                                            MySqlCmd = new MySqlCommand();
                                                            MySqlCmd.CommandType = CommandType.Text;
                                                            if (subGenericdsinv.Qrytype == 1)
                                                            {
                                                                // The child values are laid out as parent key,
                                                                // Qryvalue, an empty string and now(), so Qrycolname
                                                                // must list exactly four columns in that order.
                                                                MySqlCmd.CommandText = "INSERT INTO  `" + subGenericdsinv.Qrytblname + "` (" + subGenericdsinv.Qrycolname + ") VALUES ('" + ErrorCode + "','" + subGenericdsinv.Qryvalue + "','',now()) ON DUPLICATE KEY UPDATE " + subGenericdsinv.Qryduplicateupdatetocalmonthtab + " = '" + subGenericdsinv.Qryupdatevalue + "'";
                                                            }
                                                            else if (subGenericdsinv.Qrytype == 2)
                                                            {
                                                                MySqlCmd.CommandText = "INSERT INTO  `" + subGenericdsinv.Qrytblname + "` (" + subGenericdsinv.Qrycolname + ") VALUES ('" + ErrorCode + "','" + subGenericdsinv.Qryvalue + "','',now()) ON DUPLICATE KEY UPDATE " + subGenericdsinv.Qryduplicateupdatetocalmonthtab + " = '" + subGenericdsinv.Qryupdatevalue + "'";
                                                            }
                                                            else if (subGenericdsinv.Qrytype == 3)
                                                            {
                                                                MySqlCmd.CommandText = "INSERT INTO  `" + subGenericdsinv.Qrytblname + "` (" + subGenericdsinv.Qrycolname + ") VALUES ('" + ErrorCode + "','" + subGenericdsinv.Qryvalue + "','',now()) ON DUPLICATE KEY UPDATE " + subGenericdsinv.Qryduplicateupdatetocalmonthtab + " = '" + subGenericdsinv.Qryupdatevalue + "'";
                                                            }
                                                            else if (subGenericdsinv.Qrytype == 4)
                                                            {
                                                                // Qrytype 4 children take six values (parent key,
                                                                // Qryvalue, empty string, Qryvalue2, now(), '0') and
                                                                // update two columns on a duplicate key.
                                                                MySqlCmd.CommandText = "INSERT INTO  `" + subGenericdsinv.Qrytblname + "` (" + subGenericdsinv.Qrycolname + ") VALUES ('" + ErrorCode + "','" + subGenericdsinv.Qryvalue + "','','" + subGenericdsinv.Qryvalue2 + "',now(),'0') ON DUPLICATE KEY UPDATE " + subGenericdsinv.Qryduplicateupdatetocalmonthtab + " = '" + subGenericdsinv.Qryupdatevalue + "'," + subGenericdsinv.Qryduplicateupdatetocalmonthtab1 + " = '" + subGenericdsinv.Qryupdatevalue1 + "'";
                                                            }
                                                            // Cleared before every child so that a zero reliably
                                                            // means this child's insert produced no key.
                                                            LastInsertID = 0;
                                                            isSuccess = ChkForScalarInsert(ExecuteScalar(mysqlcon, MySqlCmd, "SELECT LAST_INSERT_ID()"), ref LastInsertID);
                                                            if (LastInsertID == 0)
                                                            {
                                                                bcp.PrintErrorMessage(BrasatiaError, "System Error! Insert query failed for RD TABLE. " + "");
                                                                success = false;
                                                                subFailed = true;
                                                                // The remaining children still run after a failure,
                                                                // but the entry can no longer report success.
                                                                continue;
                                                            }
                                                            else
                                                            {
                                                                // The status line is logged only when FuncNullRet
                                                                // returns false for the accumulated message checked
                                                                // against the RD TABLE failure text.
                                                                if (FuncNullRet(MsgErrorMessage(BrasatiaError), "System Error! Insert query failed for RD TABLE.") == false)
                                                                {
                                                                    bcp.PrintErrorMessage(BrasatiaError, "Status : " + "");
                                                                }
                                                                // With the children of 12 and 0 as keys, the first
                                                                // sets subFailed, and the second then leaves success
                                                                // false.
                                                                success = !subFailed;
                                                            }
                                                        }
                                                    }
                                                }
                                            }
                                            else
                                            {
                                                // With no child list, a second row goes into the
                                                // parent's own table, prefixed with the parent key
                                                // and followed by '' and now(). Only Qrytypes 1 and
                                                // 2 build text here.
                                                MySqlCmd = new MySqlCommand();
                                                MySqlCmd.CommandType = CommandType.Text;
                                                if (Genericdsinv.Qrytype == 1)
                                                {
                                                    MySqlCmd.CommandText = "INSERT INTO  `" + Genericdsinv.Qrytblname + "` (" + Genericdsinv.Qrycolname + ") VALUES ('" + ErrorCode + "','" + Genericdsinv.Qryvalue + "','',now()) ON DUPLICATE KEY UPDATE " + Genericdsinv.Qryduplicateupdatetocalmonthtab + " = '" + Genericdsinv.Qryupdatevalue + "'";
                                                }
                                                else if (Genericdsinv.Qrytype == 2)
                                                {
                                                    MySqlCmd.CommandText = "INSERT INTO  `" + Genericdsinv.Qrytblname + "` (" + Genericdsinv.Qrycolname + ") VALUES ('" + ErrorCode + "','" + Genericdsinv.Qryvalue + "','',now()) ON DUPLICATE KEY UPDATE " + Genericdsinv.Qryduplicateupdatetocalmonthtab + " = '" + Genericdsinv.Qryupdatevalue + "'";
                                                }
                                                // Cleared before use for the same reason as in the
                                                // child loop.
                                                LastInsertID = 0;
                                                isSuccess = ChkForScalarInsert(ExecuteScalar(mysqlcon, MySqlCmd, "SELECT LAST_INSERT_ID()"), ref LastInsertID);
                                                if (LastInsertID == 0)
                                                {
                                                    bcp.PrintErrorMessage(BrasatiaError, "System Error! Insert query failed for RD TABLE. " + "");
                                                    success = false;
                                                }
                                                else
                                                {
                                                    if (FuncNullRet(MsgErrorMessage(BrasatiaError), "System Error! Insert query failed for RD TABLE.") == false)
                                                    {
                                                        bcp.PrintErrorMessage(BrasatiaError, "Status : " + "");
                                                    }
                                                    success = true;
                                                }
                                            }
                                        }
                                        else
                                        {
                                            // A zero scalar after the parent insert is logged, and
                                            // no child statement runs for that entry.
                                            bcp.PrintErrorMessage(BrasatiaError, "System Error! Insert query failed for prTransDocNo = 000." + "");
                                            success = false;
                                        }
                                    }
                                }
                                // Runs for every entry, skipped ones included, and stops the whole
                                // batch once FuncNullRet returns true for the accumulated message
                                // checked against the RD TABLE failure text.
                                if (FuncNullRet(MsgErrorMessage(BrasatiaError), "System Error! Insert query failed for RD TABLE") == true)
                                {
                                    break;
                                }
                            }
                        }
                    }
                }
                catch (Exception ex)
                {
                    // The logged text is the prefix the finally block checks for, and the
                    // exception details are appended after it.
                    bcp.PrintErrorMessage(BrasatiaError, "Purchage Audit Report failed for PR_Month : " + ".");
                    bcp.PrintNonErrorMessage(BrasatiaError, bcp.PrintErrorExceptionMessage(ex));
                }
                finally
                {
                    // The commit or rollback decision is made only from the message text in
                    // BrasatiaError, not from success. A rollback also forces the return value to
                    // false.
                    if (FuncNullRet(MsgErrorMessage(BrasatiaError), "Purchage Audit Report failed for PR_Month :") == false)
                    {
                        CommitTrans(mysqlcon);
                    }
                    else
                    {
                        bcp.PrintErrorMessage(BrasatiaError, "Purchage Audit Report Transaction is rollback.");
                        RollBackTrans(mysqlcon);
                        success = false;
                    }
                    // The connection and command fields are cleared, so a later call on this
                    // instance needs mysqlcon to be assigned again first.
                    CloseMYSQLConnection(mysqlcon);
                    mysqlcon = null;
                    MySqlCmd = null;
                }
            }
            // When the database type is not MySQL, this still holds its initial false.
            return success;
        }
    }
}
