/*
 * Runs staging SQL statements against MySQL, SQL Server or Oracle and reads the GST settings file
 * as text. ExecuteCommand keeps one connection in the instance field logger and reuses it across
 * calls. It reports the outcome both through its return value and through ErrorCode on the
 * caller's error object. A failing statement is also appended to a log file beside the executable.
 * The settings-file path is built by GetConfigFilePath and read by CheckConfigFileExits, which
 * returns an empty string when the file is absent or cannot be read.
 */
using GSTEntity;
using GSTUtility;
using MySql.Data.MySqlClient;
using Oracle.ManagedDataAccess.Client;
using System;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.Windows.Forms;
using BrasatiaException;

namespace GSTDALC
{
    public partial class GST_StagingErrorList_DALC:BaseDALC
    {
        #region Functions
        /// <summary>
        /// Runs strSegQuery as a text non-query and returns false only when an exception is caught;
        /// every other path, including an empty connection string, returns true.
        /// </summary>
        private bool ExecuteCommand(string strSegQuery, ref BrasatiaException.BrasatiaException webex)
        {
            bool blnSaved = true;
            // The caller's error object is stored on the instance before the connection-string
            // check, so this happens even when nothing is run.
            this.webex = webex;
            // With an empty connection string nothing runs, ErrorCode is left untouched and the
            // method returns true.
            if (connectionString.Length > 0)
            {
                try
                {
                    // A provider name other than MYSQL, one holding SQLSERVER (as the caller's
                    // commit tests it) or ORACLE (case-insensitive) also runs nothing and returns
                    // true without setting ErrorCode.
                    if (Convert.ToString(providerName).ToUpper() == "MYSQL")
                    {
                        // The connection is created once and kept in logger, so later calls reuse
                        // it and whatever transaction it holds.
                        if (logger == null)
                        {
                            logger = new MySqlConnection(connectionString);
                        }
                        // A transaction is begun only when the connection is being opened. Later
                        // calls on an already open connection therefore join that same
                        // transaction, and nothing in this method commits it.
                        if (logger.State == ConnectionState.Closed)
                        {
                            logger.Open();
                            mySqlTransaction = logger.BeginTransaction();
                        }
                        MySqlCommand cmdinsert = new MySqlCommand();
                        cmdinsert.Connection = logger;
                        cmdinsert.CommandType = CommandType.Text;
                        cmdinsert.CommandText = strSegQuery;
                        cmdinsert.Transaction = mySqlTransaction;
                        // The affected-row count is not checked, so a statement that touches zero
                        // rows still counts as success.
                        int intRowsAffected = cmdinsert.ExecuteNonQuery();
                        blnSaved = true;
                        webex.ErrorCode = "Success";
                    }
                    else if (Convert.ToString(providerName).ToUpper().Contains(AppStringConstants.SQLSERVER_DATABASE))
                    {
                        if (logger == null)
                        {
                            logger = new SqlConnection(connectionString);
                        }
                        if (logger.State == ConnectionState.Closed)
                        {
                            logger.Open();
                            sqlTransaction = logger.BeginTransaction();
                        }
                        SqlCommand cmdMMS = new SqlCommand();
                        cmdMMS.Connection = logger;
                        cmdMMS.CommandType = CommandType.Text;
                        cmdMMS.CommandText = strSegQuery;
                        cmdMMS.Transaction = sqlTransaction;
                        int intRowsAffected = cmdMMS.ExecuteNonQuery();
                        blnSaved = true;
                        webex.ErrorCode = "Success";
                    }
                    else if (Convert.ToString(providerName).ToUpper() == "ORACLE")
                    {
                        if (logger == null)
                        {
                            logger = new OracleConnection(connectionString);
                        }
                        // The Oracle branch opens the connection without beginning a transaction
                        // and attaches whatever oracleTransaction the instance currently holds.
                        if (logger.State == ConnectionState.Closed)
                        {
                            logger.Open();
                        }
                        OracleCommand cmdORA = new OracleCommand();
                        cmdORA.Connection = logger;
                        cmdORA.CommandType = CommandType.Text;
                        cmdORA.CommandText = strSegQuery;
                        cmdORA.Transaction = oracleTransaction;
                        int intRowsAffected = cmdORA.ExecuteNonQuery();
                        blnSaved = true;
                        webex.ErrorCode = "Success";
                    }
                }
                catch (Exception ex)
                {
                    blnSaved = false;
                    webex.ErrorCode = "Failure";
                    webex.ErrorMessage = ex.Message;
                    // The log line is the query, the provider, a line break, then the error text.
                    // The database name is appended before the final newline, e.g. "DELETE ... |
                    // Provider: SQLSERVER | " then "Error: timeout" followed by the database name.
                    string strErrorLog = string.Concat(strSegQuery, " | Provider: ", providerName, " | ", Environment.NewLine, "Error: ", ex.Message);
                    // The null-conditional on logger covers a failure that occurs before any
                    // connection exists. AppendAllText creates the log file if it is missing, and
                    // an exception thrown here leaves the method instead of being caught.
                    File.AppendAllText(Application.StartupPath + "\\StagingErrorLog.txt", strErrorLog + logger?.Database + Environment.NewLine);
                }
            }

            return blnSaved;
        }
        #endregion

        /// <summary>
        /// Joins the database folder with the settings file name and returns that path only if the
        /// file exists, otherwise an empty string.
        /// </summary>
        private string GetConfigFilePath()
        {
            string directoryPath = FileSettingsHelper.Instance.GetDBPath() + FileSettingsHelper.NAMINGGSTSETTINGS;
            if (File.Exists(directoryPath))
            {
                return directoryPath;
            }
            return string.Empty;
        }

        public string CheckConfigFileExits(ref BrasatiaException.BrasatiaException webexception)
        {
            string returnmessage = string.Empty;
            try
            {
                string directoryPath = GetConfigFilePath();
                // File.Exists returns false for the empty string, so a missing settings file
                // yields an empty result.
                if (File.Exists(directoryPath))
                {
                    returnmessage = File.ReadAllText(directoryPath);
                }
            }
            catch { }
            // Any read error is swallowed by the empty catch, so callers cannot tell a failed read
            // from a missing or empty file.
            return returnmessage;
        }
       
    }
}
