using System.Collections.Generic;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>Turns the queued rows (parents with their children) into the byte[] the server's insert members take.</summary>
    public static class Multiplicites
    {
        public static byte[] GetByteWith1PlusNchildMultiple(List<EntityPChild> rows) { return bll_Util.ObjectToByteArray(rows); }
    }
}
