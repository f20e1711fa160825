/*
 * Resolves database settings from DataConfig.xml beside the executable, and creates databases and
 * tables on MySQL or SQL Server according to ApplicationRegistration_DALC.ApplicationDatatype.
 * Each setting property returns its cached field while it is non-blank. Otherwise it loads the
 * file, reads the "configuration" element to choose the mssql or mysql branch, and copies the text
 * of a sibling element, decoding it first in the password's case. The creation methods check a
 * base database first, issue CREATE DATABASE only when the target is absent, and then check again
 * to decide the result. The table methods turn a setup XML file into TableCreate.sql, load that
 * file back as XML, run each document/node text as one statement, and then delete it.
 */
using System;
using System.Linq;
using System.Xml;
using System.Windows.Forms;
using GSTUtility;
using MySql.Data;
using MySql.Data.MySqlClient;
namespace GSTDALC
{
    [Serializable()]
    public partial class GSTApplicatationClass
    {
        
        /// <summary>
        /// Per-instance organisation database name. A blank or whitespace-only value means it is
        /// not resolved yet, so the DBOrganisation getter falls back to the config file. setDBname
        /// and the property setter both write it directly.
        /// </summary>
        public string _DBOrganisation = "";
        /// <summary>
        /// Prefix for company database names in CreateCompany. For example, "co" with companyId 7
        /// yields the database name co7. It starts blank, so without a prefix the name is just the
        /// number.
        /// </summary>
        public string DBComp = "";
        public GSTApplicatationClass()
        {

        }
        /// <summary>
        /// Evaluated once, when the type is initialised, from Application.StartupPath. Every
        /// config-reading getter below loads this same file.
        /// </summary>
        public static string dataconfigpath = (string)(Application.StartupPath + "/DataConfig.xml");
        /// <summary>
        /// These static caches start blank and are shared by every instance. Each one is filled by
        /// its getter from the config file or set through its setter, and a blank value sends the
        /// next read back to the file.
        /// </summary>
        public static string MySqlDbPassword = "";
        public static string MySqlDbPort = "";
        public static string _mysqldbuserid = "";
        public static string _mysqldbservername = "";
        public static string Accessdbcomp = "Comp";
        public static string Accessdbusername = "Zed";
        public static string AccessDbPassword = (string)("Omega");
        /// <summary>
        /// A non-blank name written here stops DBOrganisation from consulting the config file,
        /// because the getter only reads the file while the field is blank.
        /// </summary>
        public void setDBname(string dbName)
        {
            this._DBOrganisation = dbName;
        }
        /// <summary>
        /// Returns the raw field without the config fallback, so this can return "" where
        /// DBOrganisation would have loaded a name from the file.
        /// </summary>
        public string GetDBname()
        {
            return this._DBOrganisation;
        }
        public string DBOrganisation
        {
            get
            {

                // Because of the Trim, a value such as "   " counts as unset and triggers the file
                // lookup.
                if ((_DBOrganisation.Trim().Length == 0))
                {
                    // The double negation reduces to "the config file exists". When it does not,
                    // the else branch throws instead of returning a blank.
                    if (!((System.IO.File.Exists(dataconfigpath) == false)))
                    {
                        try
                        {
                            System.Xml.XmlDocument xmldoc = new System.Xml.XmlDocument();
                            // With no resolver, Load does not fetch external DTDs or entities that
                            // the document references.
                            xmldoc.XmlResolver = null;
                            xmldoc.Load(dataconfigpath);
                            // The settings are children of the root element: "configuration" holds
                            // "mysql" or "mssql", and its siblings hold the values read below.
                            System.Xml.XmlNode xxmldoc = xmldoc.DocumentElement.SelectSingleNode("configuration");
                            if (xxmldoc != null)
                            {
                                // The match is exact and case-sensitive. "MySQL" or " mysql"
                                // selects neither branch, and the name stays blank.
                                if (xxmldoc.InnerText == "mssql")
                                {
                                    // In mssql mode the name comes from the DBOrganisation
                                    // element.
                                    xxmldoc = xmldoc.DocumentElement.SelectSingleNode("DBOrganisation");
                                    if (xxmldoc != null)
                                    {
                                        _DBOrganisation = xxmldoc.InnerText;
                                    }
                                }
                                else if (xxmldoc.InnerText == "mysql")
                                {
                                    // In mysql mode the name comes from the BLLdbname element
                                    // instead.
                                    xxmldoc = xmldoc.DocumentElement.SelectSingleNode("BLLdbname");
                                    if (xxmldoc != null)
                                    {
                                        _DBOrganisation = xxmldoc.InnerText;
                                    }
                                }
                            }
                        }
                        catch
                        {

                        }

                        // Any load or parse exception is swallowed above, so a blank can be
                        // returned. Since a blank fails the check at the top, the next access
                        // reads the file again.
                        return _DBOrganisation;
                    }
                    else
                    {
                        // Unlike the static setting getters, which return a blank when the file is
                        // absent, this getter throws. Callers such as CreateOrganisationMaster let
                        // the exception pass up.
                        throw new Exception("Data Central Config file not found!");
                    }
                }
                else
                {
                    return _DBOrganisation;
                }
            }
            set
            {
                this._DBOrganisation = value;
            }
        }
        /// <summary>
        /// Always yields the fixed name "tbl_WGSTORG". The setter discards any value assigned, and
        /// Createwgstorg uses this name as a database name.
        /// </summary>
        public string wgstorg
        {
            get
            {
                return "tbl_WGSTORG";
            }
            set
            {
            }
        }

