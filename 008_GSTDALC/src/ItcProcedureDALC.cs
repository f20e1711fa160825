using System;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// The helpers that the ISD credit and ITC DALC classes (GST_ISDCredit_DALC, GST_ITCReversalReclaimR2_DALC,
    /// GST_ITCReverseCompute_DALC, GST_ITCShareMaster_DALC) call on themselves and that no file of this part
    /// holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public abstract class ItcProcedureDALC : BaseDALC
    {
        protected ItcProcedureDALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }

        protected static class DataSetUtility
        {
            public static DataSet GetDataSet() { return new DataSet(); }
        }

        protected static class Dictionary_DALC
        {
            public static Dictionary<string, string> GetAddedDictionary() { return new Dictionary<string, string>(); }
        }

        protected static class Constants
        {
            public const string GST_EXCEPTION_LOGGER = "GST_EXCEPTION_LOGGER";
        }

        protected static class ExceptionManager
        {
            public static string GetException(Exception ex) { return DalcLog.Format(ex); }
        }

        /// <summary>The application object the procedure runner is handed (the runner needs only this DALC's connection).</summary>
        protected GSTApplicatationClass objGSTApplicationClass { get { return null; } }

        protected ProcedureConnection activeConnection { get { return new ProcedureConnection(this); } }

        protected readonly ErrorLog objEX = new ErrorLog();

        protected sealed class ErrorLog
        {
            public void WriteELog(WebtelException.WebtelException error, string text) { DalcLog.Error(error, text); }
        }

        /// <summary>
        /// Runs the procedures of a request: each key is a procedure name and its value the
        /// parameter list "NAME,value,NAME,value..." (BaseDALC.ExecuteProcedure, which commits on its own).
        /// </summary>
        protected sealed class ProcedureConnection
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
