using System.IO;

namespace TBUtility.Oracle
{
    internal static class functions1
    {
        public static bool checkingfile(string path)
        {
            return File.Exists(path);
        }

        /// <summary>The query of the settings file for a query type.</summary>
        public static string retnormalquery(string typ)
        {
            return oracle.GetQuery(typ);
        }

        /// <summary>The Oracle connection string of the settings file.</summary>
        public static string retgstorbisstring()
        {
            return oracle.getconnection();
        }
    }
}
