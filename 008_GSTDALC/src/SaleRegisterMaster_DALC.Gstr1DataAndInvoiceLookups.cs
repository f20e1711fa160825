/*
 * Builds and runs the database queries for GSTR-1 return data, HSN summaries and invoice lookups
 * for one assessee, premise and period. Most methods create a fresh dictionary in the shared `ht`
 * field and fill it with one or more `exec` statements. Each statement is built by joining numeric
 * arguments, and text escaped by `EscapeSqlText`, into the SQL string. The whole dictionary then
 * goes to `GetDataSetfromResultSets`, whose DataSet is returned. On an exception, a method sets
 * error code "1" on either the passed `webexception` or the `BrasatiaError` field, logs the
 * message, and returns a DataSet that may still be empty.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTEntity;
using GSTUtility;
using MySql.Data.MySqlClient;

namespace GSTDALC
{
    public partial class SaleRegisterMaster_DALC : BaseDALC
    {
        /// <summary>
        /// Holds the `exec` statements for the current call, keyed by a label. Each method that
        /// uses it assigns a new dictionary first, so entries never carry over from an earlier
        /// call.
        /// </summary>
        private Dictionary<string, string> ht;

        public DataSet GetGSTR1DataELDABEX(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet objDataSet = new DataSet();
            ht = new Dictionary<string, string>();
            try
            {
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == GSTUtility.PartyMasterType.ANNUALTURNOVER)
                {
                    ht["Table"] = "exec newgstr1data_annualturnover @p_goods_AID=" + AssesseeId +
                                  ", @p_goods_premise=" + PremiseId +
                                  ", @p_goods_fyear=" + Fyear +
                                  ", @p_goods_month=" + MonthId +
                                  ", @p_mode='IMPORTGSTR1DATA'";
                }
                else
                {
                    ht["Table"] = "exec newgstr1data_assesserewise @p_goods_AID=" + AssesseeId +
                                  ", @p_goods_premise=" + PremiseId +
                                  ", @p_goods_fyear=" + Fyear +
                                  ", @p_goods_month=" + MonthId +
                                  ", @p_mode='IMPORTGSTR1DATA'";
                }

                // Both advance statements pass AssesseeId into the parameter named `@p_gstin`, as
                // a bare number rather than quoted text.
                ht["AdvanceReceived"] = "exec get_gstr1_advance_received @p_gstin=" + AssesseeId +
                                        ", @p_premiseid=" + PremiseId +
                                        ", @p_fyear=" + Fyear +
                                        ", @p_month=" + MonthId;

                ht["AdvanceAdjusted"] = "exec get_gstr1_advance_adjusted @p_gstin=" + AssesseeId +
                                        ", @p_premiseid=" + PremiseId +
                                        ", @p_fyear=" + Fyear +
                                        ", @p_month=" + MonthId;

                objDataSet = GetDataSetfromResultSets(ht, ref webexception);
                if (webexception.ErrCode == "1")
                    webexception.ErrCode = "1";
            }
            catch (Exception ex)
            {
                // Any exception, including one from `GetDataSetfromResultSets`, ends here. The
                // caller gets error code "1" on the `webexception` it passed in, and the DataSet
                // that was last assigned.
                webexception.ErrCode = "1";
                ExceptionLogger.LogError(webexception, ex.Message);
            }
            return objDataSet;
        }

        /// <summary>
        /// Deletes period data through the MySQL procedure in `Lookup`, passing named parameters
        /// that include the audit values taken from `dictionary`. When `AppDatabasetype` is not
        /// MySQL, nothing runs, no error code is set, and an empty DataSet is returned.
        /// </summary>
        public DataSet DeletePremium(double AssesseeId, double PremiseId, int Fyear, int MonthId, string TableName,
            ref BrasatiaException.BrasatiaException webexception, LogTransaction dictionary)
        {
            DataSet objDataSet = new DataSet();
            try
            {
                if (AppDatabasetype == Databasetype.MySQL)
                {
                    string Lookup = "del_sales_data_my";
                    List<MySqlParameter> l = new List<MySqlParameter>();
                    // The numeric arguments are boxed to `object` so they bind as parameter
                    // values. The parameter names must match the procedure's parameter names.
                    l.Add(new MySqlParameter("p_month", (object)MonthId));
                    l.Add(new MySqlParameter("p_year", (object)Fyear));
                    l.Add(new MySqlParameter("p_table_name", TableName));
                    l.Add(new MySqlParameter("p_AssesseeId", (object)AssesseeId));
                    l.Add(new MySqlParameter("p_premise_id", (object)PremiseId));
                    // `dictionary` is dereferenced here, so a null `LogTransaction` throws before
                    // the call and is reported through `BrasatiaError`.
                    l.Add(new MySqlParameter("p_user_Id", (object)dictionary.UserID));
                    l.Add(new MySqlParameter("p_terminal_Id", dictionary.TerminalId));
                    l.Add(new MySqlParameter("p_ip_addess", dictionary.IPAddess));
                    l.Add(new MySqlParameter("p_system_Date", dictionary.SystemDate));
                    l.Add(new MySqlParameter("p_system_time", dictionary.SystemTime));
                    l.Add(new MySqlParameter("p_created_By", (object)dictionary.CreatedBy));

                    objDataSet = GetDataSet(Lookup, l, ref webexception);
                    // The success code goes on BrasatiaError, separate from the webexception that
                    // GetDataSet received.
                    BrasatiaError.ErrCode = "0";
                }

            }
            catch (Exception ex)
            {
                // Failures are recorded on `BrasatiaError`, so callers must check that field and
                // not only `webexception`.
                BrasatiaError.ErrCode = "1";
                ExceptionLogger.LogError(BrasatiaError, ex.Message);
            }
            return objDataSet;
        }


        public DataSet GetGSTR1EData(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet objDataSet = new DataSet();
            ht = new Dictionary<string, string>();
            try
            {
                ht["AdvancesAdjusted"] = "exec get_advances_adjusted_gstr1e @p_gstin=" + AssesseeId +
                                         ", @p_premiseid=" + PremiseId +
                                         ", @p_fyear=" + Fyear +
                                         ", @p_month=" + MonthId +
                                         ";";

                ht["CommonAdvances"] = "exec get_common_gstr1e_adv @p_ctin=" + AssesseeId +
                                       ", @p_premiseid=" + PremiseId +
                                       ", @p_fyear=" + Fyear +
                                       ", @p_month=" + MonthId +
                                       ";";

                objDataSet = GetDataSetfromResultSets(ht, ref webexception);

                if (webexception.ErrCode == "1")
                {
                    webexception.ErrCode = "1";
                }
            }
            catch (Exception ex)
            {
                webexception.ErrCode = "1";
                ExceptionLogger.LogError(webexception, ex.Message);
            }
            return objDataSet;
        }

        /// <summary>
        /// Returns the flag from `Executenonquerylist` for the whole list of statements in
        /// `DelQuery`.
        /// </summary>
        public bool ExecuteNonQuery(ArrayList DelQuery, ref BrasatiaException.BrasatiaException webexception)
        {
            bool flag = false;
            try
            {
                // The whole batch is handed over in one call, and its outcome is returned as the
                // flag. The error code on BrasatiaError reflects only whether an exception was
                // thrown here.
                flag = Executenonquerylist(DelQuery, ref webexception);
                BrasatiaError.ErrCode = "0";
            }
            catch (Exception ex)
            {
                // The flag is forced to false so that a thrown exception never reads as success.
                flag = false;
                BrasatiaError.ErrCode = "1";
                ExceptionLogger.LogError(BrasatiaError, ex.Message);
            }
            return flag;
        }

        /// <summary>
        /// Turns each element of `AL` into one dictionary entry keyed "p_args1", "p_args2" and so
        /// on, in list order. The element's `ToString()` text is the statement itself. For a list
        /// of two statements, the keys are p_args1 and p_args2. An empty list sends an empty
        /// dictionary, and a null element throws and is reported as error "1".
        /// </summary>
        public DataSet GetDataSet(long AssesseeId, long PremiseId, int Fyear, int MonthId, ArrayList AL,
            ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet objDataSet = new DataSet();
            ht = new Dictionary<string, string>();
            try
            {
                for (int index = 0; index < AL.Count; index = index + 1)
                {
                    // Keys start at 1, not 0, so the first statement is "p_args1".
                    int j = index + 1;
                    ht["p_args" + j.ToString()] = AL[index].ToString();
                }

                objDataSet = GetDataSetfromResultSets(ht, ref webexception);
                if (webexception.ErrCode == "1")
                {
                    webexception.ErrCode = "1";
                } 
            }
            catch (Exception ex)
            {
                webexception.ErrCode = "1";
                ExceptionLogger.LogError(webexception, ex.Message);
            }
            return objDataSet;
        }

        public DataSet GetDownloadedB2BmonthList(long AssesseeId, long PremiseId, int Fyear,
            ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet objDataSet = new DataSet();
            ht = new Dictionary<string, string>();
            try
            {
                ht["CurrentYear"] = "exec get_downloaderdata_list @no=122342, @q='122342', @PremiseId=" + PremiseId +
                                    ", @fyear=" + Fyear +
                                    ", @type='B2B', @GSTIN='" + AssesseeId +
                                    "'";

                // Despite its name, this holds `Fyear` minus one. With Fyear 18, "PreviousYear" is
                // queried with @fyear=17.
                int currentyear = Fyear - 1;
                ht["PreviousYear"] = "exec get_downloaderdata_list @no=122342, @q='122342', @PremiseId=" + PremiseId +
                                     ", @fyear=" + currentyear.ToString() +
                                     ", @type='B2B', @GSTIN='" + AssesseeId +
                                     "'";

                objDataSet = GetDataSetfromResultSets(ht, ref webexception);
                if (webexception.ErrCode == "1")
                    webexception.ErrCode = "1";
            }
            catch (Exception ex)
            {
                webexception.ErrCode = "1";
                ExceptionLogger.LogError(webexception, ex.Message);
            }
            return objDataSet;
        }

        /// <summary>
        /// Builds four HSN queries. "Table" and "HsnAdvance" use the annual-turnover or ordinary
        /// procedures depending on `GlobalPartyMasterType`. "HsnB2B" and "UnregisteredHsn" use the
        /// same procedures in both branches.
        /// </summary>
        public DataSet GetDataSaleHSNDetails(double AsseseeId, double Premiseid, int Fyear, int Monthid,
            ReturnType objReturnType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet objDataSet = new DataSet();
            ht = new Dictionary<string, string>();
            try
            {
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == GSTUtility.PartyMasterType.ANNUALTURNOVER)
                {
                    // Here the month travels as quoted SQL text, not a number. With Monthid 4, the
                    // argument is @p_Gstr_Month=' and month_id = 4'. With Monthid 0, the quote is
                    // closed at once and no month text goes in.
                    ht["Table"] = "exec sale_hsn_summary_annualturnover @p_Gstr_AssesseeId=" + AsseseeId +
                                  ", @p_Gstr_premisId=" + Premiseid +
                                  ", @p_Gstr_FYear=" + Fyear +
                                  ", @p_Gstr_Month='" +
                                  (Monthid == 0 ? "'" : " and month_id = " + Monthid + "'");

                    // Here the month is a plain number, and the whole `@p_Gstr_Month` parameter is
                    // left out when Monthid is 0.
                    ht["HsnB2B"] = "exec sale_hsn_summary_assb @p_Gstr_AssesseeId=" + AsseseeId +
                                   ", @p_Gstr_premisId=" + Premiseid +
                                   ", @p_Gstr_FYear=" + Fyear +
                                   (Monthid == 0 ? "" : ", @p_Gstr_Month=" + Monthid) +
                                   ";";

                    // With Monthid 0, the advance query gets ' and month_id >= 0' instead of a
                    // single month, so every month of the year is covered.
                    ht["HsnAdvance"] = "exec sale_hsn_summary_ad_annualturnover @p_Gstr_AssesseeId=" + AsseseeId +
                                       ", @p_Gstr_premisId=" + Premiseid +
                                       ", @p_Gstr_FYear=" + Fyear +
                                       ", @p_Gstr_Month='" +
                                       (Monthid == 0 ? " and month_id >= 0'" : " and month_id = " + Monthid + "'");
                }
                else
                {
                    // This branch calls the procedures that are not annual-turnover, with month
                    // arguments built much like those in the branch above.
                    ht["Table"] = "exec sale_hsn_summary @p_Gstr_AssesseeId=" + AsseseeId +
                                  ", @p_Gstr_premisId=" + Premiseid +
                                  ", @p_Gstr_FYear=" + Fyear +
                                  ", @p_Gstr_Month='" +
                                  (Monthid == 0 ? "'" : " and month_id = " + Monthid + "'");

                    ht["HsnB2B"] = "exec sale_hsn_summary_assb @p_Gstr_AssesseeId=" + AsseseeId +
                                   ", @p_Gstr_premisId=" + Premiseid +
                                   ", @p_Gstr_FYear=" + Fyear +
                                   (Monthid == 0 ? "" : ", @p_Gstr_Month=" + Monthid) +
                                   ";";

                    ht["HsnAdvance"] = "exec sale_hsn_summary_ad @p_Gstr_AssesseeId=" + AsseseeId +
                                       ", @p_Gstr_premisId=" + Premiseid +
                                       ", @p_Gstr_FYear=" + Fyear +
                                       ", @p_Gstr_Month='" +
                                       (Monthid == 0 ? " and month_id >= 0 '" : " and month_id = " + Monthid + "'");
                }

                // This entry is added after both branches, so unregistered HSN codes are always
                // queried, using the same omit-month-when-0 rule as "HsnB2B".
                ht["UnregisteredHsn"] = "exec get_unregisterd_hsn_codes @p_Gstr_AssesseeId=" + AsseseeId +
                                        ", @p_Gstr_premisId=" + Premiseid +
                                        ", @p_Gstr_FYear=" + Fyear +
                                        (Monthid == 0 ? "" : ", @p_Gstr_Month=" + Monthid) +
                                        ";";

                objDataSet = GetDataSetfromResultSets(ht, ref webexception);
                // Success is recorded on BrasatiaError, not on the webexception passed in, so
                // callers of this method must read that field.
                BrasatiaError.ErrCode = "0";
            }
            catch (Exception ex)
            {
                // `BrasatiaError` is also where failure is recorded, so `webexception` is changed
                // here only by `GetDataSetfromResultSets` itself.
                BrasatiaError.ErrCode = "1";
                ExceptionLogger.LogError(BrasatiaError, ex.Message);
            }
            return objDataSet;
        }
        
        /// <summary>
        /// Asks one procedure whether any of the invoice IDs in `AL` are already in use. The whole
        /// ID list is passed twice, once with the plain parameters and once with the "_1" ones.
        /// </summary>
        public DataSet IsInvoiceIdUtilized(long AssesseeId, long PremiseId, int Fyear, int MonthId, ArrayList AL, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet objDataSet = new DataSet();
            ht = new Dictionary<string, string>();
            string invoices = "";
            try
            {
                invoices = "(";
                for (int index = 0; index < AL.Count; index = index + 1)
                {
                    // Each ID has its single quotes doubled, because the finished list is placed
                    // inside a quoted SQL literal. The items "12" and "O'K" make the text
                    // "(12,O''K,".
                    invoices += EscapeSqlText(Convert.ToString(AL[index])) + ",";
                }

                // removing the last ','
                invoices = invoices.Substring(0, invoices.Length - 1) + ")";

                // With AssesseeId 7, PremiseId 2 and the list above, this reads: exec
                // get_invoice_id_flag @p_buyerGSTIN=7, @p_premiseid=2, @p_invoceids='(12,O''K)',
                // and then the same three values again for the "_1" parameters.
                ht["InvoiceFlag"] = "exec get_invoice_id_flag @p_buyerGSTIN=" + AssesseeId +
                                    ", @p_premiseid=" + PremiseId +
                                    ", @p_invoceids='" + invoices +
                                    "', @p_buyerGSTIN_1=" + AssesseeId +
                                    ", @p_premiseid_1=" + PremiseId +
                                    ", @p_invoceids_1='" + invoices +
                                    "'";

                objDataSet = GetDataSetfromResultSets(ht, ref webexception);
                if (webexception.ErrCode == "1")
                {
                    webexception.ErrCode = "1";
                }
            }
            catch (Exception ex)
            {
                webexception.ErrCode = "1";
                ExceptionLogger.LogError(webexception, ex.Message);
            }
            return objDataSet;
        }

        /// <summary>
        /// Looks up one invoice by its number. It gathers the invoice header, two sets of item rows
        /// and, on MySQL or SQL Server only, the "CtfromItems" rows. With any other database type,
        /// only three entries are sent.
        /// </summary>
        public DataSet GetInvoiceDataByInum(long AssesseeId, long PremiseId, int Fyear, int MonthId, string InvoiceNo, int InvFyear, int InvMonth, ref BrasatiaException.BrasatiaException webexception, long InvoiceId=0)
        {
            DataSet objDataSet = new DataSet();
            ht = new Dictionary<string, string>();
            // The number is escaped once, outside the try block, and reused in every statement. A
            // null `InvoiceNo` stays null, and string joining treats it as empty.
            string invoiceNo = EscapeSqlText(InvoiceNo);
            try
            {
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == GSTUtility.PartyMasterType.ANNUALTURNOVER)
                {
                    // The header query takes only the invoice's financial year (`InvFyear`) and
                    // not its month.
                    ht["Invoice"] = "exec get_gstr1_data_byinum_annualturnover @AssesseeId=" + AssesseeId +
                                    ", @PremiseId=" + PremiseId +
                                    ", @yyyy1=" + InvFyear +
                                    ", @invoiceno='" + invoiceNo +
                                    "'";
                }
                else
                {
                    ht["Invoice"] = "exec get_gstr1_data_byinum @AssesseeId=" + AssesseeId +
                                    ", @PremiseId=" + PremiseId +
                                    ", @yyyy1=" + InvFyear +
                                    ", @invoiceno='" + invoiceNo +
                                    "'";
                }

                // Both item queries narrow by `InvFyear` and `InvMonth`, while the "CtfromItems"
                // query below uses the method's `Fyear` and `MonthId` instead.
                ht["Table"] = "exec get_gstr1_item_data_byinum @AssesseeId=" + AssesseeId +
                              ", @PremiseId=" + PremiseId +
                              ", @inum='" + invoiceNo +
                              "', @yyyy1=" + InvFyear +
                              ", @month1=" + InvMonth;

                ht["Items"] = "exec get_gstr1_ef_item_data_byinum @AssesseeId=" + AssesseeId +
                              ", @PremiseId=" + PremiseId +
                              ", @yyyy1=" + InvFyear +
                              ", @invoiceno='" + invoiceNo +
                              "', @month1=" + InvMonth;

                if (AppDatabasetype == Databasetype.MySQL)
                {
                    // The same `Fyear` value is passed to both `@yyyy1` and `@yyyy2`.
                    ht["CtfromItems"] = "exec get_ex_ctfrom_ctin_item_my @AssesseeId=" + AssesseeId +
                                        ", @PremiseId=" + PremiseId +
                                        ", @yyyy1=" + Fyear +
                                        ", @inum='" + invoiceNo +
                                        "', @yyyy2=" + Fyear +
                                        ", @month1=" + MonthId;
                }
                else if (AppDatabasetype == Databasetype.SQLServer)
                {
                    ht["CtfromItems"] = "exec get_ex_ctfrom_ctin_item @AssesseeId=" + AssesseeId +
                                        ", @PremiseId=" + PremiseId +
                                        ", @yyyy1=" + Fyear +
                                        ", @inum='" + invoiceNo +
                                        "', @yyyy2=" + Fyear +
                                        ", @month1=" + MonthId;
                }
                objDataSet = GetDataSetfromResultSets(ht, ref webexception);
            }
            catch (Exception ex)
            {
                // Errors go to `BrasatiaError` and not to the `webexception` parameter.
                BrasatiaError.ErrCode = "1";
                ExceptionLogger.LogError(BrasatiaError, ex.Message);
            }
            return objDataSet;
        }

        /// <summary>
        /// Returns true only when the amendment lookup's first table has at least one row. A null
        /// DataSet, a DataSet with no tables, an empty first table, or an exception all give false.
        /// </summary>
        public bool IsInumAlreadyExistAmmended(long AssesseeId, long PremiseId, int Fyear, int MonthId, string InvoiceNo,
            ref BrasatiaException.BrasatiaException webexception)
        {
            bool blExists = false;
            DataSet objDataSetB2B = new DataSet();
            ht = new Dictionary<string, string>();
            try
            {
                // The invoice number is escaped because it sits inside a quoted literal. With
                // number "A'1", the parameter becomes @inum='A''1'.
                ht["Table"] = "exec get_ammend_invoice_id @buyerGSTIN=" + AssesseeId +
                              ", @PremiseId=" + PremiseId +
                              ", @inum='" + EscapeSqlText(InvoiceNo) +
                              "', @yyyy1=" + Fyear +
                              ", @month1=" + MonthId +
                              ";";

                objDataSetB2B = GetDataSetfromResultSets(ht, ref webexception);
                if (objDataSetB2B != null)
                {
                    if (objDataSetB2B.Tables.Count > 0)
                    {
                        if (objDataSetB2B.Tables[0].Rows.Count > 0)
                        {
                            blExists = true;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // An exception leaves `blExists` false, so a failed lookup looks the same as "not
                // found" unless the caller checks `BrasatiaError`.
                BrasatiaError.ErrCode = "1";
                ExceptionLogger.LogError(BrasatiaError, ex.Message);
            }
            return blExists;
        }

        /// <summary>
        /// Runs a single procedure for one assessee, premise, year and month and returns its
        /// result.
        /// </summary>
        public DataSet GetUploadedData(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet objDataSet = new DataSet();
            ht = new Dictionary<string, string>();
            try
            {
                ht["Table"] = "exec Get_UploadedData @p_AssesseeId=" + AssesseeId +
                              ", @p_premises_id=" + PremiseId +
                              ", @p_Fyear=" + Fyear +
                              ", @p_month=" + MonthId +
                              ";";

                objDataSet = GetDataSetfromResultSets(ht, ref webexception);
            }
            catch (Exception ex)
            {
                // Failures are logged against `BrasatiaError`.
                BrasatiaError.ErrCode = "1";
                ExceptionLogger.LogError(BrasatiaError, ex.Message);
            }
            return objDataSet;
        }

        /// <summary>
        /// Doubles every single quote so the text can sit inside a single-quoted SQL literal
        /// without ending it. "A'B" becomes "A''B", and null is returned unchanged.
        /// </summary>
        private static string EscapeSqlText(string value)
        {
            if (value == null)
                return null;
            return value.Replace("'", "''");
        }
    }
}
