namespace GSTBLL
{
    /// <summary>The caption of the report and e-way business classes' error messages: the running program's product name.</summary>
    public static class CommonData
    {
        public static string ApplicationName { get { return System.Windows.Forms.Application.ProductName; } }
    }
}
