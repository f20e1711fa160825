/*
 * Serializes a DataSet into a single byte array by binary-formatting it into an in-memory buffer.
 * The other two public methods are aliases that return the same bytes.
 */
using System.Data;
using System.IO;
using System.Runtime.Serialization.Formatters.Binary;

namespace Support
{
    /// <summary>A DataSet as the byte[] the clients read back (binary remoting format, BinaryFormatter).</summary>
    public static class ByteArrayConverter
    {
        public static byte[] WriteToBinaryFormat(DataSet ds)
        {
            // A null data set gives a null array, not an empty one.
            if (ds == null)
                return null;
            ds.RemotingFormat = SerializationFormat.Binary;
            using (MemoryStream ms = new MemoryStream())
            {
                new BinaryFormatter().Serialize(ms, ds);
                return ms.ToArray();
            }
        }

        public static byte[] GetObject(DataSet ds) { return WriteToBinaryFormat(ds); }
        public static byte[] SerializeDataSet(DataSet ds) { return WriteToBinaryFormat(ds); }
    }
}
