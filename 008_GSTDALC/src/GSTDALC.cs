/*
 * Wraps MySQL and OLE DB access behind two helper classes that share one pattern. A static call
 * first test-opens a connection string and registers it under a database name in a static table.
 * An instance built with that name looks the string up, opens its own connection, can begin,
 * commit or roll back one transaction, and binds each caller-supplied command to that connection
 * and, while a transaction is active, to that transaction. Registration must come before
 * construction, and opening before any transaction or query, or the methods return false, -9, null
 * or an empty DataSet. Most methods catch errors and report them only through these return values.
 */
using System;
using System.Collections.Generic;
using System.Xml;
using System.Collections;
using System.Data;
using System.Data.OleDb;
using GSTUtility;
using GSTUtil;
using GSTEntity;
using WebtelException;
using reg;
using ICSharpCode.SharpZipLib;
using Ionic.Zip;
using System.ServiceProcess;
using MySql.Data.MySqlClient;
using System.IO;
using Oracle.ManagedDataAccess.Client;
using System.Windows.Forms;
using WebtelLog;
namespace GSTDALC
{
    [Serializable]
    public partial class clsMySQLDatabaseUtil
    {
        /// <summary>
        /// Created by Open and disposed by Close; every command method assigns it to the caller's
        /// command, so commands need no connection of their own.
        /// </summary>
        MySqlConnection CurrentCon;
        /// <summary>
        /// Set only when BeginTransaction succeeds; Commit and RollBack clear the Transaction flag
        /// but leave this reference in place.
        /// </summary>
        MySqlTransaction TR;
        /// <summary>
        /// Filled by the constructor from the static table; it stays empty when the name was never
        /// registered, and Open then returns false without trying.
        /// </summary>
        String localcon = "";
        /// <summary>
        /// Used by ExecuteNonQuery, ExecuteDeleteQuery, ExecuteScalar and the list and dictionary
        /// GetDataSet overloads; the other command methods set a fixed 300 instead, so
        /// CommandTimeOut has no effect on them.
        /// </summary>
        private int TimeOut = 9999;
        private bool Transaction = false;//to determine current trasaction state;
        private bool ConnectionExist = false;
        /// <summary>
        /// Set only by Open and Close; every method guarded by ConOpened reads this flag.
        /// </summary>
        private bool IsOpen = false;

        #region Common Function for Constructor and this class
        /// <summary>
        /// Opens nothing; it only copies the registered string for DatabaseName, so
        /// CreateMySQLConnection must have succeeded for that name beforehand or IsConnectionExist
        /// stays false.
        /// </summary>
        public clsMySQLDatabaseUtil(String DatabaseName)
        {
            try
            {
                localcon = GetConnectionString(DatabaseName);
                // GetConnectionString returns an empty string rather than null for an unknown
                // name, so the length test decides this case.
                if (localcon == null || localcon.Length < 1)
                {//if No connection exist
                    ConnectionExist = false;
                    return;
                }
                else
                    ConnectionExist = true;

            }
            catch (Exception e)
            {
                ConnectionExist = false;
                // The returned exception object is only held in a local, so construction completes
                // normally with ConnectionExist false.
                WebtelException.WebtelException we = ThrowWebtelException(Webtel_Session.HandleException(e));
            }
        }
        /// <summary>
        /// Static, so every instance in the process reads the same registrations, and they remain
        /// for the process lifetime. Keys are database names and values are connection strings;
        /// Hashtable.Add throws on a duplicate key, which is why SetConnection checks
        /// IsConnectionCreated first.
        /// </summary>
        static Hashtable ConnectionStringCollection = new Hashtable();
        public bool IsConnectionExist { get { return (ConnectionExist); } }
        /// <summary>
        /// This method open MySql connection with Build connection string
        /// </summary>
        /// <returns>If initialisation properties set and Connection Opened successfully</returns>
        public bool Open()
        {
            bool Flag = false;
            // An unregistered name leaves localcon empty, so nothing is attempted and IsOpen
            // becomes false.
            if (localcon.Length > 0)
            {
                try
                {
                    #region openhere
                    // Each call makes a new connection object and replaces the CurrentCon
                    // reference held from any earlier call.
                    CurrentCon = new MySqlConnection(localcon);
                    // Opening goes through the session helper rather than calling Open directly;
                    // if it throws, Flag stays false and the catch swallows the error.
                    Webtel_Session.clsConnectionOpen.OpenMySqlConnection(CurrentCon);
                    Flag = true;
                    #endregion

                }

                catch (Exception e)
                {
                    WebtelException.WebtelException we = ThrowWebtelException(Webtel_Session.HandleException(e));
                }

            }
            // IsOpen always takes the result of the latest attempt, so a failed call marks the
            // instance closed.
            IsOpen = Flag;
            return Flag;


        }

