using System;
using System.Data;

namespace GSTDALC
{
    public partial class GetRemotClassObject
    {
        /// <summary>
        /// The byte[] helpers the facade pieces call as Utility.X: the serialisation ones are
        /// GSTUtility.Utility's; EncodeTo64 gives a DataSet as the Base64 text (ASCII bytes) of its
        /// binary serialisation, which the client decodes.
        /// </summary>
        private static class Utility
        {
            public static object ConvertBytesToObject(byte[] data) { return GSTUtility.Utility.ConvertBytesToObject(data); }
            public static T fromByteArray<T>(byte[] data) { return GSTUtility.Utility.fromByteArray<T>(data); }
            public static byte[] toByteArray(object value) { return GSTUtility.Utility.toByteArray(value); }

            public static byte[] EncodeTo64(DataSet ds)
            {
                if (ds == null)
                    return null;
                ds.RemotingFormat = SerializationFormat.Binary;
                return System.Text.Encoding.ASCII.GetBytes(Convert.ToBase64String(GSTUtility.Utility.toByteArray(ds)));
            }
        }
    }
}
