namespace GSTUtility.Library
{
    public static class Path
    {
        /// <summary>The folder of the running program, without a trailing separator.</summary>
        public static string Application_StartupPath()
        {
            return System.AppDomain.CurrentDomain.BaseDirectory.TrimEnd('/', '\\');
        }
    }
}
