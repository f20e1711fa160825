namespace GSTUtility
{
    /// <summary>
    /// The database an account package keeps its data in. The numbers are the indexes that
    /// TBUtility's login configuration stores (0 PowerLite, 1 PostgreSQL, 2 MS SQL, 3 MySQL, 4 Oracle);
    /// the data layer names the same values SQLServer, Oracle and ODBC_DSN.
    /// </summary>
    public enum AcctPkgDatabaseType
    {
        POWERLITE_ACCT_TYPE = 0,
        POSTGRESSQL_ACCT_TYPE = 1,
        SQL_ACCT_TYPE = 2,
        MYSQL_ACCT_TYPE = 3,
        ORACLE_ACCT_TYPE = 4,
        ODBC = 5,
        POWERLITE = POWERLITE_ACCT_TYPE,
        POSTGRESQL = POSTGRESSQL_ACCT_TYPE,
        MSSQL = SQL_ACCT_TYPE,
        SQLServer = SQL_ACCT_TYPE,
        MYSQL = MYSQL_ACCT_TYPE,
        ORACLE = ORACLE_ACCT_TYPE,
        Oracle = ORACLE_ACCT_TYPE,
        ODBC_DSN = ODBC
    }
}
