/*
 * Builds SQL text for tax report tables, hands it to shared data helpers and returns the results
 * as a DataSet, or as a bool for the delete. Most methods put one or more named queries (keys such
 * as "qryReturnJson") into the hstSearchResult dictionary and pass the whole dictionary to
 * obj_GSTSPData.SelectData in a single call. The two amendment methods instead call a stored
 * procedure by name with a MySqlParameter list and then rename the returned tables by position.
 * Text values are escaped with EscapeSqlText, and month strings are normalised with SqlNumber
 * before they are formatted into SQL. Every public method catches all exceptions, writes "2.
 * Function Executed" to the log, passes the exception text to obj_ErrorData and returns whatever
 * result it held at that point.
 */
using GSTUtility;
using MySql.Data.MySqlClient;
using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using BrasatiaException;


namespace GSTDALC
{
    public partial class InwsupfromISD_DALC : BaseDALC
    {
        /// <summary>
        /// Holds the named queries for the current call. Each query method assigns it from
        /// obj_ErrStr.GetDictionaryInstance() before adding keys, and the key names are how
        /// SelectData receives the queries.
        /// </summary>
        Dictionary<string, string> hstSearchResult;

        /// <summary>
        /// Passes the application object to BaseDALC. The logging, error and data helpers used
        /// below (obj_Log, obj_ErrorData, obj_GSTSPData, obj_DbOperation) are members this class
        /// does not declare.
        /// </summary>
        public InwsupfromISD_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {

        }

        /// <summary>
        /// Makes a string usable inside a single-quoted SQL literal. Null becomes empty. Single
        /// quotes are doubled on every database type, and backslashes are also doubled on MySql,
        /// which treats a backslash in a string literal as an escape character. For example, on
        /// MySql, ab'c\d becomes ab''c\\d.
        /// </summary>
        private string EscapeSqlText(string value)
        {
            string text = value ?? string.Empty;
            if (AppDatabasetype == GSTUtility.DatabaseType.MySql)
                text = text.Replace("\\", "\\\\");
            return text.Replace("'", "''");
        }

