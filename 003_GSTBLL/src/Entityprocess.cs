using System.Collections.Generic;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>Hands out the empty row a business class starts its next record with.</summary>
    public static class Entityprocess
    {
        public static EntityPChild GetNewEnityPchild() { return new EntityPChild(); }
        public static List<object> Getlstchildentity(EntityPChild row) { return row.ChildEntityList; }
    }
}
