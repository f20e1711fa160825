namespace GSTUtility.Library
{
    public static class ApplicationSettings
    {
        public static class Folder
        {
            /// <summary>Name of the program folder (the last part of the start-up path).</summary>
            public static string After()
            {
                return System.IO.Path.GetFileName(Path.Application_StartupPath());
            }
        }
    }
}
