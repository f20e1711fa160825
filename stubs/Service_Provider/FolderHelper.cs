using System.IO;

namespace Service_Provider
{
    /// <summary>Makes (when missing) and returns the named folder under the given base folder.</summary>
    public static class FolderHelper
    {
        public static string GetInitilizeFolders(string BasePath, string FolderName)
        {
            string path = Path.Combine(BasePath, FolderName);
            Directory.CreateDirectory(path);
            return path;
        }
    }
}
