/*
 * Turns compressed bytes back into data. Decompress_gzip inflates a gzip payload in memory and
 * returns the raw bytes. Decompress_targzip unpacks a gzipped tar archive into a new temp folder,
 * reads back one file name from it, and deletes the folder. The two methods share no state.
 */
using ICSharpCode.SharpZipLib.GZip;
using ICSharpCode.SharpZipLib.Tar;
using System;
using System.Linq;
using System.IO;
using System.IO.Compression;

namespace ELDABEX.API
{
    public class Decompress
    {

        public Decompress()
        {

        }
        public static Byte[] Decompress_gzip(Byte[] gzip)
        {
            using (GZipStream stream = new GZipStream(new MemoryStream(gzip), CompressionMode.Decompress))
            {
                byte[] buffer = new byte[4096];

                using (MemoryStream memoryStream = new MemoryStream())
                {
                    int count = 0;
                    do
                    {
                        // Read returns 0 only at end of stream, which ends the loop; a short
                        // non-zero count writes only those bytes.
                        count = stream.Read(buffer, 0, 4096);

                        if (count > 0)
                        {
                            memoryStream.Write(buffer, 0, count);
                        }
                    }
                    while (count > 0);


                    return memoryStream.ToArray();

                }
            }
        }

        public static String Decompress_targzip(Byte[] targzip)
        {
            var fileMemoryStream = new MemoryStream(targzip);
            var gzipMemoryStream = new GZipInputStream(fileMemoryStream);
            var tarInput = new TarInputStream(gzipMemoryStream);

            // Colons from the time part are removed because Windows folder names cannot contain
            // them.
            var dPath = DateTime.Now.ToString().Replace(":", "");

            var tempDirectory = System.IO.Path.Combine(System.IO.Path.GetTempPath(), dPath);

            // A leftover folder with the same timestamp name is deleted so extraction starts
            // empty.
            if (Directory.Exists(tempDirectory))
                Directory.Delete(tempDirectory, true);

            var baseFull = System.IO.Path.GetFullPath(tempDirectory);
            // The trailing separator stops a sibling such as Temp\ab2 from passing the prefix
            // check for a base of Temp\ab.
            var basePrefix = baseFull.TrimEnd(System.IO.Path.DirectorySeparatorChar) + System.IO.Path.DirectorySeparatorChar;
            Directory.CreateDirectory(baseFull);

            TarEntry entry;
            while ((entry = tarInput.GetNextEntry()) != null)
            {
                // Leading separators are trimmed because Path.Combine returns a rooted second path
                // unchanged, which would drop baseFull.
                var entryName = entry.Name.Replace('/', System.IO.Path.DirectorySeparatorChar)
                                          .TrimStart(System.IO.Path.DirectorySeparatorChar);
                if (entryName.Length == 0)
                    continue;

                var destPath = System.IO.Path.GetFullPath(System.IO.Path.Combine(baseFull, entryName));
                // Entries whose resolved path, after any .. parts, falls outside the extraction
                // folder are skipped.
                if (!destPath.StartsWith(basePrefix, StringComparison.OrdinalIgnoreCase))
                    continue;

                if (entry.IsDirectory)
                {
                    Directory.CreateDirectory(destPath);
                }
                else
                {
                    // Parent folders are created first because a file entry may come before its
                    // directory entry, or have none.
                    Directory.CreateDirectory(System.IO.Path.GetDirectoryName(destPath));
                    using (var outStream = File.Create(destPath))
                    {
                        tarInput.CopyEntryContents(outStream);
                    }
                }
            }
            tarInput.Close();
            gzipMemoryStream.Close();
            fileMemoryStream.Close();
            System.IO.DirectoryInfo di = new DirectoryInfo(tempDirectory);
            // Only the first listed subdirectory is checked, and only its first listed file.
            // Top-level files are ignored, and Json stays empty if that subdirectory has no files.
            var Json = "";
            foreach (var d in di.GetDirectories())
            {
                foreach (var f in d.GetFiles())
                {
                    Json = f.Name.ToString();
                    break;
                }
                break;
            }

            Directory.Delete(tempDirectory, true);

            // Every ".json" is removed, so "ret.json" gives "ret".
            return Json.Replace(".json","");
        }
    }
}