        /// <summary>
        /// Despite its name, in mssql mode this returns the DataLocationMssql element, so the
        /// cached field holds the server setting for whichever engine is configured. A missing
        /// config file gives the current blank value rather than an exception.
        /// </summary>
        public static string mysqldbservername
        {
            get
            {
                if ((_mysqldbservername.Trim().Length == 0))
                {
                    if (!((System.IO.File.Exists(dataconfigpath) == false)))
                    {


                        // Stays "" when the file cannot be parsed, has no configuration element,
                        // names neither engine, or lacks the wanted element.
                        string newconstr = "";
                        try
                        {
                            System.Xml.XmlDocument xmldoc = new System.Xml.XmlDocument();
                            xmldoc.XmlResolver = null;
                            xmldoc.Load(GSTApplicatationClass.dataconfigpath);
                            System.Xml.XmlNode xxmldoc = xmldoc.DocumentElement.SelectSingleNode("configuration");
                            if (xxmldoc != null)
                            {
                                if (xxmldoc.InnerText == "mssql")
                                {
                                    xxmldoc = xmldoc.DocumentElement.SelectSingleNode("DataLocationMssql");
                                    if (xxmldoc != null)
                                    {
                                        newconstr = xxmldoc.InnerText;
                                    }
                                }
                                else if (xxmldoc.InnerText == "mysql")
                                {
                                    xxmldoc = xmldoc.DocumentElement.SelectSingleNode("mysqlservername");
                                    if (xxmldoc != null)
                                    {
                                        newconstr = xxmldoc.InnerText;
                                    }
                                }
                            }
                        }
                        catch (Exception ex)
                        {

                        }
                        // The result is cached even when blank. A blank cache fails the Trim
                        // check, so a failed lookup repeats on every access until a value is found
                        // or set.
                        _mysqldbservername = newconstr;
                        return newconstr;
                    }
                    else
                    {
                        return _mysqldbservername;
                    }
                }
                else
                {
                    return _mysqldbservername;
                }
            }
            set
            {
                _mysqldbservername = value;
            }
        }

