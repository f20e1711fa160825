using System;
using System.Data;
using System.Data.OleDb;
using System.Windows.Forms;
using MySql.Data.MySqlClient;

namespace GSTDALC
{
    /// <summary>
    /// The session the connection helpers (GSTDALC.cs) read: the MySQL server settings, which come
    /// from DataConfig.xml through GSTApplicatationClass, the connection open/close calls, and the
    /// text an exception is logged with.
    /// </summary>
    public static class Webtel_Session
    {
        /// <summary>The client's local settings file that clsOledbDatabaseUtil.BuildConnectionString reads.</summary>
        public static string ClientLocalconfg = Application.StartupPath + "\\ClientLocalconfg.xml";

        public static string GetDatabaseServer()
        {
            return GSTApplicatationClass.mysqldbservername;
        }

        /// <summary>The port from the settings; blank settings leave the MySQL default, 3306.</summary>
        public static string GetDatabasePort()
        {
            string port = GSTApplicatationClass.MySqlDbPort2;
            return string.IsNullOrEmpty(port) || port.Trim().Length == 0 ? "3306" : port.Trim();
        }

        public static string GetDatabaseUser()
        {
            return GSTApplicatationClass.mysqldbuserid;
        }

        public static string GetDatabasePassword()
        {
            return GSTApplicatationClass.MySqlDbPassword2;
        }

        public static string HandleException(Exception e)
        {
            return e == null ? string.Empty : e.GetType().FullName + ": " + e.Message;
        }

        /// <summary>Opens and closes the connections the helpers make.</summary>
        public static class clsConnectionOpen
        {
            public static void OpenMySqlConnection(MySqlConnection con)
            {
                if (con.State != ConnectionState.Open)
                    con.Open();
            }

            public static void OpenOleDbConnection(OleDbConnection con)
            {
                if (con.State != ConnectionState.Open)
                    con.Open();
            }

            public static void ConnectionClose(IDbConnection con)
            {
                if (con != null && con.State != ConnectionState.Closed)
                    con.Close();
            }
        }
    }
}
