namespace TBUtility
{
    /// <summary>Tables and columns of the query-to-package mapping (as the form's own query names them).</summary>
    public static class GSTTable
    {
        public const string ACCOUNTPACKAGE_TBL = "ACCOUNT_PACKAGE";
        public const string MAPPEDQUERY_TBL = "QUERY_ACCOUNTPACKAGE_MAP";
        public const string ID_FLD = "ID";
        public const string ACCOUNTPACKAGE_FLD = "ACCOUNTPACKAGE";
        public const string ACCOUNTPACKAGEID_FLD = "ACCOUNTPACKAGEID";
        public const string ACCOUNTPACKAGENAME_FLD = "ACCOUNTPACKAGE";
        public const string ASSESSEENAME_FLD = "ASSESSEE_NAME";
        public const string MODE_FLD = "MODE_ID";
    }
}
