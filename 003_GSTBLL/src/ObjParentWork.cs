using System.Collections.Generic;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>The child records of the row under construction.</summary>
    public static class ObjParentWork
    {
        public static List<object> getepcchild(EntityPChild row) { return row.ChildEntityList; }
    }
}
