/*
 * Builds and runs database requests that fetch amendment, place-of-supply, B2CS and
 * amended-invoice data for an assessee, premise and fiscal year, and deletes amended invoices.
 * Each read method fills the shared spParams dictionary with one or more entries, each a key and a
 * value string made by joining markers with the numeric arguments, and hands it to
 * GetDataSetForSP. Some branches depend on ApplicationRegistration_DALC.GlobalPartyMasterType or
 * ApplicationDatatype. DeleteInvoiceAmended instead builds typed MySQL or SQL Server parameter
 * lists and runs a named procedure in a transaction. Exceptions are caught and logged, so callers
 * get an empty DataSet or false rather than an exception.
 */
#region USING references

using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using GSTEntity;
using MySql.Data.MySqlClient;
using BrasatiaException;

#endregion

namespace GSTDALC
{
    /// <summary>
    ///   Defines the <see cref="SaleRegisterMaster_DALC" />
    /// </summary>
    public partial class SaleRegisterMaster_DALC : BaseDALC
    {
        #region Private Member Variable

        /// <summary>
        /// Defines the spParams
        /// </summary>
        private Dictionary<string, string> spParams;

        #endregion

        /// <summary>
        /// The GetDataForAmmend
        /// </summary>
        /// <param name="AssesseeId">The <see cref="long"/></param>
        /// <param name="PremiseId">The <see cref="long"/></param>
        /// <param name="Fyear">The <see cref="int"/></param>
        /// <param name="MonthId">The <see cref="int"/></param>
        /// <param name="webexception">The <see cref="BrasatiaException"/></param>
        /// <returns>The <see cref="DataSet"/></returns>
        public DataSet GetDataForAmmend(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            // Created before the try block so that, if anything throws before GetDataSetForSP
            // returns, the caller still receives an empty DataSet rather than null.
            DataSet dataSet = new DataSet();

            // spParams is an instance field shared by every method here; replacing it at the start
            // of each call keeps entries from an earlier call out of this request, and avoids the
            // ArgumentException Dictionary.Add would throw on a repeated key.
            spParams = new Dictionary<string, string>();

            try
            {
                // The global-database case and the other case add entries under the same two keys,
                // so GetDataSetForSP receives two entries either way.
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == GSTUtility.PartyMasterType.GlobalDatabase)
                {
                    // @FiscalYearChange carries the year before Fyear: for Fyear = 24 the value
                    // gets " @FiscalYearChange=23". The @DeletedInvoice=0 segment appears only in
                    // this first entry.
                    spParams.Add("@DatabaseName", "@DatabaseName @AssesseeId=" + AssesseeId +
                                                  " @PremiseId=" + PremiseId +
                                                  " @FiscalYear=" + Fyear +
                                                  " @MonthId=" + MonthId +
                                                  " @FiscalYearChange=" + (Fyear - 1) +
                                                  " @DeletedInvoice=0");

                    // The second entry repeats the assessee, premise, year and month segments,
                    // ends with ";" and has no @DeletedInvoice segment.
                    spParams.Add("@DatabaseName1", "@AssesseeId=" + AssesseeId +
                                                   " @PremiseId=" + PremiseId +
                                                   " @FiscalYear=" + Fyear +
                                                   " @MonthId=" + MonthId +
                                                   " @FiscalYearChange=" + (Fyear - 1) +
                                                   ";");
                }
                else
                {
                    spParams.Add("@DatabaseName", "@AssesseeId=" + AssesseeId +
                                                  " @PremiseId=" + PremiseId +
                                                  " @FiscalYear=" + Fyear +
                                                  " @MonthId=" + MonthId +
                                                  " @FiscalYearChange=" + (Fyear - 1) +
                                                  " @DeletedInvoice=0");

                    spParams.Add("@DatabaseName1", "@AssesseeId=" + AssesseeId +
                                                   " @PremiseId=" + PremiseId +
                                                   " @FiscalYear=" + Fyear +
                                                   " @MonthId=" + MonthId +
                                                   " @FiscalYearChange=" + (Fyear - 1) +
                                                   ";");
                }
                // webexception is passed by reference, so GetDataSetForSP can set it and the
                // caller sees that value after this method returns.
                dataSet = this.GetDataSetForSP(spParams, ref webexception);
            }
            catch (Exception ex)
            {
                // Both loggers receive BrasatiaError, not the caught exception's message text
                // directly; the exception itself goes only to Logger.LogExceptionMessage.
                LogGST.WriteLogFailureFile(BrasatiaError, "Message.3");
                Logger.LogExceptionMessage(BrasatiaError, ex);
            }
            return dataSet;
        }


