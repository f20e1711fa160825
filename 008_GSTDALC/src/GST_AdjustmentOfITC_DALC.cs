/*
 * Fetches input-tax-credit adjustment rows through base.GetData, either for one month or for a
 * list of quarters. Both methods send the same ITCAdjustment action and differ only in the
 * trailing parameters. A caught exception is logged, and the method returns the empty DataSet it
 * created first.
 */
using System;
using System.Collections.Generic;
using System.Data;
using GSTUtility;
using BrasatiaException;
using Support;

namespace GSTDALC
{
    public partial class GST_AdjustmentOfITC_DALC: BaseDALC
    {
        /// <summary>
        /// Shared by both methods and replaced at the start of each call.
        /// </summary>
        Dictionary<string, string> htParams;

        public GST_AdjustmentOfITC_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        { }

        /// <summary>
        /// This function is used to Get ITC Date
        /// </summary>
        /// <param name="webexception"></param>
        /// <returns>DataSet</returns>
        public DataSet GetData(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, Int32 MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            htParams = GetProcedureParams();
            try
            {
                // The monthly form sends MONTH_PERIOD with an integer month and no return type.
                htParams.Add(PARAM_RETURN_PREPARATION.ACTION_TYPE, ApplicationActions.ITCAdjustment
                    + PARAM_RETURN_PREPARATION.ASSESSEE_ID + AssesseeId
                    + PARAM_RETURN_PREPARATION.PREMISE_ID + PremiseId
                    + PARAM_RETURN_PREPARATION.FINANCIAL_YEAR + Fyear
                    + PARAM_RETURN_PREPARATION.MONTH_PERIOD + MonthId);
                ds = base.GetData(this, htParams, ref webexception);
                ActivityLogger.LogTrace(BrasatiaError, "ITC  Adjustment");
            }
            catch (Exception ex)
            {
                ActivityLogger.LogTrace(BrasatiaError, "ITC  Adjustment"); ErrorLogger.LogError(BrasatiaError, ExceptionFormatter.DisplayFormattedException(ex));
            }
            return ds;
        }

        /// <summary>
        /// This function is used to Get ITC Date
        /// </summary>
        /// <param name="webexception"></param>
        /// <returns>DataSet</returns>
        public DataSet GetDataQuarterly(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, string MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            htParams = GetProcedureParams();
            try
            {
                // MonthId here is a string appended unchanged under QUARTER_LIST, and
                // RETURN_TYPE_ID is always the literal "3".
                htParams.Add(PARAM_RETURN_PREPARATION.ACTION_TYPE, ApplicationActions.ITCAdjustment
                    + PARAM_RETURN_PREPARATION.ASSESSEE_ID + AssesseeId
                    + PARAM_RETURN_PREPARATION.PREMISE_ID + PremiseId
                    + PARAM_RETURN_PREPARATION.FINANCIAL_YEAR + Fyear
                    + PARAM_RETURN_PREPARATION.QUARTER_LIST + MonthId
                    + PARAM_RETURN_PREPARATION.RETURN_TYPE_ID + "3");
                // The result comes back in the same shape as the monthly call.
                ds = base.GetData(this, htParams, ref webexception);
                ActivityLogger.LogTrace(BrasatiaError, "ITC  Quarterly Adjustment");
            }
            catch (Exception ex)
            {
                ActivityLogger.LogTrace(BrasatiaError, "ITC  Quarterly Adjustment"); ErrorLogger.LogError(BrasatiaError, ExceptionFormatter.DisplayFormattedException(ex));
            }
            return ds;
        }
    }
}