        /// <summary>
        /// True from a successful BeginTransaction until a successful Commit or RollBack, and false
        /// again after a failed BeginTransaction.
        /// </summary>
        public bool TransactionStarted
        {
            get
            {
                return Transaction;
            }

        }
        /// <summary>
        /// This method Begin Transaction on the open connection
        /// </summary>
        /// <returns>True if the transaction was started</returns>
        public bool BeginTransaction()
        {
            bool Flag = false;
            try
            {
                // A transaction needs the connection from a successful Open; otherwise nothing is
                // started and the result is false.
                if (this.ConOpened)
                {
                    TR = CurrentCon.BeginTransaction();
                    Flag = true;
                }
                else
                    Flag = false;
            }
            catch (Exception e)
            {
                WebtelException.WebtelException we = ThrowWebtelException(Webtel_Session.HandleException(e));
            }
            // The flag is overwritten with this call's result, so after a failed begin later
            // commands run without a transaction even though TR may still refer to an earlier one.
            Transaction = Flag;
            return Flag;

        }

        public bool ConOpened { get { return IsOpen; } }
        /// <summary>
        /// Returns true only when the connection is open, a transaction object exists and its
        /// commit succeeds; the Transaction flag is cleared only on that success path.
        /// </summary>
        public bool Commit()
        {
            bool Flag = false;
            try
            {
                if (this.ConOpened)
                {
                    // TR is never reset to null here, so this check only stops a commit when
                    // BeginTransaction has never succeeded on this instance.
                    if (TR != null)
                    {
                        try
                        {
                            TR.Commit();
                            // Clearing the flag makes later commands run outside any transaction.
                            Transaction = false;
                            Flag = true;
                        }
                        catch (Exception e)
                        {
                            WebtelException.WebtelException we = ThrowWebtelException(Webtel_Session.HandleException(e));

                        }

                    }
                }
                else
                    Flag = false;//Because connection is closed
            }
            catch (Exception e)
            {
                WebtelException.WebtelException we = ThrowWebtelException(Webtel_Session.HandleException(e));

            }
            return Flag;
        }
        /// <summary>
        /// Same path as Commit but calls Rollback; returns false when the connection is closed, no
        /// transaction was ever begun, or the rollback throws.
        /// </summary>
        public bool RollBack()
        {
            bool Flag = false;
            try
            {
                if (this.ConOpened)
                {
                    if (TR != null)
                    {
                        try
                        {
                            TR.Rollback();
                            // Cleared only after Rollback returns, so a failed rollback leaves
                            // TransactionStarted true.
                            Transaction = false;
                            Flag = true;
                        }
                        catch (Exception e)
                        {
                            WebtelException.WebtelException we = ThrowWebtelException(Webtel_Session.HandleException(e));

                        }

                    }
                }
                else
                    Flag = false;//Because connection is closed
            }
            catch (Exception e)
            {
                WebtelException.WebtelException we = ThrowWebtelException(Webtel_Session.HandleException(e));

            }
            return Flag;
        }
        /// <summary>
        /// Write-only; set it before calling the methods that read TimeOut, since the value is
        /// copied onto each command at execution time.
        /// </summary>
        public int CommandTimeOut
        {
            set { TimeOut = value; }
        }

        /// <summary>
        /// Returns false and does nothing unless ConOpened is true. On success IsOpen becomes
        /// false, so later guarded methods return empty results until Open is called again; the
        /// Transaction flag and TR are left as they were.
        /// </summary>
        public bool Close()
        {

            bool Flag = false;
            if (this.ConOpened)
            {
                try
                {
                    #region Close
                    CurrentCon.Close();
                    CurrentCon.Dispose();
                    Flag = true;
                    IsOpen = false;
                    CurrentCon.Close();
                    #endregion
                }
                catch (Exception e)
                {
                    WebtelException.WebtelException we = ThrowWebtelException(Webtel_Session.HandleException(e));
                }
            }
            return Flag;
        }
        /// <summary>
        /// Static registration step to call before constructing an instance for DatabaseName.
        /// Returns true also when the name is already registered, in which case the first stored
        /// string is kept and the new one is not tested.
        /// </summary>
        public static bool CreateMySQLConnection(string DatabaseName)
        {
            return SetConnection(GetMySqlConnectionString(DatabaseName), DatabaseName);
        }

        public static String GetMySqlConnectionString(String DatabaseName)
        {
            // Server, port, user and password are read from the session on each call. The pool keeps 25
            // to 5000 connections and recycles each after 300 seconds. Allow User Variables
            // appears twice with the same value.
            return "server=" + (Webtel_Session.GetDatabaseServer()) + ";port=" + (Webtel_Session.GetDatabasePort()) + ";user id=" + (Webtel_Session.GetDatabaseUser()) + ";password=" + (Webtel_Session.GetDatabasePassword()) + ";database=" + DatabaseName + "; pooling=true; Allow User Variables=true; Min Pool Size=25; Max Pool Size=5000; Connection Lifetime=300; Connection Reset=true;Allow User Variables=true";

        }
        #endregion



        #region Utility Function


