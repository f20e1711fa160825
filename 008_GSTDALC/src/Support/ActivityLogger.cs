namespace Support
{
    /// <summary>Writes activity entries and status texts to an error object's log (WebtelException.LogInfo / Message).</summary>
    public static class ActivityLogger
    {
        public static void Log(WebtelException.WebtelException error, string text)
        {
            error.LogInfo(text);
        }

        public static void LogTrace(WebtelException.WebtelException error, string text)
        {
            error.LogInfo(text);
        }

        public static void setLogInfo(WebtelException.WebtelException error, string text)
        {
            error.LogInfo(text);
        }

        /// <summary>Sets the status text the caller reads back (getExceptionMessage).</summary>
        public static void SetStatus(WebtelException.WebtelException error, string status)
        {
            error.LogInfo(status);
        }

        /// <summary>Sets the message (a message key or text) the caller shows.</summary>
        public static void SetMessage(WebtelException.WebtelException error, string message)
        {
            error.Message = message;
        }
    }
}
