namespace ELDABEX.API
{
    /// <summary>
    /// Names of the public-API and authentication calls. End points and the API user name come
    /// from settings (ELDABEX.&lt;name&gt;); header and parameter names are those of the portal API.
    /// The sign-in and the taxpayer search take the reply's data when its status holds Failure's
    /// value, "1", and read Success's, "0", as a reply without data: the values are what they need.
    /// </summary>
    public static class Constants
    {
        public const string Success = "0";
        public const string Failure = "1";
        public const string Undetermined = "-1";
        public const int HTTP_STATUS_SUCCESS = 200;

        public const string action = "action";
        public const string action_gstin = "gstin";
        public const string action_ret_period = "ret_period";

        public static class APIs
        {
            public static readonly string AUTH = ELDABEXSettings.Get("APIs.AUTH");
            public static readonly string PUBLIC = ELDABEXSettings.Get("APIs.PUBLIC");
            public static readonly string SEARCH_TEST = ELDABEXSettings.Get("APIs.SEARCH_TEST");
        }

        public static class Headers
        {
            public const string action = "action";
            public const string client_id = "clientid";
            public const string client_secret = "client-secret";
            public const string gstin = "gstin";
        }

        public static class Actions
        {
            public static readonly string SEARCH_FOR_TAXPAYERS = ELDABEXSettings.Get("Actions.SEARCH_FOR_TAXPAYERS", "TP");
        }

        public static class APIConfig
        {
            public static readonly string UserName = ELDABEXSettings.Get("APIConfig.UserName");
        }
    }
}
