using System;
using System.Data;
using System.Windows.Forms;
using GSTUtility;
using MySql.Data.MySqlClient;

namespace GSTDALC
{
    /// <summary>
    /// Members of GSTApplicatationClass that its own code and GetRemotClassObject call: the setup
    /// folder the schema ships in, the database checks, the organisation database name under the
    /// names the facade uses, and the static GSTApplicatationClass_* forwarders.
    /// </summary>
    public partial class GSTApplicatationClass : IGSTApplicatationClass
    {
        /// <summary>
        /// The application-data kinds compared with ApplicationRegistration_DALC.ApplicationDatatype.
        /// No database type stands for purchase data, so Purchase is a value no setter gives and the
        /// branches that test it do not run.
        /// </summary>
        public static class ApplicationDatatypeenum
        {
            public const DatabaseType Purchase = (DatabaseType)(-1);
            public const DatabaseType Purchase_drcr = (DatabaseType)(-2);
        }

        /// <summary>The program's setup folder: TableCreateMysql.xml ships there (Setup\ beside the program).</summary>
        public static string AppSetupPath = Application.StartupPath + "\\Setup";

        /// <summary>The program folder, where the registration files are looked for.</summary>
        public static string GetWebPath = Application.StartupPath;

        /// <summary>The SQL Server database the MSSQL path connects through to create the others.</summary>
        public static string dbEnquiryTrack = "dbEnquiryTrack";

        /// <summary>
        /// The application object of one company: its database (what BaseDALC(GSTApplicatationClass)
        /// opens) is the parent's DBComp followed by the company id.
        /// </summary>
        public GSTApplicatationClass(int companyId, GSTApplicatationClass parent)
        {
            DBComp = parent.DBComp;
            _DBOrganisation = parent.DBComp + companyId.ToString();
        }

        /// <summary>True when the text is set and not blank.</summary>
        public static bool isValidString(string text)
        {
            return !string.IsNullOrWhiteSpace(text);
        }

        /// <summary>The organisation database's name.</summary>
        public string DBName
        {
            get { return ToString(); }
        }

        /// <summary>Nothing is held open on the application object; each BaseDALC closes its own connection.</summary>
        public void CloseConnection()
        {
        }

        /// <summary>Runs single statements on the organisation database (the same runner as dbManager).</summary>
        public StatementRunner objDBHelper
        {
            get { return dbManager; }
        }

        /// <summary>Runs single statements on the organisation database for the DALC classes.</summary>
        public StatementRunner dbManager
        {
            get { return new StatementRunner(this); }
        }

        /// <summary>The organisation database's MySQL helper (registered, not yet opened).</summary>
        public object GetConnectionObject()
        {
            clscustomValidation.CompDetails(DBOrganisation);
            return new clsMySQLDatabaseUtil(DBOrganisation);
        }

        /// <summary>Runs one statement on the organisation database (BaseDALC.Update(string)).</summary>
        public sealed class StatementRunner
        {
            private readonly GSTApplicatationClass app;

            public StatementRunner(GSTApplicatationClass app)
            {
                this.app = app;
            }

            public bool ExecuteQuery<T>(string sql, ref T webexception) where T : WebtelException.WebtelException
            {
                WebtelException.WebtelException error = webexception ?? new WebtelException.WebtelException();
                return new BaseDALC(app).Update(sql, ref error);
            }

            public bool ExecuteNonQuery<T>(string sql, ref T webexception) where T : WebtelException.WebtelException
            {
                return ExecuteQuery(sql, ref webexception);
            }
        }

        /// <summary>The application object the DALC classes are built with (their constructors take it in place of a connection string).</summary>
        public GSTApplicatationClass GetDBConStr()
        {
            return this;
        }

        /// <summary>The organisation database name: what BaseDALC(GSTApplicatationClass) connects to.</summary>
        public override string ToString()
        {
            return DBOrganisation;
        }

        DatabaseType IGSTApplicatationClass.Dbtype
        {
            get { return ApplicationRegistration_DALC.ApplicationDatatype; }
        }

        string IGSTApplicatationClass.schemaName
        {
            get { return DBOrganisation; }
            set { DBOrganisation = value; }
        }

        string IGSTApplicatationClass.Getdbname()
        {
            return DBOrganisation;
        }

