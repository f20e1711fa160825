/*
 * Deletes sales-register invoices and reads invoice deletion and reversal logs through stored
 * procedures, on MySQL or SQL Server depending on the configured engine. The two delete methods
 * build the same parameter list: a comma-joined id string, the period, assessee, premise, table
 * and form values, and six audit fields from an optional LogTransaction. They differ mainly in
 * returning a success flag or the procedure's DataSet. The three log readers instead fill the
 * shared LstQuery dictionary with procedure specs built as text and hand the whole dictionary to
 * DB_Service.GetDataSet. Every method catches its own exceptions, records them through
 * ProgressStart and WriteLines, and returns its default result instead of throwing.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using BrasatiaException;
using MySql.Data.MySqlClient;
using GSTEntity;
using System.Collections;
using GSTUtility;

namespace GSTDALC
{
    public partial class SaleRegisterMaster_DALC : BaseDALC
    {
        /// <summary>
        /// Runs ProcName as a non-query with the invoice ids and audit details and returns the flag
        /// the database service reports. It returns false when the engine is neither MySQL nor SQL
        /// Server, or when any step throws. webexception is passed by reference straight into the
        /// service call, so whatever that call records reaches the caller.
        /// </summary>
        public bool DeleteInvoice(int Month, int Fyear, string ProcName, string FormType, Int64 AssesseeId, Int64 PremiseId, ArrayList LstInvoiceId, string tableName, ref BrasatiaException.BrasatiaException webexception, LogTransaction dictionary = null)
        {
            DataSet ds = new DataSet();
            // Stays false unless one of the ExecuteNonQuery calls assigns it.
            bool bResult = false;
            string ids = string.Empty;

            try
            {
                // Joins the ids by appending a comma after each and then dropping the last one.
                // For ids 101, 205 and 7 the loop gives "101,205,7," and the Remove leaves
                // "101,205,7". Each element's ToString text goes in as is.
                if (LstInvoiceId != null && LstInvoiceId.Count > 0)
                {
                    foreach (var item in LstInvoiceId)
                    {
                        ids = ids + item.ToString() + ",";
                    }

                    // Runs only after at least one item was appended, so ids holds at least one
                    // trailing comma and Length - 1 is never negative.
                    ids = ids.Remove(ids.Length - 1, 1);
                }
                else
                {
                    // A null or empty list sends the four-letter text NULL as PInvoiceIds, not a
                    // database null, so the procedure receives it as a string.
                    ids = "NULL";
                }

                // The engine is read from AppDatabasetype. Both branches build the same parameter
                // names in the same order and differ only in the provider's parameter class.
                if ((int)AppDatabasetype == (int)DBTypes.MYSQL)
                {
                    List<MySqlParameter> parameters = new List<MySqlParameter>();
                    parameters.Add(new MySqlParameter("PMN", Month));
                    parameters.Add(new MySqlParameter("PFinancialYear", Fyear));
                    parameters.Add(new MySqlParameter("PTableName", tableName));
                    parameters.Add(new MySqlParameter("PFormTypeId", FormType));
                    parameters.Add(new MySqlParameter("PAssesseeId", AssesseeId));
                    parameters.Add(new MySqlParameter("PPremiseId", PremiseId));
                    parameters.Add(new MySqlParameter("PInvoiceIds", ids));
                    // With a LogTransaction, the six audit parameters take its IP address,
                    // intranet location, URL, browser, OS and user id.
                    if (dictionary != null)
                    {
                        parameters.Add(new MySqlParameter("PINTIP", dictionary.GetIPAddress()));
                        parameters.Add(new MySqlParameter("PINTLocation", dictionary.GetIntranetLocation()));
                        parameters.Add(new MySqlParameter("PINTUrl", dictionary.GetIntranetUrl()));
                        parameters.Add(new MySqlParameter("PINTBrowser", dictionary.GetClientBrowser()));
                        parameters.Add(new MySqlParameter("PINTOS", dictionary.GetClientOS()));
                        parameters.Add(new MySqlParameter("PUserId", dictionary.GetUserId()));
                    }
                    else
                    {
                        // Without one, PINTIP and PUserId use the name-and-type constructor, so
                        // they carry a type but no value. The other four audit fields are sent as
                        // empty strings.
                        parameters.Add(new MySqlParameter("PINTIP", MySqlDbType.VarChar));
                        parameters.Add(new MySqlParameter("PINTLocation", ""));
                        parameters.Add(new MySqlParameter("PINTUrl", ""));
                        parameters.Add(new MySqlParameter("PINTBrowser", ""));
                        parameters.Add(new MySqlParameter("PINTOS", ""));
                        parameters.Add(new MySqlParameter("PUserId", MySqlDbType.Int32));
                    }

                    // The MySQL path executes through DBServices.
                    bResult = DBServices.ExecuteNonQuery(this, ProcName, parameters, ref webexception);
                }
                else if ((int)AppDatabasetype == (int)DBTypes.SQLSERVER)
                {
                    List<SqlParameter> parameters = new List<SqlParameter>();
                    parameters.Add(new SqlParameter("PMN", Month));
                    parameters.Add(new SqlParameter("PFinancialYear", Fyear));
                    parameters.Add(new SqlParameter("PTableName", tableName));
                    parameters.Add(new SqlParameter("PFormTypeId", FormType));
                    parameters.Add(new SqlParameter("PAssesseeId", AssesseeId));
                    parameters.Add(new SqlParameter("PPremiseId", PremiseId));
                    parameters.Add(new SqlParameter("PInvoiceIds", ids));
                    // Same audit rule as the MySQL branch: LogTransaction values when one is
                    // given, otherwise typed-but-empty PINTIP and PUserId and empty strings for
                    // the rest.
                    if(dictionary != null)
                    {
                        parameters.Add(new SqlParameter("PINTIP", dictionary.GetIPAddress()));
                        parameters.Add(new SqlParameter("PINTLocation", dictionary.GetIntranetLocation()));
                        parameters.Add(new SqlParameter("PINTUrl", dictionary.GetIntranetUrl()));
                        parameters.Add(new SqlParameter("PINTBrowser", dictionary.GetClientBrowser()));
                        parameters.Add(new SqlParameter("PINTOS", dictionary.GetClientOS()));
                        parameters.Add(new SqlParameter("PUserId", dictionary.GetUserId()));
                    }
                    else
                    {
                        parameters.Add(new SqlParameter("PINTIP", SqlDbType.VarChar));
                        parameters.Add(new SqlParameter("PINTLocation", ""));
                        parameters.Add(new SqlParameter("PINTUrl", ""));
                        parameters.Add(new SqlParameter("PINTBrowser", ""));
                        parameters.Add(new SqlParameter("PINTOS", ""));
                        parameters.Add(new SqlParameter("PUserId", SqlDbType.Int));
                    }

                    // The SQL Server path executes through DB_Service.
                    bResult = DB_Service.ExecuteNonQuery(this, ProcName, parameters, ref webexception);
                }
            }
            catch (Exception ex)
            {
                // Any exception lands here and is written to BrasatiaError. The method then falls
                // through and returns false, so callers must check the result rather than expect a
                // throw.
                ProgressStart(BrasatiaError, EntityLanguage.Error);
                WriteLines(BrasatiaError, ex.ToCustomString());
            }
            return bResult;
        }

        /// <summary>
        /// Takes the same parameters and id list as DeleteInvoice, but runs ProcName through
        /// GetDataSet and returns whatever rows the procedure yields. When no engine matches or an
        /// exception occurs, the empty DataSet created on entry is returned.
        /// </summary>
        public DataSet DeleteInvoiceDS(int Month, int Fyear, string ProcName, string FormType, Int64 AssesseeId, Int64 PremiseId, ArrayList LstInvoiceId, string tableName, ref BrasatiaException.BrasatiaException webexception, LogTransaction dictionary = null)
        {
            DataSet ds = new DataSet();
            string ids = string.Empty;

            try
            {
                if (LstInvoiceId != null && LstInvoiceId.Count > 0)
                {
                    // The foreach casts each element to string, so the list must hold strings. A
                    // boxed number, for example, throws InvalidCastException here, and the catch
                    // then returns the empty DataSet. Each element passes through
                    // WebStringUtility.Sanitize before it is joined.
                    foreach (string item in LstInvoiceId)
                    {
                        ids = ids + WebStringUtility.Sanitize(item) + ",";
                    }

                    // Drops the final comma, so "12,15," becomes "12,15".
                    ids = ids.Remove(ids.Length - 1, 1);
                }
                else
                {
                    // As in DeleteInvoice, a null or empty list sends the literal text NULL.
                    ids = "NULL";
                }

                if ((int)AppDatabasetype == (int)DBTypes.MYSQL)
                {
                    List<MySqlParameter> parameters = new List<MySqlParameter>();
                    parameters.Add(new MySqlParameter("PMN", Month));
                    parameters.Add(new MySqlParameter("PFinancialYear", Fyear));
                    parameters.Add(new MySqlParameter("PTableName", tableName));
                    parameters.Add(new MySqlParameter("PFormTypeId", FormType));
                    parameters.Add(new MySqlParameter("PAssesseeId", AssesseeId));
                    parameters.Add(new MySqlParameter("PPremiseId", PremiseId));
                    parameters.Add(new MySqlParameter("PInvoiceIds", ids));
                    if (dictionary != null)
                    {
                        parameters.Add(new MySqlParameter("PINTIP", dictionary.GetIPAddress()));
                        parameters.Add(new MySqlParameter("PINTLocation", dictionary.GetIntranetLocation()));
                        parameters.Add(new MySqlParameter("PINTUrl", dictionary.GetIntranetUrl()));
                        parameters.Add(new MySqlParameter("PINTBrowser", dictionary.GetClientBrowser()));
                        parameters.Add(new MySqlParameter("PINTOS", dictionary.GetClientOS()));
                        parameters.Add(new MySqlParameter("PUserId", dictionary.GetUserId()));
                    }
                    else
                    {
                        // With no LogTransaction, these get the same type-only PINTIP and PUserId
                        // and the same empty-string fields as in DeleteInvoice.
                        parameters.Add(new MySqlParameter("PINTIP", MySqlDbType.VarChar));
                        parameters.Add(new MySqlParameter("PINTLocation", ""));
                        parameters.Add(new MySqlParameter("PINTUrl", ""));
                        parameters.Add(new MySqlParameter("PINTBrowser", ""));
                        parameters.Add(new MySqlParameter("PINTOS", ""));
                        parameters.Add(new MySqlParameter("PUserId", MySqlDbType.Int32));
                    }

                    ds = DBServices.GetDataSet(this, ProcName, parameters, ref webexception);
                }
                else if ((int)AppDatabasetype == (int)DBTypes.SQLSERVER)
                {
                    List<SqlParameter> parameters = new List<SqlParameter>();
                    parameters.Add(new SqlParameter("PMN", Month));
                    parameters.Add(new SqlParameter("PFinancialYear", Fyear));
                    parameters.Add(new SqlParameter("PTableName", tableName));
                    parameters.Add(new SqlParameter("PFormTypeId", FormType));
                    parameters.Add(new SqlParameter("PAssesseeId", AssesseeId));
                    parameters.Add(new SqlParameter("PPremiseId", PremiseId));
                    parameters.Add(new SqlParameter("PInvoiceIds", ids));
                    if(dictionary != null)
                    {
                        parameters.Add(new SqlParameter("PINTIP", dictionary.GetIPAddress()));
                        parameters.Add(new SqlParameter("PINTLocation", dictionary.GetIntranetLocation()));
                        parameters.Add(new SqlParameter("PINTUrl", dictionary.GetIntranetUrl()));
                        parameters.Add(new SqlParameter("PINTBrowser", dictionary.GetClientBrowser()));
                        parameters.Add(new SqlParameter("PINTOS", dictionary.GetClientOS()));
                        parameters.Add(new SqlParameter("PUserId", dictionary.GetUserId()));
                    }
                    else
                    {
                        parameters.Add(new SqlParameter("PINTIP", SqlDbType.VarChar));
                        parameters.Add(new SqlParameter("PINTLocation", ""));
                        parameters.Add(new SqlParameter("PINTUrl", ""));
                        parameters.Add(new SqlParameter("PINTBrowser", ""));
                        parameters.Add(new SqlParameter("PINTOS", ""));
                        parameters.Add(new SqlParameter("PUserId", SqlDbType.Int));
                    }

                    // On SQL Server, as on MySQL, the procedure result is read back as the
                    // returned DataSet.
                    ds = DBServices.GetDataSet(this, ProcName, parameters, ref webexception);
                }
            }
            catch (Exception ex)
            {
                // On failure the error is logged and ds keeps the empty DataSet from entry,
                // possibly replaced if GetDataSet had already returned.
                ProgressStart(BrasatiaError, EntityLanguage.Error);
                WriteLines(BrasatiaError, ex.ToCustomString());
            }
            return ds;
        }

        /// <summary>
        /// Reads log rows for one assessee and premise over a date range. ModuleName picks the
        /// procedure: exactly "AndroidLog" after trimming selects the app-data log procedure, and
        /// anything else selects the general search log, with ModuleName passed along. A null
        /// ModuleName throws NullReferenceException at Trim, and the catch turns that into an empty
        /// DataSet.
        /// </summary>
        public DataSet LogReportExcel(string FromDate, string ToDate, Int32 Fyear, Int32 MonthId, Int64 AssesseeId, Int64 PremiseId, ref BrasatiaException.BrasatiaException webexception, string ModuleName)
        {
            DataSet ds = new DataSet();
            
            // LstQuery is a shared field and is replaced on every call. Dictionary.Add throws on a
            // repeated key, so a leftover "@root/proc" from an earlier call would fail this call.
            LstQuery = new Dictionary<string, string>();

            try
            {
                // Only the SQL Server branch fills LstQuery. On any other engine, GetDataSet receives
                // an empty dictionary.
                if ((int)ApplicationRegistration_DALC.ApplicationDatatype == (int)DBTypes.SQLSERVER)
                {
                    // Trim lets " AndroidLog " match as well, but string.Equals here is ordinal
                    // and case-sensitive, so "androidlog" falls to the general branch.
                    if (ModuleName.Trim().Equals("AndroidLog"))
                    {

                        // The spec is one comma-separated string: a procedure name followed by
                        // name,value pairs. Values are interpolated with their default formatting,
                        // so AssesseeId 42 and PremiseId 3 appear as ",PAssesseeId,42,PPremId,3,".
                        // The dates go in exactly as the caller's text.
                        LstQuery.Add("@root/proc", $@"STR_SP_SRJ_GET_SEARCH_LOG_APPDATA.LOG,L,PAssesseeId,{ AssesseeId },PPremId,{ PremiseId },PFromDate,{ FromDate },PToDate,{ ToDate }");
                    }
                    else
                    {
                        // Unlike the app-data spec, this one appends a ModuleName pair, so the
                        // search log procedure receives the untrimmed module text.
                        LstQuery.Add("@root/proc", $@"STR_SP_SRJ_GET_SEARCH_LOG.LOG,L,PAssesseeId,{AssesseeId},PPremId,{ PremiseId },PFromDate,{ FromDate },PToDate,{ ToDate },ModuleName,{ ModuleName }");
                    }

                }

                // Called even when LstQuery was left empty on a non-SQL Server engine.
                ds = DB_Service.GetDataSet(this, LstQuery, ref webexception);
                // Success is recorded only when GetDataSet returned without throwing.
                ProgressStart(BrasatiaError, RegCommon.INITIALIZE_SUCCESS);
            }
            catch (Exception ex)
            {
                ProgressStart(BrasatiaError, EntityLanguage.Error);
                WriteLines(BrasatiaError, ex.ToCustomString());
            }
            return ds;
        }

        public DataSet LoadDeletedLogData(string FromDate, string ToDate, Int32 Fyear, Int32 MonthId, Int64 AssesseeId, Int64 PremiseId, ref BrasatiaException.BrasatiaException webexception, string ModuleName)
        {
            DataSet ds = new DataSet();
            // Replaced on entry so the fixed keys below start from an empty dictionary;
            // Dictionary.Add would throw on a leftover key.
            LstQuery = new Dictionary<string, string>();
            try
            {
                // A null ModuleName throws NullReferenceException here, and the catch returns an
                // empty DataSet.
                if (ModuleName.Equals("ReversedLog"))
                {
                    if ((int)ApplicationRegistration_DALC.ApplicationDatatype == (int)DBTypes.SQLSERVER)
                    {
                        // The + pieces are concatenated directly, so each procedure name follows
                        // the previous spec's last value in one string. The last procedure also
                        // gets the period, the date range and a sort pair given as
                        // SortColName,TransactionDate ASC,SortOrder,ASC.
                        LstQuery.Add("@root/proc", $@"STR_SP_GET_SRJ_DATA_TO_LOAD_AFTER_INVOICE_REVERSE.LOG,L"
                            + $@"STR_SP_GET_INVOICE_LOG_ASSESS.LOG,L,PAssesseeId,{ AssesseeId }"
                            + $@"STR_SP_GET_INVOICE_LOG_PREMISE.LOG,L,PAssesseeId,{ AssesseeId },PPremId,{ PremiseId }"
                            + $@"STR_GET_INVOICE_SALES_DETAILS_BETWEEN_MONTH.LOG,L,PAssesseeId,{ AssesseeId },PPremId,{ PremiseId },PFinancialYear,{ Fyear },PMonthId,{ MonthId },PFromDate,{ FromDate },PToDate,{ ToDate },SortColName,TransactionDate ASC,SortOrder,ASC");
                        // The delete-candidate procedure gets only the date range, under its own
                        // key beside "@root/proc".
                        LstQuery.Add("REVERSE_INVOICE_DELETE", $@"STR_SP_GET_REVERSE_INVOICE_FOR_DELETE.LOG,L,PFromDate,{ FromDate },PToDate,{ ToDate }");
                    }
                    else if ((int)ApplicationRegistration_DALC.ApplicationDatatype == (int)DBTypes.MYSQL)
                    {
                        // The MySQL branch builds exactly the same two spec strings as the SQL
                        // Server branch.
                        LstQuery.Add("@root/proc", $@"STR_SP_GET_SRJ_DATA_TO_LOAD_AFTER_INVOICE_REVERSE.LOG,L"
                            + $@"STR_SP_GET_INVOICE_LOG_ASSESS.LOG,L,PAssesseeId,{ AssesseeId }"
                            + $@"STR_SP_GET_INVOICE_LOG_PREMISE.LOG,L,PAssesseeId,{ AssesseeId },PPremId,{ PremiseId }"
                            + $@"STR_GET_INVOICE_SALES_DETAILS_BETWEEN_MONTH.LOG,L,PAssesseeId,{ AssesseeId },PPremId,{ PremiseId },PFinancialYear,{ Fyear },PMonthId,{ MonthId },PFromDate,{ FromDate },PToDate,{ ToDate },SortColName,TransactionDate ASC,SortOrder,ASC");
                        LstQuery.Add("REVERSE_INVOICE_DELETE", $@"STR_SP_GET_REVERSE_INVOICE_FOR_DELETE.LOG,L,PFromDate,{ FromDate },PToDate,{ ToDate }");
                    }

                    // These two keys are added after the engine check. On an engine that is
                    // neither SQL Server nor MySQL, the dictionary holds only these two entries.
                    LstQuery.Add("@role/SRJ", "dummy");
                    LstQuery.Add("@role/SRJ_REVERSE", "dummy");
                }
                else if ((int)ApplicationRegistration_DALC.ApplicationDatatype == (int)DBTypes.SQLSERVER)
                {
                    // For other modules the main spec chains the assessee and premise log
                    // procedures, then the export procedure with period, module and date range.
                    LstQuery.Add("@root/proc", $@"STR_SP_GET_INVOICE_LOG_ASSESS.LOG,L,PAssesseeId,{ AssesseeId }"
                        + $@"STR_SP_GET_INVOICE_LOG_PREMISE.LOG,L,PAssesseeId,{ AssesseeId },PPremId,{ PremiseId }"
                        + $@"STR_SP_GET_SRJ_REVERSE_INVOICE_LOG_DATA_FOR_EXPORT.LOG,L,PAssesseeId,{ AssesseeId },PPremId,{ PremiseId },PFinancialYear,{ Fyear },PMonthId,{ MonthId },PModuleName,{ ModuleName },PFromDate,{ FromDate },PToDate,{ ToDate }");
                }
                else if ((int)ApplicationRegistration_DALC.ApplicationDatatype == (int)DBTypes.MYSQL)
                {
                    // Same spec text as the SQL Server branch. If neither engine matches, LstQuery
                    // stays empty.
                    LstQuery.Add("@root/proc", $@"STR_SP_GET_INVOICE_LOG_ASSESS.LOG,L,PAssesseeId,{ AssesseeId }"
                        + $@"STR_SP_GET_INVOICE_LOG_PREMISE.LOG,L,PAssesseeId,{ AssesseeId },PPremId,{ PremiseId }"
                        + $@"STR_SP_GET_SRJ_REVERSE_INVOICE_LOG_DATA_FOR_EXPORT.LOG,L,PAssesseeId,{ AssesseeId },PPremId,{ PremiseId },PFinancialYear,{ Fyear },PMonthId,{ MonthId },PModuleName,{ ModuleName },PFromDate,{ FromDate },PToDate,{ ToDate }");
                }

                // A single call carries every key added above.
                ds = DB_Service.GetDataSet(this, LstQuery, ref webexception);
                // Reached only if GetDataSet did not throw.
                ProgressStart(BrasatiaError, RegCommon.INITIALIZE_SUCCESS);
            }
            catch (Exception ex)
            {
                // The error is written to BrasatiaError and ds stays whatever it held, normally
                // the empty DataSet from entry.
                ProgressStart(BrasatiaError, EntityLanguage.Error);
                WriteLines(BrasatiaError, ex.ToCustomString());
            }
            return ds;
        }



        /// <summary>
        /// Same as the non-"ReversedLog" path of LoadDeletedLogData, but it names the _ALL export
        /// procedure and does not branch on the module. ModuleName is only interpolated as
        /// PModuleName, so a null ModuleName becomes empty text instead of throwing.
        /// </summary>
        public DataSet LoadDeletedLogData2(string FromDate, string ToDate, Int32 Fyear, Int32 MonthId, Int64 AssesseeId, Int64 PremiseId, ref BrasatiaException.BrasatiaException webexception, string ModuleName)
        {

            DataSet ds = new DataSet();
            
            // Reset on each call so the single "@root/proc" Add below cannot meet a key left by an
            // earlier call.
            LstQuery = new Dictionary<string, string>();

            try
            {
                if ((int)ApplicationRegistration_DALC.ApplicationDatatype == (int)DBTypes.SQLSERVER)
                {
 
                    // The three procedure specs are joined by plain concatenation, as in
                    // LoadDeletedLogData. Only the last one receives the period, module and date
                    // range.
                    LstQuery.Add("@root/proc", $@"STR_SP_GET_INVOICE_LOG_ASSESS.LOG,L,PAssesseeId,{ AssesseeId }"
                        + $@"STR_SP_GET_INVOICE_LOG_PREMISE.LOG,L,PAssesseeId,{ AssesseeId },PPremId,{ PremiseId }"
                        + $@"STR_SP_GET_SRJ_REVERSE_INVOICE_LOG_DATA_FOR_EXPORT_ALL.LOG,L,PAssesseeId,{ AssesseeId },PPremId,{ PremiseId },PFinancialYear,{ Fyear },PMonthId,{ MonthId },PModuleName,{ ModuleName },PFromDate,{ FromDate },PToDate,{ ToDate }");
                }
                else if ((int)ApplicationRegistration_DALC.ApplicationDatatype == (int)DBTypes.MYSQL)
                {
                    LstQuery.Add("@root/proc", $@"STR_SP_GET_INVOICE_LOG_ASSESS.LOG,L,PAssesseeId,{ AssesseeId }"
                        + $@"STR_SP_GET_INVOICE_LOG_PREMISE.LOG,L,PAssesseeId,{ AssesseeId },PPremId,{ PremiseId }"
                        + $@"STR_SP_GET_SRJ_REVERSE_INVOICE_LOG_DATA_FOR_EXPORT_ALL.LOG,L,PAssesseeId,{ AssesseeId },PPremId,{ PremiseId },PFinancialYear,{ Fyear },PMonthId,{ MonthId },PModuleName,{ ModuleName },PFromDate,{ FromDate },PToDate,{ ToDate }");
                }

                // When the engine is neither SQL Server nor MySQL, an empty dictionary is passed.
                ds = DB_Service.GetDataSet(this, LstQuery, ref webexception);
                ProgressStart(BrasatiaError, RegCommon.INITIALIZE_SUCCESS);
            }
            catch (Exception ex)
            {
                // Failures are logged and the empty DataSet created on entry is returned.
                ProgressStart(BrasatiaError, EntityLanguage.Error);
                WriteLines(BrasatiaError, ex.ToCustomString());
            }
            return ds;
        }
    }
}
