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
        private static class ApplicationActions
        {
            public const string GetAdditionalDetails = "#GetAdditionalDetails@";
            public const string GetDataForAnotherPremise = "#GetDataForAnotherPremise@";
        }

        private static class ResourceReleaser
        {
            /// <summary>Nothing is held between calls, so there is nothing to release.</summary>
            public static void Release() { }
        }
    }
}
