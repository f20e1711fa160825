using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What LocalUpdate_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class LocalUpdate_DALC
    {
        private static class ErrorUtility
        {
            public const string SUCCESS_MESSAGE = "SUCCESS_MESSAGE";
            public const string ERROR_CUSTOM_MESSAGE = "ERROR_CUSTOM_MESSAGE";
        }

        private static class UpdatePause
        {
            /// <summary>A short pause between two update files.</summary>
            public static void Sleep() { System.Threading.Thread.Sleep(100); }
        }
    }
}
