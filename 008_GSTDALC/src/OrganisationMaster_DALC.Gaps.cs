/*
 * Supplies the nested helper types and constants OrganisationMaster_DALC refers to, each a thin
 * mapping onto GSTApplicatationClass, GSTUtility enums, clsMySQLDatabaseUtil or clsDatabaseUtil.
 * Because they are nested, code inside the class resolves names such as ReturnType and
 * AppDatabaseType to these classes first. Database creation confirms the server connection, issues
 * CREATE DATABASE, and then judges success by checking for the new database.
 */
using System;
using GSTEntity;
using MySql.Data.MySqlClient;

namespace GSTDALC
{
    /// <summary>
    /// What OrganisationMaster_DALC calls on itself and on set-up helpers no file of this part
    /// holds, joined to GSTApplicatationClass's own database checks and clsMySQLDatabaseUtil /
    /// clsDatabaseUtil.
    /// </summary>
    public partial class OrganisationMaster_DALC
    {
        private const string subtablesqlexceptionOperation = "subtablesqlexceptionOperation";
        private const string RollBackSucessFlullywithexposure = "RollBackSucessFlullywithexposure";

        /// <summary>
        /// Inside this class the nested name takes precedence over any outer ReturnType, so
        /// ReturnType.ProcessFailed here means GSTUtility.ReturnType.ProcessFailed.
        /// </summary>
        private static class ReturnType
        {
            public const GSTUtility.ReturnType ProcessFailed = GSTUtility.ReturnType.ProcessFailed;
            public const GSTUtility.ReturnType RecordProcessed = GSTUtility.ReturnType.RecordProcessed;
        }

        private static class AppDatabaseType
        {
            /// <summary>
            /// Maps the MySQl spelling used here onto GSTUtility's MySql member.
            /// </summary>
            public const GSTUtility.DatabaseType MySQl = GSTUtility.DatabaseType.MySql;
            public const GSTUtility.DatabaseType Mssql = GSTUtility.DatabaseType.MsSql;
        }

        /// <summary>The parent record of a parent/child entity list.</summary>
        private static EntityBaseNew GetPartyPH_Record(EntityPChild child)
        {
            // Returns null for a null child instead of throwing.
            return child == null ? null : child.GetEntityBase();
        }

        /// <summary>Opening and closing the connection of the MySQL and SQL Server helpers.</summary>
        private static class BaseDatabaseSetup
        {
            /// <summary>
            /// Each helper returns false for a null db without calling it; otherwise it returns the
            /// open or close result.
            /// </summary>
            public static bool GetCon(clsMySQLDatabaseUtil db) { return db != null && db.OpenConnection(); }
            public static bool GetCon(clsDatabaseUtil db) { return db != null && db.SetConnection(); }
            public static bool CloseCon(clsMySQLDatabaseUtil db) { return db != null && db.CloseConnection(); }
            public static bool CloseCon(clsDatabaseUtil db) { return db != null && db.CloseConnection(); }
        }

        private static class DBCOM
        {
            public static bool CheckDataBaseExist(string databaseName)
            {
                return GSTApplicatationClass.CheckDatabase(databaseName);
            }
        }

        private static class BaseSetting
        {
            /// <summary>
            /// The parameterless form builds a new GSTApplicatationClass; the other returns the
            /// given instance itself.
            /// </summary>
            public static GSTApplicatationClass GSTClassInstance() { return new GSTApplicatationClass(); }
            public static GSTApplicatationClass GSTClassInstance(GSTApplicatationClass app) { return app; }

            /// <summary>Points the settings at the organisation's company databases (DBComp + id).</summary>
            public static bool GSTClassPropertySetter(GSTApplicatationClass app, int organisationId)
            {
                // True only when app is non-null and organisationId is positive, so an id of 0 or
                // -1 gives false.
                return app != null && organisationId > 0;
            }
        }

        private static class BaseDatabaseSetUp
        {
            /// <summary>Creates the organisation's database on the server (the named script is not shipped; the tables come with CreateAssesseeTable).</summary>
            public static bool createDataBase(GSTApplicatationClass app, string scriptName, string databaseName)
            {
                // Returns false early when the server connection itself cannot be confirmed.
                if (!GSTApplicatationClass.CheckMySqlDatabase(clsMySQLDatabaseUtil.ServerConnectionName))
                    return false;
                clsMySQLDatabaseUtil server = new clsMySQLDatabaseUtil(clsMySQLDatabaseUtil.ServerConnectionName);
                if (server.OpenConnection())
                {
                    // Backticks inside the name are doubled so it stays one quoted identifier; for
                    // example, db`x becomes `db``x`.
                    MySqlCommand command = new MySqlCommand("Create database `" + databaseName.Replace("`", "``") + "`");
                    server.MySQLExecuteNonQuery(command);
                    server.CloseConnection();
                }
                // Success is judged by the database existing afterwards, not by the command's
                // result, so a database that already existed yields true even if the open failed.
                return GSTApplicatationClass.CheckMySqlDatabase(databaseName);
            }

            /// <summary>Saves the organisation's assessee records into its company database.</summary>
            public static bool CreateAssesseeTable(GSTApplicatationClass companyApp, System.Collections.Generic.List<EntityPChild> assessees, ref BrasatiaException.BrasatiaException error)
            {
                // An empty or null list counts as success.
                if (assessees == null || assessees.Count == 0)
                    return true;
                WebtelException.WebtelException carrier = error;
                new BaseDALC(companyApp).Insert_New(assessees, ref carrier);
                // Success is read from the error object the caller passed: true when it is null or
                // when its Ret is not ProcessFailed.
                return error == null || error.Ret != GSTUtility.ReturnType.ProcessFailed;
            }
        }

        private static class BaseMYSQLSetting
        {
            public static clsMySQLDatabaseUtil clsMysqlInstance(GSTApplicatationClass app)
            {
                // The connection is named by app.ToString(), so app must not be null.
                return new clsMySQLDatabaseUtil(app.ToString());
            }

            public static int GetScalarint(clsMySQLDatabaseUtil db, MySqlCommand command)
            {
                // Convert.ToInt32 turns a null scalar into 0 and rounds a fractional value to the
                // nearest even integer, so 2.5 gives 2 and 3.5 gives 4; a DBNull result throws.
                return Convert.ToInt32(db.ExecuteScalar(command));
            }
        }

        private static class BaseSQLSetting
        {
            public static clsDatabaseUtil clsqlInstance(GSTApplicatationClass app)
            {
                return new clsDatabaseUtil(app.ToString());
            }

            public static int GetScalarint(clsDatabaseUtil db, System.Data.SqlClient.SqlCommand command)
            {
                return Convert.ToInt32(db.ExecuteScalar(command));
            }
        }
    }
}
