using GSTUtility;

namespace GSTDALC
{
    /// <summary>
    /// Validates that a company (or organisation) database can be reached before a BaseDALC uses
    /// it: registers its connection for the database type in use, the step clsMySQLDatabaseUtil
    /// and clsDatabaseUtil need before they can open a database by name.
    /// </summary>
    public static class clscustomValidation
    {
        public static bool CompDetails(string DatabaseName)
        {
            if (ApplicationRegistration_DALC.ApplicationDatatype == DatabaseType.MsSql)
                return clsDatabaseUtil.CreateSQLConnection(DatabaseName);
            return clsMySQLDatabaseUtil.CreateMySQLConnection(DatabaseName);
        }
    }
}
