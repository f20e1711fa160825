using System.Collections.Generic;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>Queues finished rows, and appends child records to a row's child list.</summary>
    public static class PickUpEntity
    {
        public static void AddParentChildList(List<EntityPChild> rows, EntityPChild row) { rows.Add(row); }
        public static void AddParentListChildList(List<object> children, object child) { children.Add(child); }
    }
}
