namespace GSTUtility
{
    /// <summary>The return forms as numbers (FormType, as GSTUtility.FormType) and as names (FormTypeName), and keys and captions of the business layer.</summary>
    public static class Constant
    {
        /// <summary>The setting key that tells whether exceptions are logged for sending.</summary>
        public const string ExceptionLoggingForSend = "ExceptionLoggingForSend";
        /// <summary>Captions of the business layer's error dialog.</summary>
        public const string DBName = "Database";
        public const string MessageBoxFailedSelecting = "Failed selecting";

        public enum FormType
        {
            Form12 = GSTUtility.FormType.Form12,
            Form13 = GSTUtility.FormType.Form13
        }

        public static class FormTypeName
        {
            public const string Form12 = "Form12";
            public const string Form13 = "Form13";
        }
    }
}