        /// <summary>
        /// Lazily fills MySqlDbPort. It uses DataMssqlport in mssql mode and mysqlportname in mysql
        /// mode, and keeps the text as a string with no numeric check.
        /// </summary>
        public static string MySqlDbPort2
        {
            get
            {
                if ((MySqlDbPort.Trim().Length == 0))
                {
                    if (!((System.IO.File.Exists(dataconfigpath) == false)))
                    {

                        string newconstr = "";

                        try
                        {
                            System.Xml.XmlDocument xmldoc = new System.Xml.XmlDocument();
                            xmldoc.XmlResolver = null;
                            xmldoc.Load(GSTApplicatationClass.dataconfigpath);
                            System.Xml.XmlNode xxmldoc = xmldoc.DocumentElement.SelectSingleNode("configuration");
                            if (xxmldoc != null)
                            {
                                if (xxmldoc.InnerText == "mssql")
                                {
                                    xxmldoc = xmldoc.DocumentElement.SelectSingleNode("DataMssqlport");
                                    if (xxmldoc != null)
                                    {
                                        newconstr = xxmldoc.InnerText;
                                    }
                                }
                                else if (xxmldoc.InnerText == "mysql")
                                {
                                    xxmldoc = xmldoc.DocumentElement.SelectSingleNode("mysqlportname");
                                    if (xxmldoc != null)
                                    {
                                        newconstr = xxmldoc.InnerText;
                                    }
                                }
                            }
                        }
                        catch (Exception ex)
                        {

                        }
                        // The same caching rule applies as for the server name: a blank result
                        // leaves the next read going back to the file.
                        MySqlDbPort = newconstr;
                        return newconstr;
                    }
                    else
                    {
                        return MySqlDbPort;
                    }
                }
                else
                {
                    return MySqlDbPort;
                }

            }
            set
            {
                MySqlDbPort = value;
            }
        }
        /// <summary>
        /// Lazily fills _mysqldbuserid from DataMssqluserid or mysqluserid, depending on the
        /// configuration element. A missing file or failed read yields a blank that is retried on
        /// the next access.
        /// </summary>
        public static string mysqldbuserid
        {
            get
            {
                if ((_mysqldbuserid.Trim().Length == 0))
                {
                    if (!((System.IO.File.Exists(dataconfigpath) == false)))
                    {
                        string newconstr = "";

                        try
                        {
                            System.Xml.XmlDocument xmldoc = new System.Xml.XmlDocument();
                            xmldoc.XmlResolver = null;
                            xmldoc.Load(GSTApplicatationClass.dataconfigpath);
                            System.Xml.XmlNode xxmldoc = xmldoc.DocumentElement.SelectSingleNode("configuration");
                            if (xxmldoc != null)
                            {
                                if (xxmldoc.InnerText == "mssql")
                                {
                                    xxmldoc = xmldoc.DocumentElement.SelectSingleNode("DataMssqluserid");
                                    if (xxmldoc != null)
                                    {
                                        newconstr = xxmldoc.InnerText;
                                    }
                                }
                                else if (xxmldoc.InnerText == "mysql")
                                {
                                    xxmldoc = xmldoc.DocumentElement.SelectSingleNode("mysqluserid");
                                    if (xxmldoc != null)
                                    {
                                        newconstr = xxmldoc.InnerText;
                                    }
                                }
                            }
                        }
                        catch (Exception ex)
                        {

                        }

                        _mysqldbuserid = newconstr;

                        return newconstr;
                    }
                    else
                    {
                        return _mysqldbuserid;
                    }
                }
                else
                {
                    return _mysqldbuserid;
                }
            }
            set
            {
                _mysqldbuserid = value;
            }

        }
        /// <summary>
        /// Lazily fills MySqlDbPassword. The config file holds the password encoded, and the getter
        /// caches the result of Decript. The setter stores its value unchanged and the getter
        /// returns it as-is, so values set here must already be plain text.
        /// </summary>
        public static string MySqlDbPassword2
        {
            get
            {
                if ((MySqlDbPassword.Trim().Length == 0))
                {
                    if (!((System.IO.File.Exists(dataconfigpath) == false)))
                    {
                        // Constructed outside the try, so an exception from this constructor
                        // leaves the getter instead of being swallowed.
                        leoUpdate.LEO_clsPasswordEncrip objpw = new leoUpdate.LEO_clsPasswordEncrip();

                        string newconstr = "";
                        try
                        {
                            System.Xml.XmlDocument xmldoc = new System.Xml.XmlDocument();
                            xmldoc.XmlResolver = null;
                            xmldoc.Load(GSTApplicatationClass.dataconfigpath);
                            System.Xml.XmlNode xxmldoc = xmldoc.DocumentElement.SelectSingleNode("configuration");
                            if (xxmldoc != null)
                            {
                                if (xxmldoc.InnerText == "mssql")
                                {
                                    xxmldoc = xmldoc.DocumentElement.SelectSingleNode("DataMssqlpwd");
                                    if (xxmldoc != null)
                                    {
                                        // Only the decoded text is kept. If Decript throws, the
                                        // catch leaves newconstr blank and the cache stays empty.
                                        newconstr = objpw.Decript(xxmldoc.InnerText);
                                    }
                                }
                                else if (xxmldoc.InnerText == "mysql")
                                {
                                    xxmldoc = xmldoc.DocumentElement.SelectSingleNode("mysqlpwd");
                                    if (xxmldoc != null)
                                    {
                                        newconstr = objpw.Decript(xxmldoc.InnerText);
                                    }
                                }
                            }
                        }
                        catch (Exception ex)
                        {

                        }
                        // Stores the decoded password, or a blank when decoding or loading failed.
                        MySqlDbPassword = newconstr;
                        return newconstr;
                    }
                    else
                    {
                        return MySqlDbPassword;
                    }
                }
                else
                {
                    return MySqlDbPassword;
                }
            }
            set
            {
                MySqlDbPassword = value;
            }
        }
        /// <summary>
        /// On MySQL one existence check decides the result. On SQL Server both checkdatabase, which
        /// queries the server catalogue, and CheckMSSqlDatabase must succeed for true.
        /// </summary>
        public static bool CheckDatabase(string DatabaseName)
        {
            bool chk = false;

            // ApplicationDatatype MySql selects MySQL and 1 (MsSql) selects SQL Server. Any other value makes
            // every check below return false.
            if (ApplicationRegistration_DALC.ApplicationDatatype == DatabaseType.MySql)
            {
                if (CheckMySqlDatabase(DatabaseName))
                {
                    chk = true;
                }
            }
            else if ((int)ApplicationRegistration_DALC.ApplicationDatatype == 1)
            {
                if (checkdatabase(DatabaseName))
                {
                    if (CheckMSSqlDatabase(DatabaseName))
                    {
                        chk = true;
                    }
                }
            }

            return chk;
        }
        /// <summary>
        /// Checks only the MySQL base database d_efaultdb, which the creation methods connect
        /// through before creating anything.
        /// </summary>
        public static bool CheckMySqlDatabase()
        {
            bool chk = false;
            if (GSTApplicatationClass.CheckMySqlDatabase("d_efaultdb"))
            {
                chk = true;
            }
            return chk;
        }
        /// <summary>
        /// Checks only the SQL Server base database dbEnquiryTrack, the connection target for
        /// creation on that engine.
        /// </summary>
        public static bool CheckMSSqlDatabase()
        {
            bool chk = false;
            if (CheckMSSqlDatabase(GSTApplicatationClass.dbEnquiryTrack))
            {
                chk = true;
            }
            return chk;
        }
        /// <summary>
        /// Returns true when the organisation database already exists or was just created. It
        /// returns false when the base database check fails, the connection cannot open, or the
        /// re-check after CREATE fails. Reading DBOrganisation may throw when the config file is
        /// absent.
        /// </summary>
        public bool CreateOrganisationMaster()
        {

            bool chk = false;
            if (ApplicationRegistration_DALC.ApplicationDatatype == DatabaseType.MySql)
            {

                if (GSTApplicatationClass.CheckMySqlDatabase("d_efaultdb"))
                {

                    // Once this reads a non-blank name it is cached in the instance field, so the
                    // later DBOrganisation reads in this block return the same value.
                    if (GSTApplicatationClass.CheckMySqlDatabase(this.DBOrganisation.ToString()) == false)
                    {
                        // Backticks inside the name are doubled so the whole name stays one quoted
                        // identifier. For example, a`b becomes `a``b`.
                        string CreateDatabaseInMySQL = "Create database `" + this.DBOrganisation.ToString().Replace("`", "``") + "`";
                        clsMySQLDatabaseUtil objDatabase = new clsMySQLDatabaseUtil("d_efaultdb");
                        if (objDatabase.OpenConnection())
                        {
                            MySqlCommand objMySqlCommand = new MySqlCommand();
                            objMySqlCommand.CommandText = CreateDatabaseInMySQL;
                            objMySqlCommand.CommandType = System.Data.CommandType.Text;
                            // The row count is not used. Whether the database now exists is
                            // decided by the re-check that follows.
                            int RowCount = objDatabase.MySQLExecuteNonQuery(objMySqlCommand);
                            chk = GSTApplicatationClass.CheckMySqlDatabase(this.DBOrganisation.ToString());
                        }
                    }
                    else
                    {
                        chk = true;
                    }
                }
            }
            else if ((int)ApplicationRegistration_DALC.ApplicationDatatype == 1)
            {
                // On SQL Server the CREATE runs over a connection to dbEnquiryTrack, so that
                // database must pass its check first.
                if (GSTApplicatationClass.CheckMSSqlDatabase(GSTApplicatationClass.dbEnquiryTrack))
                {
                    if (checkdatabase(this.DBOrganisation.ToString()) == false)
                    {
                        // A closing bracket is doubled inside the bracketed identifier. For
                        // example, a]b becomes [a]]b].
                        string CreateDatabaseInMSSQL = "Create database [" + this.DBOrganisation.ToString().Replace("]", "]]") + "]";
                        clsDatabaseUtil objDatabase = new clsDatabaseUtil(GSTApplicatationClass.dbEnquiryTrack);
                        if (objDatabase.OpenConnection())
                        {
                            System.Data.SqlClient.SqlCommand objSqlCommand = new System.Data.SqlClient.SqlCommand();
                            objSqlCommand.CommandText = CreateDatabaseInMSSQL;
                            objSqlCommand.CommandType = System.Data.CommandType.Text;
                            int RowCount = objDatabase.ExecuteNonQuery(objSqlCommand);
                            // Success is the re-check result, not the row count from
                            // ExecuteNonQuery.
                            chk = GSTApplicatationClass.CheckMSSqlDatabase(this.DBOrganisation.ToString());
                        }
                    }
                    else
                    {
                        chk = true;
                    }
                }
            }
            return chk;
        }
        /// <summary>
        /// Follows the same check, create and re-check flow as CreateOrganisationMaster, but with
        /// the fixed name from wgstorg. The name is appended without quoting; it contains only
        /// letters and an underscore.
        /// </summary>
        public bool Createwgstorg()
        {

            bool chk = false;
            if (ApplicationRegistration_DALC.ApplicationDatatype == DatabaseType.MySql)
            {

                if (GSTApplicatationClass.CheckMySqlDatabase("d_efaultdb"))
                {
                
                {
                    if (GSTApplicatationClass.CheckMySqlDatabase(this.wgstorg.ToString()) == false)
                    {
                        string CreateDatabaseInMySQL = "Create database " + this.wgstorg.ToString();
                        clsMySQLDatabaseUtil objDatabase = new clsMySQLDatabaseUtil("d_efaultdb");
                        if (objDatabase.OpenConnection())
                        {
                            MySqlCommand objMySqlCommand = new MySqlCommand();
                            objMySqlCommand.CommandText = CreateDatabaseInMySQL;
                            objMySqlCommand.CommandType = System.Data.CommandType.Text;
                            int RowCount = objDatabase.MySQLExecuteNonQuery(objMySqlCommand);
                            chk = GSTApplicatationClass.CheckMySqlDatabase(this.wgstorg.ToString());
                        }
                    }
                    else
                    {
                        chk = true;
                    }
                    }
                }
            }
            else if ((int)ApplicationRegistration_DALC.ApplicationDatatype == 1)
            {
                if (GSTApplicatationClass.CheckMSSqlDatabase(GSTApplicatationClass.dbEnquiryTrack))
                {
                    // The existence test uses the parameterised catalogue query in checkdatabase,
                    // and the final result comes from CheckMSSqlDatabase.
                    if (checkdatabase(this.wgstorg.ToString()) == false)
                    {
                        string CreateDatabaseInMSSQL = "Create database " + this.wgstorg.ToString();
                        clsDatabaseUtil objDatabase = new clsDatabaseUtil(GSTApplicatationClass.dbEnquiryTrack);
                        if (objDatabase.OpenConnection())
                        {
                            System.Data.SqlClient.SqlCommand objSqlCommand = new System.Data.SqlClient.SqlCommand();
                            objSqlCommand.CommandText = CreateDatabaseInMSSQL;
                            objSqlCommand.CommandType = System.Data.CommandType.Text;
                            int RowCount = objDatabase.ExecuteNonQuery(objSqlCommand);
                            chk = GSTApplicatationClass.CheckMSSqlDatabase(this.wgstorg.ToString());
                        }
                    }
                    else
                    {
                        chk = true;
                    }
                }
            }
            return chk;
        }
      




