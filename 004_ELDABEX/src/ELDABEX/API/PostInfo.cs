using System;

namespace ELDABEX.API
{
    /// <summary>The decrypted answer to a submit/generate/offset call: its reference id or acknowledgement.</summary>
    [Serializable]
    public class PostInfo
    {
        public string reference_id { get; set; }
        public string ack_num { get; set; }
    }
}
