using System.Collections.Generic;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>Turns the queued rows into the byte[] the server object's members take.</summary>
    public static class objmemstream
    {
        public static byte[] ConvertToByteArray(List<EntityPChild> rows) { return ObjCommon.serialize(rows); }
    }
}
