using System.Collections.Generic;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>Queues a finished row.</summary>
    public static class ObjLstCommon1
    {
        public static void AddChild(List<EntityPChild> rows, EntityPChild row) { rows.Add(row); }
    }
}