        /// <summary>
        /// Scans all entries and compares trimmed keys with the trimmed name, so "db " finds an
        /// entry stored as "db", which a plain Hashtable key lookup would not. Returns an empty
        /// string when no key matches; a null name throws inside the try and also yields an empty
        /// string.
        /// </summary>
        private String GetConnectionString(String DatabaseName)
        {
            string ConnectionString = "";
            try
            {
                IDictionaryEnumerator enu = ConnectionStringCollection.GetEnumerator();

                while (enu.MoveNext())
                {
                    if (enu.Key.ToString().Trim().Equals(DatabaseName.Trim()))
                    {
                        ConnectionString = (String)enu.Value;
                        // Stops at the first match; Add prevents exact duplicate keys, but two
                        // keys differing only in surrounding spaces could both exist, and the
                        // earlier one found wins.
                        break;
                    }
                }
            }
            catch (Exception e)
            {
                WebtelException.WebtelException we = ThrowWebtelException(Webtel_Session.HandleException(e));
            }


            return ConnectionString;
        }
        /// <summary>
        /// Stores the string only after a test open and close succeed, so a string that cannot
        /// connect is never registered and the method returns false. An already registered name
        /// skips the test and returns true.
        /// </summary>
        private static bool SetConnection(String localstr, String DatabaseName)
        {
            bool Flag = false;
            try
            {
                // The check trims both sides, so a name that differs only in surrounding spaces
                // counts as already registered.
                if (!IsConnectionCreated(DatabaseName))
                {
                    MySqlConnection Con = new MySqlConnection(localstr);
                    Webtel_Session.clsConnectionOpen.OpenMySqlConnection(Con);
                    // The connection is closed directly and then again through the session helper
                    // before the string is added.
                    Con.Close();
                    Webtel_Session.clsConnectionOpen.ConnectionClose(Con);
                    //to add our connection in collection with databasename so that next time it do not create new connection until it destoyed
                    ConnectionStringCollection.Add(DatabaseName.ToString(), localstr);
                }
                Flag = true;
            }
            catch (Exception we)
            {
                WebtelException.WebtelException WE = ThrowWebtelException(Webtel_Session.HandleException(we));
                // Any error in the test open leaves the table unchanged.
                Flag = false;
            }
            return Flag;
        }
        /// <summary>
        /// Same trimmed comparison as GetConnectionString; a null name throws here, and
        /// SetConnection's catch turns that into false.
        /// </summary>
        private static bool IsConnectionCreated(String DatabaseName)
        {
            IDictionaryEnumerator enu = ConnectionStringCollection.GetEnumerator();

            while (enu.MoveNext())
            {

                if (enu.Key.ToString().Trim().Equals(DatabaseName.Trim()))
                    return true;
            }
            return false;
        }
        #endregion

        #region Database Operation
        /// <summary>
        /// Execute Select Stored Procedure and Insert result into DataSet
        /// </summary>
        /// <param name="Command"></param>
        /// <returns>Dataset with data</returns>
        public DataSet GetDataSet(MySqlCommand Command, WebtelException.WebtelException Webex = null)
        {
            // An empty DataSet is returned both when the connection is closed and when the fill
            // fails; a caller that passes its own exception object learns of a failed fill from it.
            DataSet DS = new DataSet();
            // A local object is created when none is passed so the catch block can always write to
            // Webex; in that case the caller learns nothing of the failure.
            if (Webex == null)
                Webex = new WebtelException.WebtelException();
            if (ConOpened)
            {
                try
                {
                    // Fixed at 300 regardless of CommandTimeOut.
                    Command.CommandTimeout = 300;
                    Command.Connection = CurrentCon;
                    // Attaching TR only while the flag is set keeps the read in the same
                    // transaction as writes made through this instance.
                    if (Transaction)
                        Command.Transaction = TR;
                    MySqlDataAdapter adp = new MySqlDataAdapter(Command);
                    // The connection is already open, so Fill leaves it open; each result set
                    // becomes a table named Table, Table1 and so on, following the DataAdapter
                    // default.
                    int i = adp.Fill(DS);
                }
                catch (Exception se)
                {
                    WebtelException.WebtelException WE = ThrowWebtelException(Webtel_Session.HandleException(se));
                    // The caller's exception object gets the detail text, while the object from
                    // ThrowWebtelException is discarded.
                    Webex.AddDetailException(Webtel_Session.HandleException(se));
                    Webex.Message = "Exception when executing dalc";
                }
            }

            return DS;
        }


