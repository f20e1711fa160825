using System;

namespace TBUtility
{
    public static class CommonFunction
    {
        /// <summary>
        /// True when the program runs as a 64-bit process on a 64-bit system whose name, as the
        /// running system reports it, contains osName.
        /// </summary>
        public static bool IsOS64Bit(string osName)
        {
            string running = Environment.OSVersion.VersionString;
            return Environment.Is64BitOperatingSystem && running.IndexOf(osName ?? "", StringComparison.OrdinalIgnoreCase) >= 0;
        }
    }
}
