using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_ISDCredit_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GST_ISDCredit_DALC
    {
        private static class DataSetUtility
        {
            public static DataSet GetDataSet() { return new DataSet(); }
        }

        private static class Dictionary_DALC
        {
            public static Dictionary<string, string> GetAddedDictionary() { return new Dictionary<string, string>(); }
        }

        private static class Constants
        {
            public const string GST_EXCEPTION_LOGGER = "GST_EXCEPTION_LOGGER";
        }

        private static class ExceptionManager
        {
            public static string GetException(Exception ex) { return DalcLog.Format(ex); }
        }

        /// <summary>The application object the procedure runner is handed (the runner needs only this DALC's connection).</summary>
        private GSTApplicatationClass objGSTApplicationClass { get { return null; } }

        private ProcedureConnection activeConnection { get { return new ProcedureConnection(this); } }

        private readonly ErrorLog objEX = new ErrorLog();

        private sealed class ErrorLog
        {
            public void WriteELog(WebtelException.WebtelException error, string text) { DalcLog.Error(error, text); }
        }

        /// <summary>
        /// Runs the procedures of a request: each key is a procedure name and its value the
        /// parameter list "NAME,value,NAME,value..." (BaseDALC.ExecuteProcedure, which commits on its own).
        /// </summary>
        private sealed class ProcedureConnection
        {
            private readonly BaseDALC dalc;

            public ProcedureConnection(BaseDALC dalc)
            {
                this.dalc = dalc;
            }

            public DataSet GetSPData<T>(GSTApplicatationClass application, Dictionary<string, string> procedures, ref T error) where T : WebtelException.WebtelException, new()
            {
                DataSet result = new DataSet();
                foreach (KeyValuePair<string, string> procedure in procedures)
                {
                    List<MySql.Data.MySqlClient.MySqlParameter> parameters = new List<MySql.Data.MySqlClient.MySqlParameter>();
                    string[] parts = (procedure.Value ?? string.Empty).Split(',');
                    for (int i = 0; i + 1 < parts.Length; i += 2)
                        parameters.Add(new MySql.Data.MySqlClient.MySqlParameter(parts[i].Trim(), parts[i + 1].Trim()));
                    DataSet one = DalcQueryRunner.Procedure(dalc, procedure.Key, parameters, ref error);
                    if (one != null)
                    {
                        foreach (DataTable table in one.Tables)
                            result.Tables.Add(table.Copy());
                    }
                }
                return result;
            }

            public void SetCommit(WebtelException.WebtelException error, string source) { DalcLog.Info(error, source + ": commit"); }
            public void SetRollback(WebtelException.WebtelException error, string source) { DalcLog.Info(error, source + ": rollback"); }
        }
    }
}