        /// <summary>
        /// Execute Select Stored Procedure and Insert result into DataSet AS TABLE wise
        /// </summary>
        /// <param name="Command"></param>
        /// <returns>Dataset with data</returns>
        public DataSet GetDataSet(MySqlCommand Command, List<string> Querylist, List<string> QueryTableName)
        {
            DataSet DS = new DataSet();
            if (ConOpened)
            {
                try
                {
                    MySqlDataAdapter adp = null;
                    // Uses TimeOut, unlike the single-command overload, which fixes 300.
                    Command.CommandTimeout = TimeOut;
                    Command.Connection = CurrentCon;
                    if (Transaction)
                        Command.Transaction = TR;
                    adp = new MySqlDataAdapter(Command);
                    // A name list shorter than the query list throws at the first missing index;
                    // the catch then returns the DataSet with the tables already filled. With more
                    // than 32768 queries the short counter wraps negative, indexing throws, and
                    // the same catch ends the loop.
                    for (short Count = 0; Count <= Querylist.Count - 1; Count++)
                    {
                        adp.SelectCommand.CommandText = Querylist[Count];
                        // Fill adds the named table when it is absent and appends to it when an
                        // earlier query used the same name.
                        int i = adp.Fill(DS, QueryTableName[Count]);
                    }
                }
                catch (Exception se)
                {
                    WebtelException.WebtelException WE = ThrowWebtelException(Webtel_Session.HandleException(se));

                }
            }

            return DS;
        }
        /// <summary>
        /// Execute Select Stored Procedure and Insert result into DataSet AS TABLE wise
        /// </summary>
        /// <param name="Command"></param>
        /// <returns>Dataset with data</returns>
        public DataSet GetDataSet(MySqlCommand Command, Dictionary<string, string> lstQuery, WebtelException.WebtelException Webex = null)
        {
            DataSet DS = new DataSet();
            if (Webex == null)
                Webex = new WebtelException.WebtelException();
            if (ConOpened)
            {
                try
                {
                    MySqlDataAdapter adp = null;
                    Command.CommandTimeout = TimeOut;
                    Command.Connection = CurrentCon;
                    if (Transaction)
                        Command.Transaction = TR;
                    adp = new MySqlDataAdapter(Command);
                    foreach (string TabelName in lstQuery.Keys)
                    {
                        adp.SelectCommand.CommandText = lstQuery[TabelName];
                        int i = adp.Fill(DS, TabelName);

                    }
                    // Reached only when every query filled without error, so this message tells
                    // the caller that the whole batch ran.
                    Webex.Message = "DALC Executed";

                }
                catch (Exception se)
                {
                    WebtelException.WebtelException WE = ThrowWebtelException(Webtel_Session.HandleException(se));
                    Webex.AddDetailException(Webtel_Session.HandleException(se));
                    // The caller's object receives the detail and the failure message only when it
                    // was passed in; with the default local one the failure is visible only
                    // through missing tables.
                    Webex.Message = "Exception when executing dalc";
                }
            }

            return DS;
        }

        /// <summary>
        /// Execute Insert/Update/Delete Stored Procedure
        /// </summary>
        /// <param name="Command"></param>
        /// <returns>Number of rows affected, or -9 if the operation failed</returns>
        public int ExecuteNonQuery(MySqlCommand Command)
        {
            int Flag = -9;
            try
            {
                Command.CommandTimeout = TimeOut;
                Command.Connection = CurrentCon;
                if (Transaction)
                {
                    Command.Transaction = TR;
                }

                // The affected-row count replaces -9 only when the call returns without an
                // exception.
                Flag = Command.ExecuteNonQuery();

            }
            catch (Exception se)
            {
                WebtelException.WebtelException WE = ThrowWebtelException(Webtel_Session.HandleException(se));
                // A second exception object receives the same detail; neither this one nor WE
                // reaches the caller.
                WebtelException.WebtelException we = new WebtelException.WebtelException();
                we.AddDetailException(Webtel_Session.HandleException(se));
                we.Message = "Exception when executing dalc";

            }
            return Flag;
        }
        /// <summary>
        /// Execute Insert/Update/Delete Stored Procedure For Gstin Updation
        /// </summary>
        /// <param name="Command"></param>
        /// <returns>Number of rows affected, or -9 if the operation failed</returns>
        public int ExecuteNonQueryUpdateDatabase(MySqlCommand Command)
        {
            int Flag = -9;
            try
            {
                Command.CommandTimeout = 300;
                Command.Connection = CurrentCon;
                // Binding TR keeps the update inside the instance's transaction, so Commit or
                // RollBack decides whether it persists.
                if (Transaction) { Command.Transaction = TR; }

                Flag = Command.ExecuteNonQuery();

            }
            catch (Exception se)
            {
                WebtelException.WebtelException WE = ThrowWebtelException(Webtel_Session.HandleException(se));
                WebtelException.WebtelException we = new WebtelException.WebtelException();
                we.AddDetailException(Webtel_Session.HandleException(se));
                we.Message = "Exception when executing dalc";
            }
            return Flag;
        }

