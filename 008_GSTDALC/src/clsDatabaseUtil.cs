/*
 * Manages one SQL Server connection and optional transaction per instance, and builds
 * parameterized INSERT, UPDATE and DELETE commands from entity objects. The static server, user
 * and password settings feed GetConnectionString. CreateSQLConnection or CreateAccessConnection
 * test-open a connection and record its string in a process-wide table keyed by upper-cased
 * database name. The constructor only looks a name up in that table, so registration has to happen
 * first. After that the expected order is Open, optionally BeginTransaction, the GetDataSet or
 * Execute methods, Commit or RollBack, then Close. Most methods catch errors and log them through
 * clsError, so callers see a failure only as false, -1, DBNull or an empty DataSet.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using BrasatiaException;
using GSTUtility;
using GSTEntity;
using System.Data;
using System.Collections;
using System.Text;
using Microsoft.VisualBasic;

namespace GSTDALC
{
    [Serializable()]
    public partial class clsDatabaseUtil : MarshalByRefObject
    {
        /// <summary>
        /// Created by Open and left null until then. GetDataSet, ExecuteProcedure and
        /// ExecuteProcedureinsert return their default result while it is null.
        /// </summary>
        SqlConnection CurrentCon;
        /// <summary>
        /// Set by BeginTransaction. Every execute method attaches it to the command whenever it is
        /// not null.
        /// </summary>
        SqlTransaction TR;
        /// <summary>
        /// Connection string found for this instance's database name, or "" when the name was never
        /// registered.
        /// </summary>
        string localcon;
        /// <summary>
        /// Command timeout in seconds, used only by ExecuteNonQuery, ExecuteScalar and
        /// ExecuteDeleteQuery. The GetDataSet and procedure methods set their own fixed values
        /// instead.
        /// </summary>
        int TimeOut;
        /// <summary>
        /// Mirrors the result of the last BeginTransaction call, and is cleared only by a
        /// successful Commit or RollBack.
        /// </summary>
        bool Transaction;
        /// <summary>
        /// True when the constructor found a registered connection string longer than 14
        /// characters.
        /// </summary>
        bool ConnectionExist;
        /// <summary>
        /// Set from the result of Open and cleared by a successful Close.
        /// </summary>
        bool IsOpen;

        /// <summary>
        /// Resolves the connection string for DatabaseName but does not open a connection; Open
        /// must be called before any command can run.
        /// </summary>
        public clsDatabaseUtil(string DatabaseName)
        {
            localcon = "";
            TimeOut = 20000;
            try
            {
                localcon = getConnectionstring(DatabaseName);
                // A name that was never registered gives "", whose length 0 is under 15, so
                // ConnectionExist ends up false without any exception.
                if (localcon == null || localcon.Length < 15)
                {
                    ConnectionExist = false;
                }
                else
                {
                   ConnectionExist = true;
                }

            }
            catch (Exception ex)
            {
                ConnectionExist = false;
                // If DatabaseName is null and the table holds at least one entry, Name.ToUpper
                // throws inside the lookup and ends up here. With an empty table the loop never
                // runs and "" comes back instead.
                clsError(GSTUtility.clsUtility.SQLError(ex));
            }
        }

        /// <summary>
        /// These static defaults are shared by every instance and every thread in the process. The
        /// public properties below overwrite them for all later GetConnectionString calls.
        /// </summary>
        static string _DatabaseServerName = "db-host.example\\MSSQLSERVER2014";
        static string _Password = "<password>";
        static string _UserID = "sa";
        static int _AuthenticationType = 0;
        static int _dbInformation = 0;
        static int _SQLType = 2;
        static String _DatabasePath = "";
        /// <summary>
        /// Process-wide registry mapping an upper-cased database name to its tested connection
        /// string. It is filled by insertConnection and read by the constructor.
        /// </summary>
        static Hashtable ConnectionStr = new Hashtable();

        public static string DatabasePath
        {
            get
            {
                return _DatabasePath;
            }
            set
            {
                _DatabasePath = value;
            }
        }

        public static int dDatabase
        {
            get
            {
                return _dbInformation;
            }
            set
            {
                _dbInformation = value;
            }
        }

        public static int SQLType
        {
            get
            {
                return _SQLType;
            }
            set
            {
                _SQLType = value;
            }
        }

        public static string DatabaseServerName
        {
            get
            {
                return _DatabaseServerName;
            }
            set
            {
                _DatabaseServerName = value;
            }
        }
        public static string Password
        {
            get
            {
                return _Password;
            }
            set
            {
                _Password = value;
            }
        }
        public static string UserID
        {
            get
            {
                return _UserID;
            }
            set
            {
                _UserID = value;
            }
        }

        public static int AuthenticationType
        {
            get
            {
                return _AuthenticationType;
            }
            set
            {
                _AuthenticationType = value;
            }
        }

        /// <summary>
        /// Joins nine fragments into a SQL login connection string from the current static
        /// settings. For DatabaseName "Sales" the result is "Data Source=" + server + ";Initial
        /// Catalog=Sales;Persist Security Info=True;User ID=" + user + ";Password=" + password +
        /// ";Connect Timeout=5000". Connect Timeout is measured in seconds.
        /// </summary>
        public static string GetConnectionString(string DatabaseName)
        {
            string[] ConStr = new string[9];
            ConStr[0] = "Data Source=";
            ConStr[1] = DatabaseServerName;
            ConStr[2] = ";Initial Catalog=";
            ConStr[3] = DatabaseName;
            ConStr[4] = ";Persist Security Info=True;User ID=";
            ConStr[5] = UserID;
            ConStr[6] = ";Password=";
            ConStr[7] = Password;
            ConStr[8] = ";Connect Timeout=5000";

            return string.Concat(ConStr);
        }

        /// <summary>
        /// Read by callers to decide whether Open is worth attempting.
        /// </summary>
        public bool IsConnectionExist
        {
            get { return ConnectionExist; }
        }

        public bool TransactionStarted
        {
            get { return Transaction; }
        }

        public bool ConOpened
        {
            get { return IsOpen; }
        }

        /// <summary>
        /// Write-only, and it affects only the commands that read TimeOut.
        /// </summary>
        public int CommandTimeOut
        {
            set { TimeOut = value; }
        }

        #region " Methods "
        /// <summary>
        /// Creates a new SqlConnection and assigns it to CurrentCon on each call. When localcon is
        /// 15 characters or fewer it returns false without trying. Any open failure is logged, and
        /// IsOpen is set to the returned value either way.
        /// </summary>
        public bool Open()
        {
            bool ReturnValue = false;
            if (localcon.Length > 15)
            {
                try
                {
                    CurrentCon = new SqlConnection(localcon);
                    CurrentCon.Open();
                    ReturnValue = true;
                }
                catch (Exception ex)
                {
                    clsError(GSTUtility.clsUtility.SQLError(ex));
                }
            }
            IsOpen = ReturnValue;
            return ReturnValue;
        }

        /// <summary>
        /// Requires a prior successful Open. If CurrentCon exists but is closed,
        /// SqlConnection.BeginTransaction throws InvalidOperationException, which is logged, and
        /// false is returned.
        /// </summary>
        public bool BeginTransaction()
        {
            bool ReturnValue = false;
            try
            {
                if (CurrentCon != null)
                {
                    TR = CurrentCon.BeginTransaction();
                    ReturnValue = true;
                }
                else
                    ReturnValue = false;
            }
            catch (Exception ex)
            {
                clsError(GSTUtility.clsUtility.SQLError(ex));
            }
            Transaction = ReturnValue;
            return ReturnValue;
        }

        /// <summary>
        /// Returns false without doing anything when no transaction or connection exists.
        /// Transaction is reset only when the commit itself succeeds.
        /// </summary>
        public bool Commit()
        {
            bool ReturnValue = false;
            try
            {
                if (CurrentCon != null && TR != null)
                {
                    try
                    {
                        TR.Commit();
                        Transaction = false;
                        ReturnValue = true;
                    }
                    catch (Exception ex)
                    {
                        clsError(GSTUtility.clsUtility.SQLError(ex));
                    }
                }
            }
            catch (Exception ex)
            {
                clsError(GSTUtility.clsUtility.SQLError(ex));
            }
            return ReturnValue;
        }

        /// <summary>
        /// Mirrors Commit: with no transaction it returns false, and Transaction is reset only
        /// after a successful rollback.
        /// </summary>
        public bool RollBack()
        {
            bool ReturnValue = false;
            try
            {
                if (CurrentCon != null && TR != null)
                {
                    try
                    {
                        TR.Rollback();
                        Transaction = false;
                        ReturnValue = true;
                    }
                    catch (Exception ex)
                    {
                        clsError(GSTUtility.clsUtility.SQLError(ex));
                    }
                }
            }
            catch (Exception ex)
            {
                clsError(GSTUtility.clsUtility.SQLError(ex));
            }
            return ReturnValue;
        }

        /// <summary>
        /// Closes and disposes the connection, then clears every connection pool in the process.
        /// The next Open by any instance therefore builds a fresh physical connection instead of
        /// reusing a pooled one.
        /// </summary>
        public bool Close()
        {
            bool ReturnValue = false;
            if (CurrentCon != null)
            {
                try
                {
                    CurrentCon.Close();
                    CurrentCon.Dispose();
                    ReturnValue = true;
                    IsOpen = false;
                    SqlConnection.ClearAllPools();
                }
                catch (Exception ex)
                {
                    clsError(GSTUtility.clsUtility.SQLError(ex));
                }
            }
            return ReturnValue;
        }

        /// <summary>
        /// Registers DatabaseName using the static server and login settings. If the name is
        /// already registered it returns true without testing or replacing the stored string.
        /// </summary>
        public static bool CreateSQLConnection(string DatabaseName)
        {
            return insertConnection(GetConnectionString(DatabaseName), DatabaseName);
        }

        /// <summary>
        /// Builds a connection string with Path as the data source and an explicit login, then
        /// registers it under DatabaseName.
        /// </summary>
        public static bool CreateAccessConnection(string Path, string UserName, string Password, string DatabaseName)
        {
            string Connectionstring = "";

            string[] ConStr = new string[9];
            ConStr[0] = @"Data Source=";
            ConStr[1] = Path;
            ConStr[2] = ";Initial Catalog=";
            ConStr[3] = DatabaseName;
            ConStr[4] = ";User ID=";
            ConStr[5] = UserName;
            ConStr[6] = ";Password=";
            ConStr[7] = Password;
            ConStr[8] = ";";
            Connectionstring = string.Concat(ConStr);

            // When the name is already registered, the new string is test-opened here, outside any
            // try, so an open failure propagates to the caller. The table is then emptied of every
            // name, not just this one, so other databases must be registered again before new
            // instances can find them.
            if (FindDatabase(DatabaseName))
            {
                SqlConnection MyCon = new SqlConnection(Connectionstring);
                MyCon.Open();
                MyCon.Close();
                ConnectionStr.Clear();
            }
            return insertConnection(Connectionstring, DatabaseName);
        }

        /// <summary>
        /// Adds s under DBName only if the name is not yet present, and only after a test open and
        /// close succeeds. A failed open is logged and returns false with nothing added. An
        /// existing name returns true and keeps its original string.
        /// </summary>
        static bool insertConnection(string s, string DBName)
        {
            bool ReturnValue = false;
            try
            {
                if (FindDatabase(DBName)==false)
                {
                    SqlConnection MyCon = new SqlConnection(s);
                    MyCon.Open();
                    MyCon.Close();
                    // The key is upper-cased, and both lookups compare upper-cased text, so
                    // "sales" and "SALES" resolve to the same entry.
                    ConnectionStr.Add(DBName.ToUpper(), s);
                }
                ReturnValue = true;
            }
            catch(Exception ex)
            {
                clsError(GSTUtility.clsUtility.SQLError(ex));
                ReturnValue = false;
            }
            return ReturnValue;
        }

        /// <summary>
        /// Linear, case-insensitive scan of the registry. It returns "" when no key matches, which
        /// the constructor and Open treat as no connection.
        /// </summary>
        string getConnectionstring(string Name)
        {
            IDictionaryEnumerator EN = ConnectionStr.GetEnumerator();
            while (EN.MoveNext())
            {
                if (EN.Key.ToString().ToUpper() == Name.ToUpper())
                {
                    return EN.Value.ToString();
                }
            }
            return "";
        }

        /// <summary>
        /// Same case-insensitive scan as getConnectionstring, returning only whether the name is
        /// present.
        /// </summary>
        static bool FindDatabase(string s)
        {
            IDictionaryEnumerator EN = ConnectionStr.GetEnumerator();
            while (EN.MoveNext())
            {
                if (EN.Key.ToString().ToUpper() == s.ToUpper())
                {
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// Runs Command on the current connection and fills every result set into a new DataSet,
        /// using the adapter's default table names (Table, Table1, and so on). With no connection,
        /// or on an error, the DataSet comes back without the requested data.
        /// </summary>
        public DataSet GetDataSet(SqlCommand Command)
        {
            DataSet ReturnValue = new DataSet();
            if (CurrentCon != null)
            {
                try
                {
                    // Fixed at 20000 seconds regardless of CommandTimeOut.
                    Command.CommandTimeout = 20000;
                    Command.Connection = CurrentCon;
                    if (TR != null)
                    {
                        Command.Transaction = TR;
                    }
                    int Count = new SqlDataAdapter(Command).Fill(ReturnValue);

                }
                catch (Exception ex)
                {
                    clsError(clsUtility.SQLError(ex));
                }
            }
            return ReturnValue;
        }

        /// <summary>
        /// Runs several queries through one adapter, replacing only the command text, so any
        /// parameters already on Command are shared by every query. Querylist[i] fills the table
        /// named QueryTableName[i]; for example {"select * from A", "select * from B"} with {"A",
        /// "B"} gives tables A and B. A shorter name list throws partway through, and the tables
        /// filled up to that point are kept.
        /// </summary>
        public DataSet GetDataSet(SqlCommand Command, List<string> Querylist, List<string> QueryTableName)
        {
            DataSet ReturnValue = new DataSet();
            if (CurrentCon != null)
            {
                try
                {
                    SqlDataAdapter MyDataApt = null;
                    // This overload uses 200000 seconds, unlike the 20000 used by the others.
                    Command.CommandTimeout = 200000;
                    Command.Connection = CurrentCon;

                    if (TR != null)
                    {
                        Command.Transaction = TR;
                    }

                    MyDataApt = new SqlDataAdapter(Command);

                    for (short i = 0; i <= Querylist.Count - 1; i += 1)
                    {
                        MyDataApt.SelectCommand.CommandText = Querylist[i];
                        int Count = MyDataApt.Fill(ReturnValue, QueryTableName[i]);
                    }
                }
                catch (Exception ex)
                {
                    clsError(clsUtility.SQLError(ex));
                }
            }
            return ReturnValue;
        }

        /// <summary>
        /// Each dictionary key names the DataTable and its value is the query text that fills it.
        /// Queries run one by one on the same adapter and share Command's parameters and
        /// transaction.
        /// </summary>
        public DataSet GetDataSet(SqlCommand Command, Dictionary<string, string> lstQuery)
        {
            DataSet ReturnValue = new DataSet();
            if (CurrentCon != null)
            {
                try
                {
                    SqlDataAdapter MyDataApt = null;

                    Command.CommandTimeout = 20000;
                    Command.Connection = CurrentCon;

                    if (TR != null)
                    {
                        Command.Transaction = TR;
                    }
                    MyDataApt = new SqlDataAdapter(Command);
                    using (Dictionary<string, string>.KeyCollection.Enumerator e = lstQuery.Keys.GetEnumerator())
                    {
                        while (e.MoveNext())
                        {
                            string tableName = e.Current;
                            MyDataApt.SelectCommand.CommandText = lstQuery[tableName];

                            int Count = MyDataApt.Fill(ReturnValue, tableName);
                        }
                    }
                    clsException.LogError(clsException.ErrorMsg(), "ERROR");
                }
                catch (Exception ex)
                {
                    clsError(clsUtility.SQLError(ex));
                }
            }
            return ReturnValue;
        }

        /// <summary>
        /// Returns the affected-row count, or -1 when execution throws. CurrentCon is not checked
        /// here: a null or closed connection makes SqlCommand throw InvalidOperationException,
        /// which is logged, and -1 is returned. SqlCommand itself can also return -1, for example
        /// when the statement affects no rows count, so -1 alone does not prove failure.
        /// </summary>
        public int ExecuteNonQuery(SqlCommand Command)
        {
            int ReturnValue = -1;
            try
            {
                Command.CommandTimeout = TimeOut;
                Command.Connection = CurrentCon;
                if (TR != null)
                {
                    Command.Transaction = TR;
                }
                ReturnValue = Command.ExecuteNonQuery();
            }
            catch (Exception ex)
            {
                clsError(GSTUtility.clsUtility.SQLError(ex));
            }
            return ReturnValue;
        }

        /// <summary>
        /// SqlCommand.ExecuteScalar returns null when there are no rows and DBNull when the first
        /// cell is NULL. Because failures also return DBNull, callers cannot tell a failure from a
        /// NULL value.
        /// </summary>
        public object ExecuteScalar(SqlCommand Command)
        {
            object ReturnValue = DBNull.Value;
            try
            {
                Command.CommandTimeout = TimeOut;
                Command.Connection = CurrentCon;
                if (TR != null)
                {
                    Command.Transaction = TR;
                }
                ReturnValue = Command.ExecuteScalar();
            }
            catch (Exception ex)
            {
                clsError(clsUtility.SQLError(ex));
            }
            return ReturnValue;
        }

        /// <summary>
        /// Fetches the shared error object from clsException.ErrorMsg, stores message p on it and
        /// logs it with "clsDatabaseUtil" as the source.
        /// </summary>
        static void clsError(string p)
        {
            BrasatiaException.BrasatiaException ReturnVal = clsException.ErrorMsg();
            ReturnVal.setErrorMessage(p);
            clsException.LogError(ReturnVal, "clsDatabaseUtil");
        }

        #endregion

        #region " Usefull Funtions "

        /// <summary>
        /// Fills cmd with parameterized SQL built by walking the entity's properties:
        /// IsFirstPropertyId positions the walk and getNextProperty advances it until it returns
        /// false. A getIdDetails() of 0 gives an INSERT, and a non-zero value gives a DELETE or a
        /// conditional UPDATE depending on ScriptType. It returns true once CommandText is set.
        /// Parameters are appended to whatever cmd already holds.
        /// </summary>
        public static bool GetInsertQuery(EntityBaseNew objEntity, ref SqlCommand cmd)
        {
            bool ReturnValue = false;
            StringBuilder m_Query = new StringBuilder();
            StringBuilder m_QueryValue = new StringBuilder();
            BrasatiaException.BrasatiaException ReturnVal = clsException.ErrorMsg();
            object p = null;

            // Insert path: the column list always begins with ACTIVE and the value list with the
            // literal 1. Properties whose value is null are left out entirely.
            if (objEntity.getIdDetails() == 0)
            {
                StringBuilder m_Query_ = m_Query.Append(string.Concat(
                    "INSERT INTO ",
                    objEntity.getTableName(),
                    "(ACTIVE"));

                StringBuilder m_QueryValue_ = m_QueryValue.Append(" VALUES (1 ");
                bool x = objEntity.IsFirstPropertyId();
                int j = 0;
                try
                {
                    do
                    {
                        if (objEntity.getPropertyValue() != null)
                        {
                            bool SkipProperty = false;
                            // When MyDataType() is true, every non-null property is included, Id
                            // among them. Otherwise the Id property is skipped, so the database
                            // must supply that value.
                            if (objEntity.MyDataType())
                            {
                                StringBuilder m = m_Query.Append(string.Concat(",", objEntity.getPropertyName(), ""));
                                StringBuilder mq = m_QueryValue.Append(string.Concat(",@", objEntity.getPropertyName(), ""));
                            }
                            else
                            {
                                if (objEntity.getPropertyName().ToString().Trim() == "Id")
                                    SkipProperty = true;
                                else if (j == 0)
                                {
                                    StringBuilder m = m_Query.Append(string.Concat(",", objEntity.getPropertyName()));
                                    StringBuilder mq = m_QueryValue.Append(string.Concat(",@", objEntity.getPropertyName()));
                                    j = j + 1;
                                }
                                else
                                {
                                    StringBuilder m = m_Query.Append(string.Concat(",", objEntity.getPropertyName()));
                                    StringBuilder mq = m_QueryValue.Append(string.Concat(",@", objEntity.getPropertyName()));
                                }

                            }

                            if (!SkipProperty)
                            {
                                if ((int)objEntity.getPropertyDataType(objEntity.getPropertyName()) == (int)GSTConstants.DataType.INetType)
                                {
                                    if (Convert.ToString(objEntity.getPropertyValue()).Trim().Length == 0)
                                    {
                                        p = "0.0.0.0";
                                    }
                                    else
                                    {
                                        p = objEntity.getPropertyValue();
                                    }
                                }
                                else
                                {
                                    p = objEntity.getPropertyValue();
                                }
                                SqlParameter param = cmd.Parameters.Add(clsDatabaseUtil.AddParameter(string.Concat("@", objEntity.getPropertyName()), p, objEntity.getPropertyDataType(objEntity.getPropertyName())));
                            }
                        }
                        x = objEntity.getNextProperty();
                    }
                    while (x);

                    cmd.CommandType = CommandType.Text;
                    // Example: table Customer with Name "A", City null and Id skipped gives
                    // "INSERT INTO Customer(ACTIVE,Name) VALUES (1 ,@Name)" with @Name bound to
                    // "A".
                    cmd.CommandText =
                        string.Concat(
                            m_Query_.ToString(),
                            ")",
                            m_QueryValue.ToString(),
                            ")");

                    ReturnValue = true;
                    m_Query = null;
                    m_QueryValue = null;
                }
                catch (Exception ex)
                {
                    ReturnValue = false;
                    ReturnVal.setErrorMessage(clsUtility.SQLError(ex));
                    clsException.LogError(ReturnVal, "clsDatabaseUtil");
                }
            }
            else
            {
                long m_Id = 0;
                // Read outside the try, so an exception here reaches the caller. A null Id
                // converts to 0.
                m_Id = Convert.ToInt64(objEntity.getPropertyValue("Id"));
                // Delete builds "Delete from  T where <FK key>=@Id", with @Id taken from the
                // entity's Id property.
                if (objEntity.ScriptType() == GSTConstants.ScriptType.Delete)
                {
                    StringBuilder m_QueryDel = m_Query.Append(string.Concat("Delete from  ", objEntity.getTableName()));
                    try
                    {
                        StringBuilder m_Condition = m_Query.Append(string.Concat(" where ", objEntity.GetFKRelationKeyName(), "=@Id"));
                        SqlParameter param2 = cmd.Parameters.Add(clsDatabaseUtil.AddParameter("@Id", m_Id, SqlDbType.BigInt));


                        cmd.CommandType = CommandType.Text;
                        cmd.CommandText = m_Query.ToString();
                        ReturnValue = true;
                        m_Query = null;
                    }
                    catch (Exception ex)
                    {
                        ReturnValue = false;
                        ReturnVal.setErrorMessage(clsUtility.SQLError(ex));
                        clsException.LogError(ReturnVal, "clsDatabaseUtil");
                    }
                }
                else if (objEntity.ScriptType() == GSTConstants.ScriptType.Add)
                {

                    StringBuilder m_QueryDel = m_Query.Append(string.Concat("Delete from  ",
                        objEntity.getTableName()));
                    try
                    {
                        StringBuilder m_Condition = m_Query.Append(string.Concat(" where ",
                            objEntity.GetFKRelationKeyName(), " = @Id"));
                        SqlParameter param2 = cmd.Parameters.Add(clsDatabaseUtil.AddParameter("@Id", m_Id, SqlDbType.BigInt));

                        cmd.CommandType = CommandType.Text;
                        cmd.CommandText = m_Query.ToString();
                        ReturnValue = true;
                        m_Query = null;
                        m_QueryValue = null;
                    }
                    catch (Exception ex)
                    {
                        ReturnValue = false;
                        ReturnVal.setErrorMessage(clsUtility.SQLError(ex));
                        clsException.LogError(ReturnVal, "clsDatabaseUtil");
                    }
                }
                else
                {
                    // Any other ScriptType builds "if exists(select 1 from T where <FK key> = @Id)
                    // update T Set ... where Id=@Id". The guard uses the relation key column,
                    // while the update's own filter uses the Id column. With ScriptType Update,
                    // only properties accepted by CheckProperty are set; otherwise every non-null
                    // property is set.
                    bool CheckProperty = objEntity.ScriptType() == GSTConstants.ScriptType.Update;
                    StringBuilder m_Query_ = m_Query.Append(string.Concat(
                        @"if exists(select 
1
 from ",
                        objEntity.getTableName()));
                    StringBuilder m_Condition = m_Query_.Append(string.Concat(
                        " where "
                        , objEntity.GetFKRelationKeyName(),
                        " = @Id) "));
                    StringBuilder m_QueryUpdate = m_Query_.Append(string.Concat(
                        " update ", objEntity.getTableName(), "  Set"));
                    bool x = objEntity.IsFirstPropertyId();
                    int i = 0;
                    p = "";
                    try
                    {
                        do
                        {
                            if (objEntity.getPropertyValue() != null)
                            {
                                if (objEntity.getPropertyName().ToString().Trim() == "Id")
                                {
                                    // The Id property is never put in the SET list. Its value
                                    // overwrites m_Id, which is bound to @Id after the loop.
                                    m_Id = Convert.ToInt64(objEntity.getPropertyValue());
                                }
                                else if (!CheckProperty || objEntity.CheckProperty(objEntity.getPropertyName()))
                                {
                                    if (i == 0)
                                    {
                                        StringBuilder m = m_Query_.Append(string.Concat(objEntity.getPropertyName(), "=@", objEntity.getPropertyName()));
                                        i += 1;
                                    }
                                    else
                                    {
                                        StringBuilder m = m_Query_.Append(string.Concat(",", objEntity.getPropertyName(), "=@", objEntity.getPropertyName()));
                                    }
                                    if ((int)objEntity.getPropertyDataType(objEntity.getPropertyName()) == (int)GSTConstants.DataType.INetType)
                                    {
                                        if (Convert.ToString(objEntity.getPropertyValue()).Trim().Length == 0)
                                        {
                                            p = "0.0.0.0";
                                        }
                                        else
                                        {
                                            p = objEntity.getPropertyValue();
                                        }
                                    }
                                    else
                                    {
                                        p = objEntity.getPropertyValue();
                                    }
                                    SqlParameter param = cmd.Parameters.Add(clsDatabaseUtil.AddParameter(string.Concat("@", objEntity.getPropertyName()), p, objEntity.getPropertyDataType(objEntity.getPropertyName())));
                                }
                            }
                            x = objEntity.getNextProperty();
                        }
                        while (x);
                        // @Id is added once, after the loop, so the guard and the update filter
                        // share one parameter value.
                        StringBuilder m_Condition_ = m_Query_.Append(" where Id=@Id ");
                        SqlParameter param1 = cmd.Parameters.Add(clsDatabaseUtil.AddParameter("@Id", m_Id, SqlDbType.BigInt));

                        cmd.CommandType = CommandType.Text;
                        cmd.CommandText = m_Query_.ToString();
                        ReturnValue = true;
                        m_Query = null;
                    }
                    catch (Exception ex)
                    {
                        ReturnValue = false;
                        ReturnVal.setErrorMessage(clsUtility.SQLError(ex));
                        clsException.LogError(ReturnVal, "clsDatabaseUtil");
                    }
                }
            }
            return ReturnValue;
        }

        /// <summary>
        /// Creates a parameter with an explicit SqlDbType and stores PValue in SqlValue. The caller
        /// still has to add it to a command.
        /// </summary>
        public static SqlParameter AddParameter(string PName, object PValue, SqlDbType PDBType)
        {
            SqlParameter ReturnValue = null;
            ReturnValue = new SqlParameter(PName, PDBType);
            ReturnValue.SqlValue = PValue;
            return ReturnValue;
        }

        /// <summary>
        /// Output parameter with no value. Its result can be read from the parameter after the
        /// command runs.
        /// </summary>
        public static SqlParameter AddOutoputParameter(string PName, SqlDbType PDBType)
        {
            SqlParameter ReturnValue = null;
            ReturnValue = new SqlParameter(PName, PDBType);
            ReturnValue.Direction = ParameterDirection.Output;
            return ReturnValue;
        }

        public static bool GetMasterDeleteQuery(EntityBaseNew objEntity, ref SqlCommand cmd)
        {
            bool ReturnValue = false;
            StringBuilder m_Query = new StringBuilder();
            StringBuilder m_QueryValue = new StringBuilder();
            BrasatiaException.BrasatiaException ReturnVal = clsException.ErrorMsg();

            if (objEntity.getIdDetails() != 0)
            {
                long m_Id = 0;
                m_Id =Convert.ToInt64(objEntity.getPropertyValue("Id"));
                if (objEntity.ScriptType() == GSTConstants.ScriptType.Delete)
                {
                    StringBuilder m_QueryDel = m_Query.Append(string.Concat("Delete from  ",
                        objEntity.getTableName()));
                    try
                    {

                        StringBuilder m_Condition = m_Query.Append(" where ID=@Id");
                        SqlParameter param2 = cmd.Parameters.Add(clsDatabaseUtil.AddParameter("@Id", m_Id, SqlDbType.BigInt));


                        cmd.CommandType = CommandType.Text;
                        cmd.CommandText = m_Query.ToString();
                        ReturnValue = true;
                        m_Query = null;
                    }
                    catch (Exception ex)
                    {
                        ReturnValue = false;
                        ReturnVal.setErrorMessage(clsUtility.SQLError(ex));
                        clsException.LogError(ReturnVal, "clsDatabaseUtil");
                    }
                }
            }

            return ReturnValue;
        }

        public static bool GetChildDeleteQuery(EntityBaseNew objEntity, ref SqlCommand cmd, long id)
        {
            bool ReturnValue = false;
            StringBuilder m_Query = new StringBuilder();
            BrasatiaException.BrasatiaException ReturnVal = clsException.ErrorMsg();
            StringBuilder m_QueryDel = m_Query.Append(string.Concat("Delete from  ",
                         objEntity.getTableName()));
            try
            {
                StringBuilder m_Condition = m_Query.Append(string.Concat(" where ",
                    objEntity.getParentRepeaterRelationKeyName(), "=@Id"));
                SqlParameter param2 = cmd.Parameters.Add(clsDatabaseUtil.AddParameter("@Id", id, SqlDbType.BigInt));

                cmd.CommandType = CommandType.Text;
                cmd.CommandText = m_Query.ToString();
                ReturnValue = true;
                m_Query = null;
            }
            catch (Exception ex)
            {
                ReturnValue = false;
                ReturnVal.setErrorMessage(clsUtility.SQLError(ex));
                clsException.LogError(ReturnVal, "clsDatabaseUtil");
            }
            return ReturnValue;
        }

        /// <summary>
        /// Same execution path and -1 failure value as ExecuteNonQuery, with the error logged
        /// inline instead of through clsError.
        /// </summary>
        public int ExecuteDeleteQuery(SqlCommand Command)
        {
            int ReturnValue = -1;
            try
            {
                Command.CommandTimeout = this.TimeOut;
                Command.Connection = CurrentCon;
                if (TR != null)
                {
                    Command.Transaction = TR;
                }
                ReturnValue = Command.ExecuteNonQuery();
            }
            catch (Exception ex)
            {
                BrasatiaException.BrasatiaException ReturnVal = clsException.ErrorMsg();
                ReturnVal.setErrorMessage(clsUtility.SQLError(ex));
                clsException.LogError(ReturnVal, "clsDatabaseUtil");
            }
            return ReturnValue;
        }

        /// <summary>
        /// Runs ProcedureName as a stored procedure and fills its result sets into a new DataSet.
        /// Output parameters in _ParameterList can be read from those same objects afterwards. An
        /// SqlParameter can belong to only one command's collection, so reusing the list on another
        /// command throws ArgumentException, which is caught and logged.
        /// </summary>
        public DataSet ExecuteProcedure(SqlCommand Command, string ProcedureName,
                    List<SqlParameter> _ParameterList)
        {
            DataSet ReturnValue = new DataSet();
            if (CurrentCon != null)
            {
                try
                {
                    Command.CommandTimeout = 20000;
                    Command.Connection = CurrentCon;
                    Command.CommandType = CommandType.StoredProcedure;
                    Command.CommandText = ProcedureName;
                    using (List<SqlParameter>.Enumerator e = _ParameterList.GetEnumerator())
                    {
                        while (e.MoveNext())
                        {
                            SqlParameter item = e.Current;
                            SqlParameter param = Command.Parameters.Add(item);
                        }
                    }


                    if (TR != null)
                    {
                        Command.Transaction = TR;
                    }

                    int Count = new SqlDataAdapter(Command).Fill(ReturnValue);
                }
                catch (Exception ex)
                {
                    clsError(clsUtility.SQLError(ex));
                }
            }
            return ReturnValue;
        }

        public static bool GetUpdateQuretyNew(EntityBaseNew objEntity, ref SqlCommand cmd)
        {
            bool ReturnValue = false;
            StringBuilder m_Query = new StringBuilder();
            StringBuilder m_QueryValue = new StringBuilder();
            BrasatiaException.BrasatiaException ReturnVal = clsException.ErrorMsg();
            object p = null;

            StringBuilder m_Query_ = m_Query.Append(string.Concat(
                "if exists(select 1 from ",
                objEntity.getTableName(), " where ",
                objEntity.GetFKRelationKeyName(), "= @Id) "));

            StringBuilder m_QueryUpdate = m_Query_.Append(string.Concat(" update ", objEntity.getTableName(), " Set"));

            bool x = objEntity.IsFirstPropertyId();
            int i = 0;
            try
            {
                long id = 0;
                // Read before the loop; a null Id converts to 0, which then becomes the @Id value.
                id =Convert.ToInt64(objEntity.getPropertyValue("Id"));

                do
                {
                    if (objEntity.getPropertyName().ToString().Trim() != "Id")
                    {
                        if (objEntity.CheckProperty(objEntity.getPropertyName()))
                        {
                            if (i == 0)
                            {
                                StringBuilder m = m_Query_.Append(string.Concat(objEntity.getPropertyName(), "=@", objEntity.getPropertyName()));
                                i += 1;
                            }
                            else
                            {
                                StringBuilder m = m_Query_.Append(string.Concat(",", objEntity.getPropertyName(), "=@", objEntity.getPropertyName()));
                            }
                            if ((int)objEntity.getPropertyDataType(objEntity.getPropertyName()) == (int)GSTConstants.DataType.INetType)
                            {
                                if (Information.IsNothing(objEntity.getPropertyValue()) || Convert.ToString(objEntity.getPropertyValue()).Trim().Length == 0)
                                {
                                    p = "0.0.0.0";
                                }
                                else
                                {
                                    p = objEntity.getPropertyValue();
                                }
                            }
                            else
                            {
                                p = objEntity.getPropertyValue();
                            }
                            SqlParameter param = cmd.Parameters.Add(clsDatabaseUtil.AddParameter(string.Concat("@", objEntity.getPropertyName()), p, objEntity.getPropertyDataType(objEntity.getPropertyName())));
                        }
                    }
                    x = objEntity.getNextProperty();
                }
                while (x);

                StringBuilder m_Condition = m_Query_.Append(string.Concat(
                    " where ",
                    objEntity.GetFKRelationKeyName(),
                    "=@Id "));

                SqlParameter param1 = cmd.Parameters.Add(clsDatabaseUtil.AddParameter("@Id", id, SqlDbType.BigInt));

                cmd.CommandType = CommandType.Text;
                cmd.CommandText = m_Query_.ToString();
                ReturnValue = true;
                m_Query = null;
            }
            catch (Exception ex)
            {
                ReturnValue = false;
                ReturnVal.setErrorMessage(clsUtility.SQLError(ex));
                clsException.LogError(ReturnVal, "clsDatabaseUtil");
            }
            return ReturnValue;
        }

        /// <summary>
        /// Runs ProcedureName with the given parameters and returns true only when the reported row
        /// count is above zero. A procedure that runs SET NOCOUNT ON reports -1, so it returns
        /// false even when it succeeds. Errors and a null connection also give false.
        /// </summary>
        public bool ExecuteProcedureinsert(SqlCommand Command, string ProcedureName, List<SqlParameter> _ParameterList)
        {
            bool ReturnValue = false;
            if (CurrentCon != null)
            {
                try
                {
                    Command.CommandTimeout = 20000;
                    Command.Connection = CurrentCon;
                    Command.CommandType = CommandType.StoredProcedure;
                    Command.CommandText = ProcedureName;
                    using (List<SqlParameter>.Enumerator e = _ParameterList.GetEnumerator())
                    {
                        while (e.MoveNext())
                        {
                            SqlParameter item = e.Current;
                            SqlParameter param = Command.Parameters.Add(item);
                        }
                    }

                    if (TR != null)
                    {
                        Command.Transaction = TR;
                    }
                    if (Command.ExecuteNonQuery() > 0)
                    {
                        ReturnValue = true;
                    }
                }
                catch (Exception ex)
                {
                    clsError(clsUtility.SQLError(ex));
                }
            }
            return ReturnValue;
        }
        #endregion

    }

}
