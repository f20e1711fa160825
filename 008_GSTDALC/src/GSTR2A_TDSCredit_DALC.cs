/*
 * Reads GSTR2A TDS credit data by formatting query templates and running them through
 * PerformLinqDataBind. Two methods filter by assessee, premise, Fyear and month, and the compare
 * variant adds one more format value. The third method fetches one record by id. Exceptions are
 * caught and logged, and the caller then gets the DataSet created at method start.
 */
using System;
using System.Collections.Generic;
using System.Data;

using WBGSTUTIL = GSTUtility;
using GSTUTIL = GSTUtility.Utility;
using System.Data.SqlClient;



namespace GSTDALC
{
    public partial class GSTR2A_TDSCredit_DALC : BaseDALC
    {
        #region GlobalDeclaration

        /// <summary>
        /// Query dictionary for the two list methods, replaced with a new one on each call.
        /// </summary>
        Dictionary<string, string> htDbVals;
        /// <summary>
        /// Separate dictionary used only by the by-id lookup.
        /// </summary>
        Dictionary<string, string> htbdvalue;
        #endregion
        public GSTR2A_TDSCredit_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }

        #region "Get Functions"
        /// <summary>
        /// Values go to the template in the order assessee, premise, Fyear, month with C_STRING_AND
        /// between them, and the template's placeholders must match that order.
        /// </summary>
        public DataSet GetDataGSTR2A_TDSCreditList(double AssesseeId, double PremiseId, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet DSResult = WBGSTUTIL.Utility.getDataSet();
            htDbVals = WBGSTUTIL.Utility.getNewDictionaryObject();
            try
            {                
                WBGSTUTIL.Utility.setDictionaryObjectValue(htDbVals, WBGSTUTIL.Constants.C_LINQ_QUERY_TAG,
                   WBGSTUTIL.Utility.getFormattedString(GSTUtility.Constants.C_LINQ_GSTR2A_TDSLIST_SELECT,
                     AssesseeId, WBGSTUTIL.Constants.C_STRING_AND, PremiseId, WBGSTUTIL.Constants.C_STRING_AND,
                     Fyear, WBGSTUTIL.Constants.C_STRING_AND, Monthid));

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
        /// Uses the same list template as GetDataGSTR2A_TDSCreditList but passes
        /// C_LINQ_GSTR2A_TDSLISTFORCOMPARE_SELECT as a further format value after the month.
        /// </summary>
        public DataSet GetDataGSTR2A_TDSCreditListForCompare(double AssesseeId, double PremiseId, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet DSResult = WBGSTUTIL.Utility.getDataSet();
            htDbVals = WBGSTUTIL.Utility.getNewDictionaryObject();
            try
            {
                WBGSTUTIL.Utility.setDictionaryObjectValue(htDbVals, WBGSTUTIL.Constants.C_LINQ_QUERY_TAG,
                   WBGSTUTIL.Utility.getFormattedString(GSTUtility.Constants.C_LINQ_GSTR2A_TDSLIST_SELECT,
                     AssesseeId, WBGSTUTIL.Constants.C_STRING_AND, PremiseId, WBGSTUTIL.Constants.C_STRING_AND,
                     Fyear, WBGSTUTIL.Constants.C_STRING_AND, Monthid, GSTUtility.Constants.C_LINQ_GSTR2A_TDSLISTFORCOMPARE_SELECT));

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
        /// Fetches one TDS credit record by id; prmId is a double and is formatted into the query
        /// text as given.
        /// </summary>
        public DataSet GetDataGSTR2A_TDSCreditById(double prmId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet DSResult = WBGSTUTIL.Utility.getDataSet();
            htbdvalue = WBGSTUTIL.Utility.getNewDictionaryObject();
            try
            {
                WBGSTUTIL.Utility.setDictionaryObjectValue(htbdvalue, WBGSTUTIL.Constants.C_LINQ_QUERY_TAG,
                   WBGSTUTIL.Utility.getFormattedString(GSTUtility.Constants.C_LINQ_GSTR2A_TDSLISTBYID_SELECT, prmId));

                DSResult = this.PerformLinqDataBind(htbdvalue, ref webexception);

                GSTUtility.Log.traceMessage(GSTUtility.Constants.METHODBEGIN_TEXT);
            }
            catch (Exception exe)
            {
                GSTUtility.Log.traceMessage(GSTUtility.Constants.METHODFAIL_TEXT);
                GSTUtility.Log.traceErrorMessage(GSTUTIL.getRuntimeErrorMessage(exe));
            }
            return DSResult;
        }
        #endregion
    }
}
