using System.IO;
using System.Windows.Forms;
using System.Xml;

namespace GSTUtility
{
    /// <summary>Where the program's files are, and the small file, XML and byte helpers the data layer calls.</summary>
    public static class GSTHelper
    {
        /// <summary>The program folder (Application.StartupPath).</summary>
        public static string getPath()
        {
            return Application.StartupPath;
        }

        public static bool Exists(string path)
        {
            return File.Exists(path);
        }

        public static XmlDocument LoadXmlDocument()
        {
            return new XmlDocument();
        }

        public static void LoadXmlFromFile(XmlDocument document, string path)
        {
            document.Load(path);
        }

        /// <summary>The text as an int; 0 when it is no whole number.</summary>
        public static int StringToInt(string text)
        {
            return UtilityFunction.DBNullToint(text);
        }

        /// <summary>The object a BinaryFormatter wrote into the bytes (null for null or empty bytes).</summary>
        public static object ByteArrayToObject(byte[] data)
        {
            return Utility.ConvertBytesToObject(data);
        }

        /// <summary>The object written by a BinaryFormatter (null for null).</summary>
        public static byte[] ObjectToByteArray(object value)
        {
            return Utility.toByteArray(value);
        }
    }
}
