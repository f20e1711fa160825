namespace GSTBLL
{
    /// <summary>Removes a file before the local update writes its new copy.</summary>
    public static class FileOperation
    {
        public static void DeleteFile(string path) { System.IO.File.Delete(path); }
    }
}
