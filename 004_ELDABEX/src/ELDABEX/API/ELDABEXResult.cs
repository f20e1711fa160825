using System;
using ELDABEX.API.Auth;
using Newtonsoft.Json;

namespace ELDABEX.API
{
    /// <summary>
    /// The outcome of one portal call: the decrypted payload and the status of the call. The
    /// clients name the payload Data, data or Result, and read the status under the names of their
    /// own generation (error/error_cd/status_cd; HttpStatus/Message/ErrorCode with the Add...
    /// methods; ErrorLine/HTTPStatusCode/TxnID/LastJSON; ErrorCode/ErrorMessage/ErrorList/LastJson).
    /// </summary>
    [Serializable]
    public class ELDABEXResult<T>
    {
        private ErrorCodeList _errorList = new ErrorCodeList();

        public static ELDABEXResult<T> New()
        {
            return new ELDABEXResult<T>();
        }

        /// <summary>The payload of the call.</summary>
        public T Data { get; set; }

        [JsonIgnore]
        public T data { get { return Data; } set { Data = value; } }

        [JsonIgnore]
        public T Result { get { return Data; } set { Data = value; } }

        /// <summary>The HTTP status of the reply (0 when no reply came).</summary>
        public int HttpStatus { get; set; }

        [JsonIgnore]
        public int HTTPStatusCode { get { return HttpStatus; } set { HttpStatus = value; } }

        /// <summary>
        /// The HTTP status code as the first client generation reads it; the authentication client
        /// also puts the portal's error block here.
        /// </summary>
        [JsonIgnore]
        public dynamic error { get; set; }

        /// <summary>The portal's status of the call (status_cd of the reply).</summary>
        public string StatusCode { get; set; }

        [JsonIgnore]
        public string status_cd { get { return StatusCode; } set { StatusCode = value; } }

        public string status_code { get; set; }

        public string error_cd { get; set; }

        /// <summary>The code of the failure; ELDABEXConstants.API_SUCESS_CODE when the call went through.</summary>
        public string ErrorCode { get; set; }

        public ErrorCodeList ErrorList { get { return _errorList; } set { _errorList = value ?? new ErrorCodeList(); } }

        public string Message { get; set; }

        [JsonIgnore]
        public string errorMessage { get { return Message; } set { Message = value; } }

        [JsonIgnore]
        public string ErrorMessage { get { return Message; } set { Message = value; } }

        public string ErrorMessageDetailed { get; set; }

        [JsonIgnore]
        public string ErrorLine { get { return ErrorMessageDetailed; } set { ErrorMessageDetailed = value; } }

        /// <summary>The portal's error block, when the reply carried one.</summary>
        public ErrorMsgInfo ErrorDesc { get; set; }

        /// <summary>The decrypted JSON of the reply.</summary>
        public string LastJson { get; set; }

        [JsonIgnore]
        public string LastJSON { get { return LastJson; } set { LastJson = value; } }

        [JsonIgnore]
        public string serializedJSON { get { return LastJson; } set { LastJson = value; } }

        /// <summary>The raw body of the reply.</summary>
        public string JsonResponse { get; set; }

        /// <summary>The JSON as the portal sent it, before it was mapped to the models.</summary>
        public string Schema_ActualJSON { get; set; }

        public string ReturnType { get; set; }

        public string TxnID { get; set; }

        /// <summary>Set when the portal answers with a download token instead of the data.</summary>
        public TokenResponse TokenResponse { get; set; }

        /// <summary>Other data handed over with the result (the token reply of a large download).</summary>
        public object ExtraData { get; set; }

        public void AddMetaData(string json)
        {
            LastJson = json;
        }

        public void AddJsonData(string json)
        {
            Schema_ActualJSON = json;
        }

        public void AddHttpStatus(int status)
        {
            HttpStatus = status;
        }

        public void AddStatusCode(string statusCode)
        {
            StatusCode = statusCode;
        }

        public void AddError(ErrorMsgInfo errorInfo)
        {
            ErrorDesc = errorInfo;
            if (errorInfo != null)
            {
                error_cd = errorInfo.error_cd;
                if (!string.IsNullOrEmpty(errorInfo.error_cd))
                    _errorList.Add(errorInfo.error_cd);
                if (Message == null)
                    Message = errorInfo.message;
            }
        }

        public void AddMessage(string message)
        {
            Message = message;
        }

        public void AddErrorCode(string errorCode)
        {
            ErrorCode = errorCode;
        }

        public void AddData(object value)
        {
            ExtraData = value;
            TokenResponse token = value as TokenResponse;
            if (token != null)
                TokenResponse = token;
        }
    }
}
