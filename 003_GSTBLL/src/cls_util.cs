using System.Collections.Generic;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>Turns the purchase note registers' queued rows into the byte[] the server object's members take.</summary>
    public static class cls_util
    {
        public static byte[] GetPastedData(List<EntityPChild> rows) { return ObjCommon.serialize(rows); }
    }
}
