/*
 * Loads B2CS slab data for one assessee, premise, Fyear and month by formatting one query template
 * and running it through PerformLinqDataBind. Exceptions are logged and swallowed, so the DataSet
 * made at method start is returned instead.
 */
using System;
using System.Collections.Generic;
using System.Data;

using GSTUTIL = GSTUtility.Utility;
using WBGSTUTIL = GSTUtility;
namespace GSTDALC
{
    public partial class GST_1B2CSA_DALC : BaseDALC
    {
        #region GlobalDeclaration
        /// <summary>
        /// Query dictionary, replaced with a new one on each call.
        /// </summary>
        Dictionary<string, string> htbdval;
        #endregion

        public GST_1B2CSA_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }
        /// <summary>
        /// Values go to the template in the order assessee, premise, Fyear, month with C_STRING_AND
        /// between them, and the constant's placeholders must match that order.
        /// </summary>
        public DataSet GetCurrentMonthData(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, Int32 MonthID, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet DSResult = WBGSTUTIL.Utility.getDataSet();
            htbdval = WBGSTUTIL.Utility.getNewDictionaryObject();
            try
            {
                WBGSTUTIL.Utility.setDictionaryObjectValue(htbdval, WBGSTUTIL.Constants.C_LINQ_QUERY_TAG,
                WBGSTUTIL.Utility.getFormattedString(GSTUtility.Constants.C_LINQ_GST_B2CSASlabSELECT, AssesseeId, WBGSTUTIL.Constants.C_STRING_AND,
                     PremiseId, WBGSTUTIL.Constants.C_STRING_AND, Fyear, WBGSTUTIL.Constants.C_STRING_AND, MonthID));
                DSResult = PerformLinqDataBind(htbdval, ref webexception);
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
