namespace TBUtility.Tally
{
    /// <summary>Reads a TallyResult for the purchase import.</summary>
    public class CommonClass
    {
        /// <summary>"success" when the request succeeded, else the status name in lower case.</summary>
        public string GetStatus(TallyResult result)
        {
            if (result == null)
            {
                return "";
            }
            return result.Status.ToString().ToLowerInvariant();
        }

        public string GetResponse(TallyResult result)
        {
            return result == null ? "" : result.Response;
        }
    }
}
