using System.Collections.Generic;
using System.Data;
using GSTEntity;

namespace GSTDALC
{
    /// <summary>
    /// The form GetRemotClassObject.CreditsAndTally.cs reads the clients' entity lists in and writes its DataSets
    /// in. The clients send List&lt;EntityPChild&gt; serialised with BinaryFormatter and nothing more,
    /// so these read and write that form (no cipher of the maker's is part of this source).
    /// </summary>
    public static class WEP_enDecrypt
    {
        public static List<EntityPChild> DecryptObjects(byte[] data)
        {
            return Support.EntityListDeserializer.Deserialize(data);
        }

        public static byte[] EncryptObject(DataSet ds)
        {
            return Support.ByteArrayConverter.WriteToBinaryFormat(ds);
        }
    }
}
