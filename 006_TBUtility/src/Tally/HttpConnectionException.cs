using System;

namespace TBUtility.Tally
{
    /// <summary>Thrown when a request to Tally is stopped.</summary>
    public class HttpConnectionException : Exception
    {
        public HttpConnectionException(string message)
            : base(message)
        {
        }
    }
}
