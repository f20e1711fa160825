using System;

namespace GSTBLL
{
    /// <summary>The text of an exception as a message box shows it.</summary>
    internal static class ExceptionHelper
    {
        public static string GetExceptionMessage(Exception ex)
        {
            return ex.Message;
        }
    }
}
