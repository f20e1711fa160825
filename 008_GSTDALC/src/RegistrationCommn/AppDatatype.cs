using GSTUtility;

namespace RegistrationCommn
{
    /// <summary>The database-type names the DALC classes compare ApplicationRegistration_DALC.ApplicationDatatype with.</summary>
    public static class AppDatatype
    {
        public const DatabaseType MYSQL = DatabaseType.MySql;
        public const DatabaseType ORACLE = DatabaseType.Oracle;
    }
}
