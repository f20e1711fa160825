namespace GSTDALC
{
    /// <summary>
    /// The status texts the DALC classes set on the caller's error object (ActivityLogger.SetStatus)
    /// when a call ends well or with an error (LocalUpdate_DALC, loadandcheck_registration_DALC).
    /// </summary>
    internal static class ErrorUtility
    {
        public const string SUCCESS_MESSAGE = "Success";
        public const string ERROR_CUSTOM_MESSAGE = "Error";
    }
}