        /// <summary>
        /// Execute Delete Stored Procedure
        /// </summary>
        /// <param name="Command"></param>
        /// <returns>Number of rows affected, or -9 if the operation failed</returns>
        public int ExecuteDeleteQuery(MySqlCommand Command)
        {
            // Failure returns -9, as in ExecuteNonQuery, so it stays apart from deleting nothing.
            int Flag = 0;
            try
            {
                Command.CommandTimeout = TimeOut;
                Command.Connection = CurrentCon;
                if (Transaction)
                    Command.Transaction = TR;
                // A successful delete that matches nothing returns 0.
                Flag = Command.ExecuteNonQuery();
            }
            catch (Exception se)
            {
                // Set in the catch because Flag starts at 0; without this line a failure would
                // look like a delete of zero rows.
                Flag = -9;
                WebtelException.WebtelException we = new WebtelException.WebtelException();
                we.AddDetailException(Webtel_Session.HandleException(se));
                we.Message = "Exception when executing dalc";

            }
            return Flag;
        }
        /// <summary>
        /// Returns the first column of the first row. Per ADO.NET, an empty result set gives null,
        /// the same value as a failure here, while a SQL NULL cell gives DBNull.Value.
        /// </summary>
        public object ExecuteScalar(MySqlCommand Command)
        {
            object Flag = null;
            try
            {
                // The command inherits TimeOut, so CommandTimeOut applies here.
                Command.CommandTimeout = TimeOut;
                Command.Connection = CurrentCon;
                if (Transaction)
                    Command.Transaction = TR;
                Flag = Command.ExecuteScalar();

            }
            catch (Exception se)
            {
                WebtelException.WebtelException WE = ThrowWebtelException(Webtel_Session.HandleException(se));
            }
            return Flag;
        }
        /// <summary>
        /// Execute Stored Procedure and sets the Input and Output Parameter values
        /// </summary>
        /// <param name="Command"></param>
        /// <param name="ProcedureName"></param>
        /// <param name="_ParameterList"></param>
        /// <returns></returns>
        public DataSet ExecuteProcedure(MySqlCommand Command, String ProcedureName, List<MySqlParameter> _ParameterList)
        {
            DataSet DS = new DataSet();
            if (ConOpened)
            {
                try
                {
                    Command.CommandTimeout = 300;
                    Command.Connection = CurrentCon;
                    // CommandType and CommandText on the caller's command are overwritten, so any
                    // earlier text on it is lost.
                    Command.CommandType = CommandType.StoredProcedure;
                    Command.CommandText = ProcedureName;
                    foreach (MySqlParameter parameter in _ParameterList)
                    {
                        // Parameters are appended to the collection, not replaced, so reusing a
                        // command that already holds parameters sends both sets.
                        MySqlParameter prams = Command.Parameters.Add(parameter);
                    }
                    if (Transaction)
                        Command.Transaction = TR;
                    MySqlDataAdapter adp = new MySqlDataAdapter(Command);
                    // Fill runs the procedure, so any data changes it makes happen here, inside TR
                    // when a transaction is active.
                    int i = adp.Fill(DS);
                }
                catch (Exception se)
                {
                    WebtelException.WebtelException WE = ThrowWebtelException(Webtel_Session.HandleException(se));

                }

            }
            return DS;
        }
        /// <summary>
        /// Builds and returns a new exception object carrying the handler's text and a fixed
        /// message; it throws nothing. Every caller in this class keeps the result only in a local,
        /// so execution continues to that method's default return value.
        /// </summary>
        private static WebtelException.WebtelException ThrowWebtelException(String s)
        {
            WebtelException.WebtelException we = new WebtelException.WebtelException();
            we.AddDetailException(s);
            we.Message = "Exception when executing dalc";
            return we;
        }
        //This method should be call for insert operation
        public bool ExecuteProcedureinsert(MySqlCommand Command, String ProcedureName, List<MySqlParameter> _ParameterList)
        {
            bool Flag = false;
            if (ConOpened)
            {
                try
                {
                    Command.CommandTimeout = 300;
                    Command.Connection = CurrentCon;
                    Command.CommandType = CommandType.StoredProcedure;
                    Command.CommandText = ProcedureName;
                    foreach (MySqlParameter parameter in _ParameterList)
                    {
                        MySqlParameter prams = Command.Parameters.Add(parameter);
                    }
                    if (Transaction)
                        Command.Transaction = TR;
                    // The int row count from ExecuteNonQuery is widened to long; only a value
                    // above zero counts as success.
                    long ReturnValue = Command.ExecuteNonQuery();
                    if (ReturnValue > 0)
                    {
                        Flag = true;
                    }

                }
                catch (Exception se)
                {
                    WebtelException.WebtelException WE = ThrowWebtelException(Webtel_Session.HandleException(se));
                }
            }
            return Flag;
        }


        #endregion
    }


    /// <summary>
    /// Same lifecycle as the MySQL helper: register by database name, construct, open, optionally
    /// run a transaction, execute, close. Connection settings come either from a local XML file or
    /// from explicit arguments, and its static table is separate from the MySQL one, so a name
    /// registered in one class is unknown to the other.
    /// </summary>
    [Serializable]
    internal sealed class clsOledbDatabaseUtil : MarshalByRefObject
    {
        /// <summary>
        /// Created by OpenConnection and disposed by CloseConnection; every command method assigns
        /// it to the caller's command.
        /// </summary>
        OleDbConnection CurrentCon;
        /// <summary>
        /// Set only by a successful BeginTransaction and never cleared afterwards; only the
        /// Transaction flag decides whether commands get it.
        /// </summary>
        OleDbTransaction TR;
        String localcon = "";
        /// <summary>
        /// Read by ExecuteNonQuery and ExecuteScalar only; both GetDataSet methods fix 300 instead.
        /// </summary>
        private int TimeOut = 9999;
        private bool Transaction = false;//to determine current trasaction state;
        private bool ConnectionExist = false;
        private bool IsOpen = false;

        #region Common Function for Constructor and this class
        /// <summary>
        /// Opens nothing; it needs CreateOleDbConnection or BuildAndRegisterConnection to have
        /// registered DatabaseName first, or IsConnectionExist stays false and OpenConnection
        /// returns false.
        /// </summary>
        public clsOledbDatabaseUtil(String DatabaseName)
        {
            try
            {
                localcon = GetConnectionString(DatabaseName);
                if (localcon == null || localcon.Length < 1)
                {//if No connection exist
                    ConnectionExist = false;
                    return;
                }
                else
                    ConnectionExist = true;

            }
            catch (Exception e)
            {
                ConnectionExist = false;
                // ConnectionThrowWebtelException raises nothing, so construction completes with
                // ConnectionExist false.
                ConnectionThrowWebtelException(Webtel_Session.HandleException(e));
            }
        }
        /// <summary>
        /// Static, so each value is shared by every instance and by every call in the process;
        /// BuildConnectionString overwrites the server name, password and user ID each time it
        /// reads the file.
        /// </summary>
        static string svrname = "";
        static string pwd = "";
        static string usrid = "";
        static int AuthenticType = 0;
        static int SqType = 1;
        static int db = 1;
        static String myDB = "";
        static Hashtable ConnectionStringCollection = new Hashtable();
        #region public pro

