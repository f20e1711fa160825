namespace GSTUtility
{
    /// <summary>The return forms as numbers (FormType, as GSTUtility.FormType) and as names (FormTypeName).</summary>
    public static class Constant
    {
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