        /// <summary>
        /// Turns a month string into canonical integer text before it is formatted into SQL.
        /// NumberStyles.Integer allows surrounding whitespace and a leading sign, so " 07" gives
        /// "7" and "-3" gives "-3". Text such as "3a" throws FormatException, null throws
        /// ArgumentNullException and out-of-range values throw OverflowException. Callers run it
        /// inside their try block, so a bad month ends in their catch and no query is run.
        /// </summary>
        private string SqlNumber(string value)
        {
            return long.Parse(value, NumberStyles.Integer, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// Gets the stored JSON and summary rows for a GSTR3B return. It runs five queries in one
        /// SelectData call: one for a given return period and report code, one for a single month
        /// and year, and three that cover the whole year. The dictionary is assigned before the try
        /// block, so any failure there reaches the caller directly instead of being logged.
        /// </summary>
        public DataSet Get3bjsondata(double AssesseeId, double PremiseId, int Fyear, int MonthId, string returnPeriod, string Type, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsData = new DataSet();
            hstSearchResult = obj_ErrStr.GetDictionaryInstance();
            try
            {
                {
                    // The format placeholders are not in argument order: {0} is AssesseeId, {1} is
                    // returnPeriod (GSTServePrdCode), {2} is PremiseId (gstbranchid) and {3} is
                    // Type (the report code). The two text values are escaped and quoted, and the
                    // numeric ids are not quoted.
                    hstSearchResult["qry3BJson"] = String.Format(@"select  a.xmltoUSON COL_0 from gstreportstruct a
                    where a.gstasseeid = {0} and a.gstbranchid = {2} and gstreportstruct_code  = '{3}' and GSTServePrdCode = '{1}'", AssesseeId, EscapeSqlText(returnPeriod), PremiseId, EscapeSqlText(Type));   //Data retrieval query
                    // This is the only query that uses MonthId. It selects the GSTR3B JSON for the
                    // exact month and year pair.
                    hstSearchResult["qry3BMonthJson"] = String.Format(@"select  a.xmltoUSON COL_0 from gstreportstruct a
                    where a.gstasseeid = {0} and a.gstbranchid = {1} and a.gstr1_curr_mnth = {2} and a.gstr1_curr_yr = {3} and a.gstreportstruct_code = 'GSTR3B'", AssesseeId, PremiseId, MonthId, Fyear);
                    // Returns one row per stored GSTR3B period in the year, with the period code
                    // and the tax payable and ITC figures as COL_0 to COL_3. No ORDER BY is given.
                    hstSearchResult["qry3BYearSummary"] = String.Format(@"SELECT a.GSTSERVEPRDCODE COL_0, a.TOTALTAXTOBEPAID COL_1, a.TOTAL_ITC_UTILISED COL_2, a.REVERSALS_ITC_UTILISED COL_3
                    FROM gstreportstruct a WHERE a.gstasseeid = {0} and a.gstbranchid = {1} and a.gstr1_curr_yr = {2} and a.gstreportstruct_code = 'GSTR3B'", AssesseeId, PremiseId, Fyear);
                    // Same filter as qry3BYearSummary, but returns the JSON column for each period
                    // of the year.
                    hstSearchResult["qry3BYearJson"] = String.Format(@"select  a.xmltoUSON COL_0 from gstreportstruct a
                    where a.gstasseeid = {0} and a.gstbranchid = {1} and a.gstr1_curr_yr = {2} and a.gstreportstruct_code = 'GSTR3B'", AssesseeId, PremiseId, Fyear);
                    // Unlike the other year queries, this one does not filter on report code. It
                    // selects rows whose gstservetaxtype is TAXABLE or BOTH and sorts them by
                    // period code.
                    hstSearchResult["qry3BYearItc"] = String.Format(@"SELECT a.GSTSERVEPRDCODE COL_0, a.TOTAL_ITC_UTILISED COL_1 FROM gstreportstruct a
                    WHERE a.gstasseeid = {0} and a.gstbranchid = {1} and a.gstr1_curr_yr = {2} and a.gstservetaxtype in ('TAXABLE', 'BOTH') ORDER BY a.GSTSERVEPRDCODE", AssesseeId, PremiseId, Fyear);
                    // All five named queries go to SelectData together, and the returned DataSet
                    // is what the caller receives.
                    dsData = obj_GSTSPData.SelectData(this, hstSearchResult, ref webexception);
                }

                obj_Log.UpdateLogFile(this.BrasatiaError, "1. Function Executed");
            }
            catch (Exception ex)
            {
                // When an exception occurs, dsData still refers to the empty DataSet created at
                // the top unless SelectData had already returned, so callers get an empty set
                // rather than null.
                obj_Log.UpdateLogFile(this.BrasatiaError, "2. Function Executed");
                obj_ErrorData.FormErrorData(this.BrasatiaError, ex.ToString());
            }

            return dsData;
        }

        /// <summary>
        /// Gets GSTR1 counts and the related JSON for every GSTR1 row of a financial year. The rows
        /// are selected by assessee, branch and year only, so the month argument plays no part in
        /// the queries.
        /// </summary>
        public DataSet Get3bVs1(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsData = new DataSet();
            try
            {
                // Unlike Get3bjsondata, the dictionary is assigned inside the try block here, so a
                // failure while getting it is logged and an empty DataSet is returned.
                hstSearchResult = obj_ErrStr.GetDictionaryInstance();
                {
                    // Uses MySQL extractvalue with XPath count() on the XML column to count
                    // INVOICE, GST_PS20 and ST_REF_ID nodes, then left-pads each count with zeros
                    // to four characters. For example, 7 invoices gives '0007'. COL_3 carries the
                    // row's gstr1_period.
                    hstSearchResult["qryGSTR1Count"] = String.Format(@"SELECT rp.gstassesseeid GSTAsseeId,rp. gstbranchid  GSTPremiseId, lpad(extractvalue( rp.gstr1reportstruct , 'count(/REPORTSTRUCT/L1STRUCT/INVOICE)'),4,'0') COL_0, lpad(round(extractvalue( rp.gstr1reportstruct , 'count(/REPORTSTRUCT/L1STRUCT/BILLEDPARTYMASTER_GST/GST_PS20)'),2),4,'0') COL_1, lpad(round(extractvalue( rp.gstr1reportstruct , 'count(/REPORTSTRUCT/L1STRUCT/ST_REF_ID)')),4,'0') COL_2,rp.gstr1_period COL_3 FROM GSTReportStruct rp  WHERE 1=1 and rp.gstassesseeid = {0} and rp.gstbranchid = {1} and rp.gstreportstruct_code = 'GSTR1' and rp.GSTr1_curr_yr = {2}", AssesseeId, PremiseId, Fyear);  //Query specification for data retrieval
                    // LENGTH(gst3azjson) > 10 drops rows whose JSON is empty or very short. A NULL
                    // column also drops out, because LENGTH(NULL) > 10 is not true.
                    hstSearchResult["qryReturnJson"] = String.Format(@"SELECT rp.gst3azjson COL_0  FROM  GSTReportStruct rp  WHERE 1=1 and LENGTH(rp.gst3azjson) > 10 and rp.gstassesseeid = {0} and rp.gstbranchid = {1} and rp.gstreportstruct_code = 'GSTR1' and rp.GSTr1_curr_yr = {2}", AssesseeId, PremiseId, Fyear);
                    dsData = obj_GSTSPData.SelectData(this, hstSearchResult, ref webexception);
                }

                obj_Log.UpdateLogFile(this.BrasatiaError, "1. Function Executed");
            }
            catch (Exception ex)
            {
                obj_Log.UpdateLogFile(this.BrasatiaError, "2. Function Executed");
                obj_ErrorData.FormErrorData(this.BrasatiaError, ex.ToString());
            }

            return dsData;
        }

        /// <summary>
        /// Gets return JSON for a three-year window around Fyear, the year's statement JSON, and
        /// the refund JSON for months 1 to 3 of Fyear. It builds four queries and runs them in one
        /// SelectData call.
        /// </summary>
        public DataSet GetYearlyJsonRefund(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsData = new DataSet();
            try
            {
                hstSearchResult = obj_ErrStr.GetDictionaryInstance();
                {
                    // The window is Fyear, Fyear-1 and Fyear+1. For example, Fyear 2023 gives IN
                    // (2023, 2022, 2024), and the rows come back in ascending year order.
                    hstSearchResult["qryReturnJson"] = String.Format(@"SELECT rp.gst3azjson COL_0  FROM  GSTReportStruct rp  WHERE 1=1 and LENGTH(rp.gst3azjson) > 10 and rp.gstassesseeid = {0} and rp.gstbranchid = {1} and rp.gstreportstruct_code = 'GSTR1' and rp.GSTr1_curr_yr in ({2}, {3}, {4}) ORDER BY GSTR1_CURR_YR ",
                        AssesseeId, PremiseId, Fyear, (Fyear - 1), (Fyear + 1));  //Query specification for data retrieval
                    // GSTR2 rows are matched on GSTr1_PREV_YR, not the current-year column, over
                    // the same three-year window, and are sorted newest year first.
                    hstSearchResult["qryGSTR2Json"] = String.Format(@"SELECT rp.gst3blatefeejson COL_0  FROM  GSTReportStruct rp  WHERE 1=1 and LENGTH(rp.gst3blatefeejson) > 10 and rp.gstassesseeid = {0} and rp.gstbranchid = {1} and rp.gstreportstruct_code = 'GSTR2' and rp.GSTr1_PREV_YR in ({2}, {3}, {4}) ORDER BY GSTR1_PREV_YR DESC ",
                        AssesseeId, PremiseId, Fyear, (Fyear - 1), (Fyear + 1));  //Query specification for data retrieval
                    // The placeholders here take PremiseId as {0} and AssesseeId as {1}. Only
                    // statement rows with gstar_status 8 are returned, with the latest month
                    // first.
                    hstSearchResult["qryStatementJson"] = String.Format(@"SELECT COL_0  FROM GSTReportStruct rp  WHERE 1=1 and rp.gstbranchid = {0} and rp.gstasseeid = {1} and rp.gstreportstruct_code = 'GSTRESTATEMENT1' 
                    and rp.MOD31_CURR_YR = {2} AND gstar_status = 8 ORDER BY Mod31_Mnth DESC ", PremiseId, AssesseeId, Fyear);  //Query specification for data retrieval
                    // Months 1 and 3 are passed as format arguments, so the range is months 1
                    // through 3 inclusive. This query filters on branch, year and month only, and
                    // has no assessee condition.
                    hstSearchResult["qryRefundJson"] = String.Format(@"SELECT rp.gst9agstr1jsondata COL_0 FROM GSTReportStruct rp where 1=1 and rp.gstbranchid = {0} and rp.gstreportstruct_code = 'GSTR1' and rp.GSTr1_curr_yr = {1} 
                    and rp.GSTr1_curr_mnth >= {2} and rp.GSTr1_curr_mnth <= {3} ORDER BY rp.GSTr1_curr_mnth DESC", PremiseId, Fyear, 1, 3);  //Query specification for data retrieval
                    dsData = obj_GSTSPData.SelectData(this, hstSearchResult, ref webexception);
                }
                obj_Log.UpdateLogFile(this.BrasatiaError, "1. Function Executed");
            }
            catch (Exception ex)
            {
                obj_Log.UpdateLogFile(this.BrasatiaError, "2. Function Executed");
                obj_ErrorData.FormErrorData(this.BrasatiaError, ex.ToString());
            }

            return dsData;
        }

        /// <summary>
        /// Runs the same first three queries as GetYearlyJsonRefund, with identical keys and SQL,
        /// but leaves out qryRefundJson. Changes to those shared queries need to be made in both
        /// methods.
        /// </summary>
        public DataSet GetYearlyJson(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsData = new DataSet();
            try
            {
                hstSearchResult = obj_ErrStr.GetDictionaryInstance();
                {
                    hstSearchResult["qryReturnJson"] = String.Format(@"SELECT rp.gst3azjson COL_0  FROM  GSTReportStruct rp  WHERE 1=1 and LENGTH(rp.gst3azjson) > 10 and rp.gstassesseeid = {0} and rp.gstbranchid = {1} and rp.gstreportstruct_code = 'GSTR1' and rp.GSTr1_curr_yr in ({2}, {3}, {4}) ORDER BY GSTR1_CURR_YR ",
                        AssesseeId, PremiseId, Fyear, (Fyear - 1), (Fyear + 1));  //Query specification for data retrieval
                    hstSearchResult["qryGSTR2Json"] = String.Format(@"SELECT rp.gst3blatefeejson COL_0  FROM  GSTReportStruct rp  WHERE 1=1 and LENGTH(rp.gst3blatefeejson) > 10 and rp.gstassesseeid = {0} and rp.gstbranchid = {1} and rp.gstreportstruct_code = 'GSTR2' and rp.GSTr1_PREV_YR in ({2}, {3}, {4}) ORDER BY GSTR1_PREV_YR DESC ",
                        AssesseeId, PremiseId, Fyear, (Fyear - 1), (Fyear + 1));  //Query specification for data retrieval
                    hstSearchResult["qryStatementJson"] = String.Format(@"SELECT COL_0  FROM GSTReportStruct rp  WHERE 1=1 and rp.gstbranchid = {0} and rp.gstasseeid = {1} and rp.gstreportstruct_code = 'GSTRESTATEMENT1' 
                    and rp.MOD31_CURR_YR = {2} AND gstar_status = 8 ORDER BY Mod31_Mnth DESC ", PremiseId, AssesseeId, Fyear);  //Query specification for data retrieval
                    dsData = obj_GSTSPData.SelectData(this, hstSearchResult, ref webexception);
                }
                obj_Log.UpdateLogFile(this.BrasatiaError, "1. Function Executed");
            }
            catch (Exception ex)
            {
                obj_Log.UpdateLogFile(this.BrasatiaError, "2. Function Executed");
                obj_ErrorData.FormErrorData(this.BrasatiaError, ex.ToString());
            }

            return dsData;
        }

        /// <summary>
        /// Checks the stored data for one month in one SelectData call. It gathers GSTR2 CDNR JSON,
        /// DCF and composition JSON for the month and the month after it, the yearly DCF and CDNR
        /// flags, the ITC availed figure, and two GSTRRFD1 self-join results.
        /// </summary>
        public DataSet CHECKDATACDNB2B(long AssesseeId, long PremiseId, int Fyear, string MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsData = new DataSet();
            try
            {
                hstSearchResult = obj_ErrStr.GetDictionaryInstance();
                // MonthId is normalised before any query is built, so every {3} below is plain
                // integer text. The database evaluates {3}+1; for example, "4" makes the month
                // list (4, 4 + 1), meaning months 4 and 5, and "12" gives 12 and 13.
                MonthId = SqlNumber(MonthId);
                {
                    // Only GSTR2 rows with more than one CDNR record are returned, with the later
                    // of the two months first.
                    hstSearchResult["qryReturnJson"] = String.Format(@"SELECT rp.gstr2reportstruct_cdnrn  COL_0  FROM  GSTReportStruct rp  WHERE 1=1 and rp.gstassesseeid = {0} and rp.gstbranchid = {1} and rp.gstreportstruct_code = 'GSTR2' 
                    and rp.GSTr1_CURR_YR = {2} and rp.GSTr1_curr_mnth in ({3},{3} + 1) and gstr2_cdnrn_records > 1 ORDER BY GSTR1_CURR_MNTH DESC", AssesseeId, PremiseId, Fyear, MonthId);  //Query specification for data retrieval
                    // DCF rows for the month pair are kept only when gstdcftocdnjsoninflow equals
                    // 8.
                    hstSearchResult["qryDcfJson"] = String.Format(@"SELECT COL_0  FROM GSTReportStruct rp  WHERE 1=1 and rp.gstasseeid = {0} and rp.gstbranchid = {1} and rp.gstreportstruct_code = 'GSTR2DCF' 
                    and rp.GSTr1_CURR_Yr = {2} and rp.GSTr1_curr_mnth in ({3},{3} + 1) AND gstdcftocdnjsoninflow = 8 ORDER BY GSTR1_CURR_MNTH DESC", AssesseeId, PremiseId, Fyear, MonthId);  //Query specification for data retrieval
                    // Reads from gstcompositionreturn instead of gstreportstruct. The IN list is
                    // written in reverse, ({3}+1,{3}), but it matches the same two months.
                    hstSearchResult["qryCompositionJson"] = String.Format(@"SELECT gstcmptsuppreturn COL_0  FROM gstcompositionreturn WHERE 1=1 and gstasseeid = {0} AND  gstbranchid = {1} and  gstr1_curr_yr = {2} and gstr1_curr_mnth in ({3}+1,{3}) ORDER BY GSTR1_CURR_MNTH DESC", AssesseeId, PremiseId, Fyear, MonthId);  //Query specification for data retrieval
                    // Here Fyear is {0}, AssesseeId is {1}, PremiseId is {2} and MonthId is {3}.
                    // The query matches the exact month, not the month pair, and needs the flag
                    // column to equal 8636.
                    hstSearchResult["qryYearlyDcf"] = String.Format(@"SELECT gstr1_yearly_dcf_genatated COL_0  FROM gstreportstruct  where 1 = 1 and gstar1_yearly_dcf_genatated = 8636 and GSTREPORTSTRUCT_CODE = 'YEARLYDCF'and gstr1_curr_yr = {0} AND GSTASSESSEEID = {1} 
                    and Gstbranchid = {2} and gstr1_curr_mnth = {3}", Fyear, AssesseeId, PremiseId, MonthId);  //Query specification for data retrieval
                    // Same argument order and exact-month match as qryYearlyDcf, but for
                    // YEARLYCDNR rows with their own 8636 flag. It returns the stored yearly
                    // count.
                    hstSearchResult["qryYearlyCdnr"] = String.Format(@"SELECT gstr1_yearly_gstr1_count COL_0  FROM gstreportstruct  where 1 = 1
                        and gstar1_yealyjsoncdnrn_genatated = 8636 and GSTREPORTSTRUCT_CODE = 'YEARLYCDNR'
                        and gstr1_curr_yr = {0} AND GSTASSESSEEID = {1} and Gstbranchid = {2} and gstr1_curr_mnth = {3}", Fyear, AssesseeId, PremiseId, MonthId);  //Query specification for data retrieval
                    // This query filters on gstpremiseid, while most queries in this method use
                    // gstbranchid.
                    hstSearchResult["qryItcAvailed"] = String.Format(@"SELECT  GST2MonthItcAvailable COL_0  FROM gstreportstruct  WHERE 1=1 and GSTASSESSEEID = {0} AND gstpremiseid = {1} and gstr1_curr_yr = {2} and gstr1_curr_mnth ={3} and gstreportstruct_code = 'GSTR2TOTALITCAVAILED' ORDER BY GSTR1_CURR_MNTH DESC", AssesseeId, PremiseId, Fyear, MonthId);  //Query specification for data retrieval
                    // A comma join of GSTRRFD1 rows for month+1 with themselves. A row is returned
                    // once for each other matching row whose d10json value differs, and a row
                    // paired with itself never passes the != test. For example, two matching rows
                    // A and B with different values produce the pairs (A,B) and (B,A), so two
                    // result rows.
                    hstSearchResult["qryRfdReconJson"] = String.Format(@"SELECT rpu.gstar1reconjsondata COL_0 FROM GSTReportStruct rpu,GSTReportStruct rpap1 where 1=1 and rpu.gstasseeid = {0} and rpu.gstbranchid = {1} and rpu.gstreportstruct_code = 'GSTRRFD1' and rpu.GSTr1_curr_yr = {2} and rpu.GSTr1_curr_mnth = {3}+1 
                    and rpap1.gstasseeid = {0} and rpap1.gstbranchid = {1} and rpap1.gstreportstruct_code = 'GSTRRFD1' and rpap1.GSTr1_curr_yr = {2} and rpap1.GSTr1_curr_mnth = {3}+1 
                    AND rpu.gstar1d10json != rpap1.gstar1d10json and rpu.GSTRRFD1_RECORDS > 1 ORDER BY rpu.GSTr1_curr_mnth DESC", AssesseeId, PremiseId, Fyear, MonthId);  //Query specification for data retrieval
                    // Same pairing as qryRfdReconJson, but the condition tests only rpu's 8636
                    // flag. Each flagged row therefore repeats once for every matching rpap1 row:
                    // if three rows match and one is flagged, that row is returned three times.
                    hstSearchResult["qryRfdHsnB2B"] = String.Format(@"SELECT rpu.gstar1hsncode_b2b COL_0 FROM GSTReportStruct rpu,GSTReportStruct rpap1 where 1=1 and rpu.gstasseeid = {0} and rpu.gstbranchid = {1} and rpu.gstreportstruct_code = 'GSTRRFD1' and rpu.GSTr1_curr_yr = {2} and rpu.GSTr1_curr_mnth = {3}+1 
                    and rpap1.gstasseeid = {0} and rpap1.gstbranchid = {1} and rpap1.gstreportstruct_code = 'GSTRRFD1' and rpap1.GSTr1_curr_yr = {2} and rpap1.GSTr1_curr_mnth = {3}+1 
                    AND rpu.gstar1relatedpartytpenokb2b = 8636 and rpu.GSTRRFD1_RECORDS > 1 ORDER BY rpu.GSTr1_curr_mnth DESC", AssesseeId, PremiseId, Fyear, MonthId);  //Query specification for data retrieval
                    // All eight named queries go to SelectData together.
                    dsData = obj_GSTSPData.SelectData(this, hstSearchResult, ref webexception);
                }
                obj_Log.UpdateLogFile(this.BrasatiaError, "1. Function Executed");
            }
            catch (Exception ex)
            {
                obj_Log.UpdateLogFile(this.BrasatiaError, "2. Function Executed");
                obj_ErrorData.FormErrorData(this.BrasatiaError, ex.ToString());
            }

            return dsData;
        }

        /// <summary>
        /// A variant of CHECKDATACDNB2B. It keeps the GSTR2 CDNR and yearly DCF queries, reads the
        /// monthly ITC from MOD-20 rows, and adds two GSTRRFD1 self-joins for CDNUR HSN data and
        /// inward supply per month.
        /// </summary>
        public DataSet CHECKDATACDNB2B2BAcct(long AssesseeId, long PremiseId, int Fyear, string MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsData = new DataSet();
            try
            {
                hstSearchResult = obj_ErrStr.GetDictionaryInstance();
                // As in CHECKDATACDNB2B, a non-numeric MonthId throws here and ends in the catch
                // before any SQL is built.
                MonthId = SqlNumber(MonthId);
                {
                    hstSearchResult["qryReturnJson"] = String.Format(@"SELECT rp.gstr2reportstruct_cdnrn  COL_0  FROM  GSTReportStruct rp  WHERE 1=1 and rp.gstassesseeid = {0} and rp.gstbranchid = {1} and rp.gstreportstruct_code = 'GSTR2' 
                    and rp.GSTr1_CURR_YR = {2} and rp.GSTr1_curr_mnth in ({3},{3} + 1) and gstr2_cdnrn_records > 1 ORDER BY GSTR1_CURR_MNTH DESC", AssesseeId, PremiseId, Fyear, MonthId);  //Query specification for data retrieval
                    hstSearchResult["qryYearlyDcf"] = String.Format(@"SELECT gstr1_yearly_dcf_genatated COL_0  FROM gstreportstruct  where 1 = 1 and gstar1_yearly_dcf_genatated = 8636 and GSTREPORTSTRUCT_CODE = 'YEARLYDCF'and gstr1_curr_yr = {0} AND GSTASSESSEEID = {1} 
                    and Gstbranchid = {2} and gstr1_curr_mnth = {3}", Fyear, AssesseeId, PremiseId, MonthId);  //Query specification for data retrieval
                    // Same shape as qryItcAvailed, but with report code MOD-20 and the key
                    // qryMonthItc.
                    hstSearchResult["qryMonthItc"] = String.Format(@"SELECT  GST2MonthItcAvailable COL_0  FROM gstreportstruct  WHERE 1=1 and GSTASSESSEEID = {0} AND gstpremiseid = {1} and gstr1_curr_yr = {2} and gstr1_curr_mnth ={3} and gstreportstruct_code = 'MOD-20' ORDER BY GSTR1_CURR_MNTH DESC", AssesseeId, PremiseId, Fyear, MonthId);  //Query specification for data retrieval
                    // Uses the same self-join pattern as qryRfdHsnB2B, gated by the CDNUR flag
                    // 8636 on rpu only, so each flagged row repeats once per matching rpap1 row.
                    hstSearchResult["qryRfdHsnCdnur"] = String.Format(@"SELECT rpu.gstar1hsncode_cdnur COL_0 FROM GSTReportStruct rpu,GSTReportStruct rpap1 where 1=1 and rpu.gstasseeid = {0} and rpu.gstbranchid = {1} and rpu.gstreportstruct_code = 'GSTRRFD1' and rpu.GSTr1_curr_yr = {2} and rpu.GSTr1_curr_mnth = {3}+1 
                    and rpap1.gstasseeid = {0} and rpap1.gstbranchid = {1} and rpap1.gstreportstruct_code = 'GSTRRFD1' and rpap1.GSTr1_curr_yr = {2} and rpap1.GSTr1_curr_mnth = {3}+1 
                    AND rpu.gstar1relatedpartytpenokcdnur = 8636 and rpu.GSTRRFD1_RECORDS > 1 ORDER BY rpu.GSTr1_curr_mnth DESC", AssesseeId, PremiseId, Fyear, MonthId);  //Query specification for data retrieval
                    // The placeholders are swapped, {1} for the assessee and {0} for the branch,
                    // and the arguments are passed as PremiseId, AssesseeId, so each column still
                    // receives the intended id. A row is returned only when a paired row holds a
                    // different gstar1inwsupmnth value.
                    hstSearchResult["qryInwSupMonth"] = String.Format(@"SELECT rpu.gstar1inwsupmnth COL_0 FROM GSTReportStruct rpu,GSTReportStruct rpap1 where 1=1 and rpu.gstasseeid = {1} and rpu.gstbranchid = {0} and rpu.gstreportstruct_code = 'GSTRRFD1' and rpu.GSTr1_curr_yr = {2} 
                    and rpu.GSTr1_curr_mnth = {3}+1 and rpap1.gstasseeid = {1} and rpap1.gstbranchid = {0} and rpap1.gstreportstruct_code = 'GSTRRFD1' and rpap1.GSTr1_curr_yr = {2} and 
                    rpap1.GSTr1_curr_mnth = {3}+1 AND rpu.gstar1inwsupmnth != rpap1.gstar1inwsupmnth and rpu.GSTRRFD1_RECORDS > 1 ORDER BY rpu.GSTr1_curr_mnth DESC", PremiseId, AssesseeId, Fyear, MonthId);  //Query specification for data retrieval
                    dsData = obj_GSTSPData.SelectData(this, hstSearchResult, ref webexception);
                }
                obj_Log.UpdateLogFile(this.BrasatiaError, "1. Function Executed");
            }
            catch (Exception ex)
            {
                obj_Log.UpdateLogFile(this.BrasatiaError, "2. Function Executed");
                obj_ErrorData.FormErrorData(this.BrasatiaError, ex.ToString());
            }

            return dsData;
        }

        /// <summary>
        /// The smallest of the CHECKDATACDNB2B variants. It runs only the GSTR2 CDNR, yearly DCF
        /// and MOD-20 monthly ITC queries, with the same SQL and keys as CHECKDATACDNB2B2BAcct.
        /// </summary>
        public DataSet CHECKDATACDNB2B2B(long AssesseeId, long PremiseId, int Fyear, string MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsData = new DataSet();
            try
            {
                hstSearchResult = obj_ErrStr.GetDictionaryInstance();
                MonthId = SqlNumber(MonthId);
                {
                    hstSearchResult["qryReturnJson"] = String.Format(@"SELECT rp.gstr2reportstruct_cdnrn  COL_0  FROM  GSTReportStruct rp  WHERE 1=1 and rp.gstassesseeid = {0} and rp.gstbranchid = {1} and rp.gstreportstruct_code = 'GSTR2' 
                    and rp.GSTr1_CURR_YR = {2} and rp.GSTr1_curr_mnth in ({3},{3} + 1) and gstr2_cdnrn_records > 1 ORDER BY GSTR1_CURR_MNTH DESC", AssesseeId, PremiseId, Fyear, MonthId);  //Query specification for data retrieval
                    hstSearchResult["qryYearlyDcf"] = String.Format(@"SELECT gstr1_yearly_dcf_genatated COL_0  FROM gstreportstruct  where 1 = 1 and gstar1_yearly_dcf_genatated = 8636 and GSTREPORTSTRUCT_CODE = 'YEARLYDCF'and gstr1_curr_yr = {0} AND GSTASSESSEEID = {1} 
                    and Gstbranchid = {2} and gstr1_curr_mnth = {3}", Fyear, AssesseeId, PremiseId, MonthId);  //Query specification for data retrieval
                    hstSearchResult["qryMonthItc"] = String.Format(@"SELECT  GST2MonthItcAvailable COL_0  FROM gstreportstruct  WHERE 1=1 and GSTASSESSEEID = {0} AND gstpremiseid = {1} and gstr1_curr_yr = {2} and gstr1_curr_mnth ={3} and gstreportstruct_code = 'MOD-20' ORDER BY GSTR1_CURR_MNTH DESC", AssesseeId, PremiseId, Fyear, MonthId);  //Query specification for data retrieval
                    dsData = obj_GSTSPData.SelectData(this, hstSearchResult, ref webexception);
                }
                obj_Log.UpdateLogFile(this.BrasatiaError, "1. Function Executed");
            }
            catch (Exception ex)
            {
                obj_Log.UpdateLogFile(this.BrasatiaError, "2. Function Executed");
                obj_ErrorData.FormErrorData(this.BrasatiaError, ex.ToString());
            }

            return dsData;
        }

        /// <summary>
        /// Returns the three per-month party id columns (COL_0 to COL_2) of the report rows for one
        /// month and year. The rows are filtered on GSTASSESSEEID and GSTPREMISEID.
        /// </summary>
        public DataSet GetDataPartylist(double Assesseeid, double PremiseId, int Monthid, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsData = new DataSet();
            hstSearchResult = obj_ErrStr.GetDictionaryInstance();
            try
            {
                {
                    hstSearchResult["qrySelect"] = String.Format(@"SELECT MONTH1_GSTPARTYID COL_0,MONTH2_GSTPARTYID COL_1,MONTH3_GSTPARTYID COL_2 FROM GSTREPORTSTRUCT WHERE GSTASSESSEEID = {0} AND GSTPREMISEID = {1} AND gstr1_curr_mnth = {2} AND GSTR1_CURR_YR = {3} ", Assesseeid, PremiseId, Monthid, Fyear);  //Query specification for data retrieval
                    dsData = obj_GSTSPData.SelectData(this, hstSearchResult, ref webexception);
                }
                obj_Log.UpdateLogFile(this.BrasatiaError, "1. Function Executed");
            }
            catch (Exception ex)
            {
                obj_Log.UpdateLogFile(this.BrasatiaError, "2. Function Executed");
                obj_ErrorData.FormErrorData(this.BrasatiaError, ex.ToString());
            }

            return dsData;
        }

        /// <summary>
        /// Quarterly form of GetDataPartylist. Monthid is treated as a quarter code matched against
        /// qtr_cd, so it is escaped and quoted rather than passed through SqlNumber.
        /// </summary>
        public DataSet GetDataPartylistQuarterly(double Assesseeid, double PremiseId, string Monthid, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsData = new DataSet();
            hstSearchResult = obj_ErrStr.GetDictionaryInstance();
            try
            {
                {
                    hstSearchResult["qrySelect"] = String.Format(@"SELECT MONTH1_GSTPARTYID COL_0,MONTH2_GSTPARTYID COL_1,MONTH3_GSTPARTYID COL_2 FROM GSTREPORTSTRUCT WHERE GSTASSESSEEID = {0} AND GSTPREMISEID = {1}  AND qtr_cd = '{2}' AND GSTR1_CURR_YR = {3} ", Assesseeid, PremiseId, EscapeSqlText(Monthid), Fyear);  //Query specification for data retrieval
                    dsData = obj_GSTSPData.SelectData(this, hstSearchResult, ref webexception);
                }

                obj_Log.UpdateLogFile(this.BrasatiaError, "1. Function Executed");
            }
            catch (Exception ex)
            {
                obj_Log.UpdateLogFile(this.BrasatiaError, "2. Function Executed");
                obj_ErrorData.FormErrorData(this.BrasatiaError, ex.ToString());
            }

            return dsData;
        }

        /// <summary>
        /// Returns every column of the gstgspresponse rows whose prmKeyValue equals the given id.
        /// The int is formatted as digits with an optional minus sign and compared as a quoted
        /// string literal.
        /// </summary>
        public DataSet GetDataParty_ById(int prmPartyId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsData = new DataSet();
            hstSearchResult = obj_ErrStr.GetDictionaryInstance();

            try
            {
                string query = string.Format(@"SELECT * FROM gstgspresponse WHERE prmKeyValue = '{0}'", prmPartyId);
                hstSearchResult["qrySelect"] = query;
                dsData = obj_GSTSPData.SelectData(this, hstSearchResult, ref webexception);

                obj_Log.UpdateLogFile(this.BrasatiaError, "1. Function Executed");
            }
            catch (Exception ex)
            {
                obj_Log.UpdateLogFile(this.BrasatiaError, "2. Function Executed");
                obj_ErrorData.FormErrorData(this.BrasatiaError, ex.ToString());
            }

            return dsData;
        }

        /// <summary>
        /// Deletes every gstinwsupfromisd row for the assessee and premise pair, across all
        /// periods, since no month or year condition is applied. The result is ExecuteData's return
        /// value, or false if an exception occurs.
        /// </summary>
        public bool DeleteInwsupfromISD(double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            bool bData = false;
            string strSql = "";

            try
            {
                strSql = string.Format(@"DELETE FROM gstinwsupfromisd where gstassesseeid = {0} and gstpremiseid = {1}",
                      Assesseeid, PremiseId);
                bData = obj_DbOperation.ExecuteData(this, strSql, ref webexception);

                obj_Log.UpdateLogFile(this.BrasatiaError, "1. Function Executed");
            }
            catch (Exception ex)
            {
                // Sets false explicitly so a failure after ExecuteData has returned true is still
                // reported as failure.
                bData = false;
                obj_Log.UpdateLogFile(this.BrasatiaError, "2. Function Executed");
                obj_ErrorData.FormErrorData(this.BrasatiaError, ex.ToString());
            }
            return bData;

        }

        /// <summary>
        /// Calls the stored procedure named by ProcName for one month and renames its result tables
        /// to prmTable0 through prmTable7 by position. The procedure is called only when the
        /// application database is MySql; on other types, dsData stays the empty DataSet created
        /// above.
        /// </summary>
        public DataSet GSTR3BAmmendment_DALC(int Fyear, int Month, string ProcName, double GSTAsseessId, double GSTPremiseId, string Premisestatecode, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsData = new DataSet();
            try
            {
                if (AppDatabasetype == GSTUtility.DatabaseType.MySql)
                {
                    List<MySqlParameter> paramList = new List<MySqlParameter>();

                    paramList.Add(new MySqlParameter("prmGSTAssesseeId", GSTAsseessId));
                    paramList.Add(new MySqlParameter("prmGSTPremiseid", GSTPremiseId));
                    paramList.Add(new MySqlParameter("prmRefYear", Fyear));
                    paramList.Add(new MySqlParameter("prmRefMonth", Month));
                    paramList.Add(new MySqlParameter("prmGSTPremPlaceOfSupply", Premisestatecode));
                    // prmPartyMasterType is 0 when the global party master type is Initial and 1
                    // otherwise. The (object) cast is needed because a literal 0 converts
                    // implicitly to any enum, so without it C# would choose the
                    // MySqlParameter(string, MySqlDbType) overload instead of passing the value 0.
                    // The literal 1 has no such conversion.
                    if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.Initial)
                        paramList.Add(new MySqlParameter("prmPartyMasterType", (object)0));
                    else
                        paramList.Add(new MySqlParameter("prmPartyMasterType", 1));

                    // The parameter names must match the procedure's declared parameters, since
                    // SpSelectData receives only names and values.
                    dsData = obj_GSTSPData.SpSelectData(this, ProcName, paramList, ref webexception);

                }
                if (dsData != null)
                {
                    // The renaming expects at least eight result sets in the order the procedure
                    // returns them. Any exception raised while renaming lands in the catch, and
                    // the DataSet is returned with the tables renamed up to that point.
                    int iTableNo = 0;
                    if (dsData.Tables[iTableNo] != null)
                        DALCHelper.Dt_Rename(dsData.Tables[iTableNo], "prmTable0");
                    else
                        obj_Log.UpdateLogFile(this.BrasatiaError, "2. Function Executed");

                    iTableNo = iTableNo + 1;
                    if (dsData.Tables[iTableNo] != null)
                        DALCHelper.Dt_Rename(dsData.Tables[iTableNo], "prmTable1");
                    else
                        obj_Log.UpdateLogFile(this.BrasatiaError, "2. Function Executed");

                    iTableNo = iTableNo + 1;
                    if (dsData.Tables[iTableNo] != null)
                        DALCHelper.Dt_Rename(dsData.Tables[iTableNo], "prmTable2");
                    else
                        obj_Log.UpdateLogFile(this.BrasatiaError, "2. Function Executed");

                    iTableNo = iTableNo + 1;
                    if (dsData.Tables[iTableNo] != null)
                        DALCHelper.Dt_Rename(dsData.Tables[iTableNo], "prmTable3");
                    else
                        obj_Log.UpdateLogFile(this.BrasatiaError, "2. Function Executed");

                    iTableNo = iTableNo + 1;
                    if (dsData.Tables[iTableNo] != null)
                        DALCHelper.Dt_Rename(dsData.Tables[iTableNo], "prmTable4");
                    else
                        obj_Log.UpdateLogFile(this.BrasatiaError, "2. Function Executed");

                    iTableNo = iTableNo + 1;
                    if (dsData.Tables[iTableNo] != null)
                        DALCHelper.Dt_Rename(dsData.Tables[iTableNo], "prmTable5");
                    else
                        obj_Log.UpdateLogFile(this.BrasatiaError, "2. Function Executed");

                    iTableNo = iTableNo + 1;
                    if (dsData.Tables[iTableNo] != null)
                        DALCHelper.Dt_Rename(dsData.Tables[iTableNo], "prmTable6");
                    else
                        obj_Log.UpdateLogFile(this.BrasatiaError, "2. Function Executed");

                    iTableNo = iTableNo + 1;
                    if (dsData.Tables[iTableNo] != null)
                        DALCHelper.Dt_Rename(dsData.Tables[iTableNo], "prmTable7");
                    else
                        obj_Log.UpdateLogFile(this.BrasatiaError, "2. Function Executed");
                }

                obj_Log.UpdateLogFile(this.BrasatiaError, "1. Function Executed");
            }
            catch (Exception ex)
            {
                obj_Log.UpdateLogFile(this.BrasatiaError, "2. Function Executed");
                obj_ErrorData.FormErrorData(this.BrasatiaError, ex.ToString());
            }
            return dsData;
        }

        /// <summary>
        /// Quarterly form of GSTR3B amendment. Instead of one month it takes a comma-separated list
        /// of three months and passes each one as its own procedure parameter. After the call it
        /// renames the result tables by fixed index, as the monthly method does.
        /// </summary>
        public DataSet GSTR3BAmmendment_DALC_Quarterly(int Fyear, string Month, string ProcName, double GSTAsseessId, double GSTPremiseId, string Premisestatecode, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsData = new DataSet();
            try
            {
                if (AppDatabasetype == GSTUtility.DatabaseType.MySql)
                {
                    // Month must contain at least three comma-separated parts, or month[2] throws
                    // and the catch handles it. The parts are passed as untrimmed strings, so
                    // "4,5,6" gives "4", "5" and "6", while "4, 5, 6" passes " 5" and " 6".
                    string[] month = Month.Split(',');

                    List<MySqlParameter> paramList = new List<MySqlParameter>();

                    paramList.Add(new MySqlParameter("prmGSTAssesseeId", GSTAsseessId));
                    paramList.Add(new MySqlParameter("prmGSTPremiseid", GSTPremiseId));
                    paramList.Add(new MySqlParameter("prmRefYear", Fyear));
                    paramList.Add(new MySqlParameter("prmMonth1", month[0]));
                    paramList.Add(new MySqlParameter("prmMonth2", month[1]));
                    paramList.Add(new MySqlParameter("prmMonth3", month[2]));
                    paramList.Add(new MySqlParameter("prmGSTPremPlaceOfSupply", Premisestatecode));
                    // Same party master type rule as the monthly method, with the same (object)0
                    // cast to select the value overload.
                    if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.Initial)
                        paramList.Add(new MySqlParameter("prmPartyMasterType", (object)0));
                    else
                        paramList.Add(new MySqlParameter("prmPartyMasterType", 1));

                    dsData = obj_GSTSPData.SpSelectData(this, ProcName, paramList, ref webexception);

                }

                // Renames the result tables to prmTable0 through prmTable7 using literal indices.
                // It relies on the same eight-table layout as GSTR3BAmmendment_DALC.
                if (dsData != null)
                {
                    if (dsData.Tables[0] != null)
                    {
                        DALCHelper.Dt_Rename(dsData.Tables[0], "prmTable0");
                    }
                    else
                    {
                        obj_Log.UpdateLogFile(this.BrasatiaError, "2. Function Executed");
                    }

                    if (dsData.Tables[1] != null)
                        DALCHelper.Dt_Rename(dsData.Tables[1], "prmTable1");
                    else
                        obj_Log.UpdateLogFile(this.BrasatiaError, "2. Function Executed");

                    if (dsData.Tables[2] != null)
                        DALCHelper.Dt_Rename(dsData.Tables[2], "prmTable2");
                    else
                        obj_Log.UpdateLogFile(this.BrasatiaError, "2. Function Executed");

                    if (dsData.Tables[3] != null)
                        DALCHelper.Dt_Rename(dsData.Tables[3], "prmTable3");
                    else
                        obj_Log.UpdateLogFile(this.BrasatiaError, "2. Function Executed");

                    if (dsData.Tables[4] != null)
                        DALCHelper.Dt_Rename(dsData.Tables[4], "prmTable4");
                    else
                        obj_Log.UpdateLogFile(this.BrasatiaError, "2. Function Executed");

                    if (dsData.Tables[5] != null)
                        DALCHelper.Dt_Rename(dsData.Tables[5], "prmTable5");
                    else
                        obj_Log.UpdateLogFile(this.BrasatiaError, "2. Function Executed");

                    if (dsData.Tables[6] != null)
                        DALCHelper.Dt_Rename(dsData.Tables[6], "prmTable6");
                    else
                        obj_Log.UpdateLogFile(this.BrasatiaError, "2. Function Executed");

                    if (dsData.Tables[7] != null)
                        DALCHelper.Dt_Rename(dsData.Tables[7], "prmTable7");
                    else
                        obj_Log.UpdateLogFile(this.BrasatiaError, "2. Function Executed");
                }

                obj_Log.UpdateLogFile(this.BrasatiaError, "1. Function Executed");
            }
            catch (Exception ex)
            {
                obj_Log.UpdateLogFile(this.BrasatiaError, "2. Function Executed");
                obj_ErrorData.FormErrorData(this.BrasatiaError, ex.ToString());
            }
            return dsData;
        }
    }
}
