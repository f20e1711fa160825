using System.Collections.Generic;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>Turns the committed rows into the byte[] the server object's members take.</summary>
    public static class SerializerClass
    {
        public static byte[] SerializeObject(List<EntityPChild> rows) { return bll_Util.ObjectToByteArray(rows); }
    }
}
