/*
 * Turns a DataSet or an ArrayList into a BZip2-compressed byte array by binary-serializing it
 * through a compressing stream over memory, and turns those bytes back into the object. The bytes
 * carry no marker of their type, so each result must go to the decode method that matches the
 * encode method that made it.
 */
using System;
using System.Runtime.Serialization.Formatters;
using System.Runtime.Serialization.Formatters.Binary;
using System.Collections;
using GSTUtility;
using System.Data;
using System.IO;
using ICSharpCode.SharpZipLib.BZip2;
using System.Xml.Serialization;

namespace GSTDALC
{
    public class DataSetCodec
    {
        public DataSetCodec()
        {
        }

        public static byte[] CompressDataSet(DataSet ds)
        {
            BinaryFormatter bf = new BinaryFormatter();

            MemoryStream ms = new MemoryStream();
            BZip2OutputStream zos = new BZip2OutputStream(ms);

            bf.Serialize(zos, ds);
            zos.Flush();
            // Closing the compressor writes its final block, so the array read next holds the
            // whole payload.
            zos.Close();

            return ms.ToArray();
        }

        public static DataSet DecompressDataSet(byte[] bytDs, out int len)
        {
            len = 0;

            BinaryFormatter bf = new BinaryFormatter();

            BZip2InputStream zip = new BZip2InputStream(new MemoryStream(bytDs));

            // The cast throws InvalidCastException if the bytes hold another type, such as output
            // of GetArrListByte.
            return (DataSet)(bf.Deserialize(zip));
        }

        public static Byte[] GetArrListByte(ArrayList arrList)
        {
            BinaryFormatter bf = new BinaryFormatter();

            MemoryStream ms = new MemoryStream();
            BZip2OutputStream zos = new BZip2OutputStream(ms);

            bf.Serialize(zos, arrList);
            zos.Flush();
            zos.Close();

            return ms.ToArray();
        }

        public static ArrayList GetByteArrList(byte[] bData)
        {
            BinaryFormatter bf = new BinaryFormatter();

            BZip2InputStream zip = new BZip2InputStream(new MemoryStream(bData));
            // Bytes made by CompressDataSet fail this cast, because they hold a DataSet rather
            // than an ArrayList.
            return (ArrayList)(bf.Deserialize(zip));
        }
    }
}
