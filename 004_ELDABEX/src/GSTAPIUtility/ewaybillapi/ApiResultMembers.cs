using System.Collections.Generic;
using Newtonsoft.Json;

namespace GSTAPIUtility.ewaybillapi
{
    /// <summary>
    /// The members the e-way bill clients read and write besides those of ApiResult.cs. The clients
    /// name the reply object ResObj, ResponseData or ResultData: all three are Data.
    /// </summary>
    public partial class ApiResult<T>
    {
        private readonly List<string> _logData = new List<string>();

        [JsonIgnore]
        public T ResObj { get { return Data; } set { Data = value; } }

        [JsonIgnore]
        public T ResponseData { get { return Data; } set { Data = value; } }

        [JsonIgnore]
        public T ResultData { get { return Data; } set { Data = value; } }

        /// <summary>"1" for success, "0" for failure (Consts.num_one / num_Zero).</summary>
        public string StatusCd { get; set; }

        public string StatusCode { get; set; }

        public string MessageCode { get; set; }

        public string ErrorMessage { get; set; }

        public string ErrorCode { get; set; }

        [JsonIgnore]
        public string ErrorDesc { get { return errorDesc; } set { errorDesc = value; } }

        /// <summary>The raw request/response records of the call, for the log.</summary>
        public List<string> LogData { get { return _logData; } }

        public void AddLog(string entry)
        {
            _logData.Add(entry);
        }

        /// <summary>Keeps the newest error text in ErrorMessage.</summary>
        public void AddError(string error)
        {
            ErrorMessage = error;
        }
    }
}
