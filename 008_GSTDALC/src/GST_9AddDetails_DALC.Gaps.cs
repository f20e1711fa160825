using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_9AddDetails_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GST_9AddDetails_DALC
    {
        private static class PARAM_RETURN_PREPARATION
        {
            public const string ACTION_TYPE = "ACTION_TYPE";
            public const string ASSESSEE_ID = "ASSESSEE_ID";
            public const string PREMISE_ID = "PREMISE_ID";
            public const string FINANCIAL_YEAR = "FINANCIAL_YEAR";
            public const string MONTH_PERIOD = "MONTH_PERIOD";
            public const string QUARTER_LIST = "QUARTER_LIST";
            public const string RETURN_MODULE_TYPE = "RETURN_MODULE_TYPE";
            public const string RETURN_TYPE_ID = "RETURN_TYPE_ID";
        }

        private Dictionary<string, string> GetProcedureParams()
        {
            return new Dictionary<string, string>();
        }

        private static class ApplicationActions
        {
            public const string GetAdditionalDetails = "GetAdditionalDetails";
            public const string GetDataForAnotherPremise = "GetDataForAnotherPremise";
        }

        private static class InstanceHolder322
        {
            /// <summary>Nothing is held between calls, so there is nothing to release.</summary>
            public static void Release() { }
        }
    }
}
