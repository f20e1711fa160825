using System.IO;

namespace VelriVan
{
    /// <summary>The file reads and deletes GSTApplicatationClass.CreateTable uses on its generated schema file.</summary>
    public static class FileUtilities
    {
        public static string readFile(string path)
        {
            return File.ReadAllText(path);
        }

        public static void deleteFile(string path)
        {
            if (File.Exists(path))
                File.Delete(path);
        }
    }
}
