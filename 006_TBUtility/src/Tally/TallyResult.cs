namespace TBUtility.Tally
{
    /// <summary>
    /// The answer to one Tally request. The import classes read it under several names:
    /// Status/Message/Response, Fail/Value, Errors, and status/data; each pair reads the same state.
    /// </summary>
    public class TallyResult
    {
        public ReturnStatus Status;

        /// <summary>The raw reply body, or the error text.</summary>
        public string Message = "";

        /// <summary>The reply that callers read once the request succeeded.</summary>
        public string Response = "";

        /// <summary>0 when the request succeeded, else 1.</summary>
        public int Fail
        {
            get { return Status == ReturnStatus.Success ? 0 : 1; }
        }

        /// <summary>Same as Fail.</summary>
        public int Errors
        {
            get { return Fail; }
        }

        /// <summary>Same as Response.</summary>
        public string Value
        {
            get { return Response; }
        }

        /// <summary>The status as a number (200 for success).</summary>
        public int status
        {
            get { return (int)Status; }
        }

        /// <summary>Same as Response.</summary>
        public string data
        {
            get { return Response; }
        }
    }
}
