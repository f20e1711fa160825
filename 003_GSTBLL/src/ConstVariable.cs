namespace GSTBLL
{
    /// <summary>The application-setting keys the business classes read.</summary>
    public static class ConstVariable
    {
        /// <summary>appSettings key of the sale-register insert's development mode (rows sent as a list, not serialized).</summary>
        public const string setForDevMode = "setForDevMode";
    }
}
