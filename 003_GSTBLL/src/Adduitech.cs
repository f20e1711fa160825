using System.Collections.Generic;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>Puts the entered entity into the row under construction as its parent record.</summary>
    public static class Adduitech
    {
        public static void addSubObjToParentEntityObj(EntityPChild row, object entity) { row.AddParent(entity); }
    }
}
