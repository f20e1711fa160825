using System;
using ELDABEX.API.Auth;
using Newtonsoft.Json;

namespace ELDABEX.API
{
    /// <summary>
    /// A portal reply: status_cd, the data encrypted with the response key (rek, itself encrypted
    /// with the session key), its hmac, or an error block. The clients read it under several names
    /// (Error/ErrorDesc for error, StatusCode for status_cd, HMAC for hmac).
    /// </summary>
    [Serializable]
    public class ResponseDataInfo
    {
        public string status_cd { get; set; }
        public string status { get; set; }
        public string data { get; set; }
        public string rek { get; set; }
        public string hmac { get; set; }
        public ErrorMsgInfo error { get; set; }
        public string error_cd { get; set; }

        [JsonIgnore]
        public ErrorMsgInfo Error { get { return error; } set { error = value; } }

        [JsonIgnore]
        public ErrorMsgInfo ErrorDesc { get { return error; } set { error = value; } }

        [JsonIgnore]
        public string StatusCode { get { return status_cd; } set { status_cd = value; } }

        [JsonIgnore]
        public string HMAC { get { return hmac; } set { hmac = value; } }
    }
}
