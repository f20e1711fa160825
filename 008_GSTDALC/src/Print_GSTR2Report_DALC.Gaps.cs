using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using MySql.Data.MySqlClient;

namespace GSTDALC
{
    /// <summary>
    /// What Print_GSTR2Report_DALC calls on itself and on helpers no file of this part holds: its names
    /// (PrintReportConstants), the procedure runner (BaseDALC through DalcQueryRunner) and the log
    /// (the error object through DalcLog).
    /// </summary>
    public partial class Print_GSTR2Report_DALC
    {
        private sealed class Constants : PrintReportConstants
        {
        }

        private DataSet SelectDataSetStoreProcedure(BaseDALC dalc, string procedureName, List<MySqlParameter> parameters, ref BrasatiaException.BrasatiaException webexception)
        {
            return DalcQueryRunner.Procedure(dalc, procedureName, parameters, ref webexception);
        }

        private DataSet SelectDataSetStoreProcedure(BaseDALC dalc, string procedureName, List<SqlParameter> parameters, ref BrasatiaException.BrasatiaException webexception)
        {
            return DalcQueryRunner.Procedure(dalc, procedureName, parameters, ref webexception);
        }

        private static class ConstantLog
        {
            public static void Log(WebtelException.WebtelException error, string text)
            {
                DalcLog.Info(error, text);
            }
        }

        private static class ErrorHandling_DALC
        {
            public static void LogHandler(WebtelException.WebtelException error, string text)
            {
                DalcLog.Error(error, text);
            }
        }

        private static class LogHandler
        {
            public static string ExceptionLog(Exception ex)
            {
                return DalcLog.Format(ex);
            }
        }
    }
}
