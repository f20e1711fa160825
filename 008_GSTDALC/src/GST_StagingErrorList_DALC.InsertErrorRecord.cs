/*
 * Runs one SQL text against MySQL, SQL Server or Oracle, chosen by the providerName field, through
 * a shared connection held in the logger field. The connection is created on first use and, when
 * found closed, opened along with a new transaction kept in a provider-specific field, so later
 * calls reuse both. The outcome is reported by the returned bool and by status codes written into
 * the shared webex object. Failures are also appended to a text file in the application directory.
 */
using System;
using System.Data;
using MySql.Data.MySqlClient;
using System.Data.SqlClient;
using Oracle.ManagedDataAccess.Client;
using System.IO;
using WebtelException;

namespace GSTDALC
{
    public partial class GST_StagingErrorList_DALC : BaseDALC
    {
        /// <summary>
        /// Executes the given script on the configured database inside the open transaction.
        /// </summary>
        /// <returns>true or false.</returns>
        /// <param name="s">Script to execute.</param>
        /// <param name="webException">WebtelException.</param>
        bool TryInsertErrorRecord(string s, ref WebtelException.WebtelException webException)
        {
            bool flag = false;
            // The caller's exception object is kept in the webex field so that ErrorInException
            // and SetWebErrEx, including on the catch path, write into it.
            webex = webException;
            // With an empty connection string nothing runs and false is returned.
            if (connectionString.Length > 0)
            {
                try
                {
                    // Provider names are compared after ToUpper, so case does not matter; an
                    // unrecognized name matches no branch, leaving flag false with no status code
                    // set.
                    if (Convert.ToString(providerName).ToUpper() == "MYSQL")
                    {
                        if (logger == null)
                        {
                            logger = new MySqlConnection(connectionString);
                        }
                        // A transaction is begun only on the call that opens the connection; while
                        // it stays open, later calls keep using the transaction stored in
                        // mySqlTransaction.
                        if ((ConnectionState)logger.State == ConnectionState.Closed)
                        {
                            logger.Open();
                            mySqlTransaction = (MySqlTransaction)logger.BeginTransaction();
                        }

                        MySqlCommand mySqlCommand = new MySqlCommand();
                        mySqlCommand.Connection = (MySqlConnection)logger;
                        mySqlCommand.CommandType = CommandType.Text;
                        mySqlCommand.CommandText = s;
                        mySqlCommand.Transaction = mySqlTransaction;
                        int num = mySqlCommand.ExecuteNonQuery();
                        // Success here does not depend on the affected-row count, so a statement
                        // touching zero rows still returns true.
                        flag = true;
                        ErrorInException(webex, "1100");
                    }
                    else if (Convert.ToString(providerName).ToUpper() == "MSSQLSERVER")
                    {
                        if (logger == null)
                        {
                            logger = new SqlConnection(connectionString);
                        }
                        if ((ConnectionState)logger.State == ConnectionState.Closed)
                        {
                            logger.Open();
                            sqlTransaction = (SqlTransaction)logger.BeginTransaction();
                        }

                        SqlCommand sqlCommand = new SqlCommand();
                        sqlCommand.Connection = (SqlConnection)logger;
                        sqlCommand.CommandType = CommandType.Text;
                        sqlCommand.CommandText = s;
                        sqlCommand.Transaction = sqlTransaction;
                        int num = sqlCommand.ExecuteNonQuery();
                        flag = true;
                        ErrorInException(webex, "1100");
                    }
                    else if (Convert.ToString(providerName).ToUpper() == "ORACLE")
                    {
                        if (logger == null)
                        {
                            logger = new OracleConnection(connectionString);
                        }
                        if ((ConnectionState)logger.State == ConnectionState.Closed)
                        {
                            logger.Open();
                            oracleTransaction = (OracleTransaction)logger.BeginTransaction();
                        }

                        OracleCommand cmd = new OracleCommand();
                        cmd.Connection = (OracleConnection)logger;
                        cmd.CommandType = CommandType.Text;
                        cmd.CommandText = s;
                        cmd.Transaction = oracleTransaction;
                        // Unlike the MySQL and SQL Server branches, Oracle counts as success only
                        // when at least one row was affected; zero rows returns false with no
                        // status code set.
                        if (cmd.ExecuteNonQuery() > 0)
                        {
                            flag = true;
                            ErrorInException(webex, "1100");
                        }
                    }
                }
                catch (Exception ex)
                {
                    flag = false;
                    // Any exception from opening, beginning the transaction or executing yields
                    // false, with code "1009" and the exception text recorded in webex.
                    ErrorInException(webex, "1009");
                    SetWebErrEx(webex, ex.ToString());
                    // Appends the script, provider name, exception text and, when a connection
                    // exists, its database name to ErrorlistDtls.txt in the application base
                    // directory.
                    File.AppendAllText(AppDomain.CurrentDomain.BaseDirectory + "ErrorlistDtls.txt", string.Concat(new string[] { s, "File Name", providerName, "Destination :", Environment.NewLine, "reqDetails", ex.ToString() }) + (logger != null ? logger.Database : string.Empty) + Environment.NewLine);
                }
            }

            return flag;
        }
    }

}
