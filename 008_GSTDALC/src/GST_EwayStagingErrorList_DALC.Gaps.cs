using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_EwayStagingErrorList_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GST_EwayStagingErrorList_DALC
    {
        private static partial class ProcessLogErrorClass
        {
            public static void ProcessLogError(WebtelException.WebtelException error, object text) { DalcLog.Error(error, text); }
        }
    }
}