        /// <summary>
        /// The GetAmmendedListYearly
        /// </summary>
        /// <param name="AsseseeId">The <see cref="long"/></param>
        /// <param name="Premiseid">The <see cref="long"/></param>
        /// <param name="Fyear">The <see cref="int"/></param>
        /// <param name="webexception">The <see cref="BrasatiaException"/></param>
        /// <returns>The <see cref="DataSet"/></returns>
        public DataSet GetAmmendedListYearly(long AsseseeId, long Premiseid, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            // Stays empty if the request throws, because the assignment below never completes.
            DataSet dataSet = new DataSet();

            spParams = new Dictionary<string, string>();

            try
            {

                // Unlike GetDataForAmmend there is no month or previous-year segment, so the
                // request covers the whole fiscal year, and only one entry is added with no branch
                // on party-master type.
                spParams.Add("@DatabaseName", "@AssesseeId=" + AsseseeId +
                                              " @PremiseId=" + Premiseid +
                                              " @FiscalYear=" + Fyear +
                                              " @DeletedInvoice=0");

                dataSet = this.GetDataSetForSP(spParams, ref webexception);
                // Runs only when GetDataSetForSP returns without throwing; the catch block writes
                // "Message.3" instead.
                LogGST.WriteLogFailureFile(BrasatiaError, "Message.4");


            }
            catch (Exception ex)
            {
                LogGST.WriteLogFailureFile(BrasatiaError, "Message.3");
                Logger.LogExceptionMessage(BrasatiaError, ex);
            }
            return dataSet;
        }
        /// <summary>
        /// The GetReportPoswise
        /// </summary>
        /// <param name="AsseseeId">The <see cref="long"/></param>
        /// <param name="Premiseid">The <see cref="long"/></param>
        /// <param name="Fyear">The <see cref="int"/></param>
        /// <param name="statecode">The <see cref="string"/></param>
        /// <param name="monthid">The <see cref="int"/></param>
        /// <param name="webexception">The <see cref="BrasatiaException"/></param>
        /// <returns>The <see cref="DataSet"/></returns>
        public DataSet GetReportPoswise(long AsseseeId, long Premiseid, int Fyear, string statecode, int monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dataSet = new DataSet();

            spParams = new Dictionary<string, string>();

            try
            {
                // A null state code becomes an empty string, and each single quote is doubled, so
                // "A'B" is inserted as "A''B". This is the only text argument in the file that is
                // joined into a request string.
                string safeStateCode = (statecode ?? string.Empty).Replace("'", "''");

                // Both branches add the same two keys; the third entry after the branch is added
                // in every case.
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == GSTUtility.PartyMasterType.GlobalDatabase)
                {
                    #region Forspstosale_posheetwise

                    // The order of values here is premise, assessee, year, state code, month,
                    // placed between @FromClause through @FromClause5.
                    spParams.Add("spstosale_posheetwise", "@FromClause" + Premiseid +
                                                          "@FromClause1" + AsseseeId +
                                                          "@FromClause2" + Fyear +
                                                          "@FromClause3" + safeStateCode +
                                                          "@FromClause4" + monthid +
                                                          "@FromClause5");

                    #endregion
                    #region #forSp7GST_POSHEETWISE

                    // This entry takes the year first, then premise, assessee and month, so the
                    // order of values differs from the entry above.
                    spParams.Add("Sp7GST_POSHEETWISE", "@FromClause" + Fyear +
                                                       "@FromClause1" + Premiseid +
                                                       "@FromClause2" + AsseseeId +
                                                       "@FromClause3" + monthid +
                                                       "@FromClause4");

                    #endregion


                }
                else
                {
                    #region ForSp71;GST_POS

                    // The two branches differ in the letter case of some markers ("@Fromclause"
                    // against "@FromClause"), so keep each branch's spelling when changing it.
                    spParams.Add("spstosale_posheetwise", "@Fromclause" + Premiseid +
                                                          "@FromClause1" + AsseseeId +
                                                          "@FromClause2" + Fyear +
                                                          "@FromClause3" + safeStateCode +
                                                          "@Fromclause4" + monthid +
                                                          "@FromClause5");

                    #endregion
                    #region #forSp7GST_POSHEETWISE

                    spParams.Add("Sp7GST_POSHEETWISE", "@Fromclause" + Fyear +
                                                       "@FromClause1" + Premiseid +
                                                       "@Fromclause2" + AsseseeId +
                                                       "@Fromclause3" + monthid +
                                                       "@FromClause4");

                    #endregion
                }
                #region forSP7GST_GET_TOTAL_TAX_RATE_REPORT_POSWISE

                // Added after the branch, so every call sends three entries; it has no state-code
                // segment and uses the order premise, assessee, year, month.
                spParams.Add("SP7GST_GET_TOTAL_TAX_RATE_REPORT_POSWISE", "@FromClause" + Premiseid +
                                                                         "@FromClause1" + AsseseeId +
                                                                         "@FromClause2" + Fyear +
                                                                         "@FromClause3" + monthid +
                                                                         "@FromClause4");

                #endregion
                // With three entries the single call to GetDataSetForSP receives all of them
                // together.
                dataSet = this.GetDataSetForSP(spParams, ref webexception);
                LogGST.WriteLogFailureFile(BrasatiaError, "Message.4");


            }
            catch (Exception ex)
            {
                LogGST.WriteLogFailureFile(BrasatiaError, "Message.3");
                Logger.LogExceptionMessage(BrasatiaError, ex);
            }
            return dataSet;
        }
        /// <summary>
        /// The GetB2CSDataDALC
        /// </summary>
        /// <param name="AsseseeId">The <see cref="long"/></param>
        /// <param name="Premiseid">The <see cref="long"/></param>
        /// <param name="Fyear">The <see cref="int"/></param>
        /// <param name="monthid">The <see cref="int"/></param>
        /// <param name="webexception">The <see cref="BrasatiaException"/></param>
        /// <returns>The <see cref="DataSet"/></returns>
        public DataSet GetB2CSDataDALC(long AsseseeId, long Premiseid, int Fyear, int monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dataSet = new DataSet();

            spParams = new Dictionary<string, string>();

            try
            {
                #region forInvoiceTypewiseValues

                // A monthid of 0 drops the month segment, so the request covers the whole year;
                // for monthid = 4 the string gains "@FromClause34" just before the closing
                // "@FromClause4".
                spParams.Add("InvoiceValues", "@FromClause" + AsseseeId +
                                              "@FromClause1" + Premiseid +
                                              "@FromClause2" + Fyear +
                                              (monthid == 0 ? "" : string.Format("@FromClause3{0}", monthid)) +
                                              "@FromClause4");

                #endregion
                #region forInvoicewiseValuesWithHSN

                // This entry uses markers 5, 1, 7, 3 and 9 around assessee, premise and year, and
                // applies the same month rule as the entry above.
                spParams.Add("InvoiceValuesWithHSN", "@FromClause5" + AsseseeId +
                                                     "@FromClause1" + Premiseid +
                                                     "@FromClause7" + Fyear +
                                                     (monthid == 0 ? "" : string.Format("@FromClause3{0}", monthid)) +
                                                     "@FromClause9");

                #endregion

                dataSet = this.GetDataSetForSP(spParams, ref webexception);
                LogGST.WriteLogFailureFile(BrasatiaError, "Message.4");


            }
            catch (Exception ex)
            {
                LogGST.WriteLogFailureFile(BrasatiaError, "Message.3");
                Logger.LogExceptionMessage(BrasatiaError, ex);
            }
            return dataSet;
        }
        /// <summary>
        /// The GetB2CSItemWiseDataDALC
        /// </summary>
        /// <param name="AsseseeId">The <see cref="long"/></param>
        /// <param name="Premiseid">The <see cref="long"/></param>
        /// <param name="Fyear">The <see cref="int"/></param>
        /// <param name="monthid">The <see cref="int"/></param>
        /// <param name="webexception">The <see cref="BrasatiaException"/></param>
        /// <returns>The <see cref="DataSet"/></returns>
        public DataSet GetB2CSItemWiseDataDALC(long AsseseeId, long Premiseid, int Fyear, int monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dataSet = new DataSet();

            spParams = new Dictionary<string, string>();

            try
            {
                #region forForsp_InvoiceitemWisesales

                // The keys and strings are built exactly as in GetB2CSDataDALC, including the rule
                // that monthid 0 omits the month segment.
                spParams.Add("InvoiceValues", "@FromClause" + AsseseeId +
                                              "@FromClause1" + Premiseid +
                                              "@FromClause2" + Fyear +
                                              (monthid == 0 ? "" : string.Format("@FromClause3{0}", monthid)) +
                                              "@FromClause4");

                #endregion
                #region ForSp_ItemWiseSalesWithHSN

                spParams.Add("InvoiceValuesWithHSN", "@FromClause5" + AsseseeId +
                                                     "@FromClause1" + Premiseid +
                                                     "@FromClause7" + Fyear +
                                                     (monthid == 0 ? "" : string.Format("@FromClause3{0}", monthid)) +
                                                     "@FromClause9");

                #endregion

                // Both entries go to GetDataSetForSP in one call; on an exception the empty
                // DataSet created at the top is returned.
                dataSet = this.GetDataSetForSP(spParams, ref webexception);
                LogGST.WriteLogFailureFile(BrasatiaError, "Message.4");


            }
            catch (Exception ex)
            {
                LogGST.WriteLogFailureFile(BrasatiaError, "Message.3");
                Logger.LogExceptionMessage(BrasatiaError, ex);
            }
            return dataSet;
        }
        /// <summary>
        /// The GetInvoicelistConsAmended
        /// </summary>
        /// <param name="AsseseeId">The <see cref="double"/></param>
        /// <param name="Premiseid">The <see cref="double"/></param>
        /// <param name="Fyear">The <see cref="int"/></param>
        /// <param name="Monthid">The <see cref="int"/></param>
        /// <param name="webexception">The <see cref="BrasatiaException"/></param>
        /// <returns>The <see cref="DataSet"/></returns>
        public DataSet GetInvoicelistConsAmended(double AsseseeId, double Premiseid, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dataSet = new DataSet();

            spParams = new Dictionary<string, string>();

            try
            {
                // The first entry is chosen by party-master type and by whether Monthid is 0; in
                // every path it uses the key "InvoiceListConsAmended".
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == GSTUtility.PartyMasterType.GlobalDatabase)
                {
                    // Monthid 0 leaves out the "@FromClauseMonth" segment, so the request is for
                    // the whole fiscal year.
                    if (Monthid == 0)
                    {
                        spParams.Add("InvoiceListConsAmended", "@FromClause" + Fyear +
                                                               "@FromClause1" + AsseseeId +
                                                               "@FromClause2" + Premiseid +
                                                               "@FromClause3");
                    }
                    else
                    {
                        // The month segment sits between the year and the assessee, e.g. Monthid =
                        // 6 gives "...@FromClauseMonth6@FromClause1...".
                        spParams.Add("InvoiceListConsAmended", "@FromClause" + Fyear +
                                                               "@FromClauseMonth" + Monthid +
                                                               "@FromClause1" + AsseseeId +
                                                               "@FromClause2" + Premiseid +
                                                               "@FromClause3");
                    }

                }
                else
                {
                    if (Monthid == 0)
                    {
                        spParams.Add("InvoiceListConsAmended", "@Fromclause" + Fyear +
                                                               "@FromClause1" + AsseseeId +
                                                               "@FromClause2" + Premiseid +
                                                               "@Fromclause3");
                    }
                    else
                    {
                        spParams.Add("InvoiceListConsAmended", "@Fromclause" + Fyear +
                                                               "@FromClauseMonth" + Monthid +
                                                               "@FromClause1" + AsseseeId +
                                                               "@FromClause2" + Premiseid +
                                                               "@Fromclause3");
                    }
                }

                // A second entry under "@DatabaseName" is added only when ApplicationDatatype is
                // MySql or MSSql; for any other value only the first entry is sent. Since
                // AsseseeId and Premiseid are doubles, a whole value such as 42 prints as "42",
                // but a fractional value would keep its decimal part in the string.
                if (ApplicationRegistration_DALC.ApplicationDatatype == DataType.MySql)
                {
                    if (Monthid == 0)
                    {
                        spParams.Add("@DatabaseName", "@AssesseeId=" + AsseseeId +
                                                      " @PremiseId=" + Premiseid +
                                                      " @FiscalYear=" + Fyear +
                                                      ";");
                    }
                    else
                    {
                        // With a month, " @MonthId=" is appended before the closing ";".
                        spParams.Add("@DatabaseName", "@AssesseeId=" + AsseseeId +
                                                      " @PremiseId=" + Premiseid +
                                                      " @FiscalYear=" + Fyear +
                                                      " @MonthId=" + Monthid +
                                                      ";");
                    }
                }
                else if (ApplicationRegistration_DALC.ApplicationDatatype == DataType.MSSql)
                {
                    if (Monthid == 0)
                    {
                        spParams.Add("@DatabaseName", "@AssesseeId=" + AsseseeId +
                                                      " @PremiseId=" + Premiseid +
                                                      " @FiscalYear=" + Fyear +
                                                      ";");
                    }
                    else
                    {
                        spParams.Add("@DatabaseName", "@AssesseeId=" + AsseseeId +
                                                      " @PremiseId=" + Premiseid +
                                                      " @FiscalYear=" + Fyear +
                                                      " @MonthId=" + Monthid +
                                                      ";");
                    }
                }

                // The "InvoiceListConsAmended" entry and the "@DatabaseName" entry, if one was
                // added, go to GetDataSetForSP together.
                dataSet = this.GetDataSetForSP(spParams, ref webexception);
                LogGST.WriteLogFailureFile(BrasatiaError, "Message.4");

            }
            catch (Exception ex)
            {
                LogGST.WriteLogFailureFile(BrasatiaError, "Message.3");
                Logger.LogExceptionMessage(BrasatiaError, ex);
            }
            return dataSet;
        }

        /// <summary>
        /// The DeleteInvoiceAmended
        /// </summary>
        /// <param name="Month">The <see cref="int"/></param>
        /// <param name="Fyear">The <see cref="int"/></param>
        /// <param name="ProcName">The <see cref="string"/></param>
        /// <param name="FormType">The <see cref="string"/></param>
        /// <param name="AssesseeId">The <see cref="long"/></param>
        /// <param name="PremiseId">The <see cref="long"/></param>
        /// <param name="LstInvoiceId">The <see cref="ArrayList"/></param>
        /// <param name="LstOrgInvoiceId">The <see cref="ArrayList"/></param>
        /// <param name="tableName">The <see cref="string"/></param>
        /// <param name="webexception">The <see cref="BrasatiaException"/></param>
        /// <param name="dictionary">The <see cref="LogTransaction"/></param>
        /// <returns>The <see cref="bool"/></returns>
        public bool DeleteInvoiceAmended(int Month, int Fyear, string ProcName, string FormType, long AssesseeId, long PremiseId, ArrayList LstInvoiceId, ArrayList LstOrgInvoiceId,
                               string tableName, ref BrasatiaException.BrasatiaException webexception, LogTransaction dictionary = null)
        {
            // ds is never filled or read in this method; the result is the bool below.
            DataSet ds = new DataSet();
            // Stays false when an exception is caught or when AppDatabasetype is neither MySql nor
            // MSSql, since neither procedure call runs then.
            bool result = false;

            string LineItemIdList = string.Empty;
            string OrginLineItemIdList = string.Empty;

            try
            {
                // A null or empty invoice list becomes the literal text 'NA' (single quotes
                // included) rather than an empty string.
                if (LstInvoiceId != null)
                {
                    if (LstInvoiceId.Count > 0)
                    {
                        // foreach with a string loop variable casts each ArrayList element, so a
                        // non-string element throws InvalidCastException and a null element throws
                        // on Trim; both land in the catch and the method returns false.
                        foreach (string invoiceid in LstInvoiceId)
                        {
                            // Each ID is trimmed, passed through ReplaceSingleQuote and followed
                            // by a comma, so the IDs " 12 " and "15" build "12,15," before the cut
                            // below.
                            LineItemIdList = LineItemIdList + (utility.DataValidation.ReplaceSingleQuote(invoiceid.Trim()) + ",");

                        }

                        // Removes the one trailing comma; this is reached only when Count > 0, so
                        // the string is never empty here.
                        LineItemIdList = LineItemIdList.Substring(0, LineItemIdList.Length - 1);
                    }
                    else
                    {
                        LineItemIdList = "'NA'";
                    }
                }
                else
                {
                    LineItemIdList = "'NA'";
                }



                // Same rule as the invoice list: null or empty gives 'NA', otherwise a
                // comma-joined list of trimmed and processed IDs.
                if (LstOrgInvoiceId != null)
                {
                    if (LstOrgInvoiceId.Count > 0)
                    {
                        foreach (string orgInvoiceid in LstOrgInvoiceId)
                        {
                            OrginLineItemIdList = OrginLineItemIdList + (utility.DataValidation.ReplaceSingleQuote(orgInvoiceid.Trim()) + ",");
                        }

                        OrginLineItemIdList = OrginLineItemIdList.Substring(0, OrginLineItemIdList.Length - 1);
                    }
                    else
                    {
                        OrginLineItemIdList = "'NA'";
                    }
                }
                else
                {
                    OrginLineItemIdList = "'NA'";
                }

                // Branches on AppDatabasetype, not on
                // ApplicationRegistration_DALC.ApplicationDatatype, which the read methods use.
                if (AppDatabasetype == DataType.MySql)
                {
                    // Unlike the read methods, the values here are bound as typed parameters
                    // rather than joined into a request string.
                    List<MySql.Data.MySqlClient.MySqlParameter> lstparam = new List<MySql.Data.MySqlClient.MySqlParameter>();
 
                    lstparam.Add(new MySqlParameter("@Month", Month));
                    lstparam.Add(new MySqlParameter("@Year", Fyear));
                    lstparam.Add(new MySqlParameter("@TableName", tableName));
                    lstparam.Add(new MySqlParameter("@InvoiceType", FormType));
                    lstparam.Add(new MySqlParameter("@AssesseeId", AssesseeId));
                    lstparam.Add(new MySqlParameter("@PremiseId", PremiseId));
                    lstparam.Add(new MySqlParameter("@InvoiceIdList", LineItemIdList));
                    lstparam.Add(new MySqlParameter("@OrgInvoiceIdList", OrginLineItemIdList));

                    // When a LogTransaction is given, its host, address, user and form fields are
                    // sent as the six audit parameters.
                    if (dictionary != null)
                    {
                        lstparam.Add(new MySqlParameter("@IPAddress", dictionary.HostAddress));
                        lstparam.Add(new MySqlParameter("@HostName", dictionary.HostName));
                        lstparam.Add(new MySqlParameter("@MacAdress", dictionary.MacAddress));
                        lstparam.Add(new MySqlParameter("@LoggedInUserIdentifier", dictionary.LoggedInUserId));
                        lstparam.Add(new MySqlParameter("@FormNameOrPageUrl", dictionary.FormName));
                        lstparam.Add(new MySqlParameter("@IsLoggedUserIdentifierAnEmailId", dictionary.IsLoggedInUserIdAnEmail));
                    }
                    else
                    {

                        // With no LogTransaction, @IPAddress and @IsLoggedUserIdentifierAnEmailId
                        // are built with the (name, MySqlDbType) constructor, which sets only
                        // their type and assigns no value, while the other four get empty strings.
                        lstparam.Add(new MySqlParameter("@IPAddress", MySqlDbType.VarChar));
                        lstparam.Add(new MySqlParameter("@HostName", ""));
                        lstparam.Add(new MySqlParameter("@MacAdress", ""));
                        lstparam.Add(new MySqlParameter("@LoggedInUserIdentifier", ""));
                        lstparam.Add(new MySqlParameter("@FormNameOrPageUrl", ""));
                        lstparam.Add(new MySqlParameter("@IsLoggedUserIdentifierAnEmailId", MySqlDbType.VarChar));
                    }

                    // The MySQL path runs through StoreProcedureCallWithinTransaction, and its
                    // bool becomes the result.
                    result = StoreProcedureCallWithinTransaction(ProcName, lstparam, ref webexception);
                }
                else if (AppDatabasetype == DataType.MSSql)
                {
                    // Same fourteen parameter names and order as the MySQL list, built with
                    // SqlParameter for SQL Server.
                    List<System.Data.SqlClient.SqlParameter> lstparam = new List<SqlParameter>();
 
                    lstparam.Add(new SqlParameter("@Month", Month));
                    lstparam.Add(new SqlParameter("@Year", Fyear));
                    lstparam.Add(new SqlParameter("@TableName", tableName));
                    lstparam.Add(new SqlParameter("@InvoiceType", FormType));
                    lstparam.Add(new SqlParameter("@AssesseeId", AssesseeId));
                    lstparam.Add(new SqlParameter("@PremiseId", PremiseId));
                    lstparam.Add(new SqlParameter("@InvoiceIdList", LineItemIdList));
                    lstparam.Add(new SqlParameter("@OrgInvoiceIdList", OrginLineItemIdList));


                    if (dictionary != null)
                    {
                        lstparam.Add(new SqlParameter("@IPAddress", dictionary.HostAddress));
                        lstparam.Add(new SqlParameter("@HostName", dictionary.HostName));
                        lstparam.Add(new SqlParameter("@MacAdress", dictionary.MacAddress));
                        lstparam.Add(new SqlParameter("@LoggedInUserIdentifier", dictionary.LoggedInUserId));
                        lstparam.Add(new SqlParameter("@FormNameOrPageUrl", dictionary.FormName));
                        lstparam.Add(new SqlParameter("@IsLoggedUserIdentifierAnEmailId", dictionary.IsLoggedInUserIdAnEmail));
                    }
                    else
                    {
                        // As in the MySQL branch, the (name, SqlDbType) constructor gives these
                        // two parameters a type but no value, unlike the four empty-string ones.
                        lstparam.Add(new SqlParameter("@IPAddress", SqlDbType.VarChar));
                        lstparam.Add(new SqlParameter("@HostName", ""));
                        lstparam.Add(new SqlParameter("@MacAdress", ""));
                        lstparam.Add(new SqlParameter("@LoggedInUserIdentifier", ""));
                        lstparam.Add(new SqlParameter("@FormNameOrPageUrl", ""));
                        lstparam.Add(new SqlParameter("@IsLoggedUserIdentifierAnEmailId", SqlDbType.VarChar));
                    }

                    // The SQL Server path uses SPCallWithinTransaction instead, passing the same
                    // procedure name and webexception by reference.
                    result = SPCallWithinTransaction(ProcName, lstparam, ref webexception);
                }
            }
            catch (Exception ex)
            {
                // After logging, result keeps whatever value it had when the exception was thrown,
                // which is false unless the exception came after a procedure call returned true.
                LogGST.WriteLogFailureFile(BrasatiaError, "Message.3");
                Logger.LogExceptionMessage(BrasatiaError, ex);
            }
            return result;
        }
    }
}
