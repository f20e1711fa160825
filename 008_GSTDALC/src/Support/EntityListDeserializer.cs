using System.Collections.Generic;
using System.IO;
using System.Runtime.Serialization.Formatters.Binary;
using GSTEntity;

namespace Support
{
    /// <summary>
    /// The entity lists the clients send as byte[] (List&lt;EntityPChild&gt; written with
    /// BinaryFormatter, as the client side serialises them), read back.
    /// </summary>
    public static class EntityListDeserializer
    {
        public static List<EntityPChild> Deserialize(byte[] data)
        {
            using (MemoryStream ms = new MemoryStream(data))
                return (List<EntityPChild>)new BinaryFormatter().Deserialize(ms);
        }

        public static List<EntityPChild> ReadFromBinaryFormat(byte[] data) { return Deserialize(data); }
        public static List<EntityPChild> GetObjectValue(byte[] data) { return Deserialize(data); }
    }
}
