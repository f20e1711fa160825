using System.Collections.Generic;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>Turns the queued rows (parents with their children) into the byte[] the server's insert members take.</summary>
    public static class Multiplicites
    {
        public static byte[] GetByteWith1PlusNchildMultiple(List<EntityPChild> rows) { return bll_Util.ObjectToByteArray(rows); }
        /// <summary>The server hands some lists back as a binary-serialized DataSet.</summary>
        public static System.Data.DataSet GetDataSetFromByte(byte[] data)
        {
            if (data == null || data.Length == 0)
                return new System.Data.DataSet();
            using (System.IO.MemoryStream stream = new System.IO.MemoryStream(data))
                return (System.Data.DataSet)new System.Runtime.Serialization.Formatters.Binary.BinaryFormatter().Deserialize(stream);
        }
    }
}
