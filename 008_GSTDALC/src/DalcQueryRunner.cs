using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Text.RegularExpressions;
using MySql.Data.MySqlClient;

namespace GSTDALC
{
    /// <summary>
    /// Runs the query collections, statements and procedures that the DALC classes hand to their
    /// data-access helpers (each file names that helper differently), through BaseDALC's own
    /// GetDataSet, Update and ExecuteProcedure, and the named requests through
    /// ParameterisedQuery.Call. A BrasatiaException is a WebtelException, so the error object the
    /// caller passes is the one the run fills.
    /// </summary>
    internal static class DalcQueryRunner
    {
        /// <summary>
        /// Runs a request collection; each key names the table the caller reads back. A value is whole
        /// SQL (run as it is), a named request ("#procedure@@name=value@...", see Calls) or a condition
        /// on the table the DALC names (BaseDALC.TableName): "SelectAll" or empty for every row, with or
        /// without its "where", the table taking the alias the condition's first column is qualified
        /// with. Two collections make one select: the selection pairs (CONST_COL_SELECTION_FIELD,
        /// CONST_COL_SELECTIONCONDITION, CONST_COL_DISTINCT), read back as TBLCOLUMNS, and TYPE "SELECT="
        /// with its WHERE and ORDER parts, read back as TYPE. A statement given with its condition
        /// (strSqlOrStoreProcedure, chrWhereCondition) holds that condition and runs alone.
        /// </summary>
        public static DataSet Select<T>(BaseDALC dalc, IDictionary queries, ref T error) where T : WebtelException.WebtelException, new()
        {
            if (error == null)
                error = new T();
            WebtelException.WebtelException carrier = error;
            Dictionary<string, string> request = ToQueries(queries);
            foreach (string value in request.Values)
            {
                if (value.StartsWith("#"))
                    return Requests(dalc, request, ref carrier);
            }
            return dalc.GetDataSet(Statements(dalc, request), ref carrier);
        }

        /// <summary>
        /// Calls the procedure with the collection's entries as its parameters (name, value); its
        /// result sets are named after the entries, in order (after the procedure when there is none).
        /// </summary>
        public static DataSet Call<T>(BaseDALC dalc, string procedureName, IDictionary parameters, ref T error) where T : WebtelException.WebtelException, new()
        {
            if (error == null)
                error = new T();
            List<MySqlParameter> list = new List<MySqlParameter>();
            List<string> names = new List<string>();
            foreach (KeyValuePair<string, string> entry in ToQueries(parameters))
            {
                list.Add(new MySqlParameter(entry.Key, entry.Value));
                names.Add(entry.Key);
            }
            if (names.Count == 0)
                names.Add(procedureName);
            List<DataTable> tables = new List<DataTable>();
            Support.ParameterisedQuery.Call(dalc.DatabaseName, new List<KeyValuePair<string, List<MySqlParameter>>> { new KeyValuePair<string, List<MySqlParameter>>(procedureName, list) }, tables, ref error);
            return Named(tables, names, new DataSet());
        }

        /// <summary>
        /// The calls of a named request: each "#" part starts a call of the procedure it names, each
        /// "@" part after it is a parameter: "name=value", a lower-case name followed by its value
        /// ("total5": total = 5, "pe_htId_Int5": pe_htId_Int = 5) or a bare value (the n-th one is pn).
        /// </summary>
        private static List<KeyValuePair<string, List<MySqlParameter>>> Calls(string request)
        {
            List<KeyValuePair<string, List<MySqlParameter>>> calls = new List<KeyValuePair<string, List<MySqlParameter>>>();
            foreach (string part in request.Split('@'))
            {
                if (part.StartsWith("#"))
                    calls.Add(new KeyValuePair<string, List<MySqlParameter>>(part.Substring(1), new List<MySqlParameter>()));
                else if (part.Length > 0 && calls.Count > 0)
                {
                    List<MySqlParameter> parameters = calls[calls.Count - 1].Value;
                    Match parameter = Parameter.Match(part);
                    string name = parameter.Groups["name"].Success ? parameter.Groups["name"].Value : "p" + (parameters.Count + 1);
                    parameters.Add(new MySqlParameter(name, parameter.Groups["value"].Value));
                }
            }
            return calls;
        }

        private static readonly Regex Parameter = new Regex(@"^(?:(?<name>[^=]+)=|(?<name>[a-z]+(?:_[A-Za-z]+)*))?(?<value>.*)$", RegexOptions.Singleline);

        /// <summary>Runs the named requests of the collection, each call's result sets named after its key (key, key1, ...).</summary>
        private static DataSet Requests(BaseDALC dalc, Dictionary<string, string> request, ref WebtelException.WebtelException error)
        {
            DataSet result = new DataSet();
            foreach (KeyValuePair<string, string> entry in request)
            {
                List<DataTable> tables = new List<DataTable>();
                Support.ParameterisedQuery.Call(dalc.DatabaseName, Calls(entry.Value), tables, ref error);
                Named(tables, new List<string> { entry.Key }, result);
            }
            return result;
        }

