/*
 * Four interchangeable entry points, each adding the given text to the supplied error object
 * through AddDetailException. They differ only in name, so a caller gets the same effect whichever
 * one it uses.
 */
namespace Support
{
    /// <summary>Adds an error text to an error object (WebtelException.AddDetailException).</summary>
    public static class ErrorLogger
    {
        public static void Log(WebtelException.WebtelException error, string text)
        {
            error.AddDetailException(text);
        }

        public static void LogError(WebtelException.WebtelException error, string text)
        {
            error.AddDetailException(text);
        }

        public static void geterrorlog(WebtelException.WebtelException error, string text)
        {
            error.AddDetailException(text);
        }

        public static void SetError(WebtelException.WebtelException error, string text)
        {
            error.AddDetailException(text);
        }
    }
}
