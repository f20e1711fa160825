namespace GSTUtility.Tally
{
    /// <summary>A connection to Tally's XML port that the Tally readers here send their requests through.</summary>
    public interface ITallyConnection
    {
        /// <summary>Tally's reply to the request, or "" when Tally did not answer it.</summary>
        string PostToTally(string requestXml);
    }
}
