using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_GSTRFilingModuleSteps_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GST_GSTRFilingModuleSteps_DALC
    {
        private DataSet Get_Data<T>(IDictionary queries, ref T error) where T : WebtelException.WebtelException, new()
        {
            return DalcQueryRunner.Select(this, queries, ref error);
        }

        private static MySql.Data.MySqlClient.MySqlParameter AddStringParameter(string name, object value)
        {
            return new MySql.Data.MySqlClient.MySqlParameter(name, Convert.ToString(value));
        }

        /// <summary>Runs the update procedure with its parameters (BaseDALC.ExecuteProcedureinsert).</summary>
        private bool Save<T>(string procedureName, List<MySql.Data.MySqlClient.MySqlParameter> parameters, ref T error) where T : WebtelException.WebtelException, new()
        {
            if (error == null)
                error = new T();
            WebtelException.WebtelException carrier = error;
            return ExecuteProcedureinsert(procedureName, parameters, ref carrier);
        }

        /// <summary>The user and screen a trace line names: the process's user and this data layer.</summary>
        private static string CurUser { get { return Environment.UserName; } }
        private const string ScreenMode = "DALC";

        private static class phase1
        {
            public static void Log(string source, string text) { System.Diagnostics.Trace.WriteLine(source + ": " + text); }
        }

        private static class LOG
        {
            public static void WriteLog(string source, string text) { System.Diagnostics.Trace.TraceError(source + ": " + text); }
        }
    }
}
