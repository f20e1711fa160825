/*
 * Holds the fixed numbers and user messages of the query-mapping form as compile-time constants on
 * the shared GlobalVeriable class, so the compiler copies their values into each caller.
 */
namespace TBUtility.Tally
{
    /// <summary>The numbers and messages of the query-mapping form.</summary>
    public static partial class GlobalVeriable
    {
        /// <summary>
        /// Because callers hold copied values, a change here reaches other assemblies only after
        /// they are rebuilt.
        /// </summary>
        public const int Zero = 0;
        public const int One = 1;
        public const int Two = 2;
        public const int Three = 3;
        public const int Four = 4;

        public const string MsgSavedSuccssfully = "Saved successfully.";
        public const string Msgunmapped = "Query unmapped successfully.";
        public const string MsgErrorQueryWithNoAccPackage = "Select an account package for the query.";
        public const string MsgErrorQueryWithNoMode = "Select a mode for the query.";
        public const string MsgErrorQueryWithNoAssessee = "Select an assessee for the query.";
    }
}
