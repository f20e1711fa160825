namespace TBUtility.Tally
{
    /// <summary>The Tally import's log; it writes to the part's log file.</summary>
    internal static class TBLog
    {
        public static class LogWriterUtility
        {
            public static void WriteLine(string text)
            {
                CLog.AppendToFile(text);
            }
        }
    }
}
