/*
 * Fetches offset-liability adjustment data in two ways: as a list for one assessee, premise, year
 * and month, or as a single entry by identifier. Each method fills its own parameter field from
 * GetProcedureParams with one ACTION_TYPE string and passes it to base.GetData. A caught exception
 * is logged, and the empty DataSet created at the start is returned.
 */
using System;
using System.Collections.Generic;
using System.Data;
using GSTEntity;
using BrasatiaException;
using GSTUtility;
using Support;

namespace GSTDALC
{
    public partial class GST_AdjustmentofOffsetLiability_DALC : BaseDALC
    {
        /// <summary>
        /// Used only by the list query and replaced on each call to it.
        /// </summary>
        Dictionary<string, string> htParams;

        /// <summary>
        /// Kept apart from htParams and used only by the by-id query; it is also rebuilt on every
        /// call.
        /// </summary>
        Dictionary<string, string> htParamsNew;



        public GST_AdjustmentofOffsetLiability_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        { }

        /// <summary>
        /// This function is used to Get DataSet for GST_AdjustmentofOffsetLiabilityList
        /// </summary>
        /// <param name="webexception"></param>
        /// <returns>DataSet</returns>
        public DataSet GetDataGST_AdjustmentofOffsetLiabilityList(double AssesseeID, double PremiseId, Int32 FYear, Int32 MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            htParams = GetProcedureParams();
            try
            {
                // The double ids are concatenated with default formatting, so a whole value such
                // as 101 goes out as "101".
                htParams.Add(PARAM_RETURN_PREPARATION.ACTION_TYPE, ApplicationActions.ADJUSTOFFSETLIABILITY
                    + PARAM_RETURN_PREPARATION.ASSESSEE_ID + AssesseeID
                    + PARAM_RETURN_PREPARATION.PREMISE_ID + PremiseId
                    + PARAM_RETURN_PREPARATION.FINANCIAL_YEAR + FYear
                    + PARAM_RETURN_PREPARATION.MONTH_PERIOD + MonthId);
                ds = base.GetData(this, htParams, ref webexception);

                ActivityLogger.LogTrace(BrasatiaError, "Adjust Offset Liability details View");
            }

            catch (Exception ex)
            {
                ActivityLogger.LogTrace(BrasatiaError, "Adjust Offset Liability details View");
                ErrorLogger.LogError(BrasatiaError, ExceptionFormatter.DisplayFormattedException(ex));
            }
            return ds;
        }

        /// <summary>
        /// This function is used to Get DataSet for GST_AdjustmentofOffsetLiabilityById
        /// </summary>
        /// <param name="webexception"></param>
        /// <returns>DataSet</returns>
        public DataSet GetDataGST_AdjustmentofOffsetLiabilityById(long prmId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            htParamsNew = GetProcedureParams();
            try
            {
                // The action comes from Data rather than ApplicationActions, and the parameter
                // name is a literal, so prmId 42 appends "pe_htTransDetails_Identifier_Int42".
                htParamsNew.Add(PARAM_RETURN_PREPARATION.ACTION_TYPE, Data.GST_AdjustmentofOffsetLiabilityById + "pe_htTransDetails_Identifier_Int" + prmId);
                ds = base.GetData(this, htParamsNew, ref webexception);

                ActivityLogger.LogTrace(BrasatiaError, "Adjust Offset Liability View");
            }

            catch (Exception ex)
            {
                ActivityLogger.LogTrace(BrasatiaError, "Adjust Offset Liability View");
                ErrorLogger.LogError(BrasatiaError, ExceptionFormatter.DisplayFormattedException(ex));
            }
            return ds;
        }
    }
}
