using System.Collections.Generic;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>Queues the row under construction and turns the queue into the byte[] the server's insert members take.</summary>
    public static class ObjClassArrayList_DAL
    {
        public static void AddObjEPCToLstEPC(List<EntityPChild> rows, EntityPChild row)
        {
            rows.Add(row);
        }

        public static byte[] SerializedObject(List<EntityPChild> rows)
        {
            return bll_Util.ObjectToByteArray(rows);
        }
    }
}
