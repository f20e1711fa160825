using System.Collections;
using System.IO;
using System.Runtime.Serialization.Formatters.Binary;

namespace GSTEntity
{
    /// <summary>Turns entity lists into the bytes handed to the server, and counts them for chunking.</summary>
    public static class bll_GSTclsOLEHandler
    {
        /// <summary>The object written by a BinaryFormatter (as GSTUtility.Utility.fromByteArray reads it; null for null).</summary>
        public static byte[] ConvertObjectToBytes(object value)
        {
            if (value == null)
                return null;
            using (MemoryStream stream = new MemoryStream())
            {
                new BinaryFormatter().Serialize(stream, value);
                return stream.ToArray();
            }
        }

        /// <summary>The number of records (holders) in the list; 0 for null.</summary>
        public static int GetClientClassCnt(ICollection list)
        {
            return list == null ? 0 : list.Count;
        }
    }
}
