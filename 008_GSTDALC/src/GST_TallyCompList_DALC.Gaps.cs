/*
 * Gives GST_TallyCompList_DALC a query map and the calls that run it. The map is a Dictionary
 * filled by addNew. MasterDAL wraps DalcQueryRunner's Select and Execute, and each wrapper first
 * gives the caller a new BrasatiaException as its error object. Queries exposes two SQL properties
 * that throw NotSupportedException when read, so a caller fails at the point it asks for either
 * one. The log and formatting helpers forward to DalcLog.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_TallyCompList_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GST_TallyCompList_DALC
    {
        private static class ConnectionStringCommands
        {
            public static Dictionary<string, string> get() { return new Dictionary<string, string>(); }
            /// <summary>
            /// Uses Dictionary.Add, so adding a name a second time throws ArgumentException instead
            /// of replacing the earlier SQL.
            /// </summary>
            public static void addNew(Dictionary<string, string> queries, string name, string sql) { queries.Add(name, sql); }
        }

        /// <summary>The encoded table is not part of this source; this loader exists only so that its callers compile.</summary>
        private static class Queries
        {
            /// <summary>
            /// Reading this property, or the next one, throws immediately, before any query map is
            /// built.
            /// </summary>
            public static string GetComplist { get { throw new NotSupportedException("The Tally company list SQL is not part of this source."); } }
            public static string RemoveRecord { get { throw new NotSupportedException("The Tally company delete SQL is not part of this source."); } }
        }

        private static class MasterDAL
        {
            /// <summary>
            /// Because error is an out parameter, it is always replaced by a new object before the
            /// select runs. Whatever error state the caller held is not passed on.
            /// </summary>
            public static DataSet GetFillIn(BaseDALC dalc, IDictionary queries, out BrasatiaException.BrasatiaException error)
            {
                error = new BrasatiaException.BrasatiaException();
                return DalcQueryRunner.Select(dalc, queries, ref error);
            }

            /// <summary>
            /// Each statement is turned into text with Convert.ToString, which makes a null entry
            /// an empty string. The list is then run through DalcQueryRunner.Execute, whose result
            /// is returned.
            /// </summary>
            public static bool MasterDelete(BaseDALC dalc, ArrayList statements, out BrasatiaException.BrasatiaException error)
            {
                error = new BrasatiaException.BrasatiaException();
                List<string> list = new List<string>();
                foreach (object statement in statements)
                    list.Add(Convert.ToString(statement));
                return DalcQueryRunner.Execute(dalc, list, ref error);
            }
        }

        private static class ExceptionUtility
        {
            /// <summary>
            /// Formats an exception as text through DalcLog.Format.
            /// </summary>
            public static string StackTraceFormatter(Exception ex) { return DalcLog.Format(ex); }
        }

        private static class ConstantCollection
        {
            public const string LOGFILE_BLANKRETURNSTRING = "LOGFILE_BLANKRETURNSTRING";
            public const string LOGFILE_RETURNOBJECTNULL = "LOGFILE_RETURNOBJECTNULL";
        }

        private static partial class BaseDAO
        {
            /// <summary>
            /// Records the text on the error object's log at info level. The handler below records
            /// at error level instead.
            /// </summary>
            public static void Logger(WebtelException.WebtelException error, object text) { DalcLog.Info(error, text); }
        }

        private static partial class ExceptionHandlerAccessor
        {
            public static void ExceptionHanlder(WebtelException.WebtelException error, object text) { DalcLog.Error(error, text); }
        }
    }
}
