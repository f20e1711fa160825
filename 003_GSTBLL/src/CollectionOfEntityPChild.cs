using System.Collections.Generic;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>Queues finished rows and turns the queue into the byte[] the server object's members take.</summary>
    public static class CollectionOfEntityPChild
    {
        public static void AddDataTolstEPC(List<EntityPChild> rows, EntityPChild row) { rows.Add(row); }
        public static byte[] GetAllEntityPChildByte(List<EntityPChild> rows) { return bll_Util.ObjectToByteArray(rows); }
    }
}
