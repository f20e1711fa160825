/*
 * Reads, checks and creates the WGST organisation tables, and backs up and restores the MySQL
 * database through external command-line tools. The query methods pick the MySQL or SQL Server
 * path from ApplicationRegistration_DALC.ApplicationDatatype, open a connection for each call and
 * close it in finally. They report the outcome through the ref BrasatiaException instead of
 * throwing. Backup and restore first call GetDBConnectionDetails and then
 * GetBaseAppParamsFilePathDetails, which fill the host, password and tool-folder fields that the
 * launched processes read, so those fields hold usable values only after both return true. A
 * backup dumps into a folder that zipfile packs into a .wgst archive. A restore unpacks one with
 * Unzipdile, dumps the current database for safety, runs Client_Kill.exe against the target and
 * feeds the .sql file to mysql through cmd.exe.
 */
using System;
using System.Collections.Generic;
using System.Xml;
using System.Data;
using MySql.Data.MySqlClient;
using System.Data.SqlClient;


//File System
using System.IO;

using GSTUtility;
using GSTEntity;
using GSTDALC;
using System.Diagnostics;
using System.Windows.Forms;
using System.Net;


using Ionic.Zip;
namespace GSTDALC
{
    /// <summary>  
    /// This data access layer cum control class provides the functionality of the WGST organisation entity and its database backup and restore. 
    /// </summary>    
    public partial class GST_WgstOrg_DALC : BaseDALC
    {

        #region data members

        private Dictionary<string, string> xHashBackup;
        private DataSet xDataset = null;
        private BrasatiaException.BrasatiaException xWEx = null;
        public GSTApplicatationClass obj_GSTApplicatationClass;
        /// <summary>
        /// Read by GetBaseAppParamsFilePathDetails for the folder that holds MysqlDump.exe and
        /// Client_Kill.exe; being static readonly, the path is fixed once per application domain.
        /// </summary>
        private static readonly string sBaseAppParamsFilePath = AppDomain.CurrentDomain.BaseDirectory + @"Configuration\BaseApplicationParameters.Config";
        /// <summary>
        /// XML file with the DBType selector and per-provider connection attributes, read by both
        /// GetConfigDBName and GetDBConnectionDetails.
        /// </summary>
        private string sOraclDBDetailsFilePath = AppDomain.CurrentDomain.BaseDirectory + @"Configuration\DBConnection.xml";
        /// <summary>
        /// Folder prefix taken from the mysql attribute; tool names are appended directly, so a
        /// value like C:\MySQL\bin\ must end with a backslash. Empty until
        /// GetBaseAppParamsFilePathDetails succeeds.
        /// </summary>
        private string sAutoMysqlDumpConfig = string.Empty;
        private string sConfigDBName = string.Empty;
        /// <summary>
        /// Decrypted password from the configuration, set by GetDBConnectionDetails and placed
        /// right after -p in every launched tool's command line.
        /// </summary>
        private string sDBPwd = string.Empty;
        /// <summary>
        /// Server name from the DBServer attribute; used after -h and compared with this machine's
        /// names before any backup or restore runs.
        /// </summary>
        private string sConfigDBHost = string.Empty;
        /// <summary>
        /// Filled on each GetDBConnectionDetails call, together with sLocalHostIP, and used only
        /// for the same-machine comparison.
        /// </summary>
        private string sLocalHostName = string.Empty;
        private string sLocalHostIP = string.Empty;
        private string sConfigDBCharSet = string.Empty;
        private string sMyqlFilePath = AppDomain.CurrentDomain.BaseDirectory + @"Configuration\MysqlBackup.xml";
        
        #endregion

        #region Constructors
        /// <summary>
        /// Keeps its own reference to the application object, whose DBName names the database that
        /// the backup and restore paths work on.
        /// </summary>
        public GST_WgstOrg_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
            this.obj_GSTApplicatationClass = obj_GSTApplicatationClass;
        }
        #endregion

        #region Utility Methods



        /// <summary>
        /// This method returns all WgstOrgs Details
        /// </summary>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GST_WgstOrgAllData(ref BrasatiaException.BrasatiaException webexception)
        {
            // Returned as is, with no tables, when the database type matches neither branch or
            // when the query throws.
            DataSet xDataset = new DataSet();
            clsMySQLDatabaseUtil xMySQLDBSelectUtil = GSTConfigHelper.SetMySQLConnectionProperties(Datasoruce);
            // The registered database type chooses between the MySQL script generator and the SQL
            // Server one; each branch follows the same open, fill and close shape.
            if ((int)ApplicationRegistration_DALC.ApplicationDatatype == (int)DataBaseTypes.MYSQL)
            {
                try
                {
                    MySqlCommand xMySQLCommand = MySQLSqlScriptGenerator.getGST_WgstOrganisationAllDataScript();
                    // The returned flag is not checked, so success is reported only when
                    // FillDataSet returns without throwing.
                    bool bOpenConnection = MySQLDBConnectionManager.OpenConnection(xMySQLDBSelectUtil);
                    xDataset = MySQLDBConnectionManager.FillDataSet(xMySQLDBSelectUtil, xMySQLCommand);
                    BrasatiaException.BrasatiaException.HandleSuccessException(webexception);
                }
                catch (Exception excep)
                {
                    // Failures are recorded on the ref exception object with the full exception
                    // text rather than rethrown, so callers must inspect webexception.
                    BrasatiaException.BrasatiaException.HandleFailureException(webexception);
                    webexception.AddWebGSTException(excep.ToString());
                }
                finally
                {
                    // Runs after both success and failure, so the connection is closed whichever
                    // way the try ends.
                    bool bCloseConnection = MySQLDBConnectionManager.CloseConnection(xMySQLDBSelectUtil);
                }
            }
            else if ((int)ApplicationRegistration_DALC.ApplicationDatatype == (int)DataBaseTypes.MSSQL)
            {
                clsDatabaseUtil xCommonDBSelectUtil = GSTConfigHelper.SetSQLConnectionProperties(Datasoruce);
                try
                {
                    SqlCommand xCommonCommand = CommonSqlScriptGenerator.getGST_WgstOrgAllDataScript();
                    bool bOpenConnection = DBConnectionManager.OpenConnection(xCommonDBSelectUtil);
                    xDataset = DBConnectionManager.FillDataSet(xCommonDBSelectUtil, xCommonCommand);
                    BrasatiaException.BrasatiaException.HandleSuccessException(webexception);
                }
                catch (Exception excep)
                {
                    BrasatiaException.BrasatiaException.HandleFailureException(webexception);
                    webexception.AddWebGSTException(excep.ToString());
                }
                finally
                {
                    bool bCloseConnection = DBConnectionManager.CloseConnection(xCommonDBSelectUtil);
                }
            }
            return xDataset;
        }

