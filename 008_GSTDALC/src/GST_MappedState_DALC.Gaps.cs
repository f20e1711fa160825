using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_MappedState_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GST_MappedState_DALC
    {
        private Dictionary<string, string> GetParameters()
        {
            return new Dictionary<string, string>();
        }

        private static class OBJWEBTEL
        {
            public static DataSet ExecuteDataSet<T>(BaseDALC dalc, IDictionary queries, ref T error) where T : WebtelException.WebtelException, new() { return DalcQueryRunner.Select(dalc, queries, ref error); }
        }

        private static class ErrorHandlers
        {
            public static WebtelException.WebtelException GetWebtelExceptionFromExceptionObject(Exception ex)
            {
                return new WebtelException.WebtelException(ex);
            }

            public static void saveError(WebtelException.WebtelException error, WebtelException.WebtelException failure)
            {
                DalcLog.Error(error, failure == null ? null : failure.ToString());
            }
        }
    }
}
