namespace GSTDALC
{
    /// <summary>The trace line the EICT export writes when it sends its data.</summary>
    public static class GST_UtilityClass
    {
        public static void Write_log_File(string text)
        {
            System.Diagnostics.Trace.WriteLine(text);
        }
    }
}
