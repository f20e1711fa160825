/*
 * Appends a finished EntityPChild row to the end of the caller's list. All four members do exactly
 * the same thing, under the names different callers use.
 */
using System.Collections.Generic;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>Queues a finished row.</summary>
    public static class ListAppender
    {
        public static void Append(List<EntityPChild> rows, EntityPChild row) { rows.Add(row); }
        public static void AddObjToList(List<EntityPChild> rows, EntityPChild row) { rows.Add(row); }
        public static void AddItem(List<EntityPChild> rows, EntityPChild row) { rows.Add(row); }
        public static void Add(List<EntityPChild> rows, EntityPChild row) { rows.Add(row); }
    }
}
