using System;
using System.Collections.Generic;

namespace GSTDALC
{
    /// <summary>
    /// What gst_jobworkmaster_DALC calls on helpers no file of this part holds: the query
    /// collection, the exception text and the log (joined to the error object through DalcLog).
    /// </summary>
    public partial class gst_jobworkmaster_DALC
    {
        private static class functiontool
        {
            public static Dictionary<string, string> SetDictionary()
            {
                return new Dictionary<string, string>();
            }
        }

        private static class Functiontool
        {
            public static string GetExceptionToString(Exception ex)
            {
                return DalcLog.Format(ex);
            }
        }

        private static class logconstants
        {
            public const string Success = "gst_jobworkmaster_DALC: query run";
            public const string Error = "gst_jobworkmaster_DALC: query failed";
        }

        private static class ilog
        {
            public static void LogInformation(WebtelException.WebtelException error, string text)
            {
                DalcLog.Info(error, text);
            }

            public static void LogException(WebtelException.WebtelException error, string text)
            {
                DalcLog.Error(error, text);
            }
        }
    }
}
