namespace JsonFormatterPlus
{
    /// <summary>The JSON type a FormatMe member is written as.</summary>
    public static class JsonFormatType
    {
        public enum Data
        {
            String
        }
    }
}
