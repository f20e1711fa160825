using System.Collections.Generic;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>Queues rows and turns the queue into the byte[] the server object's members take.</summary>
    public static class GenFunc
    {
        public static void AddObjectToCollection<T>(List<T> rows, T row)
        {
            rows.Add(row);
        }

        public static byte[] CompressToBuffer(List<EntityPChild> rows)
        {
            return bll_Util.ObjectToByteArray(rows);
        }
    }
}
