using System.Collections.Generic;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>Puts the entered entity into its row, and turns the queued rows into the byte[] the server's members take.</summary>
    public static class Serializing
    {
        public static void EntityCopy(EntityPChild row, object entity) { row.AddParent(entity); }
        public static byte[] ConvertListToBytes(List<EntityPChild> rows) { return bll_Util.ObjectToByteArray(rows); }
    }
}