        public static string DatabasePath
        {
            get
            {
                return myDB;
            }
            set
            {
                myDB = value;
            }
        }

        public static int dDatabase
        {
            get
            {
                return db;
            }
            set
            {
                db = value;
            }
        }

        public static int SQLType
        {
            get
            {
                return SqType;
            }
            set
            {
                SqType = value;
            }
        }

        /// <summary>
        /// Setting this, Password or UserID stores a value only; BuildConnectionString replaces
        /// these from the file instead of reading them.
        /// </summary>
        public static string DatabaseServerName
        {
            get
            {
                return svrname;
            }
            set
            {
                svrname = value;
            }
        }

        public static string Password
        {
            get
            {
                return pwd;
            }
            set
            {
                pwd = value;
            }
        }

        public static string UserID
        {
            get
            {
                return usrid;
            }
            set
            {
                usrid = value;
            }
        }

        public static int AuthenticationType
        {
            get
            {
                return AuthenticType;
            }
            set
            {
                AuthenticType = value;
            }
        }
        #endregion
        /// <summary>
        /// Build Connection String from the local configuration file
        /// </summary>
        /// <param name="Database">The data Source for the connection</param>
        /// <returns>Built Connection String </returns>
        public static string BuildConnectionString(String Database)
        {
            string localcon = "";
            if (File.Exists(Webtel_Session.ClientLocalconfg.Trim()))
            {
                XmlDocument xmldoc = new XmlDocument();
                // Load has no surrounding catch, so a malformed file throws straight to the
                // caller.
                xmldoc.Load(Webtel_Session.ClientLocalconfg.Trim());
                // Only the first element of each tag is used; a missing tag makes the indexer
                // return null, and reading InnerText on it throws to the caller.
                svrname = xmldoc.GetElementsByTagName("SERVERNAME")[0].InnerText;
                // The Database argument is overwritten by the file's DATABASE value, so the string
                // targets the file's catalog while CreateOleDbConnection still registers it under
                // the name it was given.
                Database = xmldoc.GetElementsByTagName("DATABASE")[0].InnerText;
                usrid = xmldoc.GetElementsByTagName("USERID")[0].InnerText;
                pwd = xmldoc.GetElementsByTagName("PASSWORD")[0].InnerText;
                // The same Provider keyword as BuildAndRegisterConnection is added here.
                localcon = "Provider=SQLOLEDB.1;Data Source=" + svrname + "; Initial Catalog=" + Database + ";User ID=" + usrid + ";Password=" + pwd;
            }
            return localcon;
        }
        public bool IsConnectionExist { get { return (ConnectionExist); } }
        /// <summary>
        /// States if transaction is going currently
        /// </summary>
        public bool TransactionStarted
        {
            get
            {
                return Transaction;
            }
        }
        public bool ConOpened { get { return IsOpen; } }
        /// <summary>
        /// This method Set QuryTime Out that is time with during Query wiLL execute
        /// </summary>
        public int CommandTimeOut
        {
            set { TimeOut = value; }
        }
        /// <summary>
        /// This method open OleDB connection with Build connection string
        /// </summary>
        /// <returns>If initialisation properties set and Connection Opened successfully</returns>
        public bool OpenConnection()
        {
            bool Flag = false;
            if (localcon.Length > 0)
            {
                try
                {
                    #region openhere
                    CurrentCon = new OleDbConnection(localcon);
                    // Opening goes through the session helper; if it throws, the error is
                    // swallowed and Flag stays false.
                    Webtel_Session.clsConnectionOpen.OpenOleDbConnection(CurrentCon);
                    Flag = true;
                    #endregion

                }

                catch (Exception e)
                {
                    ConnectionThrowWebtelException(Webtel_Session.HandleException(e));
                }

            }
            IsOpen = Flag;
            return Flag;


        }
        /// <summary>
        /// This method Begin Transaction on the open connection
        /// </summary>
        /// <returns>True if the transaction was started</returns>
        public bool BeginTransaction()
        {
            bool Flag = false;
            try
            {
                if (this.ConOpened)
                {
                    {
                        TR = CurrentCon.BeginTransaction();
                        Flag = true;

                    }
                }
                else
                    Flag = false;
            }
            catch (Exception e)
            {
                ConnectionThrowWebtelException(Webtel_Session.HandleException(e));

            }
            // Command methods attach TR only when this flag is true.
            Transaction = Flag;
            return Flag;

        }
        /// <summary>
        /// This method commit the Transaction if any tranaction going on
        /// </summary>
        /// <returns>
        /// If no Transaction going on returns false otherwise commit the transaction and returns true and
        /// set Transaction to false<br></br>If eixt any problem during commit returns false
        ///</returns>
        public bool CommitTransaction()
        {
            bool Flag = false;
            try
            {
                if (this.ConOpened)
                {
                    // TR keeps its last value after commit, so this check only stops a commit when
                    // BeginTransaction has never succeeded on this instance.
                    if (TR != null)
                    {
                        try
                        {
                            TR.Commit();
                            // Cleared only after Commit returns, so a failed commit leaves
                            // TransactionStarted true.
                            Transaction = false;
                            Flag = true;
                        }
                        catch (Exception e)
                        {
                            ConnectionThrowWebtelException(Webtel_Session.HandleException(e));
                        }

                    }
                }
                else
                    Flag = false;//Because connection is closed
            }
            catch (Exception e)
            {
                ConnectionThrowWebtelException(Webtel_Session.HandleException(e));

            }
            return Flag;
        }
        /// <summary>
        /// This method Rollback the Transaction if any tranaction going on and return true
        /// </summary>
        /// <returns>
        /// If no Transaction going on returns false otherwise Rollback the transaction and returns true and
        /// set Transaction to false<br></br>If eixt any problem during rollback returns false
        ///</returns>
        public bool RollbackTransaction()
        {
            bool Flag = false;
            try
            {
                if (this.ConOpened)
                {
                    // Same guard as CommitTransaction; a rollback is attempted only after some
                    // BeginTransaction succeeded on this instance.
                    if (TR != null)
                    {
                        try
                        {
                            TR.Rollback();
                            // Cleared only after Rollback returns, so a failed rollback leaves
                            // TransactionStarted true.
                            Transaction = false;
                            Flag = true;
                        }
                        catch (Exception e)
                        {
                            ConnectionThrowWebtelException(Webtel_Session.HandleException(e));
                        }

                    }
                }
                else
                    Flag = false;//Because connection is closed
            }
            catch (Exception e)
            {
                ConnectionThrowWebtelException(Webtel_Session.HandleException(e));

            }
            return Flag;
        }



