using System;

namespace TBUtility.Tally
{
    /// <summary>Thrown when Tally answers a request with an authorisation or server error.</summary>
    public class TallyConnectionException : Exception
    {
        public TallyConnectionException()
            : base("Tally refused the request.")
        {
        }

        public TallyConnectionException(string message)
            : base(message)
        {
        }
    }
}
