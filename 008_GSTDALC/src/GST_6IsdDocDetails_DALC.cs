/*
 * Fetches a premise's monthly ISD rows and document rows through the shared BaseDALC data call,
 * with tracing and error logging. Both methods work the same way: they reset the htParams field
 * from GetProcedureParams, fold every argument into one ACTION_TYPE string, and pass that to
 * base.GetData. Errors come back in two ways: through the ref BrasatiaException, or as an empty
 * DataSet when an exception is caught and logged. GetDocData also picks its action and return
 * module from the configured database type.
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
    public partial class GST_6IsdDocDetails_DALC : BaseDALC
    {
        /// <summary>
        /// Holds the parameter set of the latest call; each method replaces it before use, so calls
        /// on one instance must not overlap.
        /// </summary>
        Dictionary<string, string> htParams;       

        public GST_6IsdDocDetails_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        { }

        /// <summary>
        /// This function is used to Get 6ISD & Documents details 
        /// </summary>
        /// <param name="webexception"></param>
        /// <returns>DataSet</returns>
        public DataSet GetCurrentMonthData(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            // Starting from a fresh set keeps the single ACTION_TYPE key from an earlier call on
            // this instance from being added twice.
            htParams = GetProcedureParams();
            try
            {
                // All values travel in one entry: the action constant, then each parameter name
                // followed by its value, so AssesseeId 101 and MonthId 4 put "101" after the
                // ASSESSEE_ID name and "4" after the MONTH_PERIOD name.
                htParams.Add(PARAM_RETURN_PREPARATION.ACTION_TYPE, ApplicationActions.GetISDDetails_New
                    + PARAM_RETURN_PREPARATION.ASSESSEE_ID + AssesseeId
                    + PARAM_RETURN_PREPARATION.PREMISE_ID + PremiseId
                    + PARAM_RETURN_PREPARATION.FINANCIAL_YEAR + Fyear
                    + PARAM_RETURN_PREPARATION.MONTH_PERIOD + MonthId);

                // If this call throws, ds keeps the empty DataSet created above, and that empty
                // set is what the caller gets back.
                ds = base.GetData(this, htParams, ref webexception);


                ActivityLogger.LogTrace(BrasatiaError, "ISD Details");
            }

            catch (Exception ex)
            {
                ActivityLogger.LogTrace(BrasatiaError, "ISD Details");
                ErrorLogger.LogError(BrasatiaError, ExceptionFormatter.DisplayFormattedException(ex));
            }
            return ds;
        }       

        /// <summary>
        /// This function is used to Get 6ISD & Documents details 
        /// </summary>
        /// <param name="webexception"></param>
        /// <returns>DataSet</returns>
        public DataSet GetDocData(Int64 AssesseeId, Int64 PremiseId, Int32 Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            htParams = GetProcedureParams();
            try
            {
                // Oracle uses GetDocumentDetails with the ComputationReceipts module; MYSQL uses
                // GetDocDetails_New with ComputationPayments; for any other data type no
                // ACTION_TYPE entry is added before the call.
                if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationDataType.Oracle)
                {
                    htParams.Add(PARAM_RETURN_PREPARATION.ACTION_TYPE, ApplicationActions.GetDocumentDetails
                        + PARAM_RETURN_PREPARATION.ASSESSEE_ID + AssesseeId
                        + PARAM_RETURN_PREPARATION.PREMISE_ID + PremiseId
                        + PARAM_RETURN_PREPARATION.FINANCIAL_YEAR + Fyear
                        + PARAM_RETURN_PREPARATION.MONTH_PERIOD + MonthId
                        + PARAM_RETURN_PREPARATION.RETURN_MODULE_TYPE + (int)ReturnModule.ComputationReceipts);
                }
                else if (ApplicationRegistration_DALC.ApplicationDatatype == ApplicationDataType.MYSQL)
                {
                    htParams.Add(PARAM_RETURN_PREPARATION.ACTION_TYPE, ApplicationActions.GetDocDetails_New
                        + PARAM_RETURN_PREPARATION.ASSESSEE_ID + AssesseeId
                        + PARAM_RETURN_PREPARATION.PREMISE_ID + PremiseId
                        + PARAM_RETURN_PREPARATION.FINANCIAL_YEAR + Fyear
                        + PARAM_RETURN_PREPARATION.MONTH_PERIOD + MonthId
                        + PARAM_RETURN_PREPARATION.RETURN_MODULE_TYPE + (int)ReturnModule.ComputationPayments);
                }

                ds = base.GetData(this, htParams, ref webexception);


                // The success trace is written only when the status reported through webexception
                // reads "Completed" as text.
                if (webexception.Status.ToString() == "Completed")
                    ActivityLogger.LogTrace(BrasatiaError, "ISD Details");
            }

            catch (Exception ex)
            {
                ActivityLogger.LogTrace(BrasatiaError, "ISD Details");
                ErrorLogger.LogError(BrasatiaError, ExceptionFormatter.DisplayFormattedException(ex));
            }
            return ds;
        }
    }
}
