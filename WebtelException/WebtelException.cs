using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.Text;
using GSTUtility;

namespace WebtelException
{
    /// <summary>
    /// The result and message carrier that data-layer methods fill and hand back through
    /// out/ref parameters (it crosses .NET remoting). It is not thrown: callers read its
    /// status message, codes and log after the call.
    /// LogInfo records a text as the status message (the one getExceptionMessage returns) and keeps
    /// a number (an inserted id, a count) as ReturnValue. The many log and error writers
    /// the files call all add a line to one log; the error writers also set IsError.
    /// </summary>
    [Serializable]
    public class WebtelException : Exception, IErrorLog
    {
        private string message;
        private string exceptionMessage;
        private List<string> log = new List<string>();
        private List<string> errList = new List<string>();
        private List<KeyValuePair<string, object>> innerExceptions = new List<KeyValuePair<string, object>>();

        public WebtelException()
        {
        }

        /// <summary>A carrier that starts with the given code (e.g. 405).</summary>
        public WebtelException(int errorCode)
        {
            ErrorCode = errorCode.ToString();
        }

        /// <summary>A carrier for an exception that was caught.</summary>
        public WebtelException(Exception ex)
            : base(ex == null ? null : ex.Message, ex)
        {
            if (ex != null)
                CreateExceptionHandler(ex);
        }

        /// <summary>A carrier with a code and the method that made it, and further details.</summary>
        public WebtelException(int errorCode, System.Reflection.MethodBase method, params object[] details)
            : this(errorCode)
        {
            if (method != null)
                AddDetailException((method.DeclaringType == null ? "" : method.DeclaringType.Name + ".") + method.Name);
            if (details != null)
                foreach (object detail in details)
                    AddDetailException(Convert.ToString(detail));
        }

        /// <summary>A carrier with a code and the name of the method that made it, and further details.</summary>
        public WebtelException(int errorCode, string methodName, params object[] details)
            : this(errorCode)
        {
            AddDetailException(methodName);
            if (details != null)
                foreach (object detail in details)
                    AddDetailException(Convert.ToString(detail));
        }

        protected WebtelException(SerializationInfo info, StreamingContext context)
            : base(info, context)
        {
            message = info.GetString("message");
            exceptionMessage = info.GetString("exceptionMessage");
            log = (List<string>)info.GetValue("log", typeof(List<string>));
            errList = (List<string>)info.GetValue("errList", typeof(List<string>));
            innerExceptions = (List<KeyValuePair<string, object>>)info.GetValue("innerExceptions", typeof(List<KeyValuePair<string, object>>));
            ReturnValue = info.GetDouble("ReturnValue");
            ErrorCode = info.GetString("ErrorCode");
            ErrCode = info.GetString("ErrCode");
            IsError = info.GetBoolean("IsError");
            ErrorStatus = info.GetBoolean("ErrorStatus");
            ErrorDescription = info.GetString("ErrorDescription");
            errorMsg = info.GetString("errorMsg");
            ErrorMessage = info.GetString("ErrorMessage");
            ErrorMessageCaption = info.GetString("ErrorMessageCaption");
            FileName = info.GetString("FileName");
            WebMessage = info.GetString("WebMessage");
            Ret = (ReturnType?)info.GetValue("Ret", typeof(ReturnType?));
            CustomException = (CUSTOMEXCEPTION)info.GetValue("CustomException", typeof(CUSTOMEXCEPTION));
            Status = info.GetValue("Status", typeof(object));
            RowCount = info.GetInt32("RowCount");
        }

        public override void GetObjectData(SerializationInfo info, StreamingContext context)
        {
            base.GetObjectData(info, context);
            info.AddValue("message", message);
            info.AddValue("exceptionMessage", exceptionMessage);
            info.AddValue("log", log);
            info.AddValue("errList", errList);
            info.AddValue("innerExceptions", innerExceptions);
            info.AddValue("ReturnValue", ReturnValue);
            info.AddValue("ErrorCode", ErrorCode);
            info.AddValue("ErrCode", ErrCode);
            info.AddValue("IsError", IsError);
            info.AddValue("ErrorStatus", ErrorStatus);
            info.AddValue("ErrorDescription", ErrorDescription);
            info.AddValue("errorMsg", errorMsg);
            info.AddValue("ErrorMessage", ErrorMessage);
            info.AddValue("ErrorMessageCaption", ErrorMessageCaption);
            info.AddValue("FileName", FileName);
            info.AddValue("WebMessage", WebMessage);
            info.AddValue("Ret", Ret, typeof(ReturnType?));
            info.AddValue("CustomException", CustomException);
            info.AddValue("Status", Status);
            info.AddValue("RowCount", RowCount);
        }

        /// <summary>The caller-facing message; settable, unlike Exception.Message.</summary>
        public new string Message
        {
            get { return message ?? exceptionMessage ?? ""; }
            set { message = value; }
        }

        /// <summary>The last number handed to LogInfo (an inserted id or a count).</summary>
        public double ReturnValue { get; set; }

        /// <summary>The outcome code ("Success", "Failure", a status constant).</summary>
        public string ErrorCode { get; set; }

        /// <summary>"1" once a method failed, "0" when it ended well.</summary>
        public string ErrCode { get; set; }

        /// <summary>The error number ("0" when the call succeeded): ErrCode under another name.</summary>
        public string strErrNo { get { return ErrCode; } set { ErrCode = value; } }