        /// <summary>
        /// True when the MySQL server holds the database. On success the database's connection is
        /// registered (clsMySQLDatabaseUtil.CreateMySQLConnection), so clsMySQLDatabaseUtil can open
        /// it by name. "d_efaultdb" names the server itself, with no database selected.
        /// </summary>
        public static bool CheckMySqlDatabase(string DatabaseName)
        {
            if (DatabaseName == null || DatabaseName.Trim().Length == 0)
                return false;
            if (DatabaseName == clsMySQLDatabaseUtil.ServerConnectionName)
                return clsMySQLDatabaseUtil.CreateMySQLServerConnection();
            if (!clsMySQLDatabaseUtil.CreateMySQLServerConnection())
                return false;
            bool exists = false;
            clsMySQLDatabaseUtil objDatabase = new clsMySQLDatabaseUtil(clsMySQLDatabaseUtil.ServerConnectionName);
            if (objDatabase.OpenConnection())
            {
                MySqlCommand objMySqlCommand = new MySqlCommand("select count(*) from information_schema.SCHEMATA where SCHEMA_NAME = @name");
                objMySqlCommand.Parameters.AddWithValue("@name", DatabaseName);
                exists = Convert.ToInt32(objDatabase.ExecuteScalar(objMySqlCommand)) > 0;
                objDatabase.CloseConnection();
            }
            return exists && clsMySQLDatabaseUtil.CreateMySQLConnection(DatabaseName);
        }

        /// <summary>True when the SQL Server database can be registered and opened (clsDatabaseUtil.CreateSQLConnection).</summary>
        public static bool CheckMSSqlDatabase(string DatabaseName)
        {
            return clsDatabaseUtil.CreateSQLConnection(DatabaseName);
        }

        /// <summary>The settings' name for the database type in use.</summary>
        public static string ConfigDBType(DatabaseType Dbtype)
        {
            return Dbtype == DatabaseType.MsSql ? "mssql" : "mysql";
        }

        public static bool GSTApplicatationClass_CheckMsQLData()
        {
            return CheckMSSqlDatabase();
        }

        public static bool GSTApplicatationClass_CheckMySqlDatabase()
        {
            return CheckMySqlDatabase();
        }

        public static bool GSTApplicatationClass_CheckMySqlDatabase(IGSTApplicatationClass obj_GSTApplicatationClass)
        {
            return CheckMySqlDatabase();
        }

        /// <summary>True when the named database exists for the database type in use.</summary>
        public static bool GSTApplicatationClass_CheckOrganisationMaster(string dbname)
        {
            return CheckDatabase(dbname);
        }

        public static void GSTApplicatationClass_Setdbname(IGSTApplicatationClass obj_GSTApplicatationClass, string dbname)
        {
            obj_GSTApplicatationClass.schemaName = dbname;
        }

        /// <summary>
        /// Creates the organisation database and tbl_WGSTORG where missing, and runs the shipped
        /// schema (CreateTable) into each.
        /// </summary>
        public static bool GSTApplicatationClass_Createwgstorg(IGSTApplicatationClass obj_GSTApplicatationClass)
        {
            GSTApplicatationClass app = (GSTApplicatationClass)obj_GSTApplicatationClass;
            if (!app.CreateOrganisationMaster())
                return false;
            app.CreateTable("TableCreateMysql.xml", app.DBOrganisation);
            if (!app.Createwgstorg())
                return false;
            app.CreateTable("TableCreateMysql.xml", app.wgstorg);
            return true;
        }

        /// <summary>Repairs a database by running the shipped schema into it again (CreateTable).</summary>
        public static bool repair_mysqldatabase(IGSTApplicatationClass obj_GSTApplicatationClass, string DBName)
        {
            return ((GSTApplicatationClass)obj_GSTApplicatationClass).CreateTable("TableCreateMysql.xml", DBName);
        }

        /// <summary>Brings a database up to the shipped schema's version (CreateTableUpdate).</summary>
        public static bool Updated_database(IGSTApplicatationClass obj_GSTApplicatationClass, string DBName)
        {
            return ((GSTApplicatationClass)obj_GSTApplicatationClass).CreateTableUpdate("TableCreateMysql.xml", DBName);
        }

        /// <summary>Writes a trace line into the error object (none when it is null).</summary>
        public static void saveTrace(WebtelException.WebtelException error, string text)
        {
            if (error != null)
                error.LogInfo(text);
        }

        /// <summary>The text when it is a number, else "0".</summary>
        public static string check_Numeric(string text)
        {
            decimal value;
            return decimal.TryParse(text, System.Globalization.NumberStyles.Number, System.Globalization.CultureInfo.InvariantCulture, out value) ? text.Trim() : "0";
        }

        /// <summary>The text with its single quotes doubled, for use inside a quoted SQL literal.</summary>
        public static string ParaChecking(string text)
        {
            return (text ?? string.Empty).Replace("'", "''");
        }
    }
}
