using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// The trace and error-log helpers that the CMP-08, challan, company master, computation list and credit
    /// distribution DALC classes call on themselves and that no file of this part holds, written to the error
    /// object's log (DalcLog).
    /// </summary>
    public abstract class LoggedStepDALC : BaseDALC
    {
        protected LoggedStepDALC()
        {
        }

        protected LoggedStepDALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }

        protected static class GstServerLogUtility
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

        protected static class LogUtil
        {
            public enum Message { Method_Sucess, Method_Failure }
            public enum MessageType { Sucess, Failure }
            public enum MessageStage { All }
            public enum MessageLayer { DALC }
        }

        protected static class GSTErrorLog
        {
            public static void WriteErrorLog(WebtelException.WebtelException error, Exception ex) { DalcLog.Error(error, DalcLog.Format(ex)); }
        }
    }
}
