using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_ChallanTaxPaid_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GST_ChallanTaxPaid_DALC
    {
        /// <summary>The select and delete runners the application object hands out.</summary>
        private static class obj_GSTApplicatationClass
        {
            public static class obj_Select_Method
            {
                public static DataSet Select<T>(BaseDALC dalc, IDictionary queries, ref T error) where T : WebtelException.WebtelException, new()
                {
                    return DalcQueryRunner.Select(dalc, queries, ref error);
                }
            }

            public static class obj_Delete_Method
            {
                /// <summary>Deletes the GST_ChallanTaxPaid row of that id (its key column ChallanTaxPaid_Id, which the by-id read filters on).</summary>
                public static bool Delete<T>(GST_ChallanTaxPaid_DALC dalc, object id, DbType idType, ref T error) where T : WebtelException.WebtelException, new()
                {
                    if (error == null)
                        error = new T();
                    return Support.ParameterisedQuery.Execute(dalc.mdl_dbname, "DELETE FROM GST_ChallanTaxPaid WHERE ChallanTaxPaid_Id = @id", ref error, "@id", Convert.ToInt64(id));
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
