using System.IO;

namespace TBUtility
{
    public static class EnumoDirectoryInfo
    {
        /// <summary>Deletes the file at folder/fileName; true when there was one to delete.</summary>
        public static bool DeleteFile(string folder, string fileName)
        {
            string path = Path.Combine(folder ?? "", fileName ?? "");
            if (!File.Exists(path))
            {
                return false;
            }
            File.Delete(path);
            return true;
        }
    }
}
