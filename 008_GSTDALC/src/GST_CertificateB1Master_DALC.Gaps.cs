using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_CertificateB1Master_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GST_CertificateB1Master_DALC
    {
        /// <summary>The select runner the application object hands out (obj_Select_Method).</summary>
        private static class obj_GSTApplicatationClass
        {
            public static class obj_Select_Method
            {
                public static DataSet Select<T>(BaseDALC dalc, IDictionary queries, ref T error) where T : WebtelException.WebtelException, new()
                {
                    return DalcQueryRunner.Select(dalc, queries, ref error);
                }
            }
        }

        private static class methodInfo
        {
            public static System.Reflection.MethodBase GetCurrentMethod()
            {
                return new System.Diagnostics.StackFrame(1).GetMethod();
            }
        }

        private static partial class obj_GstBrasatiaExceptionHandler
        {
            public static void HandleInfo(WebtelException.WebtelException error, object text) { DalcLog.Info(error, text); }
        }
    }
}
