using System;

namespace ELDABEX.API
{
    /// <summary>
    /// The answer the portal gives instead of the data when the data is large: a token to download
    /// the files with, and the estimated time (est) until they are ready.
    /// </summary>
    [Serializable]
    public class TokenResponse
    {
        public string token { get; set; }
        public string est { get; set; }
    }
}
