using System.IO;
using System.Windows.Forms;

namespace Support
{
    /// <summary>
    /// The program's data folders that LocalUpdate_DALC (update files) and SAGE's
    /// DatabaseInitializer (the Access company file) read, under the program folder.
    /// </summary>
    internal static class AppDataPaths
    {
        /// <summary>The update folder, with a trailing separator (callers append file names).</summary>
        public static string GetUpdateDirectory()
        {
            return Path.Combine(Application.StartupPath, "Update") + Path.DirectorySeparatorChar;
        }

        /// <summary>The program folder, with a trailing separator.</summary>
        public static string GetBasePath()
        {
            return Application.StartupPath + Path.DirectorySeparatorChar;
        }

        /// <summary>The Access company data file's folder.</summary>
        public static string GetDataDirectory()
        {
            return Path.Combine(Application.StartupPath, "Data");
        }
    }
}
