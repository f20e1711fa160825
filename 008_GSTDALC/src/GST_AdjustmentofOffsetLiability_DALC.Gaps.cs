using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_AdjustmentofOffsetLiability_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GST_AdjustmentofOffsetLiability_DALC
    {
        private static class PARAM_RETURN_PREPARATION
        {
            public const string ACTION_TYPE = "ACTION_TYPE";
            public const string ASSESSEE_ID = "ASSESSEE_ID";
            public const string PREMISE_ID = "PREMISE_ID";
            public const string FINANCIAL_YEAR = "FINANCIAL_YEAR";
            public const string MONTH_PERIOD = "MONTH_PERIOD";
        }

        private Dictionary<string, string> GetProcedureParams()
        {
            return new Dictionary<string, string>();
        }

        private static class ApplicationActions
        {
            public const string ADJUSTOFFSETLIABILITY = "ADJUSTOFFSETLIABILITY";
        }

        private static class Data
        {
            public const string GST_AdjustmentofOffsetLiabilityById = "GST_AdjustmentofOffsetLiabilityById";
        }
    }
}
