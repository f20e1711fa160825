using System;

namespace ELDABEX.API.Auth
{
    /// <summary>The error block of a portal reply: its message and code.</summary>
    [Serializable]
    public class ErrorMsgInfo
    {
        public string message { get; set; }
        public string error_cd { get; set; }
    }
}