        /// <summary>Adds the tables to the DataSet under the names in order; a name taken already is the last name with a number.</summary>
        private static DataSet Named(List<DataTable> tables, List<string> names, DataSet result)
        {
            for (int i = 0; i < tables.Count; i++)
            {
                string name = names[Math.Min(i, names.Count - 1)];
                for (int n = 1; result.Tables.Contains(name); n++)
                    name = names[names.Count - 1] + n;
                tables[i].TableName = name;
                result.Tables.Add(tables[i]);
            }
            return result;
        }

        /// <summary>The SQL of each table the request asks for (see Select).</summary>
        private static Dictionary<string, string> Statements(BaseDALC dalc, Dictionary<string, string> request)
        {
            string field, condition, distinct, type, where, order;
            bool selection = request.TryGetValue("CONST_COL_SELECTION_FIELD", out field) | request.TryGetValue("CONST_COL_SELECTIONCONDITION", out condition);
            if (selection)
            {
                request.TryGetValue("CONST_COL_DISTINCT", out distinct);
                return new Dictionary<string, string> { { "TBLCOLUMNS", "select " + (distinct == null ? "" : distinct + " ") + (field ?? "*") + From(dalc, condition) } };
            }
            if (request.TryGetValue("TYPE", out type) && type == "SELECT=")
            {
                request.TryGetValue("WHERE", out where);
                request.TryGetValue("ORDER", out order);
                return new Dictionary<string, string> { { "TYPE", "select *" + From(dalc, where) + order } };
            }
            if (request.ContainsKey("strSqlOrStoreProcedure"))
                request.Remove("chrWhereCondition");
            Dictionary<string, string> statements = new Dictionary<string, string>();
            foreach (KeyValuePair<string, string> entry in request)
                statements[entry.Key] = Statement.IsMatch(entry.Value) ? entry.Value : "select *" + From(dalc, entry.Value);
            return statements;
        }

        private static readonly Regex Statement = new Regex(@"^\s*\(?\s*(select|with|call|show|insert|update|delete|exec)\b", RegexOptions.IgnoreCase);
        private static readonly Regex AndCondition = new Regex(@"^and\b", RegexOptions.IgnoreCase);
        private static readonly Regex Alias = new Regex(@"^(?:where\s+)?\(?\s*([A-Za-z_]\w*)\.", RegexOptions.IgnoreCase);

        /// <summary>" from table [alias] [where condition]" for a condition on the DALC's table; a condition
        /// that starts with "AND" follows "where 1=1".</summary>
        private static string From(BaseDALC dalc, string condition)
        {
            condition = condition == null || condition.Trim() == "SelectAll" ? string.Empty : condition.Trim();
            Match alias = Alias.Match(condition);
            return " from " + dalc.TableName + (alias.Success && alias.Groups[1].Value != dalc.TableName ? " " + alias.Groups[1].Value : string.Empty)
                + (condition.Length == 0 || condition.StartsWith("where", StringComparison.OrdinalIgnoreCase) ? " " : AndCondition.IsMatch(condition) ? " where 1=1 " : " where ") + condition;
        }

        /// <summary>Runs a stored procedure with its MySQL parameters.</summary>
        public static DataSet Procedure<T>(BaseDALC dalc, string procedureName, List<MySqlParameter> parameters, ref T error) where T : WebtelException.WebtelException, new()
        {
            if (error == null)
                error = new T();
            WebtelException.WebtelException carrier = error;
            return dalc.ExecuteProcedure(procedureName, parameters, ref carrier);
        }

        /// <summary>Runs a stored procedure with its SQL Server parameters.</summary>
        public static DataSet Procedure<T>(BaseDALC dalc, string procedureName, List<SqlParameter> parameters, ref T error) where T : WebtelException.WebtelException, new()
        {
            if (error == null)
                error = new T();
            WebtelException.WebtelException carrier = error;
            return dalc.ExecuteProcedureMsSql(procedureName, parameters, ref carrier);
        }

        /// <summary>Runs one statement (BaseDALC.Update(string)), or calls the procedures of a named request (see Calls).</summary>
        public static bool Execute<T>(BaseDALC dalc, string statement, ref T error) where T : WebtelException.WebtelException, new()
        {
            if (error == null)
                error = new T();
            WebtelException.WebtelException carrier = error;
            if (statement != null && statement.StartsWith("#"))
                return Support.ParameterisedQuery.Call(dalc.DatabaseName, Calls(statement), new List<DataTable>(), ref carrier);
            return dalc.Update(statement, ref carrier);
        }

        /// <summary>Runs the statements in one transaction (BaseDALC.Update(List)).</summary>
        public static bool Execute<T>(BaseDALC dalc, List<string> statements, ref T error) where T : WebtelException.WebtelException, new()
        {
            if (error == null)
                error = new T();
            WebtelException.WebtelException carrier = error;
            return dalc.Update(statements, ref carrier);
        }

        private static Dictionary<string, string> ToQueries(IDictionary queries)
        {
            Dictionary<string, string> result = new Dictionary<string, string>();
            if (queries != null)
            {
                foreach (DictionaryEntry entry in queries)
                    result[Convert.ToString(entry.Key)] = Convert.ToString(entry.Value);
            }
            return result;
        }
    }
}
