using GSTUtility;

namespace GSTEntity
{
    /// <summary>
    /// The server database kinds under the names the GSTR-2 data-layer files compare
    /// ApplicationDatatype (a GSTUtility.DatabaseType) with: GSTR2 on MySQL, GSTR2SQl on SQL Server.
    /// </summary>
    public static class ApplicationType
    {
        public const DatabaseType GSTR2 = DatabaseType.MySql;
        public const DatabaseType GSTR2SQl = DatabaseType.MsSql;
    }
}
