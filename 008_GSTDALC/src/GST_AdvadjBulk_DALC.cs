using System;
using System.Collections.Generic;
using System.Data;
using BrasatiaException;
using GSTEntity;
using GSTUtility;
using Support;

namespace GSTDALC
{
    /// <summary>
    /// This class handle all database operations/transactions with 
    /// database for advance adjustment
    /// </summary>
    public partial class GST_AdvadjBulk_DALC : BaseDALC
    {
        /// <summary>
        /// Represents the Hashtable to save database procedure parameters
        /// </summary> 
        Dictionary<string, string> htParams;       

        /// <summary>
        /// This Constructor is used to create object of GST_AdvadjBulk_DALC.
        /// </summary>       
        public GST_AdvadjBulk_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        { }

        /// <summary>
        /// This function is used to Get AdvadjBulk details 
        /// </summary>
        /// <param name="webexception"></param>
        /// <returns>DataSet</returns>
        public DataSet GetCurrentMonthData(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            htParams = GetProcedureParams();
            try
            {
                // The action used is GetCreditNote_New. Assessee, premise, year and month are sent
                // in the same order as the other monthly readers.
                htParams.Add(PARAM_RETURN_PREPARATION.ACTION_TYPE, ApplicationActions.GetCreditNote_New
                    + PARAM_RETURN_PREPARATION.ASSESSEE_ID + AssesseeId
                    + PARAM_RETURN_PREPARATION.PREMISE_ID + PremiseId
                    + PARAM_RETURN_PREPARATION.FINANCIAL_YEAR + Fyear
                    + PARAM_RETURN_PREPARATION.MONTH_PERIOD + MonthId);

                // Errors reported by the call go to webexception. The DataSet is still returned,
                // and may be empty.
                ds = base.GetData(this, htParams, ref webexception);
                ActivityLogger.LogTrace(BrasatiaError, "ADV ADJ");
            }

            catch (Exception ex)
            {
                ActivityLogger.LogTrace(BrasatiaError, "ADV ADJ");
                ErrorLogger.LogError(BrasatiaError, ExceptionFormatter.DisplayFormattedException(ex));
            }
            return ds;
        }
    }
}
