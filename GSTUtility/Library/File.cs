/*
 * Writes lines to a file, replacing any older one; a bare File here would mean this class.
 */
using System.Collections.Generic;

namespace GSTUtility.Library
{
    public static class File
    {
        public static void WriteAllLines(string path, List<string> lines)
        {
            System.IO.File.WriteAllLines(path, lines);
        }
    }
}