        /// <summary>
        /// Same logic as the MySQL Close: it returns false unless ConOpened is true, and on success
        /// IsOpen becomes false, so guarded methods return empty results until OpenConnection runs
        /// again.
        /// </summary>
        public bool CloseConnection()
        {

            bool Flag = false;
            if (this.ConOpened)
            {
                try
                {
                    #region Close
                    CurrentCon.Close();
                    CurrentCon.Dispose();
                    Flag = true;
                    IsOpen = false;
                    CurrentCon.Close();
                    #endregion
                }
                catch (Exception e)
                {
                    ConnectionThrowWebtelException(Webtel_Session.HandleException(e));
                }
            }
            return Flag;
        }
        /// <summary>
        /// Registers under DatabaseName the string built from the XML file; that string's catalog
        /// is the file's DATABASE value, not DatabaseName itself.
        /// </summary>
        public static bool CreateOleDbConnection(string DatabaseName)
        {
            String localcon = BuildConnectionString(DatabaseName);
            return SetConnection(localcon, DatabaseName);
        }
        /// <summary>
        /// Build connection string on the basis of paramerter and register it
        /// </summary>
        /// <param name="ServerName"></param>
        /// <param name="UserName"></param>
        /// <param name="Password"></param>
        /// <param name="DatabaseName"></param>
        /// <returns></returns>
        public static bool BuildAndRegisterConnection(String ServerName, String UserName, String Password, String DatabaseName)
        {
            String localConnection = "";
            // Uses the uid and pwd keywords where BuildConnectionString uses User ID and Password.
            localConnection = "Provider=SQLOLEDB.1;Data Source=" + ServerName + ";Initial Catalog=" + DatabaseName + ";uid=" + UserName + ";pwd=" + Password + ";";
            // This branch has no catch, so a failing test open or a null name throws to the caller
            // and leaves the table unchanged.
            if (IsConnectionCreated(DatabaseName))
            {
                OleDbConnection CurrentCon = new OleDbConnection(localConnection);
                Webtel_Session.clsConnectionOpen.OpenOleDbConnection(CurrentCon);
                Webtel_Session.clsConnectionOpen.ConnectionClose(CurrentCon);
                ConnectionStringCollection.Clear();
            }
            // After the clear the name is absent, so SetConnection tests the string again and then
            // adds it.
            return SetConnection(localConnection, DatabaseName);
        }
        /// <summary>
        /// Stores the string only after a test open and close through the session helper succeed;
        /// an already registered name returns true without testing the new string.
        /// </summary>
        private static bool SetConnection(String localstr, String DatabaseName)
        {
            bool Flag = false;
            try
            {
                // Comparison trims both sides, so a name differing only in surrounding spaces
                // counts as registered.
                if (!IsConnectionCreated(DatabaseName))
                {

                    OleDbConnection Con = new OleDbConnection(localstr);
                    Webtel_Session.clsConnectionOpen.OpenOleDbConnection(Con);
                    Webtel_Session.clsConnectionOpen.ConnectionClose(Con);
                    //to add our connection in collection with databasename so that next time it do not create new connection until it destoyed
                    ConnectionStringCollection.Add(DatabaseName.ToString(), localstr);
                }
                Flag = true;
            }
            catch (Exception we)
            {
                ConnectionThrowWebtelException(Webtel_Session.HandleException(we));
                // A failing string is never added, so a later constructor for this name finds
                // nothing.
                Flag = false;
            }
            return Flag;
        }
        /// <summary>
        /// Check weather ConnectionStrings Created or not
        /// </summary>
        /// <param name="DatabaseName"></param>
        /// <returns></returns>
        private static bool IsConnectionCreated(String DatabaseName)
        {
            IDictionaryEnumerator enu = ConnectionStringCollection.GetEnumerator();

            while (enu.MoveNext())
            {

                if (enu.Key.ToString().Trim().Equals(DatabaseName.Trim()))
                    return true;
            }
            return false;
        }