        /// <summary>
        /// Runs the organisation check script for orgname and returns its scalar as an int. Result
        /// stays GSTConstants.NEGATIVERESULT when the scalar is null or the query throws; otherwise
        /// it is whatever IntResultParser writes to its out parameter.
        /// </summary>
        public int GST_GST_WgstOrgInsert(string orgname, ref BrasatiaException.BrasatiaException webexception)
        {
            int Result = GSTConstants.NEGATIVERESULT;

            // Unlike the other query methods, this one has no database-type check and always uses
            // the MySQL connection.
            clsMySQLDatabaseUtil xMySQLDBSelectUtil = GSTConfigHelper.SetMySQLConnectionProperties(Datasoruce);
            try
            {
                // The extra condition passed to the generator limits the check to rows not marked
                // IsDeleted.
                MySqlCommand xMySQLCommand = MySQLSqlScriptGenerator.getGST_WgstOrganisationCheckScript(orgname, " and IsDeleted='N'");
                bool bOpenConnection = MySQLDBConnectionManager.OpenConnection(xMySQLDBSelectUtil);
                object objReturn = MySQLDBConnectionManager.GetScalarValue(xMySQLDBSelectUtil, xMySQLCommand);
                if (objReturn != null)
                {
                    bool bValidResult = GSTConfigHelper.IntResultParser(objReturn.ToString(), out Result);
                }
                BrasatiaException.BrasatiaException.HandleSuccessException(webexception);
            }
            catch (Exception excep)
            {
                BrasatiaException.BrasatiaException.HandleFailureException(webexception);
                webexception.AddWebGSTException(excep.ToString());
            }
            finally
            {
                bool bCloseConnection = MySQLDBConnectionManager.CloseConnection(xMySQLDBSelectUtil);
            }
            
            return Result;
        }

        /// <summary>
        /// Creeate table
        /// </summary>
        /// <returns></returns>
        public int GST_CreateTable()
        {
            // Stays NEGATIVERESULT when neither database type matches, when every script returns
            // null, or when the first script throws.
            int Result = GSTConstants.NEGATIVERESULT;
            if ((int)ApplicationRegistration_DALC.ApplicationDatatype == (int)DataBaseTypes.MYSQL)
            {
                clsMySQLDatabaseUtil xMySQLDBSelectUtil = GSTConfigHelper.SetMySQLConnectionProperties(Datasoruce);
                // Both catches in this branch swallow every exception, so callers learn of a
                // failure only through the returned value.
                try
                {
                    MySqlCommand xMySQLCommand = MySQLSqlScriptGenerator.getGST_Create_WgstOrganisation_TableScript();
                    bool bOpenConnection = MySQLDBConnectionManager.OpenConnection(xMySQLDBSelectUtil);
                    // Result comes from the organisation table script; the restore-password script
                    // below overwrites it whenever it returns a non-null scalar, so the method
                    // reports the last script that answered.
                    object objReturn = MySQLDBConnectionManager.GetScalarValue(xMySQLDBSelectUtil, xMySQLCommand);
                    if (objReturn != null)
                    {
                        bool bValidResult = GSTConfigHelper.IntResultParser(objReturn.ToString(), out Result);
                    }
                    // The nested try lets the restore-password table script fail silently without
                    // losing the Result already parsed from the first script.
                    try
                    {
                        xMySQLCommand = MySQLSqlScriptGenerator.getGST_Create_RestorePasswordTableScript();
                        objReturn = MySQLDBConnectionManager.GetScalarValue(xMySQLDBSelectUtil, xMySQLCommand);
                        if (objReturn != null)
                        {
                            bool bValidResult = GSTConfigHelper.IntResultParser(objReturn.ToString(), out Result);
                        }
                    }
                    catch
                    {

                    }
                }
                catch
                {
                }
                finally
                {
                    bool bCloseConnection = MySQLDBConnectionManager.CloseConnection(xMySQLDBSelectUtil);
                }
            }
            else if ((int)ApplicationRegistration_DALC.ApplicationDatatype == (int)DataBaseTypes.MSSQL)
            {
                clsDatabaseUtil xCommonDBSelectUtil = GSTConfigHelper.SetSQLConnectionProperties(Datasoruce);
                try
                {
                    SqlCommand xSQLCommand = CommonSqlScriptGenerator.getGST_WgstOrgCreate_TableScript();
                    bool bOpenConnection = DBConnectionManager.OpenConnection(xCommonDBSelectUtil);
                    object objReturn = DBConnectionManager.GetScalarValue(xCommonDBSelectUtil, xSQLCommand);
                    if (objReturn != null)
                    {
                        bool bValidResult = GSTConfigHelper.IntResultParser(objReturn.ToString(), out Result);
                    }
                    try
                    {
                        xSQLCommand = CommonSqlScriptGenerator.getGST_Restore_PwdCreatTableScript();
                        // Opens the connection again before the second script, whereas the MySQL
                        // branch reuses the connection already open.
                        bOpenConnection = DBConnectionManager.OpenConnection(xCommonDBSelectUtil);
                        objReturn = DBConnectionManager.GetScalarValue(xCommonDBSelectUtil, xSQLCommand);
                        if (objReturn != null)
                        {
                            bool bValidResult = GSTConfigHelper.IntResultParser(objReturn.ToString(), out Result);
                        }
                    }
                    catch
                    {

                    }
                }
                catch
                {
                }
                finally
                {
                    // Checks the state first, so the close is skipped when the connection never
                    // opened.
                    if (DBConnectionManager.IsConnectionOpen(xCommonDBSelectUtil))
                    {
                        bool bCloseConnection = DBConnectionManager.CloseConnection(xCommonDBSelectUtil);
                    }
                }
            }
            return Result;

        }

