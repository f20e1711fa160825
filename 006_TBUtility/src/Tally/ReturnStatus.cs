namespace TBUtility.Tally
{
    /// <summary>
    /// State of a Tally request. HttpRequestHandler.BuildResponse casts the HTTP status code to
    /// this type, so the members that stand for HTTP codes carry those numbers.
    /// </summary>
    public enum ReturnStatus
    {
        Unknown = 0,
        Pending = 1,
        ForceStop = 2,
        Other = 3,
        Success = 200,
        Unauthorised = 401,
        Error = 500
    }
}
