using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_CompanyMaster_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GST_CompanyMaster_DALC
    {
        private static class GstServerLogUtility
        {
            public static void WriteTextToLogFile(WebtelException.WebtelException error, params string[] parts)
            {
                DalcLog.Info(error, string.Join(" ", parts));
            }

            /// <summary>The text after the last separator.</summary>
            public static T Last<T>(string text, string separator)
            {
                int at = text.LastIndexOf(separator, StringComparison.Ordinal);
                return (T)(object)(at < 0 ? text : text.Substring(at + separator.Length));
            }

            public static string LastWord(string text)
            {
                string[] words = text.Split(' ');
                return words[words.Length - 1];
            }

            public static string firstWord(string text)
            {
                return text.Split(' ')[0];
            }

            /// <summary>The text up to its first dot.</summary>
            public static string uptoFist(string text)
            {
                int at = text.IndexOf('.');
                return at < 0 ? text : text.Substring(0, at);
            }
        }

        private static class LogUtil
        {
            public enum Message { Method_Sucess, Method_Failure }
            public enum MessageType { Sucess, Failure }
            public enum MessageStage { All }
            public enum MessageLayer { DALC }
        }

        private static class GSTErrorLog
        {
            public static void WriteErrorLog(WebtelException.WebtelException error, Exception ex) { DalcLog.Error(error, DalcLog.Format(ex)); }
        }

        private enum UserTypeENum
        {
            Admin = 1
        }

        private static class GSTConstants
        {
            public const int ZERO = 0;
            public const GSTUtility.DatabaseType paramRDBMS = GSTUtility.DatabaseType.MySql;
            public const GSTUtility.DatabaseType paramNOSQL = GSTUtility.DatabaseType.Oracle;
        }
    }
}