        //Wgst_BackUp
        public void GST_GST_Wgst_Backup(string filename, ref BrasatiaException.BrasatiaException webexception)
        {
            // Dumps the database named by obj_GSTApplicatationClass.DBName into a .wgst archive at
            // filename. Nothing happens when either configuration check returns false, and errors
            // land on webexception.
            try
            {
                // Must run before the process launch because it fills sConfigDBHost and sDBPwd and
                // refuses to continue unless the database server is this machine.
                if (GetDBConnectionDetails())
                {
                    // Fills sAutoMysqlDumpConfig, the folder the dump tool is started from.
                    if (GetBaseAppParamsFilePathDetails())
                    {
                        // Strips the extension to get a working folder, e.g. C:\Bk\Org1.wgst gives
                        // C:\Bk\Org1 and BackupPath C:\Bk\Org1\Org1.sql. Replace removes every
                        // occurrence of the extension text. An empty extension makes Replace throw
                        // ArgumentException, which the catch records.
                        string Currentdate = filename.Replace(Path.GetExtension(filename), "");
                        string BackupPath = Currentdate + @"\" + Path.GetFileName(filename.Replace(Path.GetExtension(filename), ".sql"));
                        if (Directory.Exists(Currentdate))
                        {
                            // Directory.Delete without recursion throws IOException on a non-empty
                            // folder, which sends control to the catch before any dump is made.
                            Directory.Delete(Currentdate);
                            DirectoryInfo objdir = Directory.CreateDirectory(Currentdate);
                        }
                        else
                        {
                            DirectoryInfo objdir = Directory.CreateDirectory(Currentdate);
                        }

                        //execute mysqldump utility

                        Process obj_process = new Process();
                        obj_process.StartInfo.FileName = sAutoMysqlDumpConfig + "MysqlDump.exe";
                        ProcessStartInfo oStartInfo = obj_process.StartInfo;
                        // The arguments are concatenated with no space after -h and -p, giving for
                        // example -uroot -hlocalhost, then -p directly followed by the password,
                        // then -B "gstdb" -r "C:\Bk\Org1\Org1.sql". QuoteArgument wraps the name
                        // and path so that spaces survive.
                        string[] str = { "-uroot -h", sConfigDBHost, " -p", sDBPwd, " -B ", QuoteArgument(obj_GSTApplicatationClass.DBName), " -r ", QuoteArgument(BackupPath), " " };
                        oStartInfo.Arguments = string.Concat(str);
                        obj_process.StartInfo.WindowStyle = ProcessWindowStyle.Hidden;
                        bool bStarted = obj_process.Start();

                        // Blocks until the dump tool exits, so the .sql file is complete before it
                        // is zipped; the exit code is not examined.
                        obj_process.WaitForExit();
                        obj_process.Close();

                        // Packs the folder contents into Currentdate plus .wgst, so a filename
                        // ending in .wgst gets back exactly that path; the recursive delete then
                        // removes the folder and its .sql.
                        zipfile(Currentdate, Currentdate);
                        Directory.Delete(Currentdate, true);
                        BrasatiaException.BrasatiaException.HandleSuccessException(webexception);
                    }
                }
            }
            catch (Exception exp)
            {
                BrasatiaException.BrasatiaException.HandleFailureException(webexception);
                webexception.AddWebGSTException(exp.ToString());
            }

        }

