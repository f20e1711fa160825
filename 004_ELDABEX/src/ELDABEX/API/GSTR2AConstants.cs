namespace ELDABEX.API
{
    /// <summary>Start values of the request/response byte counts of GSTR2A_ApiClient.</summary>
    public static class GSTR2AConstants
    {
        public const long ReqDataLength = 0;
        public const long ResDataLength = 0;
        public const long ReqDataLength1 = 0;
        public const long ResDataLength1 = 0;
        public const long ReqDataLength2 = 0;
        public const long ResDataLength2 = 0;
    }
}
