using System;
using System.Collections.Generic;
using System.Data;
using GSTUtility;

namespace GSTDALC
{
    /// <summary>
    /// What the Print_GSTReport_DALC methods call on the class itself and on helpers no file of this
    /// part holds: the database type read as a number, the key values, the success text, the
    /// message and stack-trace helpers, and the move of an invoice to the unregistered section.
    /// </summary>
    public partial class Print_GSTReport_DALC
    {
        /// <summary>The database type in use as the number the methods compare with (int)enumAppDatabaseType.</summary>
        private new int AppDatabasetype
        {
            get { return (int)base.AppDatabasetype; }
        }

        private enum enumAppDatabaseType
        {
            MSSQL = (int)DatabaseType.MsSql,
            MYSQL = (int)DatabaseType.MySql
        }

        private enum enumKeyValue
        {
            Zero = 0,
            One = 1
        }

        private static class APPMessage
        {
            public const string SearchSuccessfully = "SearchSuccessfully";
        }

        /// <summary>Reports a message to the caller through the error object's status text.</summary>
        private static class PageBase
        {
            public static void DisplayErrorMessage(WebtelException.WebtelException error, string message)
            {
                DalcLog.Info(error, message);
            }
        }

        private static class GSTUtilityDALC
        {
            public static string GetStackTrace(Exception ex)
            {
                return DalcLog.Format(ex);
            }
        }

        private UnregisterMover _objUpdate_UnregisterDALC
        {
            get { return new UnregisterMover(this); }
        }

        /// <summary>
        /// Runs the criteria's statements (every entry but UNREGISTERCRITERIA, a WHERE fragment on
        /// the alias bi) in one transaction. The statement that copies the matched rows into the
        /// unregistered section is not part of this source; the caller's error object says so.
        /// </summary>
        private sealed class UnregisterMover
        {
            private readonly Print_GSTReport_DALC dalc;

            public UnregisterMover(Print_GSTReport_DALC dalc)
            {
                this.dalc = dalc;
            }

            public DataSet GetUpdateToUnregister<T>(Dictionary<string, string> criteria, ref T webexception) where T : WebtelException.WebtelException
            {
                List<string> statements = new List<string>();
                foreach (KeyValuePair<string, string> entry in criteria)
                {
                    if (entry.Key != "UNREGISTERCRITERIA" && !string.IsNullOrEmpty(entry.Value))
                        statements.Add(entry.Value);
                }
                if (statements.Count > 0)
                    dalc.ExecuteNonQuery(statements, ref webexception);
                DalcLog.Error(webexception, "The move to the unregistered section is not part of this source.");
                return new DataSet();
            }
        }
    }
}
