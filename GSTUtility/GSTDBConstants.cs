namespace GSTUtility
{
    /// <summary>
    /// Names the staging-error data layer builds its statements with: the ADO.NET provider names a
    /// connection is told apart by, the staging tables, and the result texts it leaves in the carrier.
    /// </summary>
    public static class GSTDBConstants
    {
        public const string MYSQL_MOD = "MySql.Data.MySqlClient";
        public const string MSSQL_MOD = "System.Data.SqlClient";
        public const string ORACLE_MOD = "Oracle.ManagedDataAccess.Client";

        public const string TABLE_GSTR1_STAGING_ERROR_LIST = "GSTR1_STAGING_ERROR_LIST";
        public const string TABLE_GSTR3B_STAGING_ERROR_LIST = "GSTR3B_STAGING_ERROR_LIST";
        public const string TABLE_GSTR1_STAGINGERRORLST = "GSTR1_STAGINGERRORLST";
        public const string TABLE_GSTR3B_STAGINGERRORLST = "GSTR3B_STAGINGERRORLST";

        public const string DALC_EXECUTION_SUCCESS = "Execution succeeded";
        public const string DALC_EXECUTION_FAIL = "Execution failed";
        public const string DALC_COMMON_ERRORMSG_01 = "The data layer could not complete the request.";
    }
}
