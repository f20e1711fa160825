using System.Reflection;

namespace GSTUtility.Library
{
    public static class Version
    {
        /// <summary>Version of the program that runs (its entry assembly, else this library).</summary>
        public static string ProductVersion()
        {
            Assembly asm = Assembly.GetEntryAssembly() ?? typeof(Version).Assembly;
            return asm.GetName().Version.ToString();
        }
    }
}
