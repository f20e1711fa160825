using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_BusinessPlace_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GST_BusinessPlace_DALC
    {
        /// <summary>The table its selections read (the one its update names).</summary>
        protected internal override string TableName { get { return "BusinessPlace"; } }

        /// <summary>The select and insert runners the application object hands out.</summary>
        private static class obj_GSTApplicatationClass
        {
            public static class obj_Select_Method
            {
                public static DataSet Select<T>(BaseDALC dalc, IDictionary queries, ref T error) where T : WebtelException.WebtelException, new()
                {
                    return DalcQueryRunner.Select(dalc, queries, ref error);
                }
            }

            public static class obj_Insert_Method
            {
                public static bool Insert<T>(BaseDALC dalc, List<string> statements, ref T error) where T : WebtelException.WebtelException, new()
                {
                    return DalcQueryRunner.Execute(dalc, statements, ref error);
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