        /// <summary>
        /// Looks the name up in master..sysdatabases over a dbEnquiryTrack connection. It returns
        /// true only when a row matches, and any exception gives false.
        /// </summary>
        private static bool checkdatabase(string s)
        {
            bool chk = false;
            bool chkDBExists = GSTApplicatationClass.CheckMSSqlDatabase(GSTApplicatationClass.dbEnquiryTrack);
            clsDatabaseUtil objDatabase = new clsDatabaseUtil(GSTApplicatationClass.dbEnquiryTrack);
            int RowCount = 0;

            try
            {
                // The open result is not tested. If the connection is unusable, the query throws
                // and the catch returns false.
                bool ot1 = objDatabase.OpenConnection();
                System.Data.SqlClient.SqlCommand objSqlCommand = new System.Data.SqlClient.SqlCommand();
                objSqlCommand.CommandType = System.Data.CommandType.Text;
                objSqlCommand.CommandText = "select Name from master..sysdatabases where name=@name";
                // The name is bound as a parameter, so it is not spliced into the SQL text.
                objSqlCommand.Parameters.AddWithValue("@name", s);
                // The scalar is the database name itself when the row exists.
                object found = objDatabase.ExecuteScaler(objSqlCommand);
                // No matching row comes back as null, and a NULL column as DBNull. Either case
                // counts as absent.
                RowCount = found == null || found == DBNull.Value ? 0 : 1;

                // The connection is closed before the result is examined, so only the scalar value
                // matters from here on.
                bool otg = objDatabase.CloseConnection();

                objSqlCommand = null;
                if (RowCount > 0)
                {
                    chk = true;
                }
            }
            catch (Exception ex)
            {
            }
            return chk;
        }

