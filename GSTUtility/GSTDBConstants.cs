namespace GSTUtility
{
    /// <summary>Names of database providers and tables the data layer builds its statements with.</summary>
    public static class GSTDBConstants
    {
    }
}
