/*
 * Reads HSN summary data for outward supplies: a monthly list, a lookup by id, a quarterly saved
 * check, a quarterly load, and annual HSN totals from sales and purchases. Each method formats one
 * or more query templates into a dictionary keyed by result table and makes a single
 * PerformLinqDataBind call. GetQtrlyData first passes the caller's month list through
 * getMonthIdList, which throws on any item that is not plain digits, so only numeric items reach
 * the query text. IsSavedQtrly and GetQtrlyData also compare webexception with the select-failure
 * message after the call. Exceptions are caught and logged, so callers get false or the DataSet
 * made at method start.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;

using GSTUTIL = GSTUtility.Utility;
using WBGSTUTIL = GSTUtility;

namespace GSTDALC
{
    public partial class GST_1RHSNSummary_OutSup_DALC : BaseDALC
    {
        #region GlobalDeclaration
        /// <summary>
        /// Query dictionary for the list and quarterly methods, replaced with a new one on each
        /// call; the annual methods use their own local dictionary instead.
        /// </summary>
        Dictionary<string, string> htDbVals;
        /// <summary>
        /// Separate dictionary used only by the by-id lookup.
        /// </summary>
        Dictionary<string, string> htbdval;
        #endregion

        public GST_1RHSNSummary_OutSup_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }
        /// <summary>
        /// The template receives the values in the order month, Fyear, assessee, premise, return
        /// type, which differs from the parameter order. Each value, including the last, is
        /// followed by C_STRING_AND.
        /// </summary>
        public DataSet GetDataGST_1RHSNSummary_OutSupList(Int32 pm_ReturnType, Int32 pm_Month, Int32 pm_Fyear, double pm_AssesseeId, Double pm_PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet DSResult = WBGSTUTIL.Utility.getDataSet();
            htDbVals = WBGSTUTIL.Utility.getNewDictionaryObject();
            try
            {
                WBGSTUTIL.Utility.setDictionaryObjectValue(htDbVals, WBGSTUTIL.Constants.C_LINQ_QUERY_TAG,
               WBGSTUTIL.Utility.getFormattedString(GSTUtility.Constants.C_LINQ_GST_HSNSUMM_OUTSUP_SELECT, pm_Month, WBGSTUTIL.Constants.C_STRING_AND,
                pm_Fyear, WBGSTUTIL.Constants.C_STRING_AND, pm_AssesseeId, WBGSTUTIL.Constants.C_STRING_AND, pm_PremiseId, WBGSTUTIL.Constants.C_STRING_AND, pm_ReturnType, WBGSTUTIL.Constants.C_STRING_AND));
                DSResult = this.PerformLinqDataBind(htDbVals, ref webexception);
                GSTUtility.Log.traceMessage(GSTUtility.Constants.METHODBEGIN_TEXT);
            }
            catch (Exception exe)
            {
                GSTUtility.Log.traceMessage(GSTUtility.Constants.METHODFAIL_TEXT);
                GSTUtility.Log.traceErrorMessage(GSTUTIL.getRuntimeErrorMessage(exe));
            }
            return DSResult;
        }
        /// <summary>
        /// Fetches one HSN summary row by id through its own dictionary.
        /// </summary>
        public DataSet GetDataGST_1RHSNSummary_OutSupById(Int32 prmId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet DSResult = WBGSTUTIL.Utility.getDataSet();
            htbdval = WBGSTUTIL.Utility.getNewDictionaryObject();
            try
            {
                WBGSTUTIL.Utility.setDictionaryObjectValue(htbdval, WBGSTUTIL.Constants.C_LINQ_QUERY_TAG,
                   WBGSTUTIL.Utility.getFormattedString(GSTUtility.Constants.C_LINQ_GST_HSNSUMM_OUTSUP_SELECT_BYID, prmId));
                DSResult = this.PerformLinqDataBind(htbdval, ref webexception);

                GSTUtility.Log.traceMessage(GSTUtility.Constants.METHODBEGIN_TEXT);
            }
            catch (Exception exe)
            {
                GSTUtility.Log.traceMessage(GSTUtility.Constants.METHODFAIL_TEXT);
                GSTUtility.Log.traceErrorMessage(GSTUTIL.getRuntimeErrorMessage(exe));
            }
            return DSResult;
        }
           /// <summary>
           /// Returns true only when webexception does not carry the select-failure message, a
           /// DataSet came back, and its C_LINQ_QUERY_TAG table exists with a row count greater
           /// than C_INTEGER_DEFAULTVALUE.
           /// </summary>
           public bool IsSavedQtrly(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, Int32 MonthId, Int32 RType, ref BrasatiaException.BrasatiaException webexception)
        {
            bool blnResult = false;
            DataSet DSResult = WBGSTUTIL.Utility.getDataSet();
            htDbVals = WBGSTUTIL.Utility.getNewDictionaryObject();

            try
            {
                // C_STRING_PIPE is the first format value, placed before MonthId; the remaining
                // values follow in the order Fyear, assessee, premise, RType.
                WBGSTUTIL.Utility.setDictionaryObjectValue(htDbVals, WBGSTUTIL.Constants.C_LINQ_QUERY_TAG,
                WBGSTUTIL.Utility.getFormattedString(GSTUtility.Constants.C_LINQ_GST_HSNSUMM_OUTSUP_QTRLYSAVING_SELECT, WBGSTUTIL.Constants.C_STRING_PIPE, MonthId, WBGSTUTIL.Constants.C_STRING_AND,
                Fyear, WBGSTUTIL.Constants.C_STRING_AND, AssesseeId, WBGSTUTIL.Constants.C_STRING_AND, PremiseId, WBGSTUTIL.Constants.C_STRING_AND, RType));
                DSResult = this.PerformLinqDataBind(htDbVals, ref webexception);

                // A select failure reported through webexception is only traced here, and the
                // result stays false.
                if (WBGSTUTIL.Utility.getObjectComparsionWithString(Forms.Utility.getWebExceptionValue(webexception), WBGSTUTIL.Constants.C_SQL_SELECT_FAIL_MESSAGE))
                {
                    WBGSTUTIL.Log.traceMessage(WBGSTUTIL.Constants.METHODFAIL_TEXT);
                }
                else if (DSResult != null)
                {
                    if (WBGSTUTIL.Utility.getDataTablesInsideDataSet(DSResult, WBGSTUTIL.Constants.C_LINQ_QUERY_TAG) != null)
                    {
                        if (WBGSTUTIL.Utility.getIntValueFromObject(WBGSTUTIL.Utility.getDataTablesInsideDataSet(DSResult, WBGSTUTIL.Constants.C_LINQ_QUERY_TAG).Rows.Count) > WBGSTUTIL.Constants.C_INTEGER_DEFAULTVALUE)
                        {
                            blnResult = true;
                        }
                    }
                }
            }
            catch (Exception exe)
            {
                GSTUtility.Log.traceMessage(GSTUtility.Constants.METHODFAIL_TEXT);
                GSTUtility.Log.traceErrorMessage(GSTUTIL.getRuntimeErrorMessage(exe));
            }
            return blnResult;
        }
        /// <summary>
        /// Loads quarter data in one call: the C_LINQ_QUERY_TAG table from the QTRLYINNAMT template
        /// and the C_LINQ_QUERY_TAXES table from the monthly list template, both filtered by the
        /// same checked month list. MonthId is a string so that several months can be passed, such
        /// as "4,5,6" or "'4','5','6'".
        /// </summary>
        public DataSet GetQtrlyData(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, string MonthId, Int32 RType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet DSResult = WBGSTUTIL.Utility.getDataSet();
            htDbVals = WBGSTUTIL.Utility.getNewDictionaryObject();

            try
            {
                // Must run before the templates are formatted. A bad list throws FormatException
                // here, the catch below logs it, no query runs, and the starting DataSet is
                // returned.
                MonthId = getMonthIdList(MonthId);
                WBGSTUTIL.Utility.setDictionaryObjectValue(htDbVals, WBGSTUTIL.Constants.C_LINQ_QUERY_TAG,
                WBGSTUTIL.Utility.getFormattedString(GSTUtility.Constants.C_LINQ_GST_HSNSUMM_OUTSUP_QTRLYINNAMT_SELECT, MonthId, WBGSTUTIL.Constants.C_STRING_AND,
                Fyear, WBGSTUTIL.Constants.C_STRING_AND, AssesseeId, WBGSTUTIL.Constants.C_STRING_AND, PremiseId, WBGSTUTIL.Constants.C_STRING_AND, RType, WBGSTUTIL.Constants.C_STRING_AND));


                WBGSTUTIL.Utility.setDictionaryObjectValue(htDbVals, WBGSTUTIL.Constants.C_LINQ_QUERY_TAXES, WBGSTUTIL.Utility.getFormattedString(GSTUtility.Constants.C_LINQ_GST_HSNSUMM_OUTSUP_SELECT, MonthId, WBGSTUTIL.Constants.C_STRING_AND,
                    Fyear, WBGSTUTIL.Constants.C_STRING_AND, AssesseeId, WBGSTUTIL.Constants.C_STRING_AND, PremiseId, WBGSTUTIL.Constants.C_STRING_AND, RType, WBGSTUTIL.Constants.C_STRING_AND));
                DSResult = this.PerformLinqDataBind(htDbVals, ref webexception);

                // A select failure is only traced, and whatever DSResult holds is still returned.
                if (WBGSTUTIL.Utility.getObjectComparsionWithString(Forms.Utility.getWebExceptionValue(webexception), WBGSTUTIL.Constants.C_SQL_SELECT_FAIL_MESSAGE))
                {
                    WBGSTUTIL.Log.traceMessage(WBGSTUTIL.Constants.METHODFAIL_TEXT);
                }
            }
            catch (Exception exe)
            {
                GSTUtility.Log.traceMessage(GSTUtility.Constants.METHODFAIL_TEXT);
                GSTUtility.Log.traceErrorMessage(GSTUTIL.getRuntimeErrorMessage(exe));
            }
            return DSResult;
        }
        /// <summary>
        /// Checks a comma-separated month list and returns it unchanged; null or empty input is
        /// returned as is. Each item is trimmed, one pair of surrounding single quotes is removed,
        /// and what remains must parse with NumberStyles.None, which allows digits only: no sign,
        /// spaces or decimal point. For example, "4, '5' ,6" passes, while "4,,6" fails on its
        /// empty item and "-4" or "4.0" fail.
        /// </summary>
        private static string getMonthIdList(string monthIds)
        {
            if (String.IsNullOrEmpty(monthIds))
            {
                return monthIds;
            }
            foreach (string item in monthIds.Split(','))
            {
                string part = item.Trim();
                // Requiring at least two characters means a lone "'" is not stripped and then
                // fails to parse; "''" strips to empty and also fails.
                if (part.Length >= 2 && part[0] == '\'' && part[part.Length - 1] == '\'')
                {
                    // The second Trim allows spaces inside the quotes, so "' 5 '" becomes "5" and
                    // passes.
                    part = part.Substring(1, part.Length - 2).Trim();
                }
                int month;
                // Only the form is checked, not the range, so values such as 0 or 13 pass; the
                // parsed month is not used afterwards.
                if (!Int32.TryParse(part, NumberStyles.None, CultureInfo.InvariantCulture, out month))
                {
                    throw new FormatException("Invalid month list.");
                }
            }
            return monthIds;
        }
        /// <summary>
        /// Runs two queries in one call: annual sales HSN totals under C_LINQ_QUERY_ANNUALHSN, and
        /// a second query under C_LINQ_QUERY_QTRLYHSN. Each is built from three constant pieces,
        /// with assessee, premise and Fyear placed once before the PART2 piece and again before the
        /// END piece. The local dictionary hides the field, so this method leaves the field
        /// untouched.
        /// </summary>
        public DataSet GetHSNFromSalesAnnual(Int64 Assesseeid, Int64 PremiseId, Int32 Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet DSResult = WBGSTUTIL.Utility.getDataSet();
            Dictionary<string, string> htDbVals = WBGSTUTIL.Utility.getNewDictionaryObject();

            try
            {
                WBGSTUTIL.Utility.setDictionaryObjectValue(htDbVals, WBGSTUTIL.Constants.C_LINQ_QUERY_ANNUALHSN,
                    WBGSTUTIL.Utility.getFormattedString(GSTUtility.Constants.C_LINQ_GST_SALES_ANNUAL_HSNSUMM_SELECT, Assesseeid, WBGSTUTIL.Constants.C_STRING_AND,
                        PremiseId, WBGSTUTIL.Constants.C_STRING_AND, Fyear, GSTUtility.Constants.C_LINQ_GST_SALES_ANNUAL_HSNSUMM_SELECT_PART2, Assesseeid, WBGSTUTIL.Constants.C_STRING_AND,
                        PremiseId, WBGSTUTIL.Constants.C_STRING_AND, Fyear, GSTUtility.Constants.C_LINQ_GST_SALES_ANNUAL_HSNSUMM_SELECT_END));
                WBGSTUTIL.Utility.setDictionaryObjectValue(htDbVals, WBGSTUTIL.Constants.C_LINQ_QUERY_QTRLYHSN, WBGSTUTIL.Utility.getFormattedString(GSTUtility.Constants.C_LINQ_GST_SALES_HSNSUMM_SELECT_DATAINSERT, Assesseeid, WBGSTUTIL.Constants.C_STRING_AND,
                    PremiseId, WBGSTUTIL.Constants.C_STRING_AND, Fyear, GSTUtility.Constants.C_LINQ_GST_SALES_HSNSUMM_SELECT_DATAINSERT_PART2, Assesseeid, WBGSTUTIL.Constants.C_STRING_AND,
                    PremiseId, WBGSTUTIL.Constants.C_STRING_AND, Fyear, GSTUtility.Constants.C_LINQ_GST_SALES_HSNSUMM_SELECT_DATAINSERT_END));
                // Adds a third entry whose key and value are both constants; it is passed to
                // PerformLinqDataBind together with the two queries.
                WBGSTUTIL.Utility.setDictionaryObjectValue(htDbVals, GSTUtility.Constants.C_DATAACCESS_KEYWORD_CONSTVALUE, GSTUtility.Constants.C_DATAACCESS_KEYWORD_QUERYNAME);
                DSResult = this.PerformLinqDataBind(htDbVals, ref webexception);

                GSTUtility.Log.traceMessage(GSTUtility.Constants.METHODBEGIN_TEXT);
            }
            catch (Exception exe)
            {
                GSTUtility.Log.traceMessage(GSTUtility.Constants.METHODFAIL_TEXT);
                GSTUtility.Log.traceErrorMessage(GSTUTIL.getRuntimeErrorMessage(exe));
            }
            return DSResult;
        }
        /// <summary>
        /// Runs one annual purchase HSN query under C_LINQ_QUERY_ANNUALHSN. The STATE party master
        /// type selects the LOCAL template pieces and any other type selects INTER; both share the
        /// same END piece. Unlike the sales method, it sends no second query and no keyword entry.
        /// </summary>
        public DataSet GetHSNFromPurchaseAnnual(Int64 Assesseeid, Int64 PremiseId, Int32 Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet DSResult = WBGSTUTIL.Utility.getDataSet();
            Dictionary<string, string> htDbVals = WBGSTUTIL.Utility.getNewDictionaryObject();

            try
            {
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == GSTUtility.PartyMasterType.STATE)
                {
                    WBGSTUTIL.Utility.setDictionaryObjectValue(htDbVals, WBGSTUTIL.Constants.C_LINQ_QUERY_ANNUALHSN,
                          WBGSTUTIL.Utility.getFormattedString(GSTUtility.Constants.C_LINQ_GST_PURCHASE_ANNUAL_HSNSUMM_SELECT_LOCAL, Assesseeid, WBGSTUTIL.Constants.C_STRING_AND,
                          PremiseId, WBGSTUTIL.Constants.C_STRING_AND, Fyear, GSTUtility.Constants.C_LINQ_GST_PURCHASE_ANNUAL_HSNSUMM_SELECT_LOCAL_PART2, Assesseeid, WBGSTUTIL.Constants.C_STRING_AND,
                          PremiseId, WBGSTUTIL.Constants.C_STRING_AND, Fyear, GSTUtility.Constants.C_LINQ_GST_PURCHASE_ANNUAL_HSNSUMM_SELECT_END));
                }
                else
                {
                    WBGSTUTIL.Utility.setDictionaryObjectValue(htDbVals, WBGSTUTIL.Constants.C_LINQ_QUERY_ANNUALHSN,
                          WBGSTUTIL.Utility.getFormattedString(GSTUtility.Constants.C_LINQ_GST_PURCHASE_ANNUAL_HSNSUMM_SELECT_INTER, Assesseeid, WBGSTUTIL.Constants.C_STRING_AND,
                          PremiseId, WBGSTUTIL.Constants.C_STRING_AND, Fyear, GSTUtility.Constants.C_LINQ_GST_PURCHASE_ANNUAL_HSNSUMM_SELECT_INTER_PART2, Assesseeid, WBGSTUTIL.Constants.C_STRING_AND,
                          PremiseId, WBGSTUTIL.Constants.C_STRING_AND, Fyear, GSTUtility.Constants.C_LINQ_GST_PURCHASE_ANNUAL_HSNSUMM_SELECT_END));
                }
                DSResult = this.PerformLinqDataBind(htDbVals, ref webexception);
                GSTUtility.Log.traceMessage(GSTUtility.Constants.METHODBEGIN_TEXT);
            }
            catch (Exception exe)
            {
                GSTUtility.Log.traceMessage(GSTUtility.Constants.METHODFAIL_TEXT);
                GSTUtility.Log.traceErrorMessage(GSTUTIL.getRuntimeErrorMessage(exe));
            }
            return DSResult;
        }
    }
}
