/*
 * Fetches the stored hash data for form 9C of one assessee, premise and financial year with a
 * single base.GetData call, logging and swallowing any exception.
 */
using System;
using System.Collections.Generic;
using System.Data;
using GSTUtility;
using BrasatiaException;
using GSTEntity;
using Support;

namespace GSTDALC
{
    public partial class GST_9CHash_DALC : BaseDALC
    {
        Dictionary<string, string> htParams;       

        public GST_9CHash_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        { }

        /// <summary>
        /// This function is used to Get HashCode 
        /// </summary>
        /// <param name="webexception"></param>
        /// <returns>DataSet</returns>
        public DataSet GetData(double AsseessId, double PremiseId, int FYear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            // The field is replaced on each call, so one instance must not serve overlapping
            // calls.
            htParams = GetProcedureParams();
            try
            {
                // The double ids are concatenated with default formatting, so a whole value such
                // as 12 is sent as "12", with no decimal part.
                htParams.Add(PARAM_RETURN_PREPARATION.ACTION_TYPE, ApplicationActions.FRM9C_HASHCODE
                    + PARAM_RETURN_PREPARATION.ASSESSEE_ID + AsseessId
                    + PARAM_RETURN_PREPARATION.PREMISE_ID + PremiseId
                    + PARAM_RETURN_PREPARATION.FINANCIAL_YEAR + FYear);
                // On an exception, the empty DataSet created above is what the caller receives.
                ds = base.GetData(this, htParams, ref webexception);
                ActivityLogger.LogTrace(BrasatiaError, "Get 9C HashCOde");
            }

            catch (Exception ex)
            {
                ActivityLogger.LogTrace(BrasatiaError, "Get 9C HashCOde");
                ErrorLogger.LogError(BrasatiaError, ExceptionFormatter.DisplayFormattedException(ex));
            }
            return ds;
        }
    }
}
