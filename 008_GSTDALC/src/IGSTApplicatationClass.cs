using GSTUtility;

namespace GSTDALC
{
    /// <summary>
    /// The application settings as GetRemotClassObject reads them: the database type in use and
    /// the organisation database (schema) name. GSTApplicatationClass implements it.
    /// </summary>
    public interface IGSTApplicatationClass
    {
        DatabaseType Dbtype { get; }
        string schemaName { get; set; }
        string Getdbname();
    }
}