        /// <summary>
        /// Same sequence as GST_GST_Wgst_Backup, except that the database to dump comes from the
        /// dbname argument instead of the application object.
        /// </summary>
        public void GST_GST_Wgst_BackupNew(string filename, string dbname, ref BrasatiaException.BrasatiaException webexception)
        {
            try
            {
                if (GetDBConnectionDetails())
                {
                    if (GetBaseAppParamsFilePathDetails())
                    {
                        string Currentdate = filename.Replace(Path.GetExtension(filename), "");
                        string BackupPath = Currentdate + @"\" + Path.GetFileName(filename.Replace(Path.GetExtension(filename), ".sql"));
                        if (Directory.Exists(Currentdate))
                        {
                            Directory.Delete(Currentdate);
                            DirectoryInfo objdir = Directory.CreateDirectory(Currentdate);
                        }
                        else
                        {
                            DirectoryInfo objdir = Directory.CreateDirectory(Currentdate);
                        }

                        //execute mysqldump utility

                        Process obj_process = new Process();
                        obj_process.StartInfo.FileName = sAutoMysqlDumpConfig + "MysqlDump.exe";
                        ProcessStartInfo oStartInfo = obj_process.StartInfo;
                        // dbname goes through QuoteArgument, so null becomes an empty quoted name
                        // and any embedded double quotes are dropped.
                        string[] str = { "-uroot -h", sConfigDBHost, " -p", sDBPwd, " -B ", QuoteArgument(dbname), " -r ", QuoteArgument(BackupPath), " " };
                        oStartInfo.Arguments = string.Concat(str);
                        obj_process.StartInfo.WindowStyle = ProcessWindowStyle.Hidden;
                        bool bStarted = obj_process.Start();

                        obj_process.WaitForExit();
                        obj_process.Close();

                        zipfile(Currentdate, Currentdate);
                        Directory.Delete(Currentdate, true);
                        BrasatiaException.BrasatiaException.HandleSuccessException(webexception);
                    }
                }
            }
            catch (Exception exp)
            {
                BrasatiaException.BrasatiaException.HandleFailureException(webexception);
                webexception.AddWebGSTException(exp.ToString());
            }

        }



        /// <summary>
        /// Returns the DBName attribute from the provider's connection node. It returns an empty
        /// string when the file is absent, the XML cannot be loaded, DBType names neither provider,
        /// or the attribute is absent.
        /// </summary>
        public string GetConfigDBName()
        {
            string sDBName = string.Empty;
            if (File.Exists(sOraclDBDetailsFilePath))
            {
                // The empty catch turns any XML load or XPath error into the empty result.
                try
                {
                    XmlDocument myXml = new XmlDocument();
                    myXml.Load(sOraclDBDetailsFilePath);
                    XmlNode mynode = myXml.SelectSingleNode("Details/DBInfo/@DBType");
                    if (mynode != null)
                    {
                        // Compared exactly, with no trimming, unlike GetDBConnectionDetails, which
                        // trims the DBType value first.
                        if (mynode.Value.ToString() == "MySqlManagedProvider")
                        {
                            mynode = myXml.SelectSingleNode("Details/MySQLDBConn/@DBName");
                            if (mynode != null)
                            {
                                sDBName = mynode.Value.ToString();
                            }
                        }
                        else if (mynode.Value.ToString() == "OracleManagedProvider")
                        {
                            mynode = myXml.SelectSingleNode("Details/OracleDBConn/@DBName");
                            if (mynode != null)
                            {
                                sDBName = mynode.Value.ToString();
                            }

                        }
                    }
                }
                catch
                {
                }
            }
            return sDBName;
        }

