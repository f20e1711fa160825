using GSTEntity;

namespace GSTBLL
{
    /// <summary>Hands out the empty row a business class starts its next record with.</summary>
    public static class EmptyEntityRowFactory
    {
        public static EntityPChild ClearEntity() { return new EntityPChild(); }
        public static EntityPChild CreateChild() { return new EntityPChild(); }
        public static EntityPChild GetNewEntityPChild() { return new EntityPChild(); }
    }
}
