/*
 * Reads GSTR2 TDS credit records, either as a list with no filter or as one record by id, each
 * through a single query passed to PerformLinqDataBind. Exceptions are logged and swallowed, so
 * the DataSet made at method start is returned instead.
 */
using System;
using System.Collections.Generic;
using System.Data;

using WBGSTUTIL = GSTUtility;
using GSTUTIL = GSTUtility.Utility;
using System.Data.SqlClient;



namespace GSTDALC
{
    public partial class gstr2_tdscredit_DALC : BaseDALC
    {
        #region GlobalDeclaration

        /// <summary>
        /// Query dictionary for the list method, replaced with a new one on each call.
        /// </summary>
        Dictionary<string, string> htDbVals;
        /// <summary>
        /// Separate dictionary used only by the by-id lookup.
        /// </summary>
        Dictionary<string, string> htbdvalue;
        #endregion

        public gstr2_tdscredit_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }

        #region "Gett Functions"

        /// <summary>
        /// Takes no filter values: the template is passed to getFormattedString with no arguments,
        /// so the result holds every row the query itself selects.
        /// </summary>
        public DataSet GetDatagstr2_tdscreditList(ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet DSResult = WBGSTUTIL.Utility.getDataSet();
            htDbVals = WBGSTUTIL.Utility.getNewDictionaryObject();
            try
            {
                WBGSTUTIL.Utility.setDictionaryObjectValue(htDbVals, WBGSTUTIL.Constants.C_LINQ_QUERY_TAG, WBGSTUTIL.Utility.getFormattedString(GSTUtility.Constants.C_LINQ_GSTR2TSCREDIT_SELECT));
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
        /// Fetches one record by id; prmId is a double and is formatted into the query text as
        /// given.
        /// </summary>
        public DataSet GetDatagstr2_tdscreditById(double prmId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet DSResult = WBGSTUTIL.Utility.getDataSet();
            htbdvalue = WBGSTUTIL.Utility.getNewDictionaryObject();
            try
            {
                WBGSTUTIL.Utility.setDictionaryObjectValue(htbdvalue, WBGSTUTIL.Constants.C_LINQ_QUERY_TAG,
                   WBGSTUTIL.Utility.getFormattedString(GSTUtility.Constants.C_LINQ_GSTR2TSCREDIT_SELECT_BY_ID, prmId));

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
