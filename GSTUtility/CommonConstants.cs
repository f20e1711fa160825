namespace GSTUtility
{
    /// <summary>Keys of the request dictionaries handed to the query runner.</summary>
    public static class CommonConstants
    {
        public const string Query = "Query";
        public const string Parameter = "Parameter";
    }
}
