using System.Collections.Generic;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>Fills the row under construction, queues it, and turns the queue into the byte[] the server's insert members take.</summary>
    public static class GlobalFun
    {
        public static void Populate_Object_From_UI(EntityPChild row, object entity)
        {
            row.AddParent(entity);
        }

        public static void MyAddItem<T>(List<T> list, T item)
        {
            list.Add(item);
        }

        public static byte[] XMLSerialization(List<EntityPChild> rows)
        {
            return bll_Util.ObjectToByteArray(rows);
        }
    }
}
