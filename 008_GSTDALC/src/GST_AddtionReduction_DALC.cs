/*
 * Fetches a premise's addition and reduction rows for one month with a single base.GetData call.
 * The assessee, premise, year and month are folded into one ACTION_TYPE string, and a caught
 * exception is logged and leaves the returned DataSet empty.
 */
using System;
using System.Collections.Generic;
using System.Data;
using BrasatiaException;
using GSTEntity;
using GSTUtility;
using Support;

namespace GSTDALC
{
    public partial class GST_AddtionReduction_DALC : BaseDALC
    {
        Dictionary<string, string> htParams;       

        public GST_AddtionReduction_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        { }

        /// <summary>
        /// This function is used to Get Addition Reduction Date
        /// </summary>
        /// <param name="webexception"></param>
        /// <returns>DataSet</returns>
        public DataSet GetData(Int64 AssesseeId, Int64 PremiseId, Int32 MonthId, Int32 Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            string strReturnPeriod = PeriodFormatter.FetchMonthPeriod(Fyear, MonthId);
            // The set is replaced on every call; it runs outside the try, so an exception from
            // GetProcedureParams reaches the caller.
            htParams = GetProcedureParams();
            try
            {
                // The month goes out as its raw MonthId number, so MonthId 4 is appended as "4"
                // after the MONTH_PERIOD name.
                htParams.Add(PARAM_RETURN_PREPARATION.ACTION_TYPE, ApplicationActions.ADDITIONREDUCTION
                    + PARAM_RETURN_PREPARATION.ASSESSEE_ID + AssesseeId
                    + PARAM_RETURN_PREPARATION.PREMISE_ID + PremiseId
                    + PARAM_RETURN_PREPARATION.FINANCIAL_YEAR + Fyear
                    + PARAM_RETURN_PREPARATION.MONTH_PERIOD + MonthId);

                ds = base.GetData(this, htParams, ref webexception);
                ActivityLogger.LogTrace(BrasatiaError, "Cumulative Balance");
            }
            catch (Exception ex)
            {
                ActivityLogger.LogTrace(BrasatiaError, "Cumulative Balance");
                ErrorLogger.LogError(BrasatiaError, ExceptionFormatter.DisplayFormattedException(ex));
            }
            return ds;
        }
    }
}
