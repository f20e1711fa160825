using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_SaleRegister_Rep_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GST_SaleRegister_Rep_DALC
    {
        /// <summary>
        /// The encoded table is not part of this source; this loader exists only so that its callers
        /// compile. Every text of the setting queries and messages is read from it by number.
        /// </summary>
        private static readonly HiddenStrings String_Vals = new HiddenStrings();

        private sealed class HiddenStrings
        {
            public string this[int id]
            {
                get { throw new NotSupportedException("The sale-register report text table is not part of this source (entry " + id + ")."); }
            }
        }

        private const string REFERENCE = "GST_SettingMaster_DALC: ";

        private static class _GSTApplicatationClass
        {
            public static readonly SettingLogger GSTLOGGER = new SettingLogger();
        }

        private sealed class SettingLogger
        {
            public void LogDebug(string text) { System.Diagnostics.Trace.WriteLine(text); }
            public void LogError(string text) { System.Diagnostics.Trace.TraceError(text); }
            public void LogError(string text, Exception ex) { System.Diagnostics.Trace.TraceError(text + DalcLog.Format(ex)); }
        }

        /// <summary>The query collection builder and runner (df).</summary>
        private static class df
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

        private static class di { public static DataSet ReturnDataset() { return new DataSet(); } }
        private static class d { public static Dictionary<string, string> ReturnSQLVALUE_PARAM_TABLE() { return new Dictionary<string, string>(); } }
        private static class rt { public static int GetCount_ARRAYLIST(ArrayList list) { return list == null ? 0 : list.Count; } }
        private static class SS { public static string ConstructArg(ref int index) { return "Query" + index; } }
        private static class s { public static int StrLen(string text) { return text == null ? 0 : text.Length; } }
        private static class x { public static string CheckString(string text) { return text ?? string.Empty; } }

    }
}
