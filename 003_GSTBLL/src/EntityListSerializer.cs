/*
 * Four static names for one conversion: each passes the list to bll_Util.ObjectToByteArray and
 * returns its result. They match the extension methods of EntityListExtensions, so either form can
 * be called.
 */
using System.Collections.Generic;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>Turns the queued rows into the byte[] the server object's members take.</summary>
    public static class EntityListSerializer
    {
        public static byte[] Serialize(List<EntityPChild> rows) { return bll_Util.ObjectToByteArray(rows); }
        public static byte[] Obj2ByteArr(List<EntityPChild> rows) { return bll_Util.ObjectToByteArray(rows); }
        public static byte[] SerializeEntityListDS(List<EntityPChild> rows) { return bll_Util.ObjectToByteArray(rows); }
        public static byte[] GetXmlBuffer(List<EntityPChild> rows) { return bll_Util.ObjectToByteArray(rows); }
    }
}