        /// <summary>
        /// Backup Restore
        /// </summary>
        /// <param name="NewdbName"></param>
        /// <param name="backupfile"></param>
        /// <param name="webexception"></param>
        public void GST_GST_Wgst_Restore(string NewdbName, string backupfile, ref BrasatiaException.BrasatiaException webexception)
        {
            // Restores backupfile into NewdbName, or into the current application database when
            // NewdbName is blank. On the way it takes a safety dump of the current database, runs
            // Client_Kill.exe against the target, loads the .sql through mysql and updates the
            // stored parameters.
            try
            {
                if (GetDBConnectionDetails())
                {
                    if (GetBaseAppParamsFilePathDetails())
                    {
                        // Extracts the archive to a temporary folder and returns the path of the
                        // .sql named after the archive; a throw here skips every later step by way
                        // of the outer catch.
                        string filename = Unzipdile(backupfile);
                        if (clsGlobal.trimString(NewdbName) == "")
                        {
                            // A blank name means restoring over the running application database.
                            NewdbName = obj_GSTApplicatationClass.DBName;
                        }
                        else
                        {
                            // A given name gets DBPrefix prepended before it is used anywhere
                            // below.
                            NewdbName = DBPrefix + NewdbName;
                        }

                        // Safety backup of the current database before restoring
                        try
                        {
                            // The safety dump goes under AutoBackup in the application folder.
                            // This block's catch records the failure but does not return, so the
                            // restore continues even when the safety dump fails.
                            if (!Directory.Exists(AppDomain.CurrentDomain.BaseDirectory + @"AutoBackup\"))
                            {
                                DirectoryInfo objdir = Directory.CreateDirectory(AppDomain.CurrentDomain.BaseDirectory + @"AutoBackup\");
                            }
                            string tempfilename, tempfile, originalfile;
                            Process obj_process;
                            DateTime datestr = DateTime.Now;
                            // The components are concatenated without zero padding, so month 1 day
                            // 12 and month 11 day 2 both contribute 112 to the folder name.
                            string[] strDate = new string[6];
                            strDate[0] = datestr.Year.ToString();
                            strDate[1] = DateTime.Now.Month.ToString();
                            strDate[2] = DateTime.Now.Day.ToString();
                            strDate[3] = DateTime.Now.Hour.ToString();
                            strDate[4] = DateTime.Now.Minute.ToString();
                            strDate[5] = DateTime.Now.Second.ToString();
                            tempfilename = string.Concat(strDate);
                            tempfilename = tempfilename.Replace(" ", "");
                            tempfilename = tempfilename.Replace("/", "");
                            tempfilename = tempfilename.Replace(".", "");
                            tempfilename = tempfilename.Replace(":", "");
                            tempfilename = tempfilename.Replace("-", "");
                            if (!Directory.Exists(AppDomain.CurrentDomain.BaseDirectory + @"AutoBackup\" + tempfilename))
                            {
                                DirectoryInfo objdir = Directory.CreateDirectory(AppDomain.CurrentDomain.BaseDirectory + @"AutoBackup\" + tempfilename);
                            }
                            tempfile = AppDomain.CurrentDomain.BaseDirectory + @"AutoBackup\" + tempfilename;
                            // The dump file sits inside the timestamp folder and shares its name;
                            // zipfile below then writes AutoBackup\ plus the stamp plus .wgst
                            // beside it, and the folder is deleted.
                            originalfile = tempfile + @"\" + tempfilename + ".sql";

                            obj_process = new Process();
                            obj_process.StartInfo.FileName = sAutoMysqlDumpConfig + "MysqlDump.exe";
                            ProcessStartInfo oStartInfo = obj_process.StartInfo;
                            // Dumps obj_GSTApplicatationClass.DBName regardless of the restore
                            // target.
                            string[] stra = { "-uroot -h", sConfigDBHost, " -p", sDBPwd, " -B ", QuoteArgument(obj_GSTApplicatationClass.DBName), " -r ", QuoteArgument(originalfile), " " };
                            oStartInfo.Arguments = string.Concat(stra);
                            obj_process.StartInfo.WindowStyle = ProcessWindowStyle.Hidden;
                            bool bStarted = obj_process.Start();

                            obj_process.WaitForExit();
                            obj_process.Close();

                            zipfile(tempfile, tempfile);
                            Directory.Delete(tempfile, true);
                        }
                        catch (Exception exp)
                        {
                            BrasatiaException.BrasatiaException.HandleFailureException(webexception);
                            webexception.AddWebGSTException(exp.ToString());
                        }

                        // Only when restoring over the current database is Client_Kill.exe first
                        // run against that database, with -h, -p and -D arguments built like the
                        // dump's.
                        if (NewdbName == obj_GSTApplicatationClass.DBName)
                        {
                            try
                            {
                                Process obj_process1 = new Process();
                                obj_process1.StartInfo.FileName = sAutoMysqlDumpConfig + "Client_Kill.exe";
                                ProcessStartInfo oStartInfo1 = obj_process1.StartInfo;
                                string[] str1 = { " -h", sConfigDBHost, " -p", sDBPwd, " -D ", QuoteArgument(obj_GSTApplicatationClass.DBName), " " };
                                oStartInfo1.Arguments = string.Concat(str1);
                                obj_process1.StartInfo.WindowStyle = ProcessWindowStyle.Hidden;
                                bool bStarted1 = obj_process1.Start();

                                obj_process1.WaitForExit();
                                obj_process1.Close();
                            }
                            catch (Exception exp)
                            {
                                BrasatiaException.BrasatiaException.HandleFailureException(webexception);
                                webexception.AddWebGSTException(exp.ToString());
                            }
                        }

                        // Runs Client_Kill.exe against NewdbName every time, so when the target is
                        // the current database the tool runs twice with the same arguments.
                        try
                        {
                            Process obj_backup_process = new Process();
                            obj_backup_process.StartInfo.FileName = sAutoMysqlDumpConfig + "Client_Kill.exe";
                            ProcessStartInfo oBackupStartInfo = obj_backup_process.StartInfo;
                            string[] str1 = { " -h", sConfigDBHost, " -p", sDBPwd, " -D ", QuoteArgument(NewdbName), " " };
                            oBackupStartInfo.Arguments = string.Concat(str1);
                            obj_backup_process.StartInfo.WindowStyle = ProcessWindowStyle.Hidden;
                            bool bStarted = obj_backup_process.Start();

                            obj_backup_process.WaitForExit();
                            obj_backup_process.Close();
                        }
                        catch (Exception exp)
                        {
                            BrasatiaException.BrasatiaException.HandleFailureException(webexception);
                            webexception.AddWebGSTException(exp.ToString());
                        }


                        try
                        {
                            Process obj_backup_process = new Process();
                            // cmd.exe is used because the < input redirection in the mysql command
                            // is a shell feature that Process arguments alone would not perform.
                            obj_backup_process.StartInfo.FileName = "Cmd.exe";
                            obj_backup_process.StartInfo.UseShellExecute = false;
                            //ChangeDirectory
                            obj_backup_process.StartInfo.WorkingDirectory = sAutoMysqlDumpConfig;
                            // Input is redirected so that the command can be written into the
                            // shell. The WorkingDirectory set just above makes the bare name mysql
                            // resolve from the configured tool folder.
                            obj_backup_process.StartInfo.RedirectStandardInput = true;
                            obj_backup_process.StartInfo.RedirectStandardOutput = true;
                            obj_backup_process.StartInfo.CreateNoWindow = true;
                            bool bStarted = obj_backup_process.Start();

                            StreamWriter oShellWriter = obj_backup_process.StandardInput;
                            StreamReader oStreamReader = obj_backup_process.StandardOutput;
                            // Builds for example mysql -uroot -hlocalhost, then -p with the
                            // password, then "Org1restore" < "C:\...\Org1.sql", where the file
                            // path is the one Unzipdile returned.
                            string[] strCommand = { "mysql -uroot -h", sConfigDBHost, " -p", sDBPwd, " ", QuoteArgument(NewdbName), " < ", QuoteArgument(filename), " " };
                            string oCommands = string.Concat(strCommand);
                            oShellWriter.WriteLine(oCommands);
                            // Closing standard input ends the shell's input, so cmd exits after
                            // the single command and WaitForExit can return.
                            oShellWriter.Close();

                            obj_backup_process.WaitForExit();
                            obj_backup_process.Close();
                            // Success is reported once the shell exits, without inspecting mysql's
                            // result.
                            BrasatiaException.BrasatiaException.HandleSuccessException(webexception);

                            // Check Organization And Update
                            string sDameOrgname = obj_GSTApplicatationClass.DBName;
                            // CheckNUpdateDBInOrganizationDetails runs only when
                            // clsGlobal.subStringExist accepts the target name; its boolean result
                            // is not used.
                            if (clsGlobal.subStringExist(NewdbName))
                            {
                                bool bResult = CheckNUpdateDBInOrganizationDetails(NewdbName, ref webexception);
                            }
                            // Stores the restored database name under the WgstBackuppath key of
                            // the base application parameters.
                            bool Bresult = GSTDataAccess.UpdateBaseApplicationParameters(obj_GSTApplicatationClass, "WgstBackuppath", NewdbName);
                            GSTConfigHelper.SetHashDefaultTemplate(obj_GSTApplicatationClass, sDameOrgname);
                        }
                        catch (Exception exp)
                        {
                            BrasatiaException.BrasatiaException.HandleFailureException(webexception);
                            webexception.AddWebGSTException(exp.ToString());
                        }
                    }
                }
            }
            catch (Exception exp)
            {
                // The outer catch covers the configuration checks and Unzipdile; the inner blocks
                // record their own failures and let the later steps run.
                BrasatiaException.BrasatiaException.HandleFailureException(webexception);
                webexception.AddWebGSTException(exp.ToString());
            }

        }

        /// <summary>
        /// Runs Client_Kill.exe three times in a row against database s with identical arguments.
        /// It returns false as soon as a launch throws, and true only when the third run completes.
        /// </summary>
        private bool CheckNUpdateDBInOrganizationDetails(string s, ref BrasatiaException.BrasatiaException oBrasatiaException)
        {
            try
            {
                Process obj_backup_process = new Process();
                obj_backup_process.StartInfo.FileName = sAutoMysqlDumpConfig + "Client_Kill.exe";
                ProcessStartInfo oStartInfo = obj_backup_process.StartInfo;
                // The argument order here is -h, -D, then -p, whereas the restore path puts -p
                // before -D; the set of flags is the same.
                string[] str1 = { " -h", sConfigDBHost, " -D ", QuoteArgument(s), " -p", sDBPwd, " " };
                oStartInfo.Arguments = string.Concat(str1);
                obj_backup_process.StartInfo.WindowStyle = ProcessWindowStyle.Hidden;
                bool bStarted = obj_backup_process.Start();

                obj_backup_process.WaitForExit();
                obj_backup_process.Close();
            }
            catch (Exception exp)
            {
                BrasatiaException.BrasatiaException.HandleFailureException(oBrasatiaException);
                oBrasatiaException.AddWebGSTException(exp.ToString());
                return false;
            }

            try
            {
                Process obj_backup_process = new Process();
                obj_backup_process.StartInfo.FileName = sAutoMysqlDumpConfig + "Client_Kill.exe";
                ProcessStartInfo oStartInfo = obj_backup_process.StartInfo;
                string[] str1 = { " -h", sConfigDBHost, " -D ", QuoteArgument(s), " -p", sDBPwd, " " };
                oStartInfo.Arguments = string.Concat(str1);
                obj_backup_process.StartInfo.WindowStyle = ProcessWindowStyle.Hidden;
                bool bStarted = obj_backup_process.Start();

                obj_backup_process.WaitForExit();
                obj_backup_process.Close();
            }
            catch (Exception exp)
            {
                BrasatiaException.BrasatiaException.HandleFailureException(oBrasatiaException);
                oBrasatiaException.AddWebGSTException(exp.ToString());
                return false;
            }

            try
            {
                Process obj_backup_process = new Process();
                obj_backup_process.StartInfo.FileName = sAutoMysqlDumpConfig + "Client_Kill.exe";
                ProcessStartInfo oStartInfo = obj_backup_process.StartInfo;
                string[] str1 = { " -h", sConfigDBHost, " -D ", QuoteArgument(s), " -p", sDBPwd, " " };
                oStartInfo.Arguments = string.Concat(str1);
                obj_backup_process.StartInfo.WindowStyle = ProcessWindowStyle.Hidden;
                bool bStarted = obj_backup_process.Start();

                obj_backup_process.WaitForExit();
                obj_backup_process.Close();
                // The only true return; the third block's catch is empty, so a failure there
                // yields false without any entry on oBrasatiaException.
                return true;
            }
            catch
            {
            }
            return false;
        }

        /// <summary>
        /// Reads the database server details and checks that the server runs on this machine
        /// </summary>
        /// <returns></returns>
        private bool GetDBConnectionDetails()
        {
            // Stays false, with no message shown, when the DBType attribute is absent or names
            // neither provider.
            bool bResult = false;
            if (File.Exists(sOraclDBDetailsFilePath))
            {
                try
                {
                    XmlDocument myXml = new XmlDocument();
                    myXml.Load(sOraclDBDetailsFilePath);
                    XmlNode mynode = myXml.SelectSingleNode("Details/DBInfo/@DBType");
                    if (mynode != null)
                    {
                        // The provider's own connection node holds the details, as GetConfigDBName reads them.
                        string sConnNode = mynode.Value.Trim() == "MySqlManagedProvider" ? "MySQLDBConn" : "OracleDBConn";
                        if (mynode.Value.Trim() == "OracleManagedProvider" || mynode.Value.Trim() == "MySqlManagedProvider")
                        {
                            mynode = myXml.SelectSingleNode("Details/" + sConnNode + "/@DBName");
                            if (mynode != null)
                            {
                                sConfigDBName = mynode.Value.Trim();
                            }
                            mynode = myXml.SelectSingleNode("Details/" + sConnNode + "/@DBServer");
                            if (mynode != null)
                            {
                                sConfigDBHost = mynode.Value.Trim();
                            }
                            mynode = myXml.SelectSingleNode("Details/" + sConnNode + "/@DBPassword");
                            if (mynode != null)
                            {
                                // The stored password is decrypted with GSTGlobalFunctions.decrypt
                                // before it is kept for the command lines.
                                sDBPwd = GSTGlobalFunctions.decrypt(mynode.Value.Trim());
                            }
                            sLocalHostName = Dns.GetHostName();
                            // Only the first address of the host entry is compared.
                            sLocalHostIP = Dns.GetHostEntry(sLocalHostName).AddressList[0].ToString();
                            // The comparison is case-insensitive through ToUpper. DBServer values
                            // localhost, the machine name in any case, or the first resolved IP
                            // all pass; any other host shows the message and returns false.
                            if (sConfigDBHost.ToUpper() == "LOCALHOST" || (sConfigDBHost.ToUpper() == sLocalHostName.ToUpper() || sConfigDBHost.ToUpper() == sLocalHostIP.ToUpper()))
                            {
                                bResult = true;
                            }
                            else
                            {
                                MessageBox.Show("Backup and restore can be run only on the database server machine.", GSTEntityConstants.WGSTBackup, MessageBoxButtons.OK, MessageBoxIcon.Error);
                                bResult = false;
                            }
                        }
                    }
                }
                catch (Exception)
                {
                    // Any XML, decryption or DNS failure is reported as a generic client error and
                    // ends the check with false.
                    MessageBox.Show(GSTEntityConstants.ClientError, GSTEntityConstants.WGSTBackup, MessageBoxButtons.OK, MessageBoxIcon.Error);
                    return false;
                }
            }
            else
            {
                MessageBox.Show(GSTEntityConstants.ConfigFileNotfound, GSTEntityConstants.WGSTBackup, MessageBoxButtons.OK, MessageBoxIcon.Error);
                return false;
            }
            return bResult;
        }

        /// <summary>
        /// GetBaseAppParamsFilePathDetails
        /// </summary>
        /// <returns></returns>
        private bool GetBaseAppParamsFilePathDetails()
        {
            // True only when the file loads and has the mysql attribute under ApplicationPaths; an
            // absent attribute returns false with no message.
            bool bResult = false;
            if (File.Exists(sBaseAppParamsFilePath))
            {
                try
                {
                    XmlDocument myXml = new XmlDocument();
                    myXml.Load(sBaseAppParamsFilePath);
                    XmlNode mynode = myXml.SelectSingleNode("GSTConfigration/ApplicationPaths/@mysql");
                    if (mynode != null)
                    {
                        // Trimmed and kept as a raw prefix for tool file names and as cmd's
                        // working directory.
                        sAutoMysqlDumpConfig = mynode.Value.Trim();
                        bResult = true;

                    }
                }
                catch (Exception exp)
                {
                    // The shown reason is the exception text after passing through
                    // clsGlobal.dbValue and Convert.ToString.
                    MessageBox.Show(GSTEntityConstants.ClientError + GSTEntityConstants.Reason + System.Convert.ToString(clsGlobal.dbValue(exp)), GSTEntityConstants.WGSTBackup, MessageBoxButtons.OK, MessageBoxIcon.Error);
                    return false;
                }
            }
            else
            {
                MessageBox.Show(GSTEntityConstants.ConfigFileNotfound, GSTEntityConstants.WGSTBackup, MessageBoxButtons.OK, MessageBoxIcon.Error);
                return false;

            }
            return bResult;

        }

        /// <summary>
        /// Wraps value in double quotes after deleting any double quotes inside it, and treats null
        /// as empty. For example, My "DB" becomes "My DB" and null becomes "". Other characters
        /// pass through unchanged.
        /// </summary>
        private static string QuoteArgument(string value)
        {
            return "\"" + (value ?? string.Empty).Replace("\"", string.Empty) + "\"";
        }


        /// <summary>
        /// Adds the whole content of folder s at the archive root, with an empty in-archive path,
        /// and saves it as s1 plus .wgst; exceptions propagate to the caller.
        /// </summary>
        public void zipfile(string s, string s1)
        {
            try
            {
                ZipFile objZipper = new ZipFile();
                ZipEntry e = objZipper.AddDirectory(s, "");
                objZipper.Save(s1 + ".wgst");
            }
            catch
            {
                throw;
            }
            finally
            {


            }
        }

        /// <summary>
        /// Extracts the archive tempfile into a temporary folder named from the archive's file name
        /// and returns the path of the .sql file expected inside it; any exception is rethrown to
        /// the caller.
        /// </summary>
        public string Unzipdile(string tempfile)
        {
            string filepath;
            string originalfile = string.Empty;
            try
            {
                // Starts from the application base folder. When the check below passes, it is
                // replaced by the system temporary folder obtained through
                // Scripting.FileSystemObject and passed through clsGlobal.matchEndString.
                filepath = clsGlobal.dbValue(AppDomain.CurrentDomain.BaseDirectory);
                if (filepath != null)
                {
                    if (System.Text.RegularExpressions.Regex.IsMatch(filepath, ""))
                    {
                        Scripting.FileSystemObject oFSO = new Scripting.FileSystemObject();
                        filepath = clsGlobal.dbValue(oFSO.GetSpecialFolder(Scripting.SpecialFolderConst.TemporaryFolder));
                        filepath = clsGlobal.matchEndString(clsGlobal.dbValue(filepath), @"\", "");
                    }
                }
                string sFileName = tempfile;
                string sExtension, sFolderName;
                // Name parsing for C:\Bk\My Org.wgst: sExtension is .wgst, sFolderName becomes
                // C:\Bk\My Org, sShortName is \My Org, sSqlName is My Org, and sFolderName ends as
                // \MyOrg, keeping its leading backslash. A name with no dot gives iExtPos -1, and
                // Substring then throws.
                int iExtPos = tempfile.LastIndexOf(".");
                sExtension = sFileName.Substring(iExtPos);
                // Replace strips every occurrence of the extension text, not only the trailing
                // one.
                sFolderName = sFileName.Replace(sExtension, "");
                int iNamePos = sFolderName.LastIndexOf(@"\");
                string sShortName = sFolderName.Substring(iNamePos);
                sFolderName = sShortName.Replace(@"\", "");
                string sSqlName = sFolderName;
                sFolderName = sShortName.Replace(" ", "");

                // Resets the backup directory. When it exists, the Global_TempVariable folder is
                // deleted recursively if present, otherwise the backup directory itself is
                // deleted; the backup directory is then created again.
                if (Directory.Exists(filepath + GSTGlobalConstants.GSTDALC_backupdirectory))
                {
                    if (Directory.Exists(filepath + GSTGlobalConstants.Global_TempVariable))
                    {
                        Directory.Delete(filepath + GSTGlobalConstants.Global_TempVariable, true);
                    }
                    else
                    {
                        Directory.Delete(filepath + GSTGlobalConstants.GSTDALC_backupdirectory, true);
                    }
                    DirectoryInfo objdir = Directory.CreateDirectory(filepath + GSTGlobalConstants.GSTDALC_backupdirectory);
                }
                else
                {
                    DirectoryInfo objdir = Directory.CreateDirectory(filepath + GSTGlobalConstants.GSTDALC_backupdirectory);
                }

                // The per-archive folder is deleted without recursion, so a leftover non-empty
                // folder makes Directory.Delete throw IOException, which is rethrown.
                if (Directory.Exists(filepath + GSTGlobalConstants.Global_TempVariable + sFolderName))
                {
                    Directory.Delete(filepath + GSTGlobalConstants.Global_TempVariable + sFolderName);
                    DirectoryInfo objdir = Directory.CreateDirectory(filepath + GSTGlobalConstants.Global_TempVariable + clsGlobal.trimString(sFolderName));
                }
                else
                {
                    DirectoryInfo objdir = Directory.CreateDirectory(filepath + GSTGlobalConstants.Global_TempVariable + clsGlobal.trimString(sFolderName));
                }

                originalfile = filepath + GSTGlobalConstants.Global_TempVariable + clsGlobal.trimString(sFolderName);
                // Normalised root with exactly one trailing backslash, used to test that each
                // entry's resolved path stays inside the extraction folder.
                string sExtractRoot = Path.GetFullPath(originalfile).TrimEnd('\\') + @"\";
                using (ZipFile objUnzipper = ZipFile.Read(tempfile))
                {
                    foreach (ZipEntry oEntry in objUnzipper)
                    {
                        // An entry such as ..\x.sql resolves outside the root and is skipped
                        // rather than extracted.
                        string sTargetPath = Path.GetFullPath(Path.Combine(originalfile, oEntry.FileName));
                        if (!sTargetPath.StartsWith(sExtractRoot, StringComparison.OrdinalIgnoreCase))
                        {
                            continue;
                        }
                        // Extract takes the base folder and recreates the entry's own relative
                        // path under it.
                        oEntry.Extract(originalfile);
                    }
                }
                // The returned path relies on the archive holding a .sql named like the archive.
                // Because zipfile stores folder contents at the root, a backup written as My
                // Org.wgst contains My Org.sql at the top, matching sSqlName.
                originalfile = originalfile + @"\" + sSqlName + ".sql";
            }
            catch (Exception)
            {
                throw;
            }
            return originalfile;
        }




        #endregion

    }
}
