namespace GSTUtility.Library
{
    public static class FileFolder
    {
        /// <summary>Joins the parts as they are (the separator is passed by the caller).</summary>
        public static string combine(params string[] parts)
        {
            return string.Concat(parts);
        }
    }
}
