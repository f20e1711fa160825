/*
 * Writes a batch of purchase-register rows into staging, then records one pass-data row per
 * distinct company and distributor combination, all inside the transactions the base class holds.
 * Each entity is cast to GST_PushDataPurchase, its text fields are blanked when null or empty, and
 * an INSERT is built by concatenation with values escaped through ToSqlLiteral. Column quoting and
 * the timestamp function are picked from providerName. After each phase the webex exception code,
 * not the per-row results, decides whether the MySQL or SQL Server transaction is committed or
 * rolled back. The pass-data phase runs only when the first phase succeeded, and the shared logger
 * is disposed and cleared on every path.
 */
namespace GSTDALC
{
    #region Using Directives

    using System;
    using System.Collections.Generic;
    using System.Linq;
    using System.Windows.Forms;

    using GSTEntity;
    using GSTUtility;
    using MySql.Data.MySqlClient;
    using Oracle.ManagedDataAccess.Client;
    using WebGSTUtil;
    using WebtelException;

    #endregion Using Directives

    /// <summary>
    /// Summary description for GST_StagingErrorList_DALC
    /// </summary>
    public partial class GST_StagingErrorList_DALC : BaseDALC
    {
        #region GSTForm Data
        /// <summary>
        /// This DALC code deals with updating staging data for any one of the offline forms. 
        /// </summary>
        /// <param name="FormType"></param>
        /// <returns></returns>
        public bool DALC_updatestagingdataforPurchaseRegister(string FormType, ref global::WebtelException.WebtelException webex, List<EntityPChild> objEntity)
        {
            // Starts true, so an empty list, which skips the loop, still returns true when webex
            // reports success; it is overwritten per row and again after the loop.
            bool blnStatus = true;
            string strSql = string.Empty;
            for (int entityRows = 0; entityRows < objEntity.Count(); entityRows++)
            {
                try
                {
                    // A list element of any other EntityPChild type throws InvalidCastException
                    // here, which the catch below logs before the loop moves to the next row.
                    GST_PushDataPurchase objGSTData = (GST_PushDataPurchase)objEntity[entityRows];
                    objGSTData.InvoiceNumber = (string.IsNullOrEmpty(objGSTData.InvoiceNumber) ? "" : objGSTData.InvoiceNumber);
                    objGSTData.CompanyTinNumber = (string.IsNullOrEmpty(objGSTData.CompanyTinNumber) ? "" : objGSTData.CompanyTinNumber);
                    objGSTData.DealerTinStateName = (string.IsNullOrEmpty(objGSTData.DealerTinStateName) ? "" : objGSTData.DealerTinStateName);
                    objGSTData.DealerTinNumber = (string.IsNullOrEmpty(objGSTData.DealerTinNumber) ? "" : objGSTData.DealerTinNumber);
                    objGSTData.DealerName = (string.IsNullOrEmpty(objGSTData.DealerName) ? "" : objGSTData.DealerName);
                    objGSTData.Town = (string.IsNullOrEmpty(objGSTData.Town) ? "" : objGSTData.Town);
                    objGSTData.DateOfInvoice = (string.IsNullOrEmpty(objGSTData.DateOfInvoice) ? "" : objGSTData.DateOfInvoice);
                    objGSTData.InvoiceValue = (string.IsNullOrEmpty(objGSTData.InvoiceValue) ? "" : objGSTData.InvoiceValue);

                    // On MySQL the table name is prefixed with the connection abbreviation; other
                    // providers use the bare name GST_Form0305.
                    string GSTForm_Table = (providerName.ToLower().Contains("_mysql_") ? DBConnParameterCache.Instance.ConnectionAbbreviation : AppConstants.EMPTY_STRING) + "GST_Form0305";
                    // Only the invoice number and date columns are quoted per provider: backticks
                    // for MySQL, upper case for Oracle, brackets otherwise. The rest of the column
                    // list carries backticks for every provider.
                    string InvoiceNo = (providerName.ToLower().Contains("_mysql_") ? "`InvoiceNumber`" : (providerName.ToLower().Contains("_oracle_") ? "INVOICENUMBER" : "[InvoiceNumber]"));
                    string DateOfInvoice = (providerName.ToLower().Contains("_mysql_") ? "`DateOfInvoice`," : (providerName.ToLower().Contains("_oracle_") ? "DATEOFINVOICE," : "[DateOfInvoice],"));

                    // Text values go through ToSqlLiteral inside single quotes, while state ids
                    // and Excep_ID are inserted as they are. Each state name comes from
                    // GetStateName for the matching id. The TCS flag, TCS amount and discount are
                    // fixed at 'N', '0.00' and '0.000000'. A Reason that is empty or the literal
                    // text NULL is stored as an empty string, and CreationDt uses getdate(),
                    // sysdate or now() by provider.
                    strSql = "INSERT INTO " + GSTForm_Table + "(" + InvoiceNo + ",`StateId`,`StateName`,`GSTINNO`,`GSTINStateId`,`GSTINStateName`,`SupplierGSTINNumber`,"
                                + "`SupplierGSTINStateid`,`SupplierGSTINStateName`,`TCSAmountCollectedFlag`,`TCSAmountCollected`," + DateOfInvoice + "`InvoiceValue`,"
                                + "`AgencyStateId`,`AgencyStateName`,`AgencyGSTINNo`,`AgencyStateIdGSTIN`,`AgencyStateNameGSTIN`,`AgencyName`,"
                                + "`Trader`,`TradeTo`,`TradeFrom`,`BSINSDiscountAmt`,`InvoiceReceiveType`,`Remarks`,`CreationDt`,Exception,ExceptionCode)"
                                + "VALUES('" + ToSqlLiteral(objGSTData.InvoiceNumber) + "','" + objGSTData.DealerTinStateid + "','" + GetStateName(objGSTData.DealerTinStateid) + "','" + ToSqlLiteral(objGSTData.DealerTinNumber)
                                + "','" + objGSTData.DealerTinStateid + "','" + GetStateName(objGSTData.DealerTinStateid) + "',"
                                + "'" + ToSqlLiteral(objGSTData.CompanyTinNumber) + "','" + objGSTData.TownStateid + "','" + GetStateName(objGSTData.TownStateid) + "','N','0.00',"
                                + "'" + ToSqlLiteral(objGSTData.DateOfInvoice) + "','" + ToSqlLiteral(objGSTData.InvoiceValue) + "',"
                                + "'" + objGSTData.BranchStateid + "','" + GetStateName(objGSTData.BranchStateid) + "','" + ToSqlLiteral(objGSTData.BranchTinNumber) + "','" + objGSTData.BranchStateid + "','" + GetStateName(objGSTData.BranchStateid) + "',"
                                + "'" + ToSqlLiteral(objGSTData.DealerName) + "','" + ToSqlLiteral(objGSTData.Trader) + "','" + ToSqlLiteral(objGSTData.TradeTo) + "','" + ToSqlLiteral(objGSTData.TradeFrom) + "','0.000000',"
                                + "'" + ToSqlLiteral(objGSTData.InvoiceReceiveType) + "',"
                                + "'" + ToSqlLiteral(objGSTData.InvoiceRemarks) + "',"
                                + " " + (providerName.ToLower().Contains("_sqlserver_") ? "getdate()" : (providerName.ToLower().Contains("_oracle_") ? " sysdate " : "now()")) + ",'"
                                + (string.IsNullOrEmpty(objGSTData.Reason) || objGSTData.Reason == "NULL" ? "" : ToSqlLiteral(objGSTData.Reason)) + "'," + objGSTData.Excep_ID + ")";

                    // The blnStatus set here is overwritten later; the commit decision after the
                    // loop reads webex's exception code instead.
                    if (ExecuteCommand(strSql, ref webex))
                    {
                        blnStatus = true;
                    }
                    else
                    {
                        blnStatus = false;
                        ExceptionUtility.LogError(webex, WebGSTClientMessages.UPDATE_PURCHASE_STAGING);
                    }
                }
                catch (Exception webtelEx)
                {
                    // A failure on one row is logged and the loop continues, so later rows are
                    // still attempted.
                    blnStatus = false;
                    ExceptionUtility.LogError(webex, WebGSTClientMessages.UPDATE_PURCHASE_STAGING);
                    ErrorLogHandler.LogSQLQueryException(webex, webtelEx.Message);
                }
            }
            // The transaction is committed when webex still carries STATUS_SUCCESS; otherwise
            // ErrorFlag is set and it is rolled back. A provider matching neither the MySQL nor
            // the SQL Server constant gets neither call.
            if (webex.GetExceptionCode().Equals(WebGSTClientMessageConstants.STATUS_SUCCESS))
            {
                if (providerName.ToUpper().Contains(AppStringConstants.MYSQL_DATABASE))
                {
                    TransactionUtils.CommitTransaction(mySqlTransaction);
                }
                else if (providerName.ToUpper().Contains(AppStringConstants.SQLSERVER_DATABASE))
                {
                    TransactionUtils.CommitTransaction(sqlTransaction);
                }
            }
            else
            {
                webex.ErrorFlag = true;
                blnStatus = false;
                if (providerName.ToUpper().Contains(AppStringConstants.MYSQL_DATABASE))
                {
                    TransactionUtils.RollbackTransaction(mySqlTransaction);
                }
                else if (providerName.ToUpper().Contains(AppStringConstants.SQLSERVER_DATABASE))
                {
                    TransactionUtils.RollbackTransaction(sqlTransaction);
                }
            }
            // The logger is disposed and nulled before the pass-data phase; the later disposals
            // check for null first.
            this.logger.Dispose();
            this.logger = null;

            #region Local SMB Pass Data Machine
            // The pass-data phase runs only after the commit above; otherwise control skips to the
            // rollback at the end of the method.
            if (webex.GetExceptionCode().Equals(WebGSTClientMessageConstants.STATUS_SUCCESS))
            {
                try
                {
                    string Database_Used = providerName.ToLower().Contains("_mysql_") ? DBConnParameterCache.Instance.ConnectionAbbreviation : AppConstants.EMPTY_STRING;

                    // Group invoices sharing the same company & distributor details and write one row per group.
                    foreach (var Linq_Invoice_Data in (from GST_PushDataPurchase Invoice in objEntity group Invoice by new { CompanyTinNumber = Invoice.CompanyTinNumber, CatalogueNumber = Invoice.CatatalogueNumber, DistributorId = Invoice.DistributorId, NoOfDays = Invoice.NumberOfDays, DistributorTin = Invoice.DealerTinNumber }).ToList())
                    {
                        // CatalogueNumber is part of the grouping key but is not inserted, so
                        // groups differing only in catalogue number write identical rows. For
                        // example, three invoices sharing company TIN, distributor id, day count
                        // and dealer TIN but carrying two catalogue numbers give two INSERTs. This
                        // statement uses now() for every provider.
                        strSql = string.Format(@"INSERT INTO {0}GST_SMBPassData (CreationDt,CompanyTinNo,DistributorId,NumberOfDays,DistributorTinNo) VALUES(now(),'{1}',{2},{3},'{4}')",
                                    Database_Used, ToSqlLiteral(Linq_Invoice_Data.Key.CompanyTinNumber), Linq_Invoice_Data.Key.DistributorId, Linq_Invoice_Data.Key.NoOfDays, ToSqlLiteral(Linq_Invoice_Data.Key.DistributorTin));

                        // blnStatus ends up holding the outcome of the last group's insert, unless
                        // an exception or the rollback in finally sets it false.
                        if (ExecuteCommand(strSql, ref webex))
                        {
                            blnStatus = true;
                        }
                        else
                        {
                            blnStatus = false;
                        }
                    }
                }
                catch (Exception webtelEx)
                {
                    blnStatus = false;
                    ExceptionUtility.LogError(webex, WebGSTClientMessages.UPDATE_PURCHASE_STAGING);
                    ErrorLogHandler.LogSQLQueryException(webex, webtelEx.Message);
                }
                finally
                {
                    // A second commit or rollback covers the pass-data inserts, decided again from
                    // webex's code.
                    if (webex.GetExceptionCode().Equals(WebGSTClientMessageConstants.STATUS_SUCCESS))
                    {
                        if (providerName.ToUpper().Contains(AppStringConstants.MYSQL_DATABASE))
                        {
                            TransactionUtils.CommitTransaction(mySqlTransaction);
                        }
                        else if (providerName.ToUpper().Contains(AppStringConstants.SQLSERVER_DATABASE))
                        {
                            TransactionUtils.CommitTransaction(sqlTransaction);
                        }
                    }
                    else
                    {
                        webex.ErrorFlag = true;
                        blnStatus = false;
                        if (providerName.ToUpper().Contains(AppStringConstants.MYSQL_DATABASE))
                        {
                            TransactionUtils.RollbackTransaction(mySqlTransaction);
                        }
                        else if (providerName.ToUpper().Contains(AppStringConstants.SQLSERVER_DATABASE))
                        {
                            TransactionUtils.RollbackTransaction(sqlTransaction);
                        }
                    }
                    if (this.logger != null) this.logger.Dispose();
                    this.logger = null;
                }
                // Returning here means the trailing rollback below runs only when the first phase
                // failed.
                return blnStatus;
            }
            #endregion Local SMB Pass Data Machine

            // Reached only when webex did not report success after the first phase; ErrorFlag is
            // set and the rollback is issued a second time for MySQL or SQL Server.
            blnStatus = false;
            webex.ErrorFlag = true;
            if (providerName.ToUpper().Contains(AppStringConstants.MYSQL_DATABASE))
            {
                TransactionUtils.RollbackTransaction(mySqlTransaction);
            }
            else if (providerName.ToUpper().Contains(AppStringConstants.SQLSERVER_DATABASE))
            {
                TransactionUtils.RollbackTransaction(sqlTransaction);
            }
            if (this.logger != null) this.logger.Dispose();
            this.logger = null;
            return blnStatus;
        }

        /// <summary>
        /// Returns "" for null or empty input. On MySQL it escapes with MySqlHelper.EscapeString;
        /// for other providers it doubles single quotes, so Dealer's becomes Dealer''s. Callers
        /// place the result between their own single quotes.
        /// </summary>
        private string ToSqlLiteral(string value)
        {
            if (string.IsNullOrEmpty(value))
            {
                return string.Empty;
            }
            return providerName.ToLower().Contains("_mysql_") ? MySqlHelper.EscapeString(value) : value.Replace("'", "''");
        }
        #endregion GSTForm Data
    }
}