        /// <summary>
        /// Returns the string stored under the first key whose trimmed form equals the trimmed
        /// name, or an empty string when none matches or the lookup throws.
        /// </summary>
        private String GetConnectionString(String DatabaseName)
        {
            string ConnectionString = "";
            try
            {
                IDictionaryEnumerator enu = ConnectionStringCollection.GetEnumerator();

                while (enu.MoveNext())
                {
                    if (enu.Key.ToString().Trim().Equals(DatabaseName.Trim()))
                    {
                        ConnectionString = (String)enu.Value;
                        break;
                    }
                }
            }
            catch (Exception se)
            {
                ConnectionThrowWebtelException(Webtel_Session.HandleException(se));
            }
            return ConnectionString;
        }
        #endregion

        #region Database Operation
        /// <summary>
        /// Execute Select Stored Procedure and Insert result into DataSet
        /// </summary>
        /// <param name="Command"></param>
        /// <returns>Dataset with data</returns>
        public DataSet GetDataSet(OleDbCommand Command)
        {
            DataSet DS = new DataSet();
            if (ConOpened)
            {
                try
                {
                    // Fixed at 300, so CommandTimeOut does not apply to reads through this method.
                    Command.CommandTimeout = 300;
                    Command.Connection = CurrentCon;
                    // Binding TR keeps the read in the same transaction as writes made through
                    // this instance.
                    if (Transaction)
                        Command.Transaction = TR;
                    OleDbDataAdapter adp = new OleDbDataAdapter(Command);
                    int i = adp.Fill(DS);

                }
                catch (Exception se)
                {
                    ConnectionThrowWebtelException(Webtel_Session.HandleException(se));
                }
            }

            return DS;
        }
        /// <summary>
        /// Execute each query and insert its result into the DataSet as the matching table
        /// </summary>
        /// <param name="Command"></param>
        /// <param name="Querylist"></param>
        /// <param name="QueryTableName"></param>
        /// <returns></returns>
        public DataSet GetDataSetForQueries(OleDbCommand Command, List<string> Querylist, List<string> QueryTableName)
        {
            DataSet DS = new DataSet();
            if (ConOpened)
            {
                try
                {
                    OleDbDataAdapter adp = null;
                    Command.CommandTimeout = 300;
                    Command.Connection = CurrentCon;
                    if (Transaction)
                        Command.Transaction = TR;
                    adp = new OleDbDataAdapter(Command);
                    // A name list shorter than the query list throws at the first missing index,
                    // and the catch returns the partial DataSet.
                    for (short Count = 0; Count <= Querylist.Count - 1; Count++)
                    {
                        adp.SelectCommand.CommandText = Querylist[Count];
                        int i = adp.Fill(DS, QueryTableName[Count]);
                    }

                }
                catch (Exception se)
                {
                    ConnectionThrowWebtelException(Webtel_Session.HandleException(se));
                }
            }

            return DS;
        }

        /// <summary>
        /// Execute Insert/Update/Delete Stored Procedure
        /// </summary>
        /// <param name="Command"></param>
        /// <returns>Number of rows affected, or -9 if the operation failed</returns>
        public int ExecuteNonQuery(OleDbCommand Command)
        {
            int Flag = -9;
            try
            {
                Command.CommandTimeout = TimeOut;
                Command.Connection = CurrentCon;
                // With OLE DB, a command on a connection that has a pending local transaction must
                // carry that transaction or execution throws, so this binding is needed whenever a
                // transaction is active.
                if (Transaction)
                    Command.Transaction = TR;
                Flag = Command.ExecuteNonQuery();
            }
            catch (Exception se)
            {
                ConnectionThrowWebtelException(Webtel_Session.HandleException(se));
            }
            return Flag;
        }
        /// <summary>
        /// Execute Scalar Function statement
        /// </summary>
        /// <param name="Command"></param>
        /// <returns>Object of column returned</returns>
        public object ExecuteScalar(OleDbCommand Command)
        {
            object ObjRet = null;
            try
            {
                Command.CommandTimeout = TimeOut;
                Command.Connection = CurrentCon;
                if (Transaction)
                    Command.Transaction = TR;
                ObjRet = Command.ExecuteScalar();
            }
            catch (Exception se)
            {
                ConnectionThrowWebtelException(Webtel_Session.HandleException(se));
            }
            return ObjRet;
        }

        /// <summary>
        /// How to throw exception
        /// </summary>
        /// <param name="s"></param>
        /// <returns></returns>
        static private void ConnectionThrowWebtelException(String s)
        {
            WebtelException.WebtelException we = new WebtelException.WebtelException();
            we.AddDetailException(s);
        }
        #endregion
    }
}
