/*
 * Six pairs of request and reply byte counts for GSTR3ApiClient's calls, all starting at 0.
 */
namespace ELDABEX.API
{
    /// <summary>Start values of the request/response byte counts of GSTR3ApiClient.</summary>
    public static class GSTR3Constants
    {
        /// <summary>
        /// Being const, each value is copied into calling code at compile time, so changing one
        /// needs the callers rebuilt.
        /// </summary>
        public const long ReqDataLength = 0;
        public const long ResDataLength = 0;
        public const long ReqDataLength1 = 0;
        public const long ResDataLength1 = 0;
        public const long ReqDataLength2 = 0;
        public const long ResDataLength2 = 0;
        public const long ReqDataLength3 = 0;
        public const long ResDataLength3 = 0;
        public const long ReqDataLength4 = 0;
        public const long ResDataLength4 = 0;
        public const long ReqDataLength5 = 0;
        public const long ResDataLength5 = 0;
    }
}