        /// <summary>
        /// <para>
        /// Creates table.</para>
        /// </summary>
        public bool CreateTable(string filename, string databasename)
        {
            // Only a connection that opens sets the result to true. Failed statements are ignored,
            // so true means the script was attempted rather than fully applied.
            bool chk = false;
            // On SQL Server the caller's file name is used. The MySQL branch below ignores it and
            // always reads TableCreateMysql.xml.
            if (ApplicationRegistration_DALC.ApplicationDatatype == DatabaseType.MsSql)
            {
                
                if (!(System.IO.File.Exists((GSTApplicatationClass.AppSetupPath
                                + ("\\" + filename))) == false))
                {
                    // The transform writes TableCreate.sql into AppSetupPath. That output is then
                    // parsed as XML, so it must be a document whose "document" root holds "node"
                    // children, one statement per node.
                    if (GSTDataConfig.XMLtoTextXSL((GSTApplicatationClass.AppSetupPath
                                    + ("\\" + filename)), (GSTApplicatationClass.AppSetupPath + "\\TableCreate.sql")))
                    {
                        if (System.IO.File.Exists((GSTApplicatationClass.AppSetupPath + "\\TableCreate.sql")))
                        {
                            string strXML = VelriVan.FileUtilities.readFile(GSTApplicatationClass.AppSetupPath + "\\TableCreate.sql");
                            // An empty script skips execution, but the temporary file is still
                            // deleted below.
                            if (strXML.Trim().Length > 0)
                            {
                                System.Xml.XmlDocument xdoc = new System.Xml.XmlDocument();
                                xdoc.XmlResolver = null;
                                xdoc.LoadXml(strXML);
                                System.Xml.XmlNodeList xnode = xdoc.SelectNodes("document/node");
                                clsDatabaseUtil objDatabase1 = new clsDatabaseUtil(databasename);

                                if (objDatabase1.OpenConnection())
                                {
                                    chk = true;
                                    // Nodes are run in document order, so a statement that depends
                                    // on an earlier one must come after it in the file.
                                    foreach (System.Xml.XmlNode itnode in xnode)
                                    {
                                        strXML = itnode.InnerText.Trim();
                                        if (strXML.Length > 0)
                                        {
                                            // Each statement has its own try, so one failure, such
                                            // as a table that already exists, does not stop the
                                            // rest.
                                            try
                                            {
                                                System.Data.SqlClient.SqlCommand cmdtables = new System.Data.SqlClient.SqlCommand();
                                                cmdtables.CommandText = strXML;
                                                cmdtables.CommandType = System.Data.CommandType.Text;
                                                int RowsAffected = objDatabase1.ExecuteNonQuery(cmdtables);
                                            }
                                            catch (Exception ex)
                                            {
                                            }
                                        }
                                    }
                                }
                            }
                            try
                            {
                                // The temporary script is removed whether or not any statement
                                // ran, and a failed delete is ignored.
                                VelriVan.FileUtilities.deleteFile((GSTApplicatationClass.AppSetupPath
                                                + ("\\" + "TableCreate.sql")));
                            }
                            catch (Exception ex)
                            {
                            }
                        }
                    }
                }
            }
            else if (ApplicationRegistration_DALC.ApplicationDatatype == DatabaseType.MySql)
            {
                // Overwrites the parameter, so any file name passed in has no effect on MySQL.
                filename = "TableCreateMysql.xml";
                if (!(System.IO.File.Exists((GSTApplicatationClass.AppSetupPath + ("\\" + filename))) == false))
                {
                    // The branch continues only when the TempTable folder exists or can be
                    // created. The script itself is still written to AppSetupPath.
                    if (!(System.IO.Directory.Exists(GSTApplicatationClass.AppSetupPath + @"\TempTable")))
                    {
                        try
                        {
                            System.IO.DirectoryInfo objInfo = System.IO.Directory.CreateDirectory(GSTApplicatationClass.AppSetupPath + @"\TempTable");
                        }
                        catch (Exception ex)
                        {
                        }
                    }
                    if (System.IO.Directory.Exists(GSTApplicatationClass.AppSetupPath + @"\TempTable"))
                    {
                        // Processing stops here if the transform reports failure, and chk then
                        // stays false.
                        if (GSTDataConfig.XMLtoTextXSL((GSTApplicatationClass.AppSetupPath + ("\\" + filename)), (GSTApplicatationClass.AppSetupPath + "\\TableCreate.sql")))
                        {
                            if (GSTDataConfig.XMLtoTextXSL((GSTApplicatationClass.AppSetupPath + ("\\" + filename)), (GSTApplicatationClass.AppSetupPath + "\\TableCreate.sql")))
                            {
                                if (System.IO.File.Exists((GSTApplicatationClass.AppSetupPath + "\\TableCreate.sql")))
                                {
                                    string strXML = VelriVan.FileUtilities.readFile(GSTApplicatationClass.AppSetupPath + "\\TableCreate.sql");
                                    if (strXML.Trim().Length > 0)
                                    {
                                        System.Xml.XmlDocument xdoc = new System.Xml.XmlDocument();
                                        xdoc.XmlResolver = null;
                                        xdoc.LoadXml(strXML);
                                        System.Xml.XmlNodeList xnode = xdoc.SelectNodes("document/node");
                                        // Statements run against the database named by the caller,
                                        // not against d_efaultdb.
                                        clsMySQLDatabaseUtil objDatabase = new clsMySQLDatabaseUtil(databasename);
                                        if (objDatabase.OpenConnection())
                                        {
                                            // As on SQL Server, true reflects an opened
                                            // connection, not the success of each statement.
                                            chk = true;
                                            foreach (System.Xml.XmlNode itnode in xnode)
                                            {
                                                strXML = itnode.InnerText.Trim();
                                                if (strXML.Length > 0)
                                                {
                                                    try
                                                    {
                                                        MySqlCommand cmdtables = new MySqlCommand();
                                                        cmdtables.CommandText = strXML;
                                                        cmdtables.CommandType = System.Data.CommandType.Text;
                                                        int RowsAffected = objDatabase.MySQLExecuteNonQuery(cmdtables);
                                                    }
                                                    catch (Exception ex)
                                                    {
                                                    }

                                                }
                                            }
                                        }
                                    }
                                    try
                                    {
                                        // Deleted after the loop, so the next call regenerates the
                                        // script from the XML file.
                                        VelriVan.FileUtilities.deleteFile((GSTApplicatationClass.AppSetupPath + "\\TableCreate.sql"));
                                    }
                                    catch (Exception ex)
                                    {
                                    }
                                }
                            }
                        }
                    }
                }
            }
            return chk;
        }
        /// <summary>
        /// <para>
        /// Creates table update.</para>
        /// </summary>
        public bool CreateTableUpdate(string filename, string databasename)
        {
            // Unlike CreateTable, the SQL Server branch runs only the nodes that are newer than
            // the version recorded in TableCreate.xml. VersionSqlServer stays "0" when that file
            // or its version element is missing, and "0" lets every node run.
            bool chk = false;
            string VersionSqlServer = "0";
            // The version is read from this fixed file rather than from the file the caller names.
            string TableXml = GSTApplicatationClass.AppSetupPath + "\\TableCreate.xml";
            string TableXmlMysql = GSTApplicatationClass.AppSetupPath + "\\TableCreateMySql.xml";
            System.Xml.XmlDocument xdoc = new System.Xml.XmlDocument();
            xdoc.XmlResolver = null;
            System.Xml.XmlNodeList xnode = null;
            // One try covers both files, so an exception while reading TableCreate.xml skips the
            // read of the MySQL file.
            try
            {
                if (System.IO.File.Exists(TableXml))
                {
                    xdoc.Load(TableXml);
                    xnode = xdoc.SelectNodes("document/version");
                    if ((xnode.Count > 0))
                    {
                        // This is assigned before the parse that follows. For a value such as
                        // "85", IndexOf returns -1, and Substring(0, -1) throws into the catch,
                        // yet VersionSqlServer keeps "85".
                        VersionSqlServer = Convert.ToString(xnode.Item(0).InnerText);
                        double j1 = Convert.ToDouble(VersionSqlServer.Substring(0, VersionSqlServer.IndexOf(".")));
                        double j2 = Convert.ToDouble(VersionSqlServer.Substring(VersionSqlServer.IndexOf(".") + 1));
                    }
                }
                if (System.IO.File.Exists(TableXmlMysql))
                {
                    xdoc.Load(TableXmlMysql);
                    xnode = xdoc.SelectNodes("document/version");
                    if ((xnode.Count > 0))
                    {
                        string s = Convert.ToString(xnode.Item(0).InnerText);
                        double j1 = Convert.ToDouble(s.Substring(0, s.IndexOf(".")));
                        double j2 = Convert.ToDouble(s.Substring(s.IndexOf(".") + 1));
                    }
                }
            }
            catch (Exception e)
            {
            }

            if (ApplicationRegistration_DALC.ApplicationDatatype == DatabaseType.MsSql)
            {
                if (System.IO.File.Exists((GSTApplicatationClass.AppSetupPath
                                + ("\\" + filename))) == true)
                {
                    if (GSTDataConfig.XMLtoTextXSL((GSTApplicatationClass.AppSetupPath
                                    + ("\\" + filename)), (GSTApplicatationClass.AppSetupPath + "\\TableCreate.sql")))
                    {
                        if (System.IO.File.Exists((GSTApplicatationClass.AppSetupPath + "\\TableCreate.sql")))
                        {
                            string strXML = VelriVan.FileUtilities.readFile(GSTApplicatationClass.AppSetupPath + "\\TableCreate.sql");
                            if (strXML.Trim().Length > 0)
                            {
                                // A fresh document replaces the one used for the version lookup,
                                // and xnode now holds the statement nodes.
                                xdoc = new System.Xml.XmlDocument();
                                xdoc.XmlResolver = null;
                                xdoc.LoadXml(strXML);
                                xnode = xdoc.SelectNodes("document/node");
                                clsDatabaseUtil objDatabase1 = new clsDatabaseUtil(databasename);

                                if (objDatabase1.OpenConnection())
                                {
                                    chk = true;
                                    foreach (System.Xml.XmlNode itnode in xnode)
                                    {
                                        strXML = itnode.InnerText.Trim();
                                        if (strXML.Length > 0)
                                        {
                                            // A node with no attributes runs only when the
                                            // recorded version is below 80. A node that has
                                            // attributes but no "version" attribute is never run.
                                            if (itnode.Attributes.Count > 0)
                                            {
                                                System.Xml.XmlAttributeCollection col = itnode.Attributes;
                                                if (col != null)
                                                {
                                                    System.Xml.XmlAttribute tg = col["version"];
                                                    if (tg != null)
                                                    {
                                                        // For example, with VersionSqlServer "85", a node
                                                        // marked version="86" runs and one marked "85" is
                                                        // skipped. With "0", every versioned node runs
                                                        // because 0 < 80. The conversions use the current
                                                        // culture and sit outside the try, so a non-numeric
                                                        // value leaves the method with an exception and the
                                                        // script is not deleted.
                                                        if ((Convert.ToDouble(Convert.ToString(tg.Value)) > Convert.ToDouble(VersionSqlServer) || Convert.ToDouble(VersionSqlServer) < 80))
                                                        {
                                                            try
                                                            {
                                                                System.Data.SqlClient.SqlCommand cmdtables = new System.Data.SqlClient.SqlCommand();
                                                                cmdtables.CommandText = strXML;
                                                                cmdtables.CommandType = System.Data.CommandType.Text;
                                                                int RowsAffected = objDatabase1.ExecuteNonQuery(cmdtables);
                                                            }
                                                            catch (Exception ex)
                                                            {
                                                            }
                                                        }

                                                    }
                                                }
                                            }
                                            else if (Convert.ToDouble(VersionSqlServer) < 80)
                                            {
                                                try
                                                {
                                                    System.Data.SqlClient.SqlCommand cmdtables = new System.Data.SqlClient.SqlCommand();
                                                    cmdtables.CommandText = strXML;
                                                    cmdtables.CommandType = System.Data.CommandType.Text;
                                                    int RowsAffected = objDatabase1.ExecuteNonQuery(cmdtables);
                                                }
                                                catch (Exception ex)
                                                {
                                                }
                                            }
                                        }
                                    }
                                }
                            }
                            try
                            {
                                VelriVan.FileUtilities.deleteFile((GSTApplicatationClass.AppSetupPath
                                                + ("\\" + "TableCreate.sql")));
                            }
                            catch (Exception ex)
                            {
                            }
                        }
                    }
                }
            }
            else if (ApplicationRegistration_DALC.ApplicationDatatype == DatabaseType.MySql)
            {
                // The MySQL branch applies no version filter: every non-empty node runs, whatever
                // its attributes.
                filename = "TableCreateMysql.xml";
                if (System.IO.File.Exists((GSTApplicatationClass.AppSetupPath
                                + ("\\" + filename))) == true)
                {
                    // The TempTable folder only gates whether the rest of this branch runs, as in
                    // CreateTable.
                    if (System.IO.Directory.Exists(GSTApplicatationClass.AppSetupPath + "\\TempTable") == false)
                    {
                        try
                        {
                            System.IO.DirectoryInfo objInfo = System.IO.Directory.CreateDirectory(GSTApplicatationClass.AppSetupPath + "\\TempTable");
                        }
                        catch (Exception err)
                        {
                        }
                    }
                    if (System.IO.Directory.Exists(GSTApplicatationClass.AppSetupPath + "\\TempTable") == true)
                    {
                        if (GSTDataConfig.XMLtoTextXSL((GSTApplicatationClass.AppSetupPath
                                        + ("\\" + filename)), (GSTApplicatationClass.AppSetupPath + "\\TableCreate.sql")))
                        {
                            if (GSTDataConfig.XMLtoTextXSL((GSTApplicatationClass.AppSetupPath
                                            + ("\\" + filename)), (GSTApplicatationClass.AppSetupPath + "\\TableCreate.sql")))
                            {
                                if (System.IO.File.Exists((GSTApplicatationClass.AppSetupPath + "\\TableCreate.sql")))
                                {
                                    string strXML = VelriVan.FileUtilities.readFile((GSTApplicatationClass.AppSetupPath + "\\TableCreate.sql"));
                                    if (strXML.Trim().Length > 0)
                                    {
                                        xdoc = new System.Xml.XmlDocument();
                                        xdoc.XmlResolver = null;
                                        xdoc.LoadXml(strXML);
                                        xnode = xdoc.SelectNodes("document/node");

                                        clsMySQLDatabaseUtil objDatabase = new clsMySQLDatabaseUtil(databasename);

                                        // Opens against the caller's database. The result becomes
                                        // true once connected, even if every statement fails.
                                        if (objDatabase.OpenConnection())
                                        {
                                            chk = true;
                                            foreach (System.Xml.XmlNode itnode in xnode)
                                            {
                                                strXML = itnode.InnerText.Trim();
                                                if (strXML.Length > 0)
                                                {
                                                    try
                                                    {
                                                        MySqlCommand cmdtables = new MySqlCommand();
                                                        cmdtables.CommandText = strXML;
                                                        cmdtables.CommandType = System.Data.CommandType.Text;
                                                        int RowsAffected = objDatabase.MySQLExecuteNonQuery(cmdtables);
                                                    }
                                                    catch (Exception ex)
                                                    {
                                                    }
                                                }
                                            }
                                        }
                                    }
                                    try
                                    {
                                        // The temporary script is always cleaned up once it
                                        // exists, whatever happened to the statements.
                                        VelriVan.FileUtilities.deleteFile((GSTApplicatationClass.AppSetupPath
                                                        + ("\\" + "TableCreate.sql")));
                                    }
                                    catch (Exception ex)
                                    {
                                    }
                                }
                            }
                        }
                    }
                }
            }
            return chk;
        }
        /// <summary>
        /// Creates a MySQL database named DBComp followed by the company id, whatever
        /// ApplicationDatatype says. It returns false when d_efaultdb fails its check or the
        /// connection cannot open, and otherwise returns the re-check result.
        /// </summary>
        public bool CreateCompany(int companyId)
        {
            bool chk = false;
            if (GSTApplicatationClass.CheckMySqlDatabase("d_efaultdb"))
            {
                // Backticks are doubled as in CreateOrganisationMaster. For example, DBComp "co"
                // and companyId 12 give `co12`.
                string Query = "Create database `" + (DBComp + companyId.ToString()).Replace("`", "``") + "`";
                clsMySQLDatabaseUtil objDatabase = new clsMySQLDatabaseUtil("d_efaultdb");
                if (objDatabase.OpenConnection())
                {
                    MySqlCommand objMySqlCommand = new MySqlCommand();
                    objMySqlCommand.CommandText = Query;

                    objMySqlCommand.CommandType = System.Data.CommandType.Text;
                    int RowCount = objDatabase.MySQLExecuteNonQuery(objMySqlCommand);
                    // The string concatenation here builds the same name as the one created above,
                    // so the re-check tests that database.
                    chk = GSTApplicatationClass.CheckMySqlDatabase(DBComp + companyId);
                }
            }
            return chk;
        }
    }

}
