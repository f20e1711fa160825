using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// The helpers that the setting, series and master DALC classes and the sale-register report
    /// call on themselves and that no file of this part holds, joined to BaseDALC (DalcQueryRunner)
    /// and to the error object's log (DalcLog).
    /// </summary>
    public abstract class MasterQueryDALC : BaseDALC
    {
        protected MasterQueryDALC()
        {
        }

        protected MasterQueryDALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }

        /// <summary>
        /// An id-keyed text table whose encoded content is not part of this source: it exists only so
        /// that its callers compile, and every read throws.
        /// </summary>
        protected sealed class HiddenStrings
        {
            private readonly string table;

            public HiddenStrings(string table)
            {
                this.table = table;
            }

            public string this[int id]
            {
                get { throw new NotSupportedException(table + " is not part of this source (entry " + id + ")."); }
            }
        }

        protected static class _GSTApplicatationClass
        {
            public static readonly SettingLogger GSTLOGGER = new SettingLogger();
        }

        protected sealed class SettingLogger
        {
            public void LogDebug(string text) { System.Diagnostics.Trace.WriteLine(text); }
            public void LogError(string text) { System.Diagnostics.Trace.TraceError(text); }
            public void LogError(string text, Exception ex) { System.Diagnostics.Trace.TraceError(text + DalcLog.Format(ex)); }
        }

        /// <summary>The query collection builder and runner.</summary>
        protected static class QueryRunner
        {
            public static void AddValueQuery(Dictionary<string, string> queries, string name, string sql)
            {
                queries[name] = sql;
            }

            public static DataSet GetDataSet<T>(BaseDALC dalc, IDictionary queries, ref T error) where T : WebtelException.WebtelException, new()
            {
                return DalcQueryRunner.Select(dalc, queries, ref error);
            }

            public static bool ExecuteQuery<T>(BaseDALC dalc, ArrayList statements, ref T error) where T : WebtelException.WebtelException, new()
            {
                List<string> list = new List<string>();
                foreach (object statement in statements)
                    list.Add(Convert.ToString(statement));
                return DalcQueryRunner.Execute(dalc, list, ref error);
            }

            /// <summary>BaseDALC.DeleteDuplicate runs the list.</summary>
            public static bool ExecuteDuplicateQuery<T>(BaseDALC dalc, ArrayList statements, ref T error) where T : WebtelException.WebtelException, new()
            {
                if (error == null)
                    error = new T();
                WebtelException.WebtelException carrier = error;
                return dalc.DeleteDuplicate(statements, ref carrier);
            }
        }

        protected static class EmptyDataSet { public static DataSet ReturnDataset() { return new DataSet(); } }
        protected static class QueryDictionary { public static Dictionary<string, string> ReturnSQLVALUE_PARAM_TABLE() { return new Dictionary<string, string>(); } }
        protected static class ListCount { public static int GetCount_ARRAYLIST(ArrayList list) { return list == null ? 0 : list.Count; } }
        protected static class QueryKey { public static string ConstructArg(ref int index) { return "Query" + index; } }
        protected static class TextCheck { public static string CheckString(string text) { return text ?? string.Empty; } }

        protected static class TextHelper
        {
            public static int StrLen(string text) { return text == null ? 0 : text.Length; }

            /// <summary>The two texts joined by the separator (the second alone when the first is empty).</summary>
            public static string ConcatString(string first, string second, string separator)
            {
                return string.IsNullOrEmpty(first) ? second : first + separator + second;
            }
        }
    }
}
