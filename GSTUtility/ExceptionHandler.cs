using System;

namespace GSTUtility
{
    /// <summary>Logs a caught exception into the caller's error carrier.</summary>
    public static class ExceptionHandler
    {
        public static void throwGSTException(IErrorLog errorLog, Exception ex)
        {
            errorLog.LogError(ex == null ? "" : ex.ToString());
        }
    }
}
