using GSTEntity;

namespace GSTBLL
{
    /// <summary>The row whose child list a child record goes into: the row itself.</summary>
    public static class EntityIdResolver
    {
        public static EntityPChild GetChild(EntityPChild row) { return row; }
        public static EntityPChild GetEC(EntityPChild row) { return row; }
        public static EntityPChild Resolve(EntityPChild row) { return row; }
    }
}
