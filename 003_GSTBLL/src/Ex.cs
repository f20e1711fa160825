namespace GSTBLL
{
    /// <summary>Hands out the fresh result carrier each business call starts with, and quotes text for SQL.</summary>
    public static class Ex
    {
        public static BrasatiaException.BrasatiaException IntializeCurrentRecord()
        {
            return new BrasatiaException.BrasatiaException();
        }

        /// <summary>The text with each single quote doubled, so it stays one SQL string literal.</summary>
        public static string checkSQLInjectionData(string text)
        {
            return text == null ? null : text.Replace("'", "''");
        }
    }
}
