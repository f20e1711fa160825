using System.Collections.Generic;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>Turns the queued rows into the byte[] the server object's members take.</summary>
    public static class ObjCommon
    {
        public static byte[] serialize(List<EntityPChild> rows) { return bll_Util.ObjectToByteArray(rows); }
    }
}