        /// <summary>The same outcome code under the names other files read.</summary>
        public string ErrorNo { get { return ErrorCode; } set { ErrorCode = value; } }
        public string WebtelCode { get { return ErrorCode; } set { ErrorCode = value; } }
        public string webexerrcode { get { return ErrorCode; } set { ErrorCode = value; } }
        public string Code { get { return ErrorCode; } set { ErrorCode = value; } }
        public string ErrorNumber { get { return ErrorCode; } set { ErrorCode = value; } }

        /// <summary>The number of rows a read handed back (set by the data layer that read them).</summary>
        public int RowCount { get; set; }

        /// <summary>True once an error was logged or set.</summary>
        public bool IsError { get; set; }
        public bool ErrorFlag { get { return IsError; } set { IsError = value; } }

        /// <summary>Whether the call's work was done (set by the methods that report it).</summary>
        public bool ErrorStatus { get; set; }

        public string ErrorDescription { get; set; }
        public string errorMsg { get; set; }
        public string ErrorMessage { get; set; }
        public string ErrorMsg { get { return ErrorMessage; } set { ErrorMessage = value; } }
        public string WebtError { get { return ErrorMessage; } set { ErrorMessage = value; } }
        public string ExceptionMessage { get { return getExceptionMessage(); } set { exceptionMessage = value; } }
        public string ErrorMessageCaption { get; set; }
        public string FileName { get; set; }
        public string WebMessage { get; set; }

        /// <summary>The return processing outcome (RecordProcessed / ProcessFailed) when one was set.</summary>
        public ReturnType? Ret { get; set; }

        /// <summary>Whether an exception occurred (EXCEPTION_OCCURE) or the call ended normally.</summary>
        public CUSTOMEXCEPTION CustomException { get; set; }

        /// <summary>The completion state handed to RequestComplete.</summary>
        public object Status { get; set; }

        /// <summary>The error texts collected.</summary>
        public List<string> errlist { get { return errList; } }

        /// <summary>Named inner results collected during the call.</summary>
        public List<KeyValuePair<string, object>> InnerExceptionCollection { get { return innerExceptions; } }

        /// <summary>The last line logged ("" when none).</summary>
        public string LastLogMessage { get { return log.Count == 0 ? "" : log[log.Count - 1]; } }

        /// <summary>A text becomes the status message; a number is kept as ReturnValue.</summary>
        public void LogInfo(object value)
        {
            if (value is string)
                exceptionMessage = (string)value;
            else if (value is long || value is int || value is short || value is byte || value is decimal || value is double || value is float)
                ReturnValue = Convert.ToDouble(value, System.Globalization.CultureInfo.InvariantCulture);
            log.Add(Convert.ToString(value));
        }

        /// <summary>The status message last set through LogInfo ("" when none).</summary>
        public string getExceptionMessage()
        {
            return exceptionMessage ?? "";
        }

        /// <summary>The outcome code ("" when none).</summary>
        public string GetExceptionCode()
        {
            return ErrorCode ?? "";
        }

        public void setErrorMessage(string text)
        {
            ErrorMessage = text;
            AddError(text);
        }

        public void AddDetailException(string detail)
        {
            log.Add(detail);
        }

        /// <summary>Records a caught exception: marks the carrier as failed and logs the exception.</summary>
        public void CreateExceptionHandler(Exception ex)
        {
            CustomException = CUSTOMEXCEPTION.EXCEPTION_OCCURE;
            ErrorMessage = ex.Message;
            AddError(ex.ToString());
        }

        /// <summary>Marks the request done with the given result.</summary>
        public void RequestComplete(object result)
        {
            Status = result;
            log.Add(Convert.ToString(result));
        }

        // Lines for the log.
        public void Info(object text) { log.Add(Convert.ToString(text)); }
        public void Log(object text) { log.Add(Convert.ToString(text)); }
        public void WriteLog(object text) { log.Add(Convert.ToString(text)); }
        public void WriteToLog(object text) { log.Add(Convert.ToString(text)); }
        public void WriteEventLog(object text) { log.Add(Convert.ToString(text)); }
        public void LogActivity(object text) { log.Add(Convert.ToString(text)); }
        public void WriteActivityLog(object text) { log.Add(Convert.ToString(text)); }
        public void ThreadLogWriter(object text) { log.Add(Convert.ToString(text)); }
        public void BrasaTiaLog(object text) { log.Add(Convert.ToString(text)); }
        public void InsertLog(object text) { log.Add(Convert.ToString(text)); }
        public void LogAction(object text) { log.Add(Convert.ToString(text)); }
        public void serviceLogger(object text) { log.Add(Convert.ToString(text)); }

        // Errors: logged, and the carrier marked as failed.
        public void Error(object text) { AddError(text); }
        public void ErrorLog(object text) { AddError(text); }
        public void LogError(object text) { AddError(text); }
        public void ErrorLogEntry(object text) { AddError(text); }
        public void WriteErrorLog(object text) { AddError(text); }
        public void WriteException(object text) { AddError(text); }
        public void ExceptionHandler(object text) { AddError(text); }
        public void ThrowBrasatiaException(object text) { AddError(text); }
        public void AddWebGSTException(object text) { AddError(text); }

        private void AddError(object text)
        {
            string line = Convert.ToString(text);
            IsError = true;
            errList.Add(line);
            log.Add(line);
        }

        /// <summary>The innermost exception of ex (ex itself when it has none); null for null.</summary>
        public static Exception GetBaseException(Exception ex)
        {
            return ex == null ? null : ex.GetBaseException();
        }

        public override string ToString()
        {
            StringBuilder sb = new StringBuilder(Message);
            foreach (string line in log)
            {
                if (sb.Length > 0)
                    sb.AppendLine();
                sb.Append(line);
            }
            return sb.ToString();
        }
    }
}
