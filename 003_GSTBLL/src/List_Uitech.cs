/*
 * Appends a finished row to a row list, or a child entity to a parent's child list, each at the
 * end.
 */
using System.Collections.Generic;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>Queues a finished row.</summary>
    public static class List_Uitech
    {
        public static void addEntityPChildInList(List<EntityPChild> rows, EntityPChild row) { rows.Add(row); }
        public static void addSubObjToParentEntityObjList(List<object> children, object child) { children.Add(child); }
    }
}
