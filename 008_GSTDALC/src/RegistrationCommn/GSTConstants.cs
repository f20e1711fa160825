using System;

namespace RegistrationCommn
{
    /// <summary>
    /// The status codes and query texts GST_EwayStagingErrorList_DALC reads from the registration
    /// library. The status codes are their own names; the encoded query texts are not part of
    /// this source, and reading one stops the query that needs it.
    /// </summary>
    internal static class GSTConstants
    {
        public const string STATUS_1 = "STATUS_1";
        public const string STATUS_3 = "STATUS_3";
        public const string STATUS_ERROR_DB_CONNECTION = "STATUS_ERROR_DB_CONNECTION";
        public const string STATUS_SUCCESS_COMPLITION = "STATUS_SUCCESS_COMPLITION";

        public static string QUERY_STAGING_ERROR_DETAILS
        {
            get { throw new NotSupportedException("The staging error query is not part of this source."); }
        }

        public static string QUERY_CONDITION
        {
            get { throw new NotSupportedException("The staging error query condition is not part of this source."); }
        }
    }
}
