using System;

namespace BrasatiaException
{
    /// <summary>Turns a caught exception into the text the data layer logs.</summary>
    public class ErrorHandler
    {
        /// <summary>The exception's message and stack trace ("" for null).</summary>
        public static string dlErrorMessage(Exception ex)
        {
            return ex == null ? "" : ex.ToString();
        }

        /// <summary>Logs the text as an error in the carrier.</summary>
        public void HandleException(global::WebtelException.WebtelException exception, string text)
        {
            exception.LogError(text);
        }
    }
}
