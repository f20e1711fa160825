using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_WgstOrg_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GST_WgstOrg_DALC
    {
        /// <summary>The database this DALC was made for.</summary>
        private string Datasoruce { get { return mdl_dbname; } }

        /// <summary>A restored database keeps the name it is given.</summary>
        private const string DBPrefix = "";

        private static class DataBaseTypes
        {
            public const GSTUtility.DatabaseType MYSQL = GSTUtility.DatabaseType.MySql;
            public const GSTUtility.DatabaseType MSSQL = GSTUtility.DatabaseType.MsSql;
        }

        private static class GSTConstants
        {
            public const int NEGATIVERESULT = -1;
        }

        private static class GSTConfigHelper
        {
            public static clsMySQLDatabaseUtil SetMySQLConnectionProperties(string database) { return new clsMySQLDatabaseUtil(database); }
            public static clsDatabaseUtil SetSQLConnectionProperties(string database) { return new clsDatabaseUtil(database); }
            public static bool IntResultParser(string text, out int result) { return int.TryParse(text, out result); }

            /// <summary>Points the application object back at the organisation database.</summary>
            public static void SetHashDefaultTemplate(GSTApplicatationClass application, string organisation)
            {
                ((IGSTApplicatationClass)application).schemaName = organisation;
            }
        }

        private static class MySQLDBConnectionManager
        {
            public static bool OpenConnection(clsMySQLDatabaseUtil db) { return db.OpenConnection(); }
            public static bool CloseConnection(clsMySQLDatabaseUtil db) { return db.CloseConnection(); }
            public static DataSet FillDataSet(clsMySQLDatabaseUtil db, MySql.Data.MySqlClient.MySqlCommand command) { return db.GetDataSet(command); }
            public static object GetScalarValue(clsMySQLDatabaseUtil db, MySql.Data.MySqlClient.MySqlCommand command) { return db.ExecuteScalar(command); }
        }

        private static class DBConnectionManager
        {
            public static bool OpenConnection(clsDatabaseUtil db) { return db.SetConnection(); }
            public static bool CloseConnection(clsDatabaseUtil db) { return db.CloseConnection(); }
            public static bool IsConnectionOpen(clsDatabaseUtil db) { return db.IsConnectionExist; }
            public static DataSet FillDataSet(clsDatabaseUtil db, System.Data.SqlClient.SqlCommand command) { return db.GetDataSet(command); }
            public static object GetScalarValue(clsDatabaseUtil db, System.Data.SqlClient.SqlCommand command) { return db.ExecuteScalar(command); }
        }

        /// <summary>The encoded table is not part of this source; this loader exists only so that its callers compile.</summary>
        private static class MySQLSqlScriptGenerator
        {
            public static MySql.Data.MySqlClient.MySqlCommand getGST_WgstOrganisationAllDataScript() { throw Hidden(); }
            public static MySql.Data.MySqlClient.MySqlCommand getGST_WgstOrganisationCheckScript(string organisation, string condition) { throw Hidden(); }
            public static MySql.Data.MySqlClient.MySqlCommand getGST_Create_WgstOrganisation_TableScript() { throw Hidden(); }
            public static MySql.Data.MySqlClient.MySqlCommand getGST_Create_RestorePasswordTableScript() { throw Hidden(); }
        }

        /// <summary>The encoded table is not part of this source; this loader exists only so that its callers compile.</summary>
        private static class CommonSqlScriptGenerator
        {
            public static System.Data.SqlClient.SqlCommand getGST_WgstOrgAllDataScript() { throw Hidden(); }
            public static System.Data.SqlClient.SqlCommand getGST_WgstOrgCreate_TableScript() { throw Hidden(); }
            public static System.Data.SqlClient.SqlCommand getGST_Restore_PwdCreatTableScript() { throw Hidden(); }
        }

        private static Exception Hidden()
        {
            return new NotSupportedException("The organisation-list SQL scripts are not part of this source.");
        }

        private static class GSTDataAccess
        {
            /// <summary>
            /// Writes the parameter into the base application parameters file the backup and restore read
            /// (Configuration\BaseApplicationParameters.Config): the attribute of that name on GSTConfigration/ApplicationPaths.
            /// </summary>
            public static bool UpdateBaseApplicationParameters(GSTApplicatationClass application, string name, string value)
            {
                System.Xml.XmlDocument parameters = new System.Xml.XmlDocument();
                parameters.Load(sBaseAppParamsFilePath);
                ((System.Xml.XmlElement)parameters.SelectSingleNode("GSTConfigration/ApplicationPaths")).SetAttribute(name, value);
                parameters.Save(sBaseAppParamsFilePath);
                return true;
            }
        }

        private static class GSTGlobalFunctions
        {
            /// <summary>The stored password through the program's password cipher (leoUpdate.LEO_clsPasswordEncrip).</summary>
            public static string decrypt(string stored) { return new leoUpdate.LEO_clsPasswordEncrip().Decript(stored); }
        }

        private static class clsGlobal
        {
            public static string trimString(string text) { return text == null ? string.Empty : text.Trim(); }
            public static string dbValue(object value) { return value == null || value == DBNull.Value ? string.Empty : Convert.ToString(value); }

            /// <summary>The text with the ending replaced when it ends so.</summary>
            public static string matchEndString(string text, string ending, string replacement)
            {
                return text.EndsWith(ending, StringComparison.Ordinal) ? text.Substring(0, text.Length - ending.Length) + replacement : text;
            }

            /// <summary>True when the text holds something.</summary>
            public static bool subStringExist(string text) { return !string.IsNullOrEmpty(trimString(text)); }
        }

        private static class GSTEntityConstants
        {
            public const string WGSTBackup = "WGSTBackup";
            public const string ClientError = "ClientError";
            public const string ConfigFileNotfound = "ConfigFileNotfound";
            public const string Reason = " Reason: ";
        }

        /// <summary>The working folders of backup and restore, under the folder the caller gives.</summary>
        private static class GSTGlobalConstants
        {
            public static readonly string GSTDALC_backupdirectory = System.IO.Path.DirectorySeparatorChar + "GSTDALC_backup" + System.IO.Path.DirectorySeparatorChar;
            public static readonly string Global_TempVariable = System.IO.Path.DirectorySeparatorChar + "GSTDALC_temp" + System.IO.Path.DirectorySeparatorChar;
        }
    }
}
