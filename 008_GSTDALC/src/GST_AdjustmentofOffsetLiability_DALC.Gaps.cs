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
        private static class ApplicationActions
        {
            public const string ADJUSTOFFSETLIABILITY = "#ADJUSTOFFSETLIABILITY@";
        }

        private static class Data
        {
            public const string GST_AdjustmentofOffsetLiabilityById = "#GST_AdjustmentofOffsetLiabilityById@";
        }
    }
}
